<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Btn_file
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Btn_file))
        Me.OpenFileDialog = New System.Windows.Forms.OpenFileDialog()
        Me.Btn_close = New System.Windows.Forms.Button()
        Me.Cbx_Io = New System.Windows.Forms.CheckBox()
        Me.Cbx_Sys = New System.Windows.Forms.CheckBox()
        Me.Cbx_Panel = New System.Windows.Forms.CheckBox()
        Me.Cbx_Meas = New System.Windows.Forms.CheckBox()
        Me.Btn_restore = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Tbx_filename = New System.Windows.Forms.TextBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Cbx_Sweep = New System.Windows.Forms.CheckBox()
        Me.Cbx_Sequence = New System.Windows.Forms.CheckBox()
        Me.Cbx_Elec = New System.Windows.Forms.CheckBox()
        Me.Cbx_Comp = New System.Windows.Forms.CheckBox()
        Me.Cbx_Cchk = New System.Windows.Forms.CheckBox()
        Me.Cbx_Basic = New System.Windows.Forms.CheckBox()
        Me.LabelProgress = New System.Windows.Forms.Label()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'OpenFileDialog
        '
        Me.OpenFileDialog.FileName = "OpenFileDialog1"
        resources.ApplyResources(Me.OpenFileDialog, "OpenFileDialog")
        '
        'Btn_close
        '
        resources.ApplyResources(Me.Btn_close, "Btn_close")
        Me.Btn_close.Name = "Btn_close"
        Me.Btn_close.UseVisualStyleBackColor = True
        '
        'Cbx_Io
        '
        resources.ApplyResources(Me.Cbx_Io, "Cbx_Io")
        Me.Cbx_Io.Checked = True
        Me.Cbx_Io.CheckState = System.Windows.Forms.CheckState.Checked
        Me.Cbx_Io.Name = "Cbx_Io"
        Me.Cbx_Io.UseVisualStyleBackColor = True
        '
        'Cbx_Sys
        '
        resources.ApplyResources(Me.Cbx_Sys, "Cbx_Sys")
        Me.Cbx_Sys.Checked = True
        Me.Cbx_Sys.CheckState = System.Windows.Forms.CheckState.Checked
        Me.Cbx_Sys.Name = "Cbx_Sys"
        Me.Cbx_Sys.UseVisualStyleBackColor = True
        '
        'Cbx_Panel
        '
        resources.ApplyResources(Me.Cbx_Panel, "Cbx_Panel")
        Me.Cbx_Panel.Checked = True
        Me.Cbx_Panel.CheckState = System.Windows.Forms.CheckState.Checked
        Me.Cbx_Panel.Name = "Cbx_Panel"
        Me.Cbx_Panel.UseVisualStyleBackColor = True
        '
        'Cbx_Meas
        '
        resources.ApplyResources(Me.Cbx_Meas, "Cbx_Meas")
        Me.Cbx_Meas.Checked = True
        Me.Cbx_Meas.CheckState = System.Windows.Forms.CheckState.Checked
        Me.Cbx_Meas.Name = "Cbx_Meas"
        Me.Cbx_Meas.UseVisualStyleBackColor = True
        '
        'Btn_restore
        '
        resources.ApplyResources(Me.Btn_restore, "Btn_restore")
        Me.Btn_restore.Name = "Btn_restore"
        Me.Btn_restore.UseVisualStyleBackColor = True
        '
        'Button1
        '
        resources.ApplyResources(Me.Button1, "Button1")
        Me.Button1.Name = "Button1"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Tbx_filename
        '
        resources.ApplyResources(Me.Tbx_filename, "Tbx_filename")
        Me.Tbx_filename.Name = "Tbx_filename"
        Me.Tbx_filename.ReadOnly = True
        '
        'GroupBox1
        '
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.Controls.Add(Me.Cbx_Sweep)
        Me.GroupBox1.Controls.Add(Me.Cbx_Sequence)
        Me.GroupBox1.Controls.Add(Me.Cbx_Elec)
        Me.GroupBox1.Controls.Add(Me.Cbx_Comp)
        Me.GroupBox1.Controls.Add(Me.Cbx_Cchk)
        Me.GroupBox1.Controls.Add(Me.Cbx_Basic)
        Me.GroupBox1.Controls.Add(Me.Cbx_Meas)
        Me.GroupBox1.Controls.Add(Me.Cbx_Panel)
        Me.GroupBox1.Controls.Add(Me.Cbx_Sys)
        Me.GroupBox1.Controls.Add(Me.Cbx_Io)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabStop = False
        '
        'Cbx_Sweep
        '
        resources.ApplyResources(Me.Cbx_Sweep, "Cbx_Sweep")
        Me.Cbx_Sweep.Checked = True
        Me.Cbx_Sweep.CheckState = System.Windows.Forms.CheckState.Checked
        Me.Cbx_Sweep.Name = "Cbx_Sweep"
        Me.Cbx_Sweep.UseVisualStyleBackColor = True
        '
        'Cbx_Sequence
        '
        resources.ApplyResources(Me.Cbx_Sequence, "Cbx_Sequence")
        Me.Cbx_Sequence.Checked = True
        Me.Cbx_Sequence.CheckState = System.Windows.Forms.CheckState.Checked
        Me.Cbx_Sequence.Name = "Cbx_Sequence"
        Me.Cbx_Sequence.UseVisualStyleBackColor = True
        '
        'Cbx_Elec
        '
        resources.ApplyResources(Me.Cbx_Elec, "Cbx_Elec")
        Me.Cbx_Elec.Checked = True
        Me.Cbx_Elec.CheckState = System.Windows.Forms.CheckState.Checked
        Me.Cbx_Elec.Name = "Cbx_Elec"
        Me.Cbx_Elec.UseVisualStyleBackColor = True
        '
        'Cbx_Comp
        '
        resources.ApplyResources(Me.Cbx_Comp, "Cbx_Comp")
        Me.Cbx_Comp.Checked = True
        Me.Cbx_Comp.CheckState = System.Windows.Forms.CheckState.Checked
        Me.Cbx_Comp.Name = "Cbx_Comp"
        Me.Cbx_Comp.UseVisualStyleBackColor = True
        '
        'Cbx_Cchk
        '
        resources.ApplyResources(Me.Cbx_Cchk, "Cbx_Cchk")
        Me.Cbx_Cchk.Checked = True
        Me.Cbx_Cchk.CheckState = System.Windows.Forms.CheckState.Checked
        Me.Cbx_Cchk.Name = "Cbx_Cchk"
        Me.Cbx_Cchk.UseVisualStyleBackColor = True
        '
        'Cbx_Basic
        '
        resources.ApplyResources(Me.Cbx_Basic, "Cbx_Basic")
        Me.Cbx_Basic.Checked = True
        Me.Cbx_Basic.CheckState = System.Windows.Forms.CheckState.Checked
        Me.Cbx_Basic.Name = "Cbx_Basic"
        Me.Cbx_Basic.UseVisualStyleBackColor = True
        '
        'LabelProgress
        '
        resources.ApplyResources(Me.LabelProgress, "LabelProgress")
        Me.LabelProgress.Name = "LabelProgress"
        '
        'Btn_file
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.LabelProgress)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Tbx_filename)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.Btn_restore)
        Me.Controls.Add(Me.Btn_close)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "Btn_file"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents OpenFileDialog As System.Windows.Forms.OpenFileDialog
    Friend WithEvents Btn_close As System.Windows.Forms.Button
    Friend WithEvents Cbx_Io As System.Windows.Forms.CheckBox
    Friend WithEvents Cbx_Sys As System.Windows.Forms.CheckBox
    Friend WithEvents Cbx_Panel As System.Windows.Forms.CheckBox
    Friend WithEvents Cbx_Meas As System.Windows.Forms.CheckBox
    Friend WithEvents Btn_restore As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Tbx_filename As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Cbx_Basic As System.Windows.Forms.CheckBox
    Friend WithEvents Cbx_Elec As System.Windows.Forms.CheckBox
    Friend WithEvents Cbx_Comp As System.Windows.Forms.CheckBox
    Friend WithEvents Cbx_Cchk As System.Windows.Forms.CheckBox
    Friend WithEvents Cbx_Sequence As System.Windows.Forms.CheckBox
    Friend WithEvents Cbx_Sweep As System.Windows.Forms.CheckBox
    Friend WithEvents LabelProgress As System.Windows.Forms.Label
End Class
