<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form_ChartSet
    Inherits System.Windows.Forms.Form

    'Form は Dispose をオーバーライドしてコンポーネントの一覧をクリーンアップします。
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form_ChartSet))
        Me.Btn_OK = New System.Windows.Forms.Button()
        Me.Gbx_Xaxis = New System.Windows.Forms.GroupBox()
        Me.Text_X_MIN = New System.Windows.Forms.TextBox()
        Me.Text_X_MAX = New System.Windows.Forms.TextBox()
        Me.Cbx_X_MAXMIN = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Cbx_X_scale = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Gbx_Y2Line = New System.Windows.Forms.GroupBox()
        Me.Cbx_Y2_Enable = New System.Windows.Forms.CheckBox()
        Me.Btn_Y2_color = New System.Windows.Forms.Button()
        Me.Cbx_Y2_LineType = New System.Windows.Forms.ComboBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Btn_Y1_color = New System.Windows.Forms.Button()
        Me.ColorDialog = New System.Windows.Forms.ColorDialog()
        Me.Cbx_Y_scale = New System.Windows.Forms.ComboBox()
        Me.color = New System.Windows.Forms.Label()
        Me.scale = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Gbx_Yaxis = New System.Windows.Forms.GroupBox()
        Me.Text_Y_MIN = New System.Windows.Forms.TextBox()
        Me.Text_Y_MAX = New System.Windows.Forms.TextBox()
        Me.Cbx_Y_MAXMIN = New System.Windows.Forms.ComboBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Cbx_Y1_LineType = New System.Windows.Forms.ComboBox()
        Me.Gbx_Y3Line = New System.Windows.Forms.GroupBox()
        Me.Cbx_Y3_Enable = New System.Windows.Forms.CheckBox()
        Me.Cbx_Y3_LineType = New System.Windows.Forms.ComboBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Btn_Y3_color = New System.Windows.Forms.Button()
        Me.Gbx_Y4Line = New System.Windows.Forms.GroupBox()
        Me.Cbx_Y4_Enable = New System.Windows.Forms.CheckBox()
        Me.Cbx_Y4_LineType = New System.Windows.Forms.ComboBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Btn_Y4_color = New System.Windows.Forms.Button()
        Me.Gbx_Y1Line = New System.Windows.Forms.GroupBox()
        Me.Cbx_Y1_Enable = New System.Windows.Forms.CheckBox()
        Me.Gbx_Xaxis.SuspendLayout()
        Me.Gbx_Y2Line.SuspendLayout()
        Me.Gbx_Yaxis.SuspendLayout()
        Me.Gbx_Y3Line.SuspendLayout()
        Me.Gbx_Y4Line.SuspendLayout()
        Me.Gbx_Y1Line.SuspendLayout()
        Me.SuspendLayout()
        '
        'Btn_OK
        '
        resources.ApplyResources(Me.Btn_OK, "Btn_OK")
        Me.Btn_OK.Name = "Btn_OK"
        Me.Btn_OK.UseVisualStyleBackColor = True
        '
        'Gbx_Xaxis
        '
        Me.Gbx_Xaxis.Controls.Add(Me.Text_X_MIN)
        Me.Gbx_Xaxis.Controls.Add(Me.Text_X_MAX)
        Me.Gbx_Xaxis.Controls.Add(Me.Cbx_X_MAXMIN)
        Me.Gbx_Xaxis.Controls.Add(Me.Label4)
        Me.Gbx_Xaxis.Controls.Add(Me.Label2)
        Me.Gbx_Xaxis.Controls.Add(Me.Cbx_X_scale)
        Me.Gbx_Xaxis.Controls.Add(Me.Label1)
        resources.ApplyResources(Me.Gbx_Xaxis, "Gbx_Xaxis")
        Me.Gbx_Xaxis.Name = "Gbx_Xaxis"
        Me.Gbx_Xaxis.TabStop = False
        '
        'Text_X_MIN
        '
        resources.ApplyResources(Me.Text_X_MIN, "Text_X_MIN")
        Me.Text_X_MIN.Name = "Text_X_MIN"
        '
        'Text_X_MAX
        '
        resources.ApplyResources(Me.Text_X_MAX, "Text_X_MAX")
        Me.Text_X_MAX.Name = "Text_X_MAX"
        '
        'Cbx_X_MAXMIN
        '
        Me.Cbx_X_MAXMIN.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbx_X_MAXMIN.FormattingEnabled = True
        Me.Cbx_X_MAXMIN.Items.AddRange(New Object() {resources.GetString("Cbx_X_MAXMIN.Items"), resources.GetString("Cbx_X_MAXMIN.Items1")})
        resources.ApplyResources(Me.Cbx_X_MAXMIN, "Cbx_X_MAXMIN")
        Me.Cbx_X_MAXMIN.Name = "Cbx_X_MAXMIN"
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'Cbx_X_scale
        '
        Me.Cbx_X_scale.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.Cbx_X_scale, "Cbx_X_scale")
        Me.Cbx_X_scale.FormattingEnabled = True
        Me.Cbx_X_scale.Items.AddRange(New Object() {resources.GetString("Cbx_X_scale.Items"), resources.GetString("Cbx_X_scale.Items1")})
        Me.Cbx_X_scale.Name = "Cbx_X_scale"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'Gbx_Y2Line
        '
        Me.Gbx_Y2Line.Controls.Add(Me.Cbx_Y2_Enable)
        Me.Gbx_Y2Line.Controls.Add(Me.Btn_Y2_color)
        Me.Gbx_Y2Line.Controls.Add(Me.Cbx_Y2_LineType)
        Me.Gbx_Y2Line.Controls.Add(Me.Label10)
        Me.Gbx_Y2Line.Controls.Add(Me.Label3)
        resources.ApplyResources(Me.Gbx_Y2Line, "Gbx_Y2Line")
        Me.Gbx_Y2Line.Name = "Gbx_Y2Line"
        Me.Gbx_Y2Line.TabStop = False
        '
        'Cbx_Y2_Enable
        '
        resources.ApplyResources(Me.Cbx_Y2_Enable, "Cbx_Y2_Enable")
        Me.Cbx_Y2_Enable.Name = "Cbx_Y2_Enable"
        Me.Cbx_Y2_Enable.UseVisualStyleBackColor = True
        '
        'Btn_Y2_color
        '
        resources.ApplyResources(Me.Btn_Y2_color, "Btn_Y2_color")
        Me.Btn_Y2_color.Name = "Btn_Y2_color"
        Me.Btn_Y2_color.UseVisualStyleBackColor = True
        '
        'Cbx_Y2_LineType
        '
        Me.Cbx_Y2_LineType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbx_Y2_LineType.FormattingEnabled = True
        Me.Cbx_Y2_LineType.Items.AddRange(New Object() {resources.GetString("Cbx_Y2_LineType.Items"), resources.GetString("Cbx_Y2_LineType.Items1"), resources.GetString("Cbx_Y2_LineType.Items2"), resources.GetString("Cbx_Y2_LineType.Items3"), resources.GetString("Cbx_Y2_LineType.Items4"), resources.GetString("Cbx_Y2_LineType.Items5")})
        resources.ApplyResources(Me.Cbx_Y2_LineType, "Cbx_Y2_LineType")
        Me.Cbx_Y2_LineType.Name = "Cbx_Y2_LineType"
        '
        'Label10
        '
        resources.ApplyResources(Me.Label10, "Label10")
        Me.Label10.Name = "Label10"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'Btn_Y1_color
        '
        resources.ApplyResources(Me.Btn_Y1_color, "Btn_Y1_color")
        Me.Btn_Y1_color.Name = "Btn_Y1_color"
        Me.Btn_Y1_color.UseVisualStyleBackColor = True
        '
        'Cbx_Y_scale
        '
        Me.Cbx_Y_scale.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.Cbx_Y_scale, "Cbx_Y_scale")
        Me.Cbx_Y_scale.FormattingEnabled = True
        Me.Cbx_Y_scale.Items.AddRange(New Object() {resources.GetString("Cbx_Y_scale.Items"), resources.GetString("Cbx_Y_scale.Items1")})
        Me.Cbx_Y_scale.Name = "Cbx_Y_scale"
        '
        'color
        '
        resources.ApplyResources(Me.color, "color")
        Me.color.Name = "color"
        '
        'scale
        '
        resources.ApplyResources(Me.scale, "scale")
        Me.scale.Name = "scale"
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Name = "Label5"
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.Name = "Label6"
        '
        'Gbx_Yaxis
        '
        Me.Gbx_Yaxis.Controls.Add(Me.Text_Y_MIN)
        Me.Gbx_Yaxis.Controls.Add(Me.Text_Y_MAX)
        Me.Gbx_Yaxis.Controls.Add(Me.Cbx_Y_MAXMIN)
        Me.Gbx_Yaxis.Controls.Add(Me.Label6)
        Me.Gbx_Yaxis.Controls.Add(Me.Label5)
        Me.Gbx_Yaxis.Controls.Add(Me.scale)
        Me.Gbx_Yaxis.Controls.Add(Me.Cbx_Y_scale)
        resources.ApplyResources(Me.Gbx_Yaxis, "Gbx_Yaxis")
        Me.Gbx_Yaxis.Name = "Gbx_Yaxis"
        Me.Gbx_Yaxis.TabStop = False
        '
        'Text_Y_MIN
        '
        resources.ApplyResources(Me.Text_Y_MIN, "Text_Y_MIN")
        Me.Text_Y_MIN.Name = "Text_Y_MIN"
        '
        'Text_Y_MAX
        '
        resources.ApplyResources(Me.Text_Y_MAX, "Text_Y_MAX")
        Me.Text_Y_MAX.Name = "Text_Y_MAX"
        '
        'Cbx_Y_MAXMIN
        '
        Me.Cbx_Y_MAXMIN.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbx_Y_MAXMIN.FormattingEnabled = True
        Me.Cbx_Y_MAXMIN.Items.AddRange(New Object() {resources.GetString("Cbx_Y_MAXMIN.Items"), resources.GetString("Cbx_Y_MAXMIN.Items1")})
        resources.ApplyResources(Me.Cbx_Y_MAXMIN, "Cbx_Y_MAXMIN")
        Me.Cbx_Y_MAXMIN.Name = "Cbx_Y_MAXMIN"
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.Name = "Label7"
        '
        'Cbx_Y1_LineType
        '
        Me.Cbx_Y1_LineType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbx_Y1_LineType.FormattingEnabled = True
        Me.Cbx_Y1_LineType.Items.AddRange(New Object() {resources.GetString("Cbx_Y1_LineType.Items"), resources.GetString("Cbx_Y1_LineType.Items1"), resources.GetString("Cbx_Y1_LineType.Items2"), resources.GetString("Cbx_Y1_LineType.Items3"), resources.GetString("Cbx_Y1_LineType.Items4"), resources.GetString("Cbx_Y1_LineType.Items5")})
        resources.ApplyResources(Me.Cbx_Y1_LineType, "Cbx_Y1_LineType")
        Me.Cbx_Y1_LineType.Name = "Cbx_Y1_LineType"
        '
        'Gbx_Y3Line
        '
        Me.Gbx_Y3Line.Controls.Add(Me.Cbx_Y3_Enable)
        Me.Gbx_Y3Line.Controls.Add(Me.Cbx_Y3_LineType)
        Me.Gbx_Y3Line.Controls.Add(Me.Label11)
        Me.Gbx_Y3Line.Controls.Add(Me.Label8)
        Me.Gbx_Y3Line.Controls.Add(Me.Btn_Y3_color)
        resources.ApplyResources(Me.Gbx_Y3Line, "Gbx_Y3Line")
        Me.Gbx_Y3Line.Name = "Gbx_Y3Line"
        Me.Gbx_Y3Line.TabStop = False
        '
        'Cbx_Y3_Enable
        '
        resources.ApplyResources(Me.Cbx_Y3_Enable, "Cbx_Y3_Enable")
        Me.Cbx_Y3_Enable.Name = "Cbx_Y3_Enable"
        Me.Cbx_Y3_Enable.UseVisualStyleBackColor = True
        '
        'Cbx_Y3_LineType
        '
        Me.Cbx_Y3_LineType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbx_Y3_LineType.FormattingEnabled = True
        Me.Cbx_Y3_LineType.Items.AddRange(New Object() {resources.GetString("Cbx_Y3_LineType.Items"), resources.GetString("Cbx_Y3_LineType.Items1"), resources.GetString("Cbx_Y3_LineType.Items2"), resources.GetString("Cbx_Y3_LineType.Items3"), resources.GetString("Cbx_Y3_LineType.Items4"), resources.GetString("Cbx_Y3_LineType.Items5")})
        resources.ApplyResources(Me.Cbx_Y3_LineType, "Cbx_Y3_LineType")
        Me.Cbx_Y3_LineType.Name = "Cbx_Y3_LineType"
        '
        'Label11
        '
        resources.ApplyResources(Me.Label11, "Label11")
        Me.Label11.Name = "Label11"
        '
        'Label8
        '
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.Name = "Label8"
        '
        'Btn_Y3_color
        '
        resources.ApplyResources(Me.Btn_Y3_color, "Btn_Y3_color")
        Me.Btn_Y3_color.Name = "Btn_Y3_color"
        Me.Btn_Y3_color.UseVisualStyleBackColor = True
        '
        'Gbx_Y4Line
        '
        Me.Gbx_Y4Line.Controls.Add(Me.Cbx_Y4_Enable)
        Me.Gbx_Y4Line.Controls.Add(Me.Cbx_Y4_LineType)
        Me.Gbx_Y4Line.Controls.Add(Me.Label12)
        Me.Gbx_Y4Line.Controls.Add(Me.Label9)
        Me.Gbx_Y4Line.Controls.Add(Me.Btn_Y4_color)
        resources.ApplyResources(Me.Gbx_Y4Line, "Gbx_Y4Line")
        Me.Gbx_Y4Line.Name = "Gbx_Y4Line"
        Me.Gbx_Y4Line.TabStop = False
        '
        'Cbx_Y4_Enable
        '
        resources.ApplyResources(Me.Cbx_Y4_Enable, "Cbx_Y4_Enable")
        Me.Cbx_Y4_Enable.Name = "Cbx_Y4_Enable"
        Me.Cbx_Y4_Enable.UseVisualStyleBackColor = True
        '
        'Cbx_Y4_LineType
        '
        Me.Cbx_Y4_LineType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbx_Y4_LineType.FormattingEnabled = True
        Me.Cbx_Y4_LineType.Items.AddRange(New Object() {resources.GetString("Cbx_Y4_LineType.Items"), resources.GetString("Cbx_Y4_LineType.Items1"), resources.GetString("Cbx_Y4_LineType.Items2"), resources.GetString("Cbx_Y4_LineType.Items3"), resources.GetString("Cbx_Y4_LineType.Items4"), resources.GetString("Cbx_Y4_LineType.Items5")})
        resources.ApplyResources(Me.Cbx_Y4_LineType, "Cbx_Y4_LineType")
        Me.Cbx_Y4_LineType.Name = "Cbx_Y4_LineType"
        '
        'Label12
        '
        resources.ApplyResources(Me.Label12, "Label12")
        Me.Label12.Name = "Label12"
        '
        'Label9
        '
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.Name = "Label9"
        '
        'Btn_Y4_color
        '
        resources.ApplyResources(Me.Btn_Y4_color, "Btn_Y4_color")
        Me.Btn_Y4_color.Name = "Btn_Y4_color"
        Me.Btn_Y4_color.UseVisualStyleBackColor = True
        '
        'Gbx_Y1Line
        '
        Me.Gbx_Y1Line.Controls.Add(Me.Cbx_Y1_Enable)
        Me.Gbx_Y1Line.Controls.Add(Me.Label7)
        Me.Gbx_Y1Line.Controls.Add(Me.Cbx_Y1_LineType)
        Me.Gbx_Y1Line.Controls.Add(Me.color)
        Me.Gbx_Y1Line.Controls.Add(Me.Btn_Y1_color)
        resources.ApplyResources(Me.Gbx_Y1Line, "Gbx_Y1Line")
        Me.Gbx_Y1Line.Name = "Gbx_Y1Line"
        Me.Gbx_Y1Line.TabStop = False
        '
        'Cbx_Y1_Enable
        '
        resources.ApplyResources(Me.Cbx_Y1_Enable, "Cbx_Y1_Enable")
        Me.Cbx_Y1_Enable.Name = "Cbx_Y1_Enable"
        Me.Cbx_Y1_Enable.UseVisualStyleBackColor = True
        '
        'Form_ChartSet
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ControlBox = False
        Me.Controls.Add(Me.Gbx_Y1Line)
        Me.Controls.Add(Me.Gbx_Y4Line)
        Me.Controls.Add(Me.Gbx_Y3Line)
        Me.Controls.Add(Me.Gbx_Y2Line)
        Me.Controls.Add(Me.Gbx_Yaxis)
        Me.Controls.Add(Me.Gbx_Xaxis)
        Me.Controls.Add(Me.Btn_OK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Form_ChartSet"
        Me.Gbx_Xaxis.ResumeLayout(False)
        Me.Gbx_Xaxis.PerformLayout()
        Me.Gbx_Y2Line.ResumeLayout(False)
        Me.Gbx_Y2Line.PerformLayout()
        Me.Gbx_Yaxis.ResumeLayout(False)
        Me.Gbx_Yaxis.PerformLayout()
        Me.Gbx_Y3Line.ResumeLayout(False)
        Me.Gbx_Y3Line.PerformLayout()
        Me.Gbx_Y4Line.ResumeLayout(False)
        Me.Gbx_Y4Line.PerformLayout()
        Me.Gbx_Y1Line.ResumeLayout(False)
        Me.Gbx_Y1Line.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Btn_OK As System.Windows.Forms.Button
    Friend WithEvents Gbx_Xaxis As System.Windows.Forms.GroupBox
    Friend WithEvents Cbx_X_scale As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Gbx_Y2Line As System.Windows.Forms.GroupBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Btn_Y2_color As System.Windows.Forms.Button
    Friend WithEvents ColorDialog As System.Windows.Forms.ColorDialog
    Friend WithEvents Cbx_X_MAXMIN As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Cbx_Y_scale As System.Windows.Forms.ComboBox
    Friend WithEvents Btn_Y1_color As System.Windows.Forms.Button
    Friend WithEvents color As System.Windows.Forms.Label
    Friend WithEvents scale As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Gbx_Yaxis As System.Windows.Forms.GroupBox
    Friend WithEvents Cbx_Y_MAXMIN As System.Windows.Forms.ComboBox
    Friend WithEvents Text_X_MAX As System.Windows.Forms.TextBox
    Friend WithEvents Text_X_MIN As System.Windows.Forms.TextBox
    Friend WithEvents Text_Y_MIN As System.Windows.Forms.TextBox
    Friend WithEvents Text_Y_MAX As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Cbx_Y1_LineType As System.Windows.Forms.ComboBox
    Friend WithEvents Cbx_Y2_LineType As System.Windows.Forms.ComboBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Gbx_Y3Line As System.Windows.Forms.GroupBox
    Friend WithEvents Cbx_Y3_LineType As System.Windows.Forms.ComboBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Btn_Y3_color As System.Windows.Forms.Button
    Friend WithEvents Gbx_Y4Line As System.Windows.Forms.GroupBox
    Friend WithEvents Cbx_Y4_LineType As System.Windows.Forms.ComboBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Btn_Y4_color As System.Windows.Forms.Button
    Friend WithEvents Gbx_Y1Line As System.Windows.Forms.GroupBox
    Friend WithEvents Cbx_Y1_Enable As System.Windows.Forms.CheckBox
    Friend WithEvents Cbx_Y2_Enable As System.Windows.Forms.CheckBox
    Friend WithEvents Cbx_Y3_Enable As System.Windows.Forms.CheckBox
    Friend WithEvents Cbx_Y4_Enable As System.Windows.Forms.CheckBox
End Class
