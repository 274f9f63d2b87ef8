Partial Class Form_MEAS
    Inherits System.Windows.Forms.Form

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form_MEAS))
        Me.Gbx_Trigger_input = New System.Windows.Forms.GroupBox()
        Me.Sweep_mode = New System.Windows.Forms.RadioButton()
        Me.Rbtn_Timer = New System.Windows.Forms.RadioButton()
        Me.Rbtn_Enter_key = New System.Windows.Forms.RadioButton()
        Me.Gbx_Number_of_measurement = New System.Windows.Forms.GroupBox()
        Me.NumericUpDown2 = New System.Windows.Forms.NumericUpDown()
        Me.Lbl_Number_meas = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Nud_Number_meas = New System.Windows.Forms.NumericUpDown()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Gbx_Timer_condition = New System.Windows.Forms.GroupBox()
        Me.Lbl_LCR_time_range = New System.Windows.Forms.Label()
        Me.Gbx_Time_unit = New System.Windows.Forms.GroupBox()
        Me.Rbtn_sec = New System.Windows.Forms.RadioButton()
        Me.Rbtn_msec = New System.Windows.Forms.RadioButton()
        Me.Nud_Interval = New System.Windows.Forms.NumericUpDown()
        Me.Gbx_sweep = New System.Windows.Forms.GroupBox()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.Btn_List = New System.Windows.Forms.Button()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.Nud_Sweep_HoldDelay = New System.Windows.Forms.NumericUpDown()
        Me.Nud_Sweep_MeasDeiay = New System.Windows.Forms.NumericUpDown()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.Cbx_Sweep_ReversAct = New System.Windows.Forms.ComboBox()
        Me.Nud_Sweep_StepTime = New System.Windows.Forms.NumericUpDown()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Gbx_Start_and_Stop_of_measurement = New System.Windows.Forms.GroupBox()
        Me.Btn_Stop = New System.Windows.Forms.Button()
        Me.Btn_Start = New System.Windows.Forms.Button()
        Me.Gbx_Monitor = New System.Windows.Forms.GroupBox()
        Me.Btn_Clear = New System.Windows.Forms.Button()
        Me.Tbx_Receive_data = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Tbx_Trans_data = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Gbx_Output_setting = New System.Windows.Forms.GroupBox()
        Me.Rbtn_csv = New System.Windows.Forms.RadioButton()
        Me.Rbtn_excel = New System.Windows.Forms.RadioButton()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Rbtn_excelnew = New System.Windows.Forms.RadioButton()
        Me.Gbx_Basic_setting_for_the_main_unit = New System.Windows.Forms.GroupBox()
        Me.Btn_Moni = New System.Windows.Forms.Button()
        Me.Cbx_Disc = New System.Windows.Forms.ComboBox()
        Me.Cbx_mode = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Gbx_Channel = New System.Windows.Forms.GroupBox()
        Me.Cbx_Sync_all = New System.Windows.Forms.CheckBox()
        Me.Rbtn_CH1 = New System.Windows.Forms.RadioButton()
        Me.Rbtn_CH2 = New System.Windows.Forms.RadioButton()
        Me.Rbtn_CH4 = New System.Windows.Forms.RadioButton()
        Me.Rbtn_CH3 = New System.Windows.Forms.RadioButton()
        Me.Btn_setting = New System.Windows.Forms.Button()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Nud_Average_count = New System.Windows.Forms.NumericUpDown()
        Me.Cbx_Average = New System.Windows.Forms.ComboBox()
        Me.Cbx_Range = New System.Windows.Forms.ComboBox()
        Me.Cbx_Range_auto = New System.Windows.Forms.CheckBox()
        Me.Nud_Delay = New System.Windows.Forms.NumericUpDown()
        Me.Cbx_Speed = New System.Windows.Forms.ComboBox()
        Me.Nud_Volt = New System.Windows.Forms.NumericUpDown()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Gbx_Sequence_measurement = New System.Windows.Forms.GroupBox()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Nud_Discharge2 = New System.Windows.Forms.NumericUpDown()
        Me.Nud_Measurement = New System.Windows.Forms.NumericUpDown()
        Me.Nud_Charge = New System.Windows.Forms.NumericUpDown()
        Me.Nud_Discharge1 = New System.Windows.Forms.NumericUpDown()
        Me.Nud_Sequence_Num = New System.Windows.Forms.NumericUpDown()
        Me.Cbx_Sequence = New System.Windows.Forms.ComboBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Lbl_Device_ID = New System.Windows.Forms.Label()
        Me.Pgb_meas = New System.Windows.Forms.ProgressBar()
        Me.Lbl_meascounts = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.SaveFileDialog = New System.Windows.Forms.SaveFileDialog()
        Me.Btn_meascancel = New System.Windows.Forms.Button()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExitLCRToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CommandToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SendArbitraryCommandToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GraphToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BackupToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RestoreToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.Gbx_Trigger_input.SuspendLayout()
        Me.Gbx_Number_of_measurement.SuspendLayout()
        CType(Me.NumericUpDown2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Nud_Number_meas, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Gbx_Timer_condition.SuspendLayout()
        Me.Gbx_Time_unit.SuspendLayout()
        CType(Me.Nud_Interval, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Gbx_sweep.SuspendLayout()
        CType(Me.Nud_Sweep_HoldDelay, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Nud_Sweep_MeasDeiay, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Nud_Sweep_StepTime, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Gbx_Start_and_Stop_of_measurement.SuspendLayout()
        Me.Gbx_Monitor.SuspendLayout()
        Me.Gbx_Output_setting.SuspendLayout()
        Me.Gbx_Basic_setting_for_the_main_unit.SuspendLayout()
        Me.Gbx_Channel.SuspendLayout()
        CType(Me.Nud_Average_count, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Nud_Delay, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Nud_Volt, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Gbx_Sequence_measurement.SuspendLayout()
        CType(Me.Nud_Discharge2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Nud_Measurement, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Nud_Charge, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Nud_Discharge1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Nud_Sequence_Num, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Gbx_Trigger_input
        '
        Me.Gbx_Trigger_input.Controls.Add(Me.Sweep_mode)
        Me.Gbx_Trigger_input.Controls.Add(Me.Rbtn_Timer)
        Me.Gbx_Trigger_input.Controls.Add(Me.Rbtn_Enter_key)
        resources.ApplyResources(Me.Gbx_Trigger_input, "Gbx_Trigger_input")
        Me.Gbx_Trigger_input.Name = "Gbx_Trigger_input"
        Me.Gbx_Trigger_input.TabStop = False
        '
        'Sweep_mode
        '
        resources.ApplyResources(Me.Sweep_mode, "Sweep_mode")
        Me.Sweep_mode.ImageKey = My.Resources.Resources.SyncSetting
        Me.Sweep_mode.Name = "Sweep_mode"
        Me.Sweep_mode.TabStop = True
        Me.Sweep_mode.UseVisualStyleBackColor = True
        '
        'Rbtn_Timer
        '
        resources.ApplyResources(Me.Rbtn_Timer, "Rbtn_Timer")
        Me.Rbtn_Timer.ImageKey = My.Resources.Resources.SyncSetting
        Me.Rbtn_Timer.Name = "Rbtn_Timer"
        Me.Rbtn_Timer.TabStop = True
        Me.Rbtn_Timer.UseVisualStyleBackColor = True
        '
        'Rbtn_Enter_key
        '
        resources.ApplyResources(Me.Rbtn_Enter_key, "Rbtn_Enter_key")
        Me.Rbtn_Enter_key.ImageKey = My.Resources.Resources.SyncSetting
        Me.Rbtn_Enter_key.Name = "Rbtn_Enter_key"
        Me.Rbtn_Enter_key.TabStop = True
        Me.Rbtn_Enter_key.UseVisualStyleBackColor = True
        '
        'Gbx_Number_of_measurement
        '
        Me.Gbx_Number_of_measurement.Controls.Add(Me.NumericUpDown2)
        Me.Gbx_Number_of_measurement.Controls.Add(Me.Lbl_Number_meas)
        Me.Gbx_Number_of_measurement.Controls.Add(Me.Label1)
        Me.Gbx_Number_of_measurement.Controls.Add(Me.Nud_Number_meas)
        resources.ApplyResources(Me.Gbx_Number_of_measurement, "Gbx_Number_of_measurement")
        Me.Gbx_Number_of_measurement.Name = "Gbx_Number_of_measurement"
        Me.Gbx_Number_of_measurement.TabStop = False
        '
        'NumericUpDown2
        '
        resources.ApplyResources(Me.NumericUpDown2, "NumericUpDown2")
        Me.NumericUpDown2.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.NumericUpDown2.Name = "NumericUpDown2"
        Me.NumericUpDown2.Value = New Decimal(New Integer() {500, 0, 0, 0})
        '
        'Lbl_Number_meas
        '
        resources.ApplyResources(Me.Lbl_Number_meas, "Lbl_Number_meas")
        Me.Lbl_Number_meas.ImageKey = My.Resources.Resources.SyncSetting
        Me.Lbl_Number_meas.Name = "Lbl_Number_meas"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.ImageKey = My.Resources.Resources.SyncSetting
        Me.Label1.Name = "Label1"
        '
        'Nud_Number_meas
        '
        resources.ApplyResources(Me.Nud_Number_meas, "Nud_Number_meas")
        Me.Nud_Number_meas.Maximum = New Decimal(New Integer() {1048576, 0, 0, 0})
        Me.Nud_Number_meas.Name = "Nud_Number_meas"
        Me.Nud_Number_meas.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.ImageKey = My.Resources.Resources.SyncSetting
        Me.Label3.Name = "Label3"
        '
        'Gbx_Timer_condition
        '
        Me.Gbx_Timer_condition.Controls.Add(Me.Lbl_LCR_time_range)
        Me.Gbx_Timer_condition.Controls.Add(Me.Gbx_Time_unit)
        Me.Gbx_Timer_condition.Controls.Add(Me.Nud_Interval)
        Me.Gbx_Timer_condition.Controls.Add(Me.Label3)
        resources.ApplyResources(Me.Gbx_Timer_condition, "Gbx_Timer_condition")
        Me.Gbx_Timer_condition.Name = "Gbx_Timer_condition"
        Me.Gbx_Timer_condition.TabStop = False
        '
        'Lbl_LCR_time_range
        '
        resources.ApplyResources(Me.Lbl_LCR_time_range, "Lbl_LCR_time_range")
        Me.Lbl_LCR_time_range.ImageKey = My.Resources.Resources.SyncSetting
        Me.Lbl_LCR_time_range.Name = "Lbl_LCR_time_range"
        '
        'Gbx_Time_unit
        '
        Me.Gbx_Time_unit.Controls.Add(Me.Rbtn_sec)
        Me.Gbx_Time_unit.Controls.Add(Me.Rbtn_msec)
        resources.ApplyResources(Me.Gbx_Time_unit, "Gbx_Time_unit")
        Me.Gbx_Time_unit.Name = "Gbx_Time_unit"
        Me.Gbx_Time_unit.TabStop = False
        '
        'Rbtn_sec
        '
        resources.ApplyResources(Me.Rbtn_sec, "Rbtn_sec")
        Me.Rbtn_sec.ImageKey = My.Resources.Resources.SyncSetting
        Me.Rbtn_sec.Name = "Rbtn_sec"
        Me.Rbtn_sec.UseVisualStyleBackColor = True
        '
        'Rbtn_msec
        '
        resources.ApplyResources(Me.Rbtn_msec, "Rbtn_msec")
        Me.Rbtn_msec.ImageKey = My.Resources.Resources.SyncSetting
        Me.Rbtn_msec.Name = "Rbtn_msec"
        Me.Rbtn_msec.UseVisualStyleBackColor = True
        '
        'Nud_Interval
        '
        resources.ApplyResources(Me.Nud_Interval, "Nud_Interval")
        Me.Nud_Interval.Maximum = New Decimal(New Integer() {32000, 0, 0, 0})
        Me.Nud_Interval.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.Nud_Interval.Name = "Nud_Interval"
        Me.Nud_Interval.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Gbx_sweep
        '
        Me.Gbx_sweep.Controls.Add(Me.Label38)
        Me.Gbx_sweep.Controls.Add(Me.Label36)
        Me.Gbx_sweep.Controls.Add(Me.Btn_List)
        Me.Gbx_sweep.Controls.Add(Me.Label35)
        Me.Gbx_sweep.Controls.Add(Me.Nud_Sweep_HoldDelay)
        Me.Gbx_sweep.Controls.Add(Me.Nud_Sweep_MeasDeiay)
        Me.Gbx_sweep.Controls.Add(Me.Label31)
        Me.Gbx_sweep.Controls.Add(Me.Label32)
        Me.Gbx_sweep.Controls.Add(Me.Cbx_Sweep_ReversAct)
        Me.Gbx_sweep.Controls.Add(Me.Nud_Sweep_StepTime)
        Me.Gbx_sweep.Controls.Add(Me.Label30)
        Me.Gbx_sweep.Controls.Add(Me.Label29)
        Me.Gbx_sweep.Controls.Add(Me.Label28)
        resources.ApplyResources(Me.Gbx_sweep, "Gbx_sweep")
        Me.Gbx_sweep.Name = "Gbx_sweep"
        Me.Gbx_sweep.TabStop = False
        '
        'Label38
        '
        resources.ApplyResources(Me.Label38, "Label38")
        Me.Label38.ImageKey = My.Resources.Resources.SyncSetting
        Me.Label38.Name = "Label38"
        '
        'Label36
        '
        resources.ApplyResources(Me.Label36, "Label36")
        Me.Label36.ImageKey = My.Resources.Resources.SyncSetting
        Me.Label36.Name = "Label36"
        '
        'Btn_List
        '
        Me.Btn_List.ImageKey = My.Resources.Resources.SyncSetting
        resources.ApplyResources(Me.Btn_List, "Btn_List")
        Me.Btn_List.Name = "Btn_List"
        Me.Btn_List.UseVisualStyleBackColor = True
        '
        'Label35
        '
        resources.ApplyResources(Me.Label35, "Label35")
        Me.Label35.ImageKey = My.Resources.Resources.SyncSetting
        Me.Label35.Name = "Label35"
        '
        'Nud_Sweep_HoldDelay
        '
        Me.Nud_Sweep_HoldDelay.DecimalPlaces = 3
        Me.Nud_Sweep_HoldDelay.Increment = New Decimal(New Integer() {1, 0, 0, 196608})
        resources.ApplyResources(Me.Nud_Sweep_HoldDelay, "Nud_Sweep_HoldDelay")
        Me.Nud_Sweep_HoldDelay.Maximum = New Decimal(New Integer() {9999999, 0, 0, 196608})
        Me.Nud_Sweep_HoldDelay.Name = "Nud_Sweep_HoldDelay"
        Me.Nud_Sweep_HoldDelay.Value = New Decimal(New Integer() {5, 0, 0, 65536})
        '
        'Nud_Sweep_MeasDeiay
        '
        Me.Nud_Sweep_MeasDeiay.DecimalPlaces = 3
        Me.Nud_Sweep_MeasDeiay.Increment = New Decimal(New Integer() {1, 0, 0, 196608})
        resources.ApplyResources(Me.Nud_Sweep_MeasDeiay, "Nud_Sweep_MeasDeiay")
        Me.Nud_Sweep_MeasDeiay.Maximum = New Decimal(New Integer() {600, 0, 0, 65536})
        Me.Nud_Sweep_MeasDeiay.Minimum = New Decimal(New Integer() {50, 0, 0, 196608})
        Me.Nud_Sweep_MeasDeiay.Name = "Nud_Sweep_MeasDeiay"
        Me.Nud_Sweep_MeasDeiay.Value = New Decimal(New Integer() {1, 0, 0, 65536})
        '
        'Label31
        '
        resources.ApplyResources(Me.Label31, "Label31")
        Me.Label31.ImageKey = My.Resources.Resources.SyncSetting
        Me.Label31.Name = "Label31"
        '
        'Label32
        '
        resources.ApplyResources(Me.Label32, "Label32")
        Me.Label32.ImageKey = My.Resources.Resources.SyncSetting
        Me.Label32.Name = "Label32"
        '
        'Cbx_Sweep_ReversAct
        '
        Me.Cbx_Sweep_ReversAct.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbx_Sweep_ReversAct.FormattingEnabled = True
        Me.Cbx_Sweep_ReversAct.Items.AddRange(New Object() {resources.GetString("Cbx_Sweep_ReversAct.Items"), resources.GetString("Cbx_Sweep_ReversAct.Items1")})
        resources.ApplyResources(Me.Cbx_Sweep_ReversAct, "Cbx_Sweep_ReversAct")
        Me.Cbx_Sweep_ReversAct.Name = "Cbx_Sweep_ReversAct"
        '
        'Nud_Sweep_StepTime
        '
        Me.Nud_Sweep_StepTime.DecimalPlaces = 3
        Me.Nud_Sweep_StepTime.Increment = New Decimal(New Integer() {1, 0, 0, 196608})
        resources.ApplyResources(Me.Nud_Sweep_StepTime, "Nud_Sweep_StepTime")
        Me.Nud_Sweep_StepTime.Maximum = New Decimal(New Integer() {600, 0, 0, 65536})
        Me.Nud_Sweep_StepTime.Minimum = New Decimal(New Integer() {150, 0, 0, 196608})
        Me.Nud_Sweep_StepTime.Name = "Nud_Sweep_StepTime"
        Me.Nud_Sweep_StepTime.Value = New Decimal(New Integer() {5, 0, 0, 65536})
        '
        'Label30
        '
        resources.ApplyResources(Me.Label30, "Label30")
        Me.Label30.ImageKey = My.Resources.Resources.SyncSetting
        Me.Label30.Name = "Label30"
        '
        'Label29
        '
        resources.ApplyResources(Me.Label29, "Label29")
        Me.Label29.ImageKey = My.Resources.Resources.SyncSetting
        Me.Label29.Name = "Label29"
        '
        'Label28
        '
        resources.ApplyResources(Me.Label28, "Label28")
        Me.Label28.ImageKey = My.Resources.Resources.SyncSetting
        Me.Label28.Name = "Label28"
        '
        'Gbx_Start_and_Stop_of_measurement
        '
        Me.Gbx_Start_and_Stop_of_measurement.Controls.Add(Me.Btn_Stop)
        Me.Gbx_Start_and_Stop_of_measurement.Controls.Add(Me.Btn_Start)
        resources.ApplyResources(Me.Gbx_Start_and_Stop_of_measurement, "Gbx_Start_and_Stop_of_measurement")
        Me.Gbx_Start_and_Stop_of_measurement.Name = "Gbx_Start_and_Stop_of_measurement"
        Me.Gbx_Start_and_Stop_of_measurement.TabStop = False
        '
        'Btn_Stop
        '
        Me.Btn_Stop.BackColor = System.Drawing.Color.LightCoral
        resources.ApplyResources(Me.Btn_Stop, "Btn_Stop")
        Me.Btn_Stop.ImageKey = My.Resources.Resources.SyncSetting
        Me.Btn_Stop.Name = "Btn_Stop"
        Me.Btn_Stop.TabStop = False
        Me.Btn_Stop.UseVisualStyleBackColor = False
        '
        'Btn_Start
        '
        Me.Btn_Start.BackColor = System.Drawing.Color.Aquamarine
        resources.ApplyResources(Me.Btn_Start, "Btn_Start")
        Me.Btn_Start.ImageKey = My.Resources.Resources.SyncSetting
        Me.Btn_Start.Name = "Btn_Start"
        Me.Btn_Start.UseVisualStyleBackColor = False
        '
        'Gbx_Monitor
        '
        Me.Gbx_Monitor.Controls.Add(Me.Btn_Clear)
        Me.Gbx_Monitor.Controls.Add(Me.Tbx_Receive_data)
        Me.Gbx_Monitor.Controls.Add(Me.Label7)
        Me.Gbx_Monitor.Controls.Add(Me.Tbx_Trans_data)
        Me.Gbx_Monitor.Controls.Add(Me.Label6)
        resources.ApplyResources(Me.Gbx_Monitor, "Gbx_Monitor")
        Me.Gbx_Monitor.Name = "Gbx_Monitor"
        Me.Gbx_Monitor.TabStop = False
        '
        'Btn_Clear
        '
        resources.ApplyResources(Me.Btn_Clear, "Btn_Clear")
        Me.Btn_Clear.Name = "Btn_Clear"
        Me.Btn_Clear.UseVisualStyleBackColor = True
        '
        'Tbx_Receive_data
        '
        resources.ApplyResources(Me.Tbx_Receive_data, "Tbx_Receive_data")
        Me.Tbx_Receive_data.Name = "Tbx_Receive_data"
        Me.Tbx_Receive_data.TabStop = False
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.ImageKey = My.Resources.Resources.SyncSetting
        Me.Label7.Name = "Label7"
        '
        'Tbx_Trans_data
        '
        resources.ApplyResources(Me.Tbx_Trans_data, "Tbx_Trans_data")
        Me.Tbx_Trans_data.Name = "Tbx_Trans_data"
        Me.Tbx_Trans_data.TabStop = False
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.ImageKey = My.Resources.Resources.SyncSetting
        Me.Label6.Name = "Label6"
        '
        'Gbx_Output_setting
        '
        Me.Gbx_Output_setting.Controls.Add(Me.Rbtn_csv)
        Me.Gbx_Output_setting.Controls.Add(Me.Rbtn_excel)
        Me.Gbx_Output_setting.Controls.Add(Me.Label8)
        Me.Gbx_Output_setting.Controls.Add(Me.Rbtn_excelnew)
        resources.ApplyResources(Me.Gbx_Output_setting, "Gbx_Output_setting")
        Me.Gbx_Output_setting.Name = "Gbx_Output_setting"
        Me.Gbx_Output_setting.TabStop = False
        '
        'Rbtn_csv
        '
        resources.ApplyResources(Me.Rbtn_csv, "Rbtn_csv")
        Me.Rbtn_csv.ImageKey = My.Resources.Resources.SyncSetting
        Me.Rbtn_csv.Name = "Rbtn_csv"
        Me.Rbtn_csv.UseVisualStyleBackColor = True
        '
        'Rbtn_excel
        '
        resources.ApplyResources(Me.Rbtn_excel, "Rbtn_excel")
        Me.Rbtn_excel.ImageKey = My.Resources.Resources.SyncSetting
        Me.Rbtn_excel.Name = "Rbtn_excel"
        Me.Rbtn_excel.UseVisualStyleBackColor = True
        '
        'Label8
        '
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.ImageKey = My.Resources.Resources.SyncSetting
        Me.Label8.Name = "Label8"
        '
        'Rbtn_excelnew
        '
        resources.ApplyResources(Me.Rbtn_excelnew, "Rbtn_excelnew")
        Me.Rbtn_excelnew.ImageKey = My.Resources.Resources.SyncSetting
        Me.Rbtn_excelnew.Name = "Rbtn_excelnew"
        Me.Rbtn_excelnew.UseVisualStyleBackColor = True
        '
        'Gbx_Basic_setting_for_the_main_unit
        '
        Me.Gbx_Basic_setting_for_the_main_unit.Controls.Add(Me.Btn_Moni)
        Me.Gbx_Basic_setting_for_the_main_unit.Controls.Add(Me.Cbx_Disc)
        Me.Gbx_Basic_setting_for_the_main_unit.Controls.Add(Me.Cbx_mode)
        Me.Gbx_Basic_setting_for_the_main_unit.Controls.Add(Me.Label4)
        Me.Gbx_Basic_setting_for_the_main_unit.Controls.Add(Me.Gbx_Channel)
        Me.Gbx_Basic_setting_for_the_main_unit.Controls.Add(Me.Btn_setting)
        Me.Gbx_Basic_setting_for_the_main_unit.Controls.Add(Me.Label20)
        Me.Gbx_Basic_setting_for_the_main_unit.Controls.Add(Me.Label5)
        Me.Gbx_Basic_setting_for_the_main_unit.Controls.Add(Me.Nud_Average_count)
        Me.Gbx_Basic_setting_for_the_main_unit.Controls.Add(Me.Cbx_Average)
        Me.Gbx_Basic_setting_for_the_main_unit.Controls.Add(Me.Cbx_Range)
        Me.Gbx_Basic_setting_for_the_main_unit.Controls.Add(Me.Cbx_Range_auto)
        Me.Gbx_Basic_setting_for_the_main_unit.Controls.Add(Me.Nud_Delay)
        Me.Gbx_Basic_setting_for_the_main_unit.Controls.Add(Me.Cbx_Speed)
        Me.Gbx_Basic_setting_for_the_main_unit.Controls.Add(Me.Nud_Volt)
        Me.Gbx_Basic_setting_for_the_main_unit.Controls.Add(Me.Label13)
        Me.Gbx_Basic_setting_for_the_main_unit.Controls.Add(Me.Label12)
        Me.Gbx_Basic_setting_for_the_main_unit.Controls.Add(Me.Label11)
        Me.Gbx_Basic_setting_for_the_main_unit.Controls.Add(Me.Label10)
        Me.Gbx_Basic_setting_for_the_main_unit.Controls.Add(Me.Label9)
        resources.ApplyResources(Me.Gbx_Basic_setting_for_the_main_unit, "Gbx_Basic_setting_for_the_main_unit")
        Me.Gbx_Basic_setting_for_the_main_unit.Name = "Gbx_Basic_setting_for_the_main_unit"
        Me.Gbx_Basic_setting_for_the_main_unit.TabStop = False
        '
        'Btn_Moni
        '
        Me.Btn_Moni.ImageKey = My.Resources.Resources.SyncSetting
        resources.ApplyResources(Me.Btn_Moni, "Btn_Moni")
        Me.Btn_Moni.Name = "Btn_Moni"
        Me.Btn_Moni.UseVisualStyleBackColor = True
        '
        'Cbx_Disc
        '
        Me.Cbx_Disc.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbx_Disc.FormattingEnabled = True
        Me.Cbx_Disc.Items.AddRange(New Object() {resources.GetString("Cbx_Disc.Items"), resources.GetString("Cbx_Disc.Items1")})
        resources.ApplyResources(Me.Cbx_Disc, "Cbx_Disc")
        Me.Cbx_Disc.Name = "Cbx_Disc"
        '
        'Cbx_mode
        '
        Me.Cbx_mode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbx_mode.FormattingEnabled = True
        Me.Cbx_mode.Items.AddRange(New Object() {resources.GetString("Cbx_mode.Items"), resources.GetString("Cbx_mode.Items1"), resources.GetString("Cbx_mode.Items2"), resources.GetString("Cbx_mode.Items3"), resources.GetString("Cbx_mode.Items4")})
        resources.ApplyResources(Me.Cbx_mode, "Cbx_mode")
        Me.Cbx_mode.Name = "Cbx_mode"
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        '
        'Gbx_Channel
        '
        Me.Gbx_Channel.Controls.Add(Me.Cbx_Sync_all)
        Me.Gbx_Channel.Controls.Add(Me.Rbtn_CH1)
        Me.Gbx_Channel.Controls.Add(Me.Rbtn_CH2)
        Me.Gbx_Channel.Controls.Add(Me.Rbtn_CH4)
        Me.Gbx_Channel.Controls.Add(Me.Rbtn_CH3)
        resources.ApplyResources(Me.Gbx_Channel, "Gbx_Channel")
        Me.Gbx_Channel.Name = "Gbx_Channel"
        Me.Gbx_Channel.TabStop = False
        '
        'Cbx_Sync_all
        '
        resources.ApplyResources(Me.Cbx_Sync_all, "Cbx_Sync_all")
        Me.Cbx_Sync_all.ImageKey = My.Resources.Resources.SyncSetting
        Me.Cbx_Sync_all.Name = "Cbx_Sync_all"
        Me.Cbx_Sync_all.UseVisualStyleBackColor = True
        '
        'Rbtn_CH1
        '
        resources.ApplyResources(Me.Rbtn_CH1, "Rbtn_CH1")
        Me.Rbtn_CH1.Checked = True
        Me.Rbtn_CH1.ImageKey = My.Resources.Resources.SyncSetting
        Me.Rbtn_CH1.Name = "Rbtn_CH1"
        Me.Rbtn_CH1.TabStop = True
        Me.Rbtn_CH1.UseVisualStyleBackColor = True
        '
        'Rbtn_CH2
        '
        resources.ApplyResources(Me.Rbtn_CH2, "Rbtn_CH2")
        Me.Rbtn_CH2.ImageKey = My.Resources.Resources.SyncSetting
        Me.Rbtn_CH2.Name = "Rbtn_CH2"
        Me.Rbtn_CH2.UseVisualStyleBackColor = True
        '
        'Rbtn_CH4
        '
        resources.ApplyResources(Me.Rbtn_CH4, "Rbtn_CH4")
        Me.Rbtn_CH4.ImageKey = My.Resources.Resources.SyncSetting
        Me.Rbtn_CH4.Name = "Rbtn_CH4"
        Me.Rbtn_CH4.UseVisualStyleBackColor = True
        '
        'Rbtn_CH3
        '
        resources.ApplyResources(Me.Rbtn_CH3, "Rbtn_CH3")
        Me.Rbtn_CH3.ImageKey = My.Resources.Resources.SyncSetting
        Me.Rbtn_CH3.Name = "Rbtn_CH3"
        Me.Rbtn_CH3.UseVisualStyleBackColor = True
        '
        'Btn_setting
        '
        Me.Btn_setting.ImageKey = My.Resources.Resources.SyncSetting
        resources.ApplyResources(Me.Btn_setting, "Btn_setting")
        Me.Btn_setting.Name = "Btn_setting"
        Me.Btn_setting.UseVisualStyleBackColor = True
        '
        'Label20
        '
        resources.ApplyResources(Me.Label20, "Label20")
        Me.Label20.ImageKey = My.Resources.Resources.SyncSetting
        Me.Label20.Name = "Label20"
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.ImageKey = My.Resources.Resources.SyncSetting
        Me.Label5.Name = "Label5"
        '
        'Nud_Average_count
        '
        resources.ApplyResources(Me.Nud_Average_count, "Nud_Average_count")
        Me.Nud_Average_count.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Me.Nud_Average_count.Minimum = New Decimal(New Integer() {2, 0, 0, 0})
        Me.Nud_Average_count.Name = "Nud_Average_count"
        Me.Nud_Average_count.Value = New Decimal(New Integer() {2, 0, 0, 0})
        '
        'Cbx_Average
        '
        Me.Cbx_Average.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbx_Average.FormattingEnabled = True
        Me.Cbx_Average.Items.AddRange(New Object() {resources.GetString("Cbx_Average.Items"), resources.GetString("Cbx_Average.Items1"), resources.GetString("Cbx_Average.Items2")})
        resources.ApplyResources(Me.Cbx_Average, "Cbx_Average")
        Me.Cbx_Average.Name = "Cbx_Average"
        '
        'Cbx_Range
        '
        Me.Cbx_Range.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbx_Range.FormattingEnabled = True
        Me.Cbx_Range.Items.AddRange(New Object() {resources.GetString("Cbx_Range.Items"), resources.GetString("Cbx_Range.Items1"), resources.GetString("Cbx_Range.Items2"), resources.GetString("Cbx_Range.Items3"), resources.GetString("Cbx_Range.Items4"), resources.GetString("Cbx_Range.Items5"), resources.GetString("Cbx_Range.Items6"), resources.GetString("Cbx_Range.Items7"), resources.GetString("Cbx_Range.Items8")})
        resources.ApplyResources(Me.Cbx_Range, "Cbx_Range")
        Me.Cbx_Range.Name = "Cbx_Range"
        '
        'Cbx_Range_auto
        '
        resources.ApplyResources(Me.Cbx_Range_auto, "Cbx_Range_auto")
        Me.Cbx_Range_auto.ImageKey = My.Resources.Resources.SyncSetting
        Me.Cbx_Range_auto.Name = "Cbx_Range_auto"
        Me.Cbx_Range_auto.UseVisualStyleBackColor = True
        '
        'Nud_Delay
        '
        resources.ApplyResources(Me.Nud_Delay, "Nud_Delay")
        Me.Nud_Delay.Maximum = New Decimal(New Integer() {9999, 0, 0, 0})
        Me.Nud_Delay.Name = "Nud_Delay"
        '
        'Cbx_Speed
        '
        Me.Cbx_Speed.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbx_Speed.FormattingEnabled = True
        Me.Cbx_Speed.Items.AddRange(New Object() {resources.GetString("Cbx_Speed.Items"), resources.GetString("Cbx_Speed.Items1"), resources.GetString("Cbx_Speed.Items2"), resources.GetString("Cbx_Speed.Items3"), resources.GetString("Cbx_Speed.Items4")})
        resources.ApplyResources(Me.Cbx_Speed, "Cbx_Speed")
        Me.Cbx_Speed.Name = "Cbx_Speed"
        '
        'Nud_Volt
        '
        Me.Nud_Volt.DecimalPlaces = 1
        resources.ApplyResources(Me.Nud_Volt, "Nud_Volt")
        Me.Nud_Volt.Maximum = New Decimal(New Integer() {3000, 0, 0, 0})
        Me.Nud_Volt.Minimum = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.Nud_Volt.Name = "Nud_Volt"
        Me.Nud_Volt.Value = New Decimal(New Integer() {1, 0, 0, 65536})
        '
        'Label13
        '
        resources.ApplyResources(Me.Label13, "Label13")
        Me.Label13.ImageKey = My.Resources.Resources.SyncSetting
        Me.Label13.Name = "Label13"
        '
        'Label12
        '
        resources.ApplyResources(Me.Label12, "Label12")
        Me.Label12.ImageKey = My.Resources.Resources.SyncSetting
        Me.Label12.Name = "Label12"
        '
        'Label11
        '
        resources.ApplyResources(Me.Label11, "Label11")
        Me.Label11.ImageKey = My.Resources.Resources.SyncSetting
        Me.Label11.Name = "Label11"
        '
        'Label10
        '
        resources.ApplyResources(Me.Label10, "Label10")
        Me.Label10.ImageKey = My.Resources.Resources.SyncSetting
        Me.Label10.Name = "Label10"
        '
        'Label9
        '
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.ImageKey = My.Resources.Resources.SyncSetting
        Me.Label9.Name = "Label9"
        '
        'Gbx_Sequence_measurement
        '
        Me.Gbx_Sequence_measurement.Controls.Add(Me.Label25)
        Me.Gbx_Sequence_measurement.Controls.Add(Me.Label24)
        Me.Gbx_Sequence_measurement.Controls.Add(Me.Label23)
        Me.Gbx_Sequence_measurement.Controls.Add(Me.Label22)
        Me.Gbx_Sequence_measurement.Controls.Add(Me.Nud_Discharge2)
        Me.Gbx_Sequence_measurement.Controls.Add(Me.Nud_Measurement)
        Me.Gbx_Sequence_measurement.Controls.Add(Me.Nud_Charge)
        Me.Gbx_Sequence_measurement.Controls.Add(Me.Nud_Discharge1)
        Me.Gbx_Sequence_measurement.Controls.Add(Me.Nud_Sequence_Num)
        Me.Gbx_Sequence_measurement.Controls.Add(Me.Cbx_Sequence)
        Me.Gbx_Sequence_measurement.Controls.Add(Me.Label19)
        Me.Gbx_Sequence_measurement.Controls.Add(Me.Label18)
        Me.Gbx_Sequence_measurement.Controls.Add(Me.Label17)
        Me.Gbx_Sequence_measurement.Controls.Add(Me.Label16)
        Me.Gbx_Sequence_measurement.Controls.Add(Me.Label15)
        Me.Gbx_Sequence_measurement.Controls.Add(Me.Label14)
        resources.ApplyResources(Me.Gbx_Sequence_measurement, "Gbx_Sequence_measurement")
        Me.Gbx_Sequence_measurement.Name = "Gbx_Sequence_measurement"
        Me.Gbx_Sequence_measurement.TabStop = False
        '
        'Label25
        '
        resources.ApplyResources(Me.Label25, "Label25")
        Me.Label25.ImageKey = My.Resources.Resources.SyncSetting
        Me.Label25.Name = "Label25"
        '
        'Label24
        '
        resources.ApplyResources(Me.Label24, "Label24")
        Me.Label24.ImageKey = My.Resources.Resources.SyncSetting
        Me.Label24.Name = "Label24"
        '
        'Label23
        '
        resources.ApplyResources(Me.Label23, "Label23")
        Me.Label23.ImageKey = My.Resources.Resources.SyncSetting
        Me.Label23.Name = "Label23"
        '
        'Label22
        '
        resources.ApplyResources(Me.Label22, "Label22")
        Me.Label22.ImageKey = My.Resources.Resources.SyncSetting
        Me.Label22.Name = "Label22"
        '
        'Nud_Discharge2
        '
        Me.Nud_Discharge2.DecimalPlaces = 3
        resources.ApplyResources(Me.Nud_Discharge2, "Nud_Discharge2")
        Me.Nud_Discharge2.Maximum = New Decimal(New Integer() {999000, 0, 0, 196608})
        Me.Nud_Discharge2.Name = "Nud_Discharge2"
        '
        'Nud_Measurement
        '
        Me.Nud_Measurement.DecimalPlaces = 3
        resources.ApplyResources(Me.Nud_Measurement, "Nud_Measurement")
        Me.Nud_Measurement.Maximum = New Decimal(New Integer() {999000, 0, 0, 196608})
        Me.Nud_Measurement.Minimum = New Decimal(New Integer() {1, 0, 0, 196608})
        Me.Nud_Measurement.Name = "Nud_Measurement"
        Me.Nud_Measurement.Value = New Decimal(New Integer() {1, 0, 0, 196608})
        '
        'Nud_Charge
        '
        Me.Nud_Charge.DecimalPlaces = 3
        resources.ApplyResources(Me.Nud_Charge, "Nud_Charge")
        Me.Nud_Charge.Maximum = New Decimal(New Integer() {999000, 0, 0, 196608})
        Me.Nud_Charge.Name = "Nud_Charge"
        '
        'Nud_Discharge1
        '
        Me.Nud_Discharge1.DecimalPlaces = 3
        resources.ApplyResources(Me.Nud_Discharge1, "Nud_Discharge1")
        Me.Nud_Discharge1.Maximum = New Decimal(New Integer() {999000, 0, 0, 196608})
        Me.Nud_Discharge1.Name = "Nud_Discharge1"
        '
        'Nud_Sequence_Num
        '
        resources.ApplyResources(Me.Nud_Sequence_Num, "Nud_Sequence_Num")
        Me.Nud_Sequence_Num.Maximum = New Decimal(New Integer() {9, 0, 0, 0})
        Me.Nud_Sequence_Num.Name = "Nud_Sequence_Num"
        '
        'Cbx_Sequence
        '
        Me.Cbx_Sequence.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbx_Sequence.FormattingEnabled = True
        Me.Cbx_Sequence.Items.AddRange(New Object() {resources.GetString("Cbx_Sequence.Items"), resources.GetString("Cbx_Sequence.Items1")})
        resources.ApplyResources(Me.Cbx_Sequence, "Cbx_Sequence")
        Me.Cbx_Sequence.Name = "Cbx_Sequence"
        '
        'Label19
        '
        resources.ApplyResources(Me.Label19, "Label19")
        Me.Label19.ImageKey = My.Resources.Resources.SyncSetting
        Me.Label19.Name = "Label19"
        '
        'Label18
        '
        resources.ApplyResources(Me.Label18, "Label18")
        Me.Label18.ImageKey = My.Resources.Resources.SyncSetting
        Me.Label18.Name = "Label18"
        '
        'Label17
        '
        resources.ApplyResources(Me.Label17, "Label17")
        Me.Label17.ImageKey = My.Resources.Resources.SyncSetting
        Me.Label17.Name = "Label17"
        '
        'Label16
        '
        resources.ApplyResources(Me.Label16, "Label16")
        Me.Label16.ImageKey = My.Resources.Resources.SyncSetting
        Me.Label16.Name = "Label16"
        '
        'Label15
        '
        resources.ApplyResources(Me.Label15, "Label15")
        Me.Label15.ImageKey = My.Resources.Resources.SyncSetting
        Me.Label15.Name = "Label15"
        '
        'Label14
        '
        resources.ApplyResources(Me.Label14, "Label14")
        Me.Label14.ImageKey = My.Resources.Resources.SyncSetting
        Me.Label14.Name = "Label14"
        '
        'Lbl_Device_ID
        '
        resources.ApplyResources(Me.Lbl_Device_ID, "Lbl_Device_ID")
        Me.Lbl_Device_ID.ImageKey = My.Resources.Resources.SyncSetting
        Me.Lbl_Device_ID.Name = "Lbl_Device_ID"
        '
        'Pgb_meas
        '
        resources.ApplyResources(Me.Pgb_meas, "Pgb_meas")
        Me.Pgb_meas.Name = "Pgb_meas"
        '
        'Lbl_meascounts
        '
        resources.ApplyResources(Me.Lbl_meascounts, "Lbl_meascounts")
        Me.Lbl_meascounts.ImageKey = My.Resources.Resources.SyncSetting
        Me.Lbl_meascounts.Name = "Lbl_meascounts"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.ImageKey = My.Resources.Resources.SyncSetting
        Me.Label2.Name = "Label2"
        '
        'SaveFileDialog
        '
        resources.ApplyResources(Me.SaveFileDialog, "SaveFileDialog")
        '
        'Btn_meascancel
        '
        Me.Btn_meascancel.ImageKey = My.Resources.Resources.SyncSetting
        resources.ApplyResources(Me.Btn_meascancel, "Btn_meascancel")
        Me.Btn_meascancel.Name = "Btn_meascancel"
        Me.Btn_meascancel.UseVisualStyleBackColor = True
        '
        'Label37
        '
        resources.ApplyResources(Me.Label37, "Label37")
        Me.Label37.ImageKey = My.Resources.Resources.SyncSetting
        Me.Label37.Name = "Label37"
        '
        'FileToolStripMenuItem
        '
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ExitLCRToolStripMenuItem})
        Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        resources.ApplyResources(Me.FileToolStripMenuItem, "FileToolStripMenuItem")
        '
        'ExitLCRToolStripMenuItem
        '
        Me.ExitLCRToolStripMenuItem.Name = "ExitLCRToolStripMenuItem"
        resources.ApplyResources(Me.ExitLCRToolStripMenuItem, "ExitLCRToolStripMenuItem")
        '
        'CommandToolStripMenuItem
        '
        Me.CommandToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SendArbitraryCommandToolStripMenuItem, Me.GraphToolStripMenuItem, Me.BackupToolStripMenuItem, Me.RestoreToolStripMenuItem})
        Me.CommandToolStripMenuItem.Name = "CommandToolStripMenuItem"
        resources.ApplyResources(Me.CommandToolStripMenuItem, "CommandToolStripMenuItem")
        '
        'SendArbitraryCommandToolStripMenuItem
        '
        Me.SendArbitraryCommandToolStripMenuItem.Name = "SendArbitraryCommandToolStripMenuItem"
        resources.ApplyResources(Me.SendArbitraryCommandToolStripMenuItem, "SendArbitraryCommandToolStripMenuItem")
        '
        'GraphToolStripMenuItem
        '
        Me.GraphToolStripMenuItem.Name = "GraphToolStripMenuItem"
        resources.ApplyResources(Me.GraphToolStripMenuItem, "GraphToolStripMenuItem")
        '
        'BackupToolStripMenuItem
        '
        Me.BackupToolStripMenuItem.Name = "BackupToolStripMenuItem"
        resources.ApplyResources(Me.BackupToolStripMenuItem, "BackupToolStripMenuItem")
        '
        'RestoreToolStripMenuItem
        '
        Me.RestoreToolStripMenuItem.Name = "RestoreToolStripMenuItem"
        resources.ApplyResources(Me.RestoreToolStripMenuItem, "RestoreToolStripMenuItem")
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem, Me.CommandToolStripMenuItem})
        resources.ApplyResources(Me.MenuStrip1, "MenuStrip1")
        Me.MenuStrip1.Name = "MenuStrip1"
        '
        'Form_MEAS
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.Label37)
        Me.Controls.Add(Me.Btn_meascancel)
        Me.Controls.Add(Me.Lbl_meascounts)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Gbx_Timer_condition)
        Me.Controls.Add(Me.Pgb_meas)
        Me.Controls.Add(Me.Lbl_Device_ID)
        Me.Controls.Add(Me.Gbx_Sequence_measurement)
        Me.Controls.Add(Me.Gbx_Basic_setting_for_the_main_unit)
        Me.Controls.Add(Me.Gbx_Output_setting)
        Me.Controls.Add(Me.Gbx_Monitor)
        Me.Controls.Add(Me.Gbx_Start_and_Stop_of_measurement)
        Me.Controls.Add(Me.Gbx_sweep)
        Me.Controls.Add(Me.Gbx_Number_of_measurement)
        Me.Controls.Add(Me.Gbx_Trigger_input)
        Me.Controls.Add(Me.MenuStrip1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MainMenuStrip = Me.MenuStrip1
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Form_MEAS"
        Me.Gbx_Trigger_input.ResumeLayout(False)
        Me.Gbx_Trigger_input.PerformLayout()
        Me.Gbx_Number_of_measurement.ResumeLayout(False)
        Me.Gbx_Number_of_measurement.PerformLayout()
        CType(Me.NumericUpDown2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Nud_Number_meas, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Gbx_Timer_condition.ResumeLayout(False)
        Me.Gbx_Timer_condition.PerformLayout()
        Me.Gbx_Time_unit.ResumeLayout(False)
        Me.Gbx_Time_unit.PerformLayout()
        CType(Me.Nud_Interval, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Gbx_sweep.ResumeLayout(False)
        Me.Gbx_sweep.PerformLayout()
        CType(Me.Nud_Sweep_HoldDelay, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Nud_Sweep_MeasDeiay, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Nud_Sweep_StepTime, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Gbx_Start_and_Stop_of_measurement.ResumeLayout(False)
        Me.Gbx_Monitor.ResumeLayout(False)
        Me.Gbx_Monitor.PerformLayout()
        Me.Gbx_Output_setting.ResumeLayout(False)
        Me.Gbx_Output_setting.PerformLayout()
        Me.Gbx_Basic_setting_for_the_main_unit.ResumeLayout(False)
        Me.Gbx_Basic_setting_for_the_main_unit.PerformLayout()
        Me.Gbx_Channel.ResumeLayout(False)
        Me.Gbx_Channel.PerformLayout()
        CType(Me.Nud_Average_count, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Nud_Delay, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Nud_Volt, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Gbx_Sequence_measurement.ResumeLayout(False)
        Me.Gbx_Sequence_measurement.PerformLayout()
        CType(Me.Nud_Discharge2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Nud_Measurement, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Nud_Charge, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Nud_Discharge1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Nud_Sequence_Num, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
