<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form_Backup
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form_Backup))
        Me.SaveFileDialog = New System.Windows.Forms.SaveFileDialog
        Me.Btn_backup = New System.Windows.Forms.Button
        Me.Btn_close = New System.Windows.Forms.Button
        Me.Cbx_Meas = New System.Windows.Forms.CheckBox
        Me.Cbx_Panel = New System.Windows.Forms.CheckBox
        Me.Cbx_Sys = New System.Windows.Forms.CheckBox
        Me.Cbx_Io = New System.Windows.Forms.CheckBox
        Me.Gbx_Option = New System.Windows.Forms.GroupBox
        Me.Cbx_Sweep = New System.Windows.Forms.CheckBox
        Me.Cbx_Sequence = New System.Windows.Forms.CheckBox
        Me.Cbx_Elec = New System.Windows.Forms.CheckBox
        Me.Cbx_Comp = New System.Windows.Forms.CheckBox
        Me.Cbx_Cchk = New System.Windows.Forms.CheckBox
        Me.Cbx_Basic = New System.Windows.Forms.CheckBox
        Me.LabelProgress = New System.Windows.Forms.Label
        Me.Gbx_Option.SuspendLayout()
        Me.SuspendLayout()
        '
        'SaveFileDialog
        '
        resources.ApplyResources(Me.SaveFileDialog, "SaveFileDialog")
        '
        'Btn_backup
        '
        resources.ApplyResources(Me.Btn_backup, "Btn_backup")
        Me.Btn_backup.Name = "Btn_backup"
        Me.Btn_backup.UseVisualStyleBackColor = True
        '
        'Btn_close
        '
        resources.ApplyResources(Me.Btn_close, "Btn_close")
        Me.Btn_close.Name = "Btn_close"
        Me.Btn_close.UseVisualStyleBackColor = True
        '
        'Cbx_Meas
        '
        resources.ApplyResources(Me.Cbx_Meas, "Cbx_Meas")
        Me.Cbx_Meas.Checked = True
        Me.Cbx_Meas.CheckState = System.Windows.Forms.CheckState.Checked
        Me.Cbx_Meas.Name = "Cbx_Meas"
        Me.Cbx_Meas.UseVisualStyleBackColor = True
        '
        'Cbx_Panel
        '
        resources.ApplyResources(Me.Cbx_Panel, "Cbx_Panel")
        Me.Cbx_Panel.Checked = True
        Me.Cbx_Panel.CheckState = System.Windows.Forms.CheckState.Checked
        Me.Cbx_Panel.Name = "Cbx_Panel"
        Me.Cbx_Panel.UseVisualStyleBackColor = True
        '
        'Cbx_Sys
        '
        resources.ApplyResources(Me.Cbx_Sys, "Cbx_Sys")
        Me.Cbx_Sys.Checked = True
        Me.Cbx_Sys.CheckState = System.Windows.Forms.CheckState.Checked
        Me.Cbx_Sys.Name = "Cbx_Sys"
        Me.Cbx_Sys.UseVisualStyleBackColor = True
        '
        'Cbx_Io
        '
        resources.ApplyResources(Me.Cbx_Io, "Cbx_Io")
        Me.Cbx_Io.Checked = True
        Me.Cbx_Io.CheckState = System.Windows.Forms.CheckState.Checked
        Me.Cbx_Io.Name = "Cbx_Io"
        Me.Cbx_Io.UseVisualStyleBackColor = True
        '
        'Gbx_Option
        '
        resources.ApplyResources(Me.Gbx_Option, "Gbx_Option")
        Me.Gbx_Option.Controls.Add(Me.Cbx_Sweep)
        Me.Gbx_Option.Controls.Add(Me.Cbx_Sequence)
        Me.Gbx_Option.Controls.Add(Me.Cbx_Elec)
        Me.Gbx_Option.Controls.Add(Me.Cbx_Comp)
        Me.Gbx_Option.Controls.Add(Me.Cbx_Panel)
        Me.Gbx_Option.Controls.Add(Me.Cbx_Meas)
        Me.Gbx_Option.Controls.Add(Me.Cbx_Cchk)
        Me.Gbx_Option.Controls.Add(Me.Cbx_Basic)
        Me.Gbx_Option.Controls.Add(Me.Cbx_Io)
        Me.Gbx_Option.Controls.Add(Me.Cbx_Sys)
        Me.Gbx_Option.Name = "Gbx_Option"
        Me.Gbx_Option.TabStop = False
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
        'Form_Backup
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.LabelProgress)
        Me.Controls.Add(Me.Gbx_Option)
        Me.Controls.Add(Me.Btn_close)
        Me.Controls.Add(Me.Btn_backup)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "Form_Backup"
        Me.Gbx_Option.ResumeLayout(False)
        Me.Gbx_Option.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents SaveFileDialog As System.Windows.Forms.SaveFileDialog
    Friend WithEvents Btn_backup As System.Windows.Forms.Button
    Friend WithEvents Btn_close As System.Windows.Forms.Button
    Friend WithEvents Cbx_Meas As System.Windows.Forms.CheckBox
    Friend WithEvents Cbx_Panel As System.Windows.Forms.CheckBox
    Friend WithEvents Cbx_Sys As System.Windows.Forms.CheckBox
    Friend WithEvents Cbx_Io As System.Windows.Forms.CheckBox
    Friend WithEvents Gbx_Option As System.Windows.Forms.GroupBox
    Friend WithEvents Cbx_Cchk As System.Windows.Forms.CheckBox
    Friend WithEvents Cbx_Basic As System.Windows.Forms.CheckBox
    Friend WithEvents Cbx_Elec As System.Windows.Forms.CheckBox
    Friend WithEvents Cbx_Comp As System.Windows.Forms.CheckBox
    Friend WithEvents Cbx_Sequence As System.Windows.Forms.CheckBox
    Friend WithEvents Cbx_Sweep As System.Windows.Forms.CheckBox
    Friend WithEvents LabelProgress As System.Windows.Forms.Label
End Class
