<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form_ChartList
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form_ChartList))
        Me.AutoSetup_Tab = New System.Windows.Forms.TabControl()
        Me.StartStop = New System.Windows.Forms.TabPage()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.RBtn_LOG = New System.Windows.Forms.RadioButton()
        Me.RBtn_LINEAR = New System.Windows.Forms.RadioButton()
        Me.Nud_Sweep_NUM1 = New System.Windows.Forms.NumericUpDown()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.Nud_Sweep_StopVolt = New System.Windows.Forms.NumericUpDown()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Nud_Sweep_StartVolt1 = New System.Windows.Forms.NumericUpDown()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.StartStep = New System.Windows.Forms.TabPage()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Nud_Sweep_NUM2 = New System.Windows.Forms.NumericUpDown()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Nud_Sweep_StepVolt = New System.Windows.Forms.NumericUpDown()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Nud_Sweep_StartVolt2 = New System.Windows.Forms.NumericUpDown()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Gbx_SweepList = New System.Windows.Forms.GroupBox()
        Me.Btn_Delete = New System.Windows.Forms.Button()
        Me.Btn_Add = New System.Windows.Forms.Button()
        Me.Btn_Load = New System.Windows.Forms.Button()
        Me.Btn_Clear = New System.Windows.Forms.Button()
        Me.Btn_Save = New System.Windows.Forms.Button()
        Me.DataGridViewPlus1 = New DataGridViewPlus()
        Me.Column2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Gbx_AoutSetup = New System.Windows.Forms.GroupBox()
        Me.Btn_AutoSet = New System.Windows.Forms.Button()
        Me.Btn_OK = New System.Windows.Forms.Button()
        Me.Gbx_Limit = New System.Windows.Forms.GroupBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.Tbx_Limit_Under = New System.Windows.Forms.Label()
        Me.Tbx_Limit_Over = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Tbx_Limit = New System.Windows.Forms.TextBox()
        Me.Nud_Limit_Percentage = New System.Windows.Forms.NumericUpDown()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Cbx_Limit_ON = New System.Windows.Forms.CheckBox()
        Me.SaveFileDialog = New System.Windows.Forms.SaveFileDialog()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.AutoSetup_Tab.SuspendLayout()
        Me.StartStop.SuspendLayout()
        CType(Me.Nud_Sweep_NUM1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Nud_Sweep_StopVolt, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Nud_Sweep_StartVolt1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.StartStep.SuspendLayout()
        CType(Me.Nud_Sweep_NUM2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Nud_Sweep_StepVolt, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Nud_Sweep_StartVolt2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Gbx_SweepList.SuspendLayout()
        CType(Me.DataGridViewPlus1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Gbx_AoutSetup.SuspendLayout()
        Me.Gbx_Limit.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        CType(Me.Nud_Limit_Percentage, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'AutoSetup_Tab
        '
        Me.AutoSetup_Tab.Controls.Add(Me.StartStop)
        Me.AutoSetup_Tab.Controls.Add(Me.StartStep)
        resources.ApplyResources(Me.AutoSetup_Tab, "AutoSetup_Tab")
        Me.AutoSetup_Tab.Name = "AutoSetup_Tab"
        Me.AutoSetup_Tab.SelectedIndex = 0
        Me.AutoSetup_Tab.Tag = ""
        '
        'StartStop
        '
        Me.StartStop.Controls.Add(Me.Label9)
        Me.StartStop.Controls.Add(Me.RBtn_LOG)
        Me.StartStop.Controls.Add(Me.RBtn_LINEAR)
        Me.StartStop.Controls.Add(Me.Nud_Sweep_NUM1)
        Me.StartStop.Controls.Add(Me.Label1)
        Me.StartStop.Controls.Add(Me.Label34)
        Me.StartStop.Controls.Add(Me.Nud_Sweep_StopVolt)
        Me.StartStop.Controls.Add(Me.Label21)
        Me.StartStop.Controls.Add(Me.Nud_Sweep_StartVolt1)
        Me.StartStop.Controls.Add(Me.Label27)
        Me.StartStop.Controls.Add(Me.Label4)
        resources.ApplyResources(Me.StartStop, "StartStop")
        Me.StartStop.Name = "StartStop"
        Me.StartStop.UseVisualStyleBackColor = True
        '
        'Label9
        '
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.Name = "Label9"
        '
        'RBtn_LOG
        '
        resources.ApplyResources(Me.RBtn_LOG, "RBtn_LOG")
        Me.RBtn_LOG.Name = "RBtn_LOG"
        Me.RBtn_LOG.UseVisualStyleBackColor = True
        '
        'RBtn_LINEAR
        '
        resources.ApplyResources(Me.RBtn_LINEAR, "RBtn_LINEAR")
        Me.RBtn_LINEAR.Checked = True
        Me.RBtn_LINEAR.Name = "RBtn_LINEAR"
        Me.RBtn_LINEAR.TabStop = True
        Me.RBtn_LINEAR.UseVisualStyleBackColor = True
        '
        'Nud_Sweep_NUM1
        '
        resources.ApplyResources(Me.Nud_Sweep_NUM1, "Nud_Sweep_NUM1")
        Me.Nud_Sweep_NUM1.Maximum = New Decimal(New Integer() {20000, 0, 0, 0})
        Me.Nud_Sweep_NUM1.Minimum = New Decimal(New Integer() {2, 0, 0, 0})
        Me.Nud_Sweep_NUM1.Name = "Nud_Sweep_NUM1"
        Me.Nud_Sweep_NUM1.Value = New Decimal(New Integer() {10, 0, 0, 0})
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'Label34
        '
        resources.ApplyResources(Me.Label34, "Label34")
        Me.Label34.Name = "Label34"
        '
        'Nud_Sweep_StopVolt
        '
        Me.Nud_Sweep_StopVolt.DecimalPlaces = 1
        Me.Nud_Sweep_StopVolt.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        resources.ApplyResources(Me.Nud_Sweep_StopVolt, "Nud_Sweep_StopVolt")
        Me.Nud_Sweep_StopVolt.Maximum = New Decimal(New Integer() {10000, 0, 0, 65536})
        Me.Nud_Sweep_StopVolt.Minimum = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.Nud_Sweep_StopVolt.Name = "Nud_Sweep_StopVolt"
        Me.Nud_Sweep_StopVolt.Value = New Decimal(New Integer() {10, 0, 0, 0})
        '
        'Label21
        '
        resources.ApplyResources(Me.Label21, "Label21")
        Me.Label21.Name = "Label21"
        '
        'Nud_Sweep_StartVolt1
        '
        Me.Nud_Sweep_StartVolt1.DecimalPlaces = 1
        Me.Nud_Sweep_StartVolt1.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        resources.ApplyResources(Me.Nud_Sweep_StartVolt1, "Nud_Sweep_StartVolt1")
        Me.Nud_Sweep_StartVolt1.Maximum = New Decimal(New Integer() {10000, 0, 0, 65536})
        Me.Nud_Sweep_StartVolt1.Minimum = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.Nud_Sweep_StartVolt1.Name = "Nud_Sweep_StartVolt1"
        Me.Nud_Sweep_StartVolt1.Value = New Decimal(New Integer() {1, 0, 0, 65536})
        '
        'Label27
        '
        resources.ApplyResources(Me.Label27, "Label27")
        Me.Label27.Name = "Label27"
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        '
        'StartStep
        '
        Me.StartStep.Controls.Add(Me.Label10)
        Me.StartStep.Controls.Add(Me.Nud_Sweep_NUM2)
        Me.StartStep.Controls.Add(Me.Label2)
        Me.StartStep.Controls.Add(Me.Label3)
        Me.StartStep.Controls.Add(Me.Nud_Sweep_StepVolt)
        Me.StartStep.Controls.Add(Me.Label5)
        Me.StartStep.Controls.Add(Me.Nud_Sweep_StartVolt2)
        Me.StartStep.Controls.Add(Me.Label6)
        Me.StartStep.Controls.Add(Me.Label7)
        resources.ApplyResources(Me.StartStep, "StartStep")
        Me.StartStep.Name = "StartStep"
        Me.StartStep.UseVisualStyleBackColor = True
        '
        'Label10
        '
        resources.ApplyResources(Me.Label10, "Label10")
        Me.Label10.Name = "Label10"
        '
        'Nud_Sweep_NUM2
        '
        resources.ApplyResources(Me.Nud_Sweep_NUM2, "Nud_Sweep_NUM2")
        Me.Nud_Sweep_NUM2.Maximum = New Decimal(New Integer() {5000, 0, 0, 0})
        Me.Nud_Sweep_NUM2.Minimum = New Decimal(New Integer() {2, 0, 0, 0})
        Me.Nud_Sweep_NUM2.Name = "Nud_Sweep_NUM2"
        Me.Nud_Sweep_NUM2.Value = New Decimal(New Integer() {10, 0, 0, 0})
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'Nud_Sweep_StepVolt
        '
        Me.Nud_Sweep_StepVolt.DecimalPlaces = 1
        Me.Nud_Sweep_StepVolt.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        resources.ApplyResources(Me.Nud_Sweep_StepVolt, "Nud_Sweep_StepVolt")
        Me.Nud_Sweep_StepVolt.Maximum = New Decimal(New Integer() {20000, 0, 0, 65536})
        Me.Nud_Sweep_StepVolt.Minimum = New Decimal(New Integer() {20000, 0, 0, -2147418112})
        Me.Nud_Sweep_StepVolt.Name = "Nud_Sweep_StepVolt"
        Me.Nud_Sweep_StepVolt.Value = New Decimal(New Integer() {5, 0, 0, 65536})
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Name = "Label5"
        '
        'Nud_Sweep_StartVolt2
        '
        Me.Nud_Sweep_StartVolt2.DecimalPlaces = 1
        Me.Nud_Sweep_StartVolt2.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        resources.ApplyResources(Me.Nud_Sweep_StartVolt2, "Nud_Sweep_StartVolt2")
        Me.Nud_Sweep_StartVolt2.Maximum = New Decimal(New Integer() {10000, 0, 0, 65536})
        Me.Nud_Sweep_StartVolt2.Minimum = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.Nud_Sweep_StartVolt2.Name = "Nud_Sweep_StartVolt2"
        Me.Nud_Sweep_StartVolt2.Value = New Decimal(New Integer() {1, 0, 0, 65536})
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.Name = "Label6"
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.Name = "Label7"
        '
        'Gbx_SweepList
        '
        Me.Gbx_SweepList.Controls.Add(Me.Btn_Delete)
        Me.Gbx_SweepList.Controls.Add(Me.Btn_Add)
        Me.Gbx_SweepList.Controls.Add(Me.Btn_Load)
        Me.Gbx_SweepList.Controls.Add(Me.Btn_Clear)
        Me.Gbx_SweepList.Controls.Add(Me.Btn_Save)
        Me.Gbx_SweepList.Controls.Add(Me.DataGridViewPlus1)
        resources.ApplyResources(Me.Gbx_SweepList, "Gbx_SweepList")
        Me.Gbx_SweepList.Name = "Gbx_SweepList"
        Me.Gbx_SweepList.TabStop = False
        '
        'Btn_Delete
        '
        resources.ApplyResources(Me.Btn_Delete, "Btn_Delete")
        Me.Btn_Delete.Name = "Btn_Delete"
        Me.Btn_Delete.UseVisualStyleBackColor = True
        '
        'Btn_Add
        '
        resources.ApplyResources(Me.Btn_Add, "Btn_Add")
        Me.Btn_Add.Name = "Btn_Add"
        Me.Btn_Add.UseVisualStyleBackColor = True
        '
        'Btn_Load
        '
        resources.ApplyResources(Me.Btn_Load, "Btn_Load")
        Me.Btn_Load.Name = "Btn_Load"
        Me.Btn_Load.UseVisualStyleBackColor = True
        '
        'Btn_Clear
        '
        resources.ApplyResources(Me.Btn_Clear, "Btn_Clear")
        Me.Btn_Clear.Name = "Btn_Clear"
        Me.Btn_Clear.UseVisualStyleBackColor = True
        '
        'Btn_Save
        '
        resources.ApplyResources(Me.Btn_Save, "Btn_Save")
        Me.Btn_Save.Name = "Btn_Save"
        Me.Btn_Save.UseVisualStyleBackColor = True
        '
        'DataGridViewPlus1
        '
        Me.DataGridViewPlus1.AllowUserToResizeColumns = False
        Me.DataGridViewPlus1.AllowUserToResizeRows = False
        Me.DataGridViewPlus1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridViewPlus1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column2, Me.Column1})
        resources.ApplyResources(Me.DataGridViewPlus1, "DataGridViewPlus1")
        Me.DataGridViewPlus1.Name = "DataGridViewPlus1"
        Me.DataGridViewPlus1.RowHeadersVisible = False
        Me.DataGridViewPlus1.RowTemplate.Height = 21
        '
        'Column2
        '
        resources.ApplyResources(Me.Column2, "Column2")
        Me.Column2.Name = "Column2"
        Me.Column2.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Column2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Column1
        '
        resources.ApplyResources(Me.Column1, "Column1")
        Me.Column1.Name = "Column1"
        Me.Column1.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Column1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Gbx_AoutSetup
        '
        Me.Gbx_AoutSetup.Controls.Add(Me.Btn_AutoSet)
        Me.Gbx_AoutSetup.Controls.Add(Me.AutoSetup_Tab)
        resources.ApplyResources(Me.Gbx_AoutSetup, "Gbx_AoutSetup")
        Me.Gbx_AoutSetup.Name = "Gbx_AoutSetup"
        Me.Gbx_AoutSetup.TabStop = False
        '
        'Btn_AutoSet
        '
        resources.ApplyResources(Me.Btn_AutoSet, "Btn_AutoSet")
        Me.Btn_AutoSet.Name = "Btn_AutoSet"
        Me.Btn_AutoSet.UseVisualStyleBackColor = True
        '
        'Btn_OK
        '
        resources.ApplyResources(Me.Btn_OK, "Btn_OK")
        Me.Btn_OK.Name = "Btn_OK"
        Me.Btn_OK.UseVisualStyleBackColor = True
        '
        'Gbx_Limit
        '
        Me.Gbx_Limit.Controls.Add(Me.GroupBox3)
        Me.Gbx_Limit.Controls.Add(Me.Cbx_Limit_ON)
        resources.ApplyResources(Me.Gbx_Limit, "Gbx_Limit")
        Me.Gbx_Limit.Name = "Gbx_Limit"
        Me.Gbx_Limit.TabStop = False
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Tbx_Limit_Under)
        Me.GroupBox3.Controls.Add(Me.Tbx_Limit_Over)
        Me.GroupBox3.Controls.Add(Me.Label13)
        Me.GroupBox3.Controls.Add(Me.Label12)
        Me.GroupBox3.Controls.Add(Me.Label11)
        Me.GroupBox3.Controls.Add(Me.Tbx_Limit)
        Me.GroupBox3.Controls.Add(Me.Nud_Limit_Percentage)
        Me.GroupBox3.Controls.Add(Me.Label8)
        resources.ApplyResources(Me.GroupBox3, "GroupBox3")
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.TabStop = False
        '
        'Tbx_Limit_Under
        '
        resources.ApplyResources(Me.Tbx_Limit_Under, "Tbx_Limit_Under")
        Me.Tbx_Limit_Under.Name = "Tbx_Limit_Under"
        '
        'Tbx_Limit_Over
        '
        resources.ApplyResources(Me.Tbx_Limit_Over, "Tbx_Limit_Over")
        Me.Tbx_Limit_Over.Name = "Tbx_Limit_Over"
        '
        'Label13
        '
        resources.ApplyResources(Me.Label13, "Label13")
        Me.Label13.Name = "Label13"
        '
        'Label12
        '
        resources.ApplyResources(Me.Label12, "Label12")
        Me.Label12.Name = "Label12"
        '
        'Label11
        '
        resources.ApplyResources(Me.Label11, "Label11")
        Me.Label11.Name = "Label11"
        '
        'Tbx_Limit
        '
        resources.ApplyResources(Me.Tbx_Limit, "Tbx_Limit")
        Me.Tbx_Limit.Name = "Tbx_Limit"
        '
        'Nud_Limit_Percentage
        '
        resources.ApplyResources(Me.Nud_Limit_Percentage, "Nud_Limit_Percentage")
        Me.Nud_Limit_Percentage.Minimum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.Nud_Limit_Percentage.Name = "Nud_Limit_Percentage"
        Me.Nud_Limit_Percentage.Value = New Decimal(New Integer() {10, 0, 0, 0})
        '
        'Label8
        '
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.Name = "Label8"
        '
        'Cbx_Limit_ON
        '
        resources.ApplyResources(Me.Cbx_Limit_ON, "Cbx_Limit_ON")
        Me.Cbx_Limit_ON.Name = "Cbx_Limit_ON"
        Me.Cbx_Limit_ON.UseVisualStyleBackColor = True
        '
        'SaveFileDialog
        '
        resources.ApplyResources(Me.SaveFileDialog, "SaveFileDialog")
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog"
        resources.ApplyResources(Me.OpenFileDialog1, "OpenFileDialog1")
        '
        'Form_ChartList
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ControlBox = False
        Me.Controls.Add(Me.Gbx_Limit)
        Me.Controls.Add(Me.Btn_OK)
        Me.Controls.Add(Me.Gbx_AoutSetup)
        Me.Controls.Add(Me.Gbx_SweepList)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Form_ChartList"
        Me.AutoSetup_Tab.ResumeLayout(False)
        Me.StartStop.ResumeLayout(False)
        Me.StartStop.PerformLayout()
        CType(Me.Nud_Sweep_NUM1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Nud_Sweep_StopVolt, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Nud_Sweep_StartVolt1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.StartStep.ResumeLayout(False)
        Me.StartStep.PerformLayout()
        CType(Me.Nud_Sweep_NUM2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Nud_Sweep_StepVolt, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Nud_Sweep_StartVolt2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Gbx_SweepList.ResumeLayout(False)
        CType(Me.DataGridViewPlus1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Gbx_AoutSetup.ResumeLayout(False)
        Me.Gbx_Limit.ResumeLayout(False)
        Me.Gbx_Limit.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        CType(Me.Nud_Limit_Percentage, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents AutoSetup_Tab As System.Windows.Forms.TabControl
    Friend WithEvents StartStop As System.Windows.Forms.TabPage
    Friend WithEvents StartStep As System.Windows.Forms.TabPage
    Friend WithEvents Gbx_SweepList As System.Windows.Forms.GroupBox
    Friend WithEvents Gbx_AoutSetup As System.Windows.Forms.GroupBox
    Friend WithEvents Btn_AutoSet As System.Windows.Forms.Button
    Friend WithEvents Btn_OK As System.Windows.Forms.Button
    Friend WithEvents Nud_Sweep_StartVolt1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Nud_Sweep_NUM1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents Nud_Sweep_StopVolt As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Nud_Sweep_NUM2 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Nud_Sweep_StepVolt As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Nud_Sweep_StartVolt2 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents RBtn_LOG As System.Windows.Forms.RadioButton
    Friend WithEvents RBtn_LINEAR As System.Windows.Forms.RadioButton
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents DataGridViewPlus1 As DataGridViewPlus
    Friend WithEvents Btn_Clear As System.Windows.Forms.Button
    Friend WithEvents Column2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Gbx_Limit As System.Windows.Forms.GroupBox
    Friend WithEvents Cbx_Limit_ON As System.Windows.Forms.CheckBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Nud_Limit_Percentage As System.Windows.Forms.NumericUpDown
    Friend WithEvents Tbx_Limit As System.Windows.Forms.TextBox
    Friend WithEvents SaveFileDialog As System.Windows.Forms.SaveFileDialog
    Friend WithEvents Btn_Save As System.Windows.Forms.Button
    Friend WithEvents Btn_Load As System.Windows.Forms.Button
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Tbx_Limit_Under As System.Windows.Forms.Label
    Friend WithEvents Tbx_Limit_Over As System.Windows.Forms.Label
    Friend WithEvents Btn_Delete As System.Windows.Forms.Button
    Friend WithEvents Btn_Add As System.Windows.Forms.Button
End Class
