Partial Class Form_Setting
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form_Setting))
        Me.Tab_setting = New System.Windows.Forms.TabControl()
        Me.Tab_MEAS = New System.Windows.Forms.TabPage()
        Me.Cbx_AutoRangeTimeout = New System.Windows.Forms.ComboBox()
        Me.Label61 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Cbx_ChargeLimit = New System.Windows.Forms.ComboBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Cbx_Charge = New System.Windows.Forms.ComboBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Cbx_Interlock = New System.Windows.Forms.ComboBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Nud_Selfcaltime = New System.Windows.Forms.NumericUpDown()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Cbx_Selfcal = New System.Windows.Forms.ComboBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Cbx_Trigger = New System.Windows.Forms.ComboBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Nud_ExtVolt = New System.Windows.Forms.NumericUpDown()
        Me.Cbx_Vmode = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Cbx_Dispupdate = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Nud_MeasDigit = New System.Windows.Forms.NumericUpDown()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Cbx_MeasFormat = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Tab_CCHECK = New System.Windows.Forms.TabPage()
        Me.Cbx_Signal = New System.Windows.Forms.ComboBox()
        Me.Label58 = New System.Windows.Forms.Label()
        Me.Lbl_Result = New System.Windows.Forms.Label()
        Me.Tbx_Contact = New System.Windows.Forms.TextBox()
        Me.Label57 = New System.Windows.Forms.Label()
        Me.Btn_Contact = New System.Windows.Forms.Button()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.Nud_ContactLimit = New System.Windows.Forms.NumericUpDown()
        Me.Tbx_Open = New System.Windows.Forms.TextBox()
        Me.Label54 = New System.Windows.Forms.Label()
        Me.Btn_Open = New System.Windows.Forms.Button()
        Me.Label51 = New System.Windows.Forms.Label()
        Me.Nud_Delay = New System.Windows.Forms.NumericUpDown()
        Me.Btn_Cable = New System.Windows.Forms.Button()
        Me.Label56 = New System.Windows.Forms.Label()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.Cbx_Contact = New System.Windows.Forms.ComboBox()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.Label47 = New System.Windows.Forms.Label()
        Me.Label49 = New System.Windows.Forms.Label()
        Me.Label50 = New System.Windows.Forms.Label()
        Me.Nud_Cable = New System.Windows.Forms.NumericUpDown()
        Me.Label52 = New System.Windows.Forms.Label()
        Me.Cbx_Work = New System.Windows.Forms.ComboBox()
        Me.Label53 = New System.Windows.Forms.Label()
        Me.Cbx_Freq = New System.Windows.Forms.ComboBox()
        Me.Label55 = New System.Windows.Forms.Label()
        Me.Tab_COMP = New System.Windows.Forms.TabPage()
        Me.Lbl_CompRange = New System.Windows.Forms.Label()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.Lbl_LowerUnit = New System.Windows.Forms.Label()
        Me.Lbl_UpperUnit = New System.Windows.Forms.Label()
        Me.Tbx_LowerLimit = New System.Windows.Forms.TextBox()
        Me.Tbx_UpperLimit = New System.Windows.Forms.TextBox()
        Me.Cbx_CompBeepLoTimes = New System.Windows.Forms.ComboBox()
        Me.Cbx_CompBeepInTimes = New System.Windows.Forms.ComboBox()
        Me.Cbx_CompBeepHiTimes = New System.Windows.Forms.ComboBox()
        Me.Cbx_CompBeepLo = New System.Windows.Forms.ComboBox()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.Cbx_CompBeepIn = New System.Windows.Forms.ComboBox()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.Cbx_CompBeepHi = New System.Windows.Forms.ComboBox()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.Cbx_LowerLimit = New System.Windows.Forms.ComboBox()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.Cbx_UpperLimit = New System.Windows.Forms.ComboBox()
        Me.Label48 = New System.Windows.Forms.Label()
        Me.Tab_ELEC = New System.Windows.Forms.TabPage()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Btn_SME_8311 = New System.Windows.Forms.Button()
        Me.Btn_SME_8320 = New System.Windows.Forms.Button()
        Me.Btn_SME_8310 = New System.Windows.Forms.Button()
        Me.Btn_SME_8301 = New System.Windows.Forms.Button()
        Me.Btn_SM9001 = New System.Windows.Forms.Button()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.Nud_ElecK = New System.Windows.Forms.NumericUpDown()
        Me.Nud_ElecT = New System.Windows.Forms.NumericUpDown()
        Me.Nud_ElecD2 = New System.Windows.Forms.NumericUpDown()
        Me.Nud_ElecD1 = New System.Windows.Forms.NumericUpDown()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.Tab_SYS = New System.Windows.Forms.TabPage()
        Me.Cbx_Daoutput = New System.Windows.Forms.ComboBox()
        Me.Label59 = New System.Windows.Forms.Label()
        Me.Btn_ResetSystem = New System.Windows.Forms.Button()
        Me.Btn_ResetNormal = New System.Windows.Forms.Button()
        Me.Cbx_PowerFreq = New System.Windows.Forms.ComboBox()
        Me.Nud_LcdBacklight = New System.Windows.Forms.NumericUpDown()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Nud_LcdContrast = New System.Windows.Forms.NumericUpDown()
        Me.Cbx_DoubleAct = New System.Windows.Forms.ComboBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Nud_VmoniVal = New System.Windows.Forms.NumericUpDown()
        Me.Cbx_VmoniCheck = New System.Windows.Forms.ComboBox()
        Me.Cbx_Memory = New System.Windows.Forms.ComboBox()
        Me.Cbx_Keylock = New System.Windows.Forms.ComboBox()
        Me.Cbx_Keyclick = New System.Windows.Forms.ComboBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Tab_IO = New System.Windows.Forms.TabPage()
        Me.Cbx_CV_CHK_GO = New System.Windows.Forms.ComboBox()
        Me.Label60 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Nud_TrigFilterTime = New System.Windows.Forms.NumericUpDown()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.Nud_EomModeTime = New System.Windows.Forms.NumericUpDown()
        Me.Cbx_EomMode = New System.Windows.Forms.ComboBox()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.Cbx_TrigFilter = New System.Windows.Forms.ComboBox()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.Cbx_TrigEdge = New System.Windows.Forms.ComboBox()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.Btn_meascancel = New System.Windows.Forms.Button()
        Me.Gbx_Channel = New System.Windows.Forms.GroupBox()
        Me.Cbx_Sync_all = New System.Windows.Forms.CheckBox()
        Me.Rbtn_CH1 = New System.Windows.Forms.RadioButton()
        Me.Rbtn_CH2 = New System.Windows.Forms.RadioButton()
        Me.Rbtn_CH4 = New System.Windows.Forms.RadioButton()
        Me.Rbtn_CH3 = New System.Windows.Forms.RadioButton()
        Me.Tab_setting.SuspendLayout()
        Me.Tab_MEAS.SuspendLayout()
        CType(Me.Nud_Selfcaltime, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Nud_ExtVolt, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Nud_MeasDigit, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Tab_CCHECK.SuspendLayout()
        CType(Me.Nud_ContactLimit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Nud_Delay, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Nud_Cable, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Tab_COMP.SuspendLayout()
        Me.Tab_ELEC.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        CType(Me.Nud_ElecK, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Nud_ElecT, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Nud_ElecD2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Nud_ElecD1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Tab_SYS.SuspendLayout()
        CType(Me.Nud_LcdBacklight, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Nud_LcdContrast, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Nud_VmoniVal, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Tab_IO.SuspendLayout()
        CType(Me.Nud_TrigFilterTime, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Nud_EomModeTime, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Gbx_Channel.SuspendLayout()
        Me.SuspendLayout()
        '
        'Tab_setting
        '
        Me.Tab_setting.Controls.Add(Me.Tab_MEAS)
        Me.Tab_setting.Controls.Add(Me.Tab_CCHECK)
        Me.Tab_setting.Controls.Add(Me.Tab_COMP)
        Me.Tab_setting.Controls.Add(Me.Tab_ELEC)
        Me.Tab_setting.Controls.Add(Me.Tab_SYS)
        Me.Tab_setting.Controls.Add(Me.Tab_IO)
        resources.ApplyResources(Me.Tab_setting, "Tab_setting")
        Me.Tab_setting.Name = "Tab_setting"
        Me.Tab_setting.SelectedIndex = 0
        '
        'Tab_MEAS
        '
        Me.Tab_MEAS.Controls.Add(Me.Cbx_AutoRangeTimeout)
        Me.Tab_MEAS.Controls.Add(Me.Label61)
        Me.Tab_MEAS.Controls.Add(Me.Label13)
        Me.Tab_MEAS.Controls.Add(Me.Cbx_ChargeLimit)
        Me.Tab_MEAS.Controls.Add(Me.Label12)
        Me.Tab_MEAS.Controls.Add(Me.Cbx_Charge)
        Me.Tab_MEAS.Controls.Add(Me.Label11)
        Me.Tab_MEAS.Controls.Add(Me.Cbx_Interlock)
        Me.Tab_MEAS.Controls.Add(Me.Label10)
        Me.Tab_MEAS.Controls.Add(Me.Label9)
        Me.Tab_MEAS.Controls.Add(Me.Nud_Selfcaltime)
        Me.Tab_MEAS.Controls.Add(Me.Label8)
        Me.Tab_MEAS.Controls.Add(Me.Cbx_Selfcal)
        Me.Tab_MEAS.Controls.Add(Me.Label7)
        Me.Tab_MEAS.Controls.Add(Me.Cbx_Trigger)
        Me.Tab_MEAS.Controls.Add(Me.Label6)
        Me.Tab_MEAS.Controls.Add(Me.Label5)
        Me.Tab_MEAS.Controls.Add(Me.Nud_ExtVolt)
        Me.Tab_MEAS.Controls.Add(Me.Cbx_Vmode)
        Me.Tab_MEAS.Controls.Add(Me.Label4)
        Me.Tab_MEAS.Controls.Add(Me.Cbx_Dispupdate)
        Me.Tab_MEAS.Controls.Add(Me.Label3)
        Me.Tab_MEAS.Controls.Add(Me.Nud_MeasDigit)
        Me.Tab_MEAS.Controls.Add(Me.Label2)
        Me.Tab_MEAS.Controls.Add(Me.Cbx_MeasFormat)
        Me.Tab_MEAS.Controls.Add(Me.Label1)
        resources.ApplyResources(Me.Tab_MEAS, "Tab_MEAS")
        Me.Tab_MEAS.Name = "Tab_MEAS"
        Me.Tab_MEAS.UseVisualStyleBackColor = True
        '
        'Cbx_AutoRangeTimeout
        '
        Me.Cbx_AutoRangeTimeout.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbx_AutoRangeTimeout.FormattingEnabled = True
        Me.Cbx_AutoRangeTimeout.Items.AddRange(New Object() {resources.GetString("Cbx_AutoRangeTimeout.Items"), resources.GetString("Cbx_AutoRangeTimeout.Items1")})
        resources.ApplyResources(Me.Cbx_AutoRangeTimeout, "Cbx_AutoRangeTimeout")
        Me.Cbx_AutoRangeTimeout.Name = "Cbx_AutoRangeTimeout"
        '
        'Label61
        '
        resources.ApplyResources(Me.Label61, "Label61")
        Me.Label61.Name = "Label61"
        '
        'Label13
        '
        resources.ApplyResources(Me.Label13, "Label13")
        Me.Label13.Name = "Label13"
        '
        'Cbx_ChargeLimit
        '
        Me.Cbx_ChargeLimit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbx_ChargeLimit.FormattingEnabled = True
        Me.Cbx_ChargeLimit.Items.AddRange(New Object() {resources.GetString("Cbx_ChargeLimit.Items"), resources.GetString("Cbx_ChargeLimit.Items1"), resources.GetString("Cbx_ChargeLimit.Items2"), resources.GetString("Cbx_ChargeLimit.Items3")})
        resources.ApplyResources(Me.Cbx_ChargeLimit, "Cbx_ChargeLimit")
        Me.Cbx_ChargeLimit.Name = "Cbx_ChargeLimit"
        '
        'Label12
        '
        resources.ApplyResources(Me.Label12, "Label12")
        Me.Label12.Name = "Label12"
        '
        'Cbx_Charge
        '
        Me.Cbx_Charge.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbx_Charge.FormattingEnabled = True
        Me.Cbx_Charge.Items.AddRange(New Object() {resources.GetString("Cbx_Charge.Items"), resources.GetString("Cbx_Charge.Items1")})
        resources.ApplyResources(Me.Cbx_Charge, "Cbx_Charge")
        Me.Cbx_Charge.Name = "Cbx_Charge"
        '
        'Label11
        '
        resources.ApplyResources(Me.Label11, "Label11")
        Me.Label11.Name = "Label11"
        '
        'Cbx_Interlock
        '
        Me.Cbx_Interlock.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbx_Interlock.FormattingEnabled = True
        Me.Cbx_Interlock.Items.AddRange(New Object() {resources.GetString("Cbx_Interlock.Items"), resources.GetString("Cbx_Interlock.Items1")})
        resources.ApplyResources(Me.Cbx_Interlock, "Cbx_Interlock")
        Me.Cbx_Interlock.Name = "Cbx_Interlock"
        '
        'Label10
        '
        resources.ApplyResources(Me.Label10, "Label10")
        Me.Label10.Name = "Label10"
        '
        'Label9
        '
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.Name = "Label9"
        '
        'Nud_Selfcaltime
        '
        resources.ApplyResources(Me.Nud_Selfcaltime, "Nud_Selfcaltime")
        Me.Nud_Selfcaltime.Maximum = New Decimal(New Integer() {600, 0, 0, 0})
        Me.Nud_Selfcaltime.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.Nud_Selfcaltime.Name = "Nud_Selfcaltime"
        Me.Nud_Selfcaltime.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label8
        '
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.Name = "Label8"
        '
        'Cbx_Selfcal
        '
        Me.Cbx_Selfcal.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbx_Selfcal.FormattingEnabled = True
        Me.Cbx_Selfcal.Items.AddRange(New Object() {resources.GetString("Cbx_Selfcal.Items"), resources.GetString("Cbx_Selfcal.Items1")})
        resources.ApplyResources(Me.Cbx_Selfcal, "Cbx_Selfcal")
        Me.Cbx_Selfcal.Name = "Cbx_Selfcal"
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.Name = "Label7"
        '
        'Cbx_Trigger
        '
        Me.Cbx_Trigger.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbx_Trigger.FormattingEnabled = True
        Me.Cbx_Trigger.Items.AddRange(New Object() {resources.GetString("Cbx_Trigger.Items"), resources.GetString("Cbx_Trigger.Items1")})
        resources.ApplyResources(Me.Cbx_Trigger, "Cbx_Trigger")
        Me.Cbx_Trigger.Name = "Cbx_Trigger"
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.Name = "Label6"
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Name = "Label5"
        '
        'Nud_ExtVolt
        '
        Me.Nud_ExtVolt.DecimalPlaces = 1
        resources.ApplyResources(Me.Nud_ExtVolt, "Nud_ExtVolt")
        Me.Nud_ExtVolt.Maximum = New Decimal(New Integer() {5000, 0, 0, 0})
        Me.Nud_ExtVolt.Minimum = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.Nud_ExtVolt.Name = "Nud_ExtVolt"
        Me.Nud_ExtVolt.Value = New Decimal(New Integer() {1, 0, 0, 65536})
        '
        'Cbx_Vmode
        '
        Me.Cbx_Vmode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbx_Vmode.FormattingEnabled = True
        Me.Cbx_Vmode.Items.AddRange(New Object() {resources.GetString("Cbx_Vmode.Items"), resources.GetString("Cbx_Vmode.Items1"), resources.GetString("Cbx_Vmode.Items2")})
        resources.ApplyResources(Me.Cbx_Vmode, "Cbx_Vmode")
        Me.Cbx_Vmode.Name = "Cbx_Vmode"
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        '
        'Cbx_Dispupdate
        '
        Me.Cbx_Dispupdate.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbx_Dispupdate.FormattingEnabled = True
        Me.Cbx_Dispupdate.Items.AddRange(New Object() {resources.GetString("Cbx_Dispupdate.Items"), resources.GetString("Cbx_Dispupdate.Items1")})
        resources.ApplyResources(Me.Cbx_Dispupdate, "Cbx_Dispupdate")
        Me.Cbx_Dispupdate.Name = "Cbx_Dispupdate"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'Nud_MeasDigit
        '
        resources.ApplyResources(Me.Nud_MeasDigit, "Nud_MeasDigit")
        Me.Nud_MeasDigit.Maximum = New Decimal(New Integer() {6, 0, 0, 0})
        Me.Nud_MeasDigit.Minimum = New Decimal(New Integer() {3, 0, 0, 0})
        Me.Nud_MeasDigit.Name = "Nud_MeasDigit"
        Me.Nud_MeasDigit.Value = New Decimal(New Integer() {3, 0, 0, 0})
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'Cbx_MeasFormat
        '
        Me.Cbx_MeasFormat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbx_MeasFormat.FormattingEnabled = True
        Me.Cbx_MeasFormat.Items.AddRange(New Object() {resources.GetString("Cbx_MeasFormat.Items"), resources.GetString("Cbx_MeasFormat.Items1")})
        resources.ApplyResources(Me.Cbx_MeasFormat, "Cbx_MeasFormat")
        Me.Cbx_MeasFormat.Name = "Cbx_MeasFormat"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'Tab_CCHECK
        '
        Me.Tab_CCHECK.Controls.Add(Me.Cbx_Signal)
        Me.Tab_CCHECK.Controls.Add(Me.Label58)
        Me.Tab_CCHECK.Controls.Add(Me.Lbl_Result)
        Me.Tab_CCHECK.Controls.Add(Me.Tbx_Contact)
        Me.Tab_CCHECK.Controls.Add(Me.Label57)
        Me.Tab_CCHECK.Controls.Add(Me.Btn_Contact)
        Me.Tab_CCHECK.Controls.Add(Me.Label44)
        Me.Tab_CCHECK.Controls.Add(Me.Nud_ContactLimit)
        Me.Tab_CCHECK.Controls.Add(Me.Tbx_Open)
        Me.Tab_CCHECK.Controls.Add(Me.Label54)
        Me.Tab_CCHECK.Controls.Add(Me.Btn_Open)
        Me.Tab_CCHECK.Controls.Add(Me.Label51)
        Me.Tab_CCHECK.Controls.Add(Me.Nud_Delay)
        Me.Tab_CCHECK.Controls.Add(Me.Btn_Cable)
        Me.Tab_CCHECK.Controls.Add(Me.Label56)
        Me.Tab_CCHECK.Controls.Add(Me.Label40)
        Me.Tab_CCHECK.Controls.Add(Me.Cbx_Contact)
        Me.Tab_CCHECK.Controls.Add(Me.Label41)
        Me.Tab_CCHECK.Controls.Add(Me.Label47)
        Me.Tab_CCHECK.Controls.Add(Me.Label49)
        Me.Tab_CCHECK.Controls.Add(Me.Label50)
        Me.Tab_CCHECK.Controls.Add(Me.Nud_Cable)
        Me.Tab_CCHECK.Controls.Add(Me.Label52)
        Me.Tab_CCHECK.Controls.Add(Me.Cbx_Work)
        Me.Tab_CCHECK.Controls.Add(Me.Label53)
        Me.Tab_CCHECK.Controls.Add(Me.Cbx_Freq)
        Me.Tab_CCHECK.Controls.Add(Me.Label55)
        resources.ApplyResources(Me.Tab_CCHECK, "Tab_CCHECK")
        Me.Tab_CCHECK.Name = "Tab_CCHECK"
        Me.Tab_CCHECK.UseVisualStyleBackColor = True
        '
        'Cbx_Signal
        '
        Me.Cbx_Signal.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbx_Signal.FormattingEnabled = True
        Me.Cbx_Signal.Items.AddRange(New Object() {resources.GetString("Cbx_Signal.Items"), resources.GetString("Cbx_Signal.Items1")})
        resources.ApplyResources(Me.Cbx_Signal, "Cbx_Signal")
        Me.Cbx_Signal.Name = "Cbx_Signal"
        '
        'Label58
        '
        resources.ApplyResources(Me.Label58, "Label58")
        Me.Label58.Name = "Label58"
        '
        'Lbl_Result
        '
        resources.ApplyResources(Me.Lbl_Result, "Lbl_Result")
        Me.Lbl_Result.Name = "Lbl_Result"
        '
        'Tbx_Contact
        '
        resources.ApplyResources(Me.Tbx_Contact, "Tbx_Contact")
        Me.Tbx_Contact.Name = "Tbx_Contact"
        Me.Tbx_Contact.ReadOnly = True
        '
        'Label57
        '
        resources.ApplyResources(Me.Label57, "Label57")
        Me.Label57.Name = "Label57"
        '
        'Btn_Contact
        '
        resources.ApplyResources(Me.Btn_Contact, "Btn_Contact")
        Me.Btn_Contact.Name = "Btn_Contact"
        Me.Btn_Contact.UseVisualStyleBackColor = True
        '
        'Label44
        '
        resources.ApplyResources(Me.Label44, "Label44")
        Me.Label44.Name = "Label44"
        '
        'Nud_ContactLimit
        '
        Me.Nud_ContactLimit.DecimalPlaces = 2
        resources.ApplyResources(Me.Nud_ContactLimit, "Nud_ContactLimit")
        Me.Nud_ContactLimit.Maximum = New Decimal(New Integer() {9999, 0, 0, 131072})
        Me.Nud_ContactLimit.Name = "Nud_ContactLimit"
        '
        'Tbx_Open
        '
        resources.ApplyResources(Me.Tbx_Open, "Tbx_Open")
        Me.Tbx_Open.Name = "Tbx_Open"
        Me.Tbx_Open.ReadOnly = True
        '
        'Label54
        '
        resources.ApplyResources(Me.Label54, "Label54")
        Me.Label54.Name = "Label54"
        '
        'Btn_Open
        '
        resources.ApplyResources(Me.Btn_Open, "Btn_Open")
        Me.Btn_Open.Name = "Btn_Open"
        Me.Btn_Open.UseVisualStyleBackColor = True
        '
        'Label51
        '
        resources.ApplyResources(Me.Label51, "Label51")
        Me.Label51.Name = "Label51"
        '
        'Nud_Delay
        '
        resources.ApplyResources(Me.Nud_Delay, "Nud_Delay")
        Me.Nud_Delay.Maximum = New Decimal(New Integer() {9999, 0, 0, 0})
        Me.Nud_Delay.Name = "Nud_Delay"
        '
        'Btn_Cable
        '
        resources.ApplyResources(Me.Btn_Cable, "Btn_Cable")
        Me.Btn_Cable.Name = "Btn_Cable"
        Me.Btn_Cable.UseVisualStyleBackColor = True
        '
        'Label56
        '
        resources.ApplyResources(Me.Label56, "Label56")
        Me.Label56.Name = "Label56"
        '
        'Label40
        '
        resources.ApplyResources(Me.Label40, "Label40")
        Me.Label40.Name = "Label40"
        '
        'Cbx_Contact
        '
        Me.Cbx_Contact.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbx_Contact.FormattingEnabled = True
        Me.Cbx_Contact.Items.AddRange(New Object() {resources.GetString("Cbx_Contact.Items"), resources.GetString("Cbx_Contact.Items1")})
        resources.ApplyResources(Me.Cbx_Contact, "Cbx_Contact")
        Me.Cbx_Contact.Name = "Cbx_Contact"
        '
        'Label41
        '
        resources.ApplyResources(Me.Label41, "Label41")
        Me.Label41.Name = "Label41"
        '
        'Label47
        '
        resources.ApplyResources(Me.Label47, "Label47")
        Me.Label47.Name = "Label47"
        '
        'Label49
        '
        resources.ApplyResources(Me.Label49, "Label49")
        Me.Label49.Name = "Label49"
        '
        'Label50
        '
        resources.ApplyResources(Me.Label50, "Label50")
        Me.Label50.Name = "Label50"
        '
        'Nud_Cable
        '
        Me.Nud_Cable.DecimalPlaces = 1
        Me.Nud_Cable.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        resources.ApplyResources(Me.Nud_Cable, "Nud_Cable")
        Me.Nud_Cable.Maximum = New Decimal(New Integer() {30, 0, 0, 65536})
        Me.Nud_Cable.Minimum = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.Nud_Cable.Name = "Nud_Cable"
        Me.Nud_Cable.Value = New Decimal(New Integer() {5, 0, 0, 65536})
        '
        'Label52
        '
        resources.ApplyResources(Me.Label52, "Label52")
        Me.Label52.Name = "Label52"
        '
        'Cbx_Work
        '
        Me.Cbx_Work.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbx_Work.FormattingEnabled = True
        Me.Cbx_Work.Items.AddRange(New Object() {resources.GetString("Cbx_Work.Items"), resources.GetString("Cbx_Work.Items1")})
        resources.ApplyResources(Me.Cbx_Work, "Cbx_Work")
        Me.Cbx_Work.Name = "Cbx_Work"
        '
        'Label53
        '
        resources.ApplyResources(Me.Label53, "Label53")
        Me.Label53.Name = "Label53"
        '
        'Cbx_Freq
        '
        Me.Cbx_Freq.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbx_Freq.FormattingEnabled = True
        Me.Cbx_Freq.Items.AddRange(New Object() {resources.GetString("Cbx_Freq.Items"), resources.GetString("Cbx_Freq.Items1")})
        resources.ApplyResources(Me.Cbx_Freq, "Cbx_Freq")
        Me.Cbx_Freq.Name = "Cbx_Freq"
        '
        'Label55
        '
        resources.ApplyResources(Me.Label55, "Label55")
        Me.Label55.Name = "Label55"
        '
        'Tab_COMP
        '
        Me.Tab_COMP.Controls.Add(Me.Lbl_CompRange)
        Me.Tab_COMP.Controls.Add(Me.Label39)
        Me.Tab_COMP.Controls.Add(Me.Lbl_LowerUnit)
        Me.Tab_COMP.Controls.Add(Me.Lbl_UpperUnit)
        Me.Tab_COMP.Controls.Add(Me.Tbx_LowerLimit)
        Me.Tab_COMP.Controls.Add(Me.Tbx_UpperLimit)
        Me.Tab_COMP.Controls.Add(Me.Cbx_CompBeepLoTimes)
        Me.Tab_COMP.Controls.Add(Me.Cbx_CompBeepInTimes)
        Me.Tab_COMP.Controls.Add(Me.Cbx_CompBeepHiTimes)
        Me.Tab_COMP.Controls.Add(Me.Cbx_CompBeepLo)
        Me.Tab_COMP.Controls.Add(Me.Label42)
        Me.Tab_COMP.Controls.Add(Me.Cbx_CompBeepIn)
        Me.Tab_COMP.Controls.Add(Me.Label43)
        Me.Tab_COMP.Controls.Add(Me.Cbx_CompBeepHi)
        Me.Tab_COMP.Controls.Add(Me.Label45)
        Me.Tab_COMP.Controls.Add(Me.Cbx_LowerLimit)
        Me.Tab_COMP.Controls.Add(Me.Label46)
        Me.Tab_COMP.Controls.Add(Me.Cbx_UpperLimit)
        Me.Tab_COMP.Controls.Add(Me.Label48)
        resources.ApplyResources(Me.Tab_COMP, "Tab_COMP")
        Me.Tab_COMP.Name = "Tab_COMP"
        Me.Tab_COMP.UseVisualStyleBackColor = True
        '
        'Lbl_CompRange
        '
        resources.ApplyResources(Me.Lbl_CompRange, "Lbl_CompRange")
        Me.Lbl_CompRange.Name = "Lbl_CompRange"
        '
        'Label39
        '
        resources.ApplyResources(Me.Label39, "Label39")
        Me.Label39.Name = "Label39"
        '
        'Lbl_LowerUnit
        '
        resources.ApplyResources(Me.Lbl_LowerUnit, "Lbl_LowerUnit")
        Me.Lbl_LowerUnit.Name = "Lbl_LowerUnit"
        '
        'Lbl_UpperUnit
        '
        resources.ApplyResources(Me.Lbl_UpperUnit, "Lbl_UpperUnit")
        Me.Lbl_UpperUnit.Name = "Lbl_UpperUnit"
        '
        'Tbx_LowerLimit
        '
        resources.ApplyResources(Me.Tbx_LowerLimit, "Tbx_LowerLimit")
        Me.Tbx_LowerLimit.Name = "Tbx_LowerLimit"
        '
        'Tbx_UpperLimit
        '
        resources.ApplyResources(Me.Tbx_UpperLimit, "Tbx_UpperLimit")
        Me.Tbx_UpperLimit.Name = "Tbx_UpperLimit"
        '
        'Cbx_CompBeepLoTimes
        '
        Me.Cbx_CompBeepLoTimes.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbx_CompBeepLoTimes.FormattingEnabled = True
        Me.Cbx_CompBeepLoTimes.Items.AddRange(New Object() {resources.GetString("Cbx_CompBeepLoTimes.Items"), resources.GetString("Cbx_CompBeepLoTimes.Items1"), resources.GetString("Cbx_CompBeepLoTimes.Items2"), resources.GetString("Cbx_CompBeepLoTimes.Items3"), resources.GetString("Cbx_CompBeepLoTimes.Items4"), resources.GetString("Cbx_CompBeepLoTimes.Items5")})
        resources.ApplyResources(Me.Cbx_CompBeepLoTimes, "Cbx_CompBeepLoTimes")
        Me.Cbx_CompBeepLoTimes.Name = "Cbx_CompBeepLoTimes"
        '
        'Cbx_CompBeepInTimes
        '
        Me.Cbx_CompBeepInTimes.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbx_CompBeepInTimes.FormattingEnabled = True
        Me.Cbx_CompBeepInTimes.Items.AddRange(New Object() {resources.GetString("Cbx_CompBeepInTimes.Items"), resources.GetString("Cbx_CompBeepInTimes.Items1"), resources.GetString("Cbx_CompBeepInTimes.Items2"), resources.GetString("Cbx_CompBeepInTimes.Items3"), resources.GetString("Cbx_CompBeepInTimes.Items4"), resources.GetString("Cbx_CompBeepInTimes.Items5")})
        resources.ApplyResources(Me.Cbx_CompBeepInTimes, "Cbx_CompBeepInTimes")
        Me.Cbx_CompBeepInTimes.Name = "Cbx_CompBeepInTimes"
        '
        'Cbx_CompBeepHiTimes
        '
        Me.Cbx_CompBeepHiTimes.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbx_CompBeepHiTimes.FormattingEnabled = True
        Me.Cbx_CompBeepHiTimes.Items.AddRange(New Object() {resources.GetString("Cbx_CompBeepHiTimes.Items"), resources.GetString("Cbx_CompBeepHiTimes.Items1"), resources.GetString("Cbx_CompBeepHiTimes.Items2"), resources.GetString("Cbx_CompBeepHiTimes.Items3"), resources.GetString("Cbx_CompBeepHiTimes.Items4"), resources.GetString("Cbx_CompBeepHiTimes.Items5")})
        resources.ApplyResources(Me.Cbx_CompBeepHiTimes, "Cbx_CompBeepHiTimes")
        Me.Cbx_CompBeepHiTimes.Name = "Cbx_CompBeepHiTimes"
        '
        'Cbx_CompBeepLo
        '
        Me.Cbx_CompBeepLo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbx_CompBeepLo.FormattingEnabled = True
        Me.Cbx_CompBeepLo.Items.AddRange(New Object() {resources.GetString("Cbx_CompBeepLo.Items"), resources.GetString("Cbx_CompBeepLo.Items1"), resources.GetString("Cbx_CompBeepLo.Items2"), resources.GetString("Cbx_CompBeepLo.Items3")})
        resources.ApplyResources(Me.Cbx_CompBeepLo, "Cbx_CompBeepLo")
        Me.Cbx_CompBeepLo.Name = "Cbx_CompBeepLo"
        '
        'Label42
        '
        resources.ApplyResources(Me.Label42, "Label42")
        Me.Label42.Name = "Label42"
        '
        'Cbx_CompBeepIn
        '
        Me.Cbx_CompBeepIn.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbx_CompBeepIn.FormattingEnabled = True
        Me.Cbx_CompBeepIn.Items.AddRange(New Object() {resources.GetString("Cbx_CompBeepIn.Items"), resources.GetString("Cbx_CompBeepIn.Items1"), resources.GetString("Cbx_CompBeepIn.Items2"), resources.GetString("Cbx_CompBeepIn.Items3")})
        resources.ApplyResources(Me.Cbx_CompBeepIn, "Cbx_CompBeepIn")
        Me.Cbx_CompBeepIn.Name = "Cbx_CompBeepIn"
        '
        'Label43
        '
        resources.ApplyResources(Me.Label43, "Label43")
        Me.Label43.Name = "Label43"
        '
        'Cbx_CompBeepHi
        '
        Me.Cbx_CompBeepHi.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbx_CompBeepHi.FormattingEnabled = True
        Me.Cbx_CompBeepHi.Items.AddRange(New Object() {resources.GetString("Cbx_CompBeepHi.Items"), resources.GetString("Cbx_CompBeepHi.Items1"), resources.GetString("Cbx_CompBeepHi.Items2"), resources.GetString("Cbx_CompBeepHi.Items3")})
        resources.ApplyResources(Me.Cbx_CompBeepHi, "Cbx_CompBeepHi")
        Me.Cbx_CompBeepHi.Name = "Cbx_CompBeepHi"
        '
        'Label45
        '
        resources.ApplyResources(Me.Label45, "Label45")
        Me.Label45.Name = "Label45"
        '
        'Cbx_LowerLimit
        '
        Me.Cbx_LowerLimit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbx_LowerLimit.FormattingEnabled = True
        Me.Cbx_LowerLimit.Items.AddRange(New Object() {resources.GetString("Cbx_LowerLimit.Items"), resources.GetString("Cbx_LowerLimit.Items1")})
        resources.ApplyResources(Me.Cbx_LowerLimit, "Cbx_LowerLimit")
        Me.Cbx_LowerLimit.Name = "Cbx_LowerLimit"
        '
        'Label46
        '
        resources.ApplyResources(Me.Label46, "Label46")
        Me.Label46.Name = "Label46"
        '
        'Cbx_UpperLimit
        '
        Me.Cbx_UpperLimit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbx_UpperLimit.FormattingEnabled = True
        Me.Cbx_UpperLimit.Items.AddRange(New Object() {resources.GetString("Cbx_UpperLimit.Items"), resources.GetString("Cbx_UpperLimit.Items1")})
        resources.ApplyResources(Me.Cbx_UpperLimit, "Cbx_UpperLimit")
        Me.Cbx_UpperLimit.Name = "Cbx_UpperLimit"
        '
        'Label48
        '
        resources.ApplyResources(Me.Label48, "Label48")
        Me.Label48.Name = "Label48"
        '
        'Tab_ELEC
        '
        Me.Tab_ELEC.Controls.Add(Me.PictureBox1)
        Me.Tab_ELEC.Controls.Add(Me.GroupBox1)
        Me.Tab_ELEC.Controls.Add(Me.Label38)
        Me.Tab_ELEC.Controls.Add(Me.Label36)
        Me.Tab_ELEC.Controls.Add(Me.Label32)
        Me.Tab_ELEC.Controls.Add(Me.Nud_ElecK)
        Me.Tab_ELEC.Controls.Add(Me.Nud_ElecT)
        Me.Tab_ELEC.Controls.Add(Me.Nud_ElecD2)
        Me.Tab_ELEC.Controls.Add(Me.Nud_ElecD1)
        Me.Tab_ELEC.Controls.Add(Me.Label27)
        Me.Tab_ELEC.Controls.Add(Me.Label28)
        Me.Tab_ELEC.Controls.Add(Me.Label29)
        Me.Tab_ELEC.Controls.Add(Me.Label31)
        resources.ApplyResources(Me.Tab_ELEC, "Tab_ELEC")
        Me.Tab_ELEC.Name = "Tab_ELEC"
        Me.Tab_ELEC.UseVisualStyleBackColor = True
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = My.Resources.Resources.ELEC
        resources.ApplyResources(Me.PictureBox1, "PictureBox1")
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.TabStop = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Btn_SME_8311)
        Me.GroupBox1.Controls.Add(Me.Btn_SME_8320)
        Me.GroupBox1.Controls.Add(Me.Btn_SME_8310)
        Me.GroupBox1.Controls.Add(Me.Btn_SME_8301)
        Me.GroupBox1.Controls.Add(Me.Btn_SM9001)
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabStop = False
        '
        'Btn_SME_8311
        '
        resources.ApplyResources(Me.Btn_SME_8311, "Btn_SME_8311")
        Me.Btn_SME_8311.Name = "Btn_SME_8311"
        Me.Btn_SME_8311.UseVisualStyleBackColor = True
        '
        'Btn_SME_8320
        '
        resources.ApplyResources(Me.Btn_SME_8320, "Btn_SME_8320")
        Me.Btn_SME_8320.Name = "Btn_SME_8320"
        Me.Btn_SME_8320.UseVisualStyleBackColor = True
        '
        'Btn_SME_8310
        '
        resources.ApplyResources(Me.Btn_SME_8310, "Btn_SME_8310")
        Me.Btn_SME_8310.Name = "Btn_SME_8310"
        Me.Btn_SME_8310.UseVisualStyleBackColor = True
        '
        'Btn_SME_8301
        '
        resources.ApplyResources(Me.Btn_SME_8301, "Btn_SME_8301")
        Me.Btn_SME_8301.Name = "Btn_SME_8301"
        Me.Btn_SME_8301.UseVisualStyleBackColor = True
        '
        'Btn_SM9001
        '
        resources.ApplyResources(Me.Btn_SM9001, "Btn_SM9001")
        Me.Btn_SM9001.Name = "Btn_SM9001"
        Me.Btn_SM9001.UseVisualStyleBackColor = True
        '
        'Label38
        '
        resources.ApplyResources(Me.Label38, "Label38")
        Me.Label38.Name = "Label38"
        '
        'Label36
        '
        resources.ApplyResources(Me.Label36, "Label36")
        Me.Label36.Name = "Label36"
        '
        'Label32
        '
        resources.ApplyResources(Me.Label32, "Label32")
        Me.Label32.Name = "Label32"
        '
        'Nud_ElecK
        '
        Me.Nud_ElecK.DecimalPlaces = 2
        resources.ApplyResources(Me.Nud_ElecK, "Nud_ElecK")
        Me.Nud_ElecK.Maximum = New Decimal(New Integer() {99999, 0, 0, 131072})
        Me.Nud_ElecK.Minimum = New Decimal(New Integer() {1, 0, 0, 131072})
        Me.Nud_ElecK.Name = "Nud_ElecK"
        Me.Nud_ElecK.Value = New Decimal(New Integer() {1, 0, 0, 131072})
        '
        'Nud_ElecT
        '
        Me.Nud_ElecT.DecimalPlaces = 1
        resources.ApplyResources(Me.Nud_ElecT, "Nud_ElecT")
        Me.Nud_ElecT.Name = "Nud_ElecT"
        '
        'Nud_ElecD2
        '
        Me.Nud_ElecD2.DecimalPlaces = 1
        resources.ApplyResources(Me.Nud_ElecD2, "Nud_ElecD2")
        Me.Nud_ElecD2.Name = "Nud_ElecD2"
        '
        'Nud_ElecD1
        '
        Me.Nud_ElecD1.DecimalPlaces = 1
        resources.ApplyResources(Me.Nud_ElecD1, "Nud_ElecD1")
        Me.Nud_ElecD1.Name = "Nud_ElecD1"
        '
        'Label27
        '
        resources.ApplyResources(Me.Label27, "Label27")
        Me.Label27.Name = "Label27"
        '
        'Label28
        '
        resources.ApplyResources(Me.Label28, "Label28")
        Me.Label28.Name = "Label28"
        '
        'Label29
        '
        resources.ApplyResources(Me.Label29, "Label29")
        Me.Label29.Name = "Label29"
        '
        'Label31
        '
        resources.ApplyResources(Me.Label31, "Label31")
        Me.Label31.Name = "Label31"
        '
        'Tab_SYS
        '
        Me.Tab_SYS.Controls.Add(Me.Cbx_Daoutput)
        Me.Tab_SYS.Controls.Add(Me.Label59)
        Me.Tab_SYS.Controls.Add(Me.Btn_ResetSystem)
        Me.Tab_SYS.Controls.Add(Me.Btn_ResetNormal)
        Me.Tab_SYS.Controls.Add(Me.Cbx_PowerFreq)
        Me.Tab_SYS.Controls.Add(Me.Nud_LcdBacklight)
        Me.Tab_SYS.Controls.Add(Me.Label24)
        Me.Tab_SYS.Controls.Add(Me.Nud_LcdContrast)
        Me.Tab_SYS.Controls.Add(Me.Cbx_DoubleAct)
        Me.Tab_SYS.Controls.Add(Me.Label23)
        Me.Tab_SYS.Controls.Add(Me.Label22)
        Me.Tab_SYS.Controls.Add(Me.Nud_VmoniVal)
        Me.Tab_SYS.Controls.Add(Me.Cbx_VmoniCheck)
        Me.Tab_SYS.Controls.Add(Me.Cbx_Memory)
        Me.Tab_SYS.Controls.Add(Me.Cbx_Keylock)
        Me.Tab_SYS.Controls.Add(Me.Cbx_Keyclick)
        Me.Tab_SYS.Controls.Add(Me.Label14)
        Me.Tab_SYS.Controls.Add(Me.Label15)
        Me.Tab_SYS.Controls.Add(Me.Label16)
        Me.Tab_SYS.Controls.Add(Me.Label17)
        Me.Tab_SYS.Controls.Add(Me.Label18)
        Me.Tab_SYS.Controls.Add(Me.Label19)
        Me.Tab_SYS.Controls.Add(Me.Label20)
        Me.Tab_SYS.Controls.Add(Me.Label21)
        resources.ApplyResources(Me.Tab_SYS, "Tab_SYS")
        Me.Tab_SYS.Name = "Tab_SYS"
        Me.Tab_SYS.UseVisualStyleBackColor = True
        '
        'Cbx_Daoutput
        '
        Me.Cbx_Daoutput.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbx_Daoutput.FormattingEnabled = True
        Me.Cbx_Daoutput.Items.AddRange(New Object() {resources.GetString("Cbx_Daoutput.Items"), resources.GetString("Cbx_Daoutput.Items1"), resources.GetString("Cbx_Daoutput.Items2"), resources.GetString("Cbx_Daoutput.Items3")})
        resources.ApplyResources(Me.Cbx_Daoutput, "Cbx_Daoutput")
        Me.Cbx_Daoutput.Name = "Cbx_Daoutput"
        '
        'Label59
        '
        resources.ApplyResources(Me.Label59, "Label59")
        Me.Label59.Name = "Label59"
        '
        'Btn_ResetSystem
        '
        resources.ApplyResources(Me.Btn_ResetSystem, "Btn_ResetSystem")
        Me.Btn_ResetSystem.Name = "Btn_ResetSystem"
        Me.Btn_ResetSystem.UseVisualStyleBackColor = True
        '
        'Btn_ResetNormal
        '
        resources.ApplyResources(Me.Btn_ResetNormal, "Btn_ResetNormal")
        Me.Btn_ResetNormal.Name = "Btn_ResetNormal"
        Me.Btn_ResetNormal.UseVisualStyleBackColor = True
        '
        'Cbx_PowerFreq
        '
        Me.Cbx_PowerFreq.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbx_PowerFreq.FormattingEnabled = True
        Me.Cbx_PowerFreq.Items.AddRange(New Object() {resources.GetString("Cbx_PowerFreq.Items"), resources.GetString("Cbx_PowerFreq.Items1"), resources.GetString("Cbx_PowerFreq.Items2")})
        resources.ApplyResources(Me.Cbx_PowerFreq, "Cbx_PowerFreq")
        Me.Cbx_PowerFreq.Name = "Cbx_PowerFreq"
        '
        'Nud_LcdBacklight
        '
        Me.Nud_LcdBacklight.Increment = New Decimal(New Integer() {5, 0, 0, 0})
        resources.ApplyResources(Me.Nud_LcdBacklight, "Nud_LcdBacklight")
        Me.Nud_LcdBacklight.Name = "Nud_LcdBacklight"
        Me.Nud_LcdBacklight.Value = New Decimal(New Integer() {2, 0, 0, 0})
        '
        'Label24
        '
        resources.ApplyResources(Me.Label24, "Label24")
        Me.Label24.Name = "Label24"
        '
        'Nud_LcdContrast
        '
        Me.Nud_LcdContrast.Increment = New Decimal(New Integer() {5, 0, 0, 0})
        resources.ApplyResources(Me.Nud_LcdContrast, "Nud_LcdContrast")
        Me.Nud_LcdContrast.Name = "Nud_LcdContrast"
        Me.Nud_LcdContrast.Value = New Decimal(New Integer() {2, 0, 0, 0})
        '
        'Cbx_DoubleAct
        '
        Me.Cbx_DoubleAct.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbx_DoubleAct.FormattingEnabled = True
        Me.Cbx_DoubleAct.Items.AddRange(New Object() {resources.GetString("Cbx_DoubleAct.Items"), resources.GetString("Cbx_DoubleAct.Items1")})
        resources.ApplyResources(Me.Cbx_DoubleAct, "Cbx_DoubleAct")
        Me.Cbx_DoubleAct.Name = "Cbx_DoubleAct"
        '
        'Label23
        '
        resources.ApplyResources(Me.Label23, "Label23")
        Me.Label23.Name = "Label23"
        '
        'Label22
        '
        resources.ApplyResources(Me.Label22, "Label22")
        Me.Label22.Name = "Label22"
        '
        'Nud_VmoniVal
        '
        resources.ApplyResources(Me.Nud_VmoniVal, "Nud_VmoniVal")
        Me.Nud_VmoniVal.Maximum = New Decimal(New Integer() {20, 0, 0, 0})
        Me.Nud_VmoniVal.Minimum = New Decimal(New Integer() {2, 0, 0, 0})
        Me.Nud_VmoniVal.Name = "Nud_VmoniVal"
        Me.Nud_VmoniVal.Value = New Decimal(New Integer() {2, 0, 0, 0})
        '
        'Cbx_VmoniCheck
        '
        Me.Cbx_VmoniCheck.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbx_VmoniCheck.FormattingEnabled = True
        Me.Cbx_VmoniCheck.Items.AddRange(New Object() {resources.GetString("Cbx_VmoniCheck.Items"), resources.GetString("Cbx_VmoniCheck.Items1")})
        resources.ApplyResources(Me.Cbx_VmoniCheck, "Cbx_VmoniCheck")
        Me.Cbx_VmoniCheck.Name = "Cbx_VmoniCheck"
        '
        'Cbx_Memory
        '
        Me.Cbx_Memory.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbx_Memory.FormattingEnabled = True
        Me.Cbx_Memory.Items.AddRange(New Object() {resources.GetString("Cbx_Memory.Items"), resources.GetString("Cbx_Memory.Items1")})
        resources.ApplyResources(Me.Cbx_Memory, "Cbx_Memory")
        Me.Cbx_Memory.Name = "Cbx_Memory"
        '
        'Cbx_Keylock
        '
        Me.Cbx_Keylock.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbx_Keylock.FormattingEnabled = True
        Me.Cbx_Keylock.Items.AddRange(New Object() {resources.GetString("Cbx_Keylock.Items"), resources.GetString("Cbx_Keylock.Items1"), resources.GetString("Cbx_Keylock.Items2")})
        resources.ApplyResources(Me.Cbx_Keylock, "Cbx_Keylock")
        Me.Cbx_Keylock.Name = "Cbx_Keylock"
        '
        'Cbx_Keyclick
        '
        Me.Cbx_Keyclick.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbx_Keyclick.FormattingEnabled = True
        Me.Cbx_Keyclick.Items.AddRange(New Object() {resources.GetString("Cbx_Keyclick.Items"), resources.GetString("Cbx_Keyclick.Items1")})
        resources.ApplyResources(Me.Cbx_Keyclick, "Cbx_Keyclick")
        Me.Cbx_Keyclick.Name = "Cbx_Keyclick"
        '
        'Label14
        '
        resources.ApplyResources(Me.Label14, "Label14")
        Me.Label14.Name = "Label14"
        '
        'Label15
        '
        resources.ApplyResources(Me.Label15, "Label15")
        Me.Label15.Name = "Label15"
        '
        'Label16
        '
        resources.ApplyResources(Me.Label16, "Label16")
        Me.Label16.Name = "Label16"
        '
        'Label17
        '
        resources.ApplyResources(Me.Label17, "Label17")
        Me.Label17.Name = "Label17"
        '
        'Label18
        '
        resources.ApplyResources(Me.Label18, "Label18")
        Me.Label18.Name = "Label18"
        '
        'Label19
        '
        resources.ApplyResources(Me.Label19, "Label19")
        Me.Label19.Name = "Label19"
        '
        'Label20
        '
        resources.ApplyResources(Me.Label20, "Label20")
        Me.Label20.Name = "Label20"
        '
        'Label21
        '
        resources.ApplyResources(Me.Label21, "Label21")
        Me.Label21.Name = "Label21"
        '
        'Tab_IO
        '
        Me.Tab_IO.Controls.Add(Me.Cbx_CV_CHK_GO)
        Me.Tab_IO.Controls.Add(Me.Label60)
        Me.Tab_IO.Controls.Add(Me.Label25)
        Me.Tab_IO.Controls.Add(Me.Label26)
        Me.Tab_IO.Controls.Add(Me.Nud_TrigFilterTime)
        Me.Tab_IO.Controls.Add(Me.Label30)
        Me.Tab_IO.Controls.Add(Me.Label33)
        Me.Tab_IO.Controls.Add(Me.Nud_EomModeTime)
        Me.Tab_IO.Controls.Add(Me.Cbx_EomMode)
        Me.Tab_IO.Controls.Add(Me.Label34)
        Me.Tab_IO.Controls.Add(Me.Cbx_TrigFilter)
        Me.Tab_IO.Controls.Add(Me.Label35)
        Me.Tab_IO.Controls.Add(Me.Cbx_TrigEdge)
        Me.Tab_IO.Controls.Add(Me.Label37)
        resources.ApplyResources(Me.Tab_IO, "Tab_IO")
        Me.Tab_IO.Name = "Tab_IO"
        Me.Tab_IO.UseVisualStyleBackColor = True
        '
        'Cbx_CV_CHK_GO
        '
        Me.Cbx_CV_CHK_GO.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbx_CV_CHK_GO.FormattingEnabled = True
        Me.Cbx_CV_CHK_GO.Items.AddRange(New Object() {resources.GetString("Cbx_CV_CHK_GO.Items"), resources.GetString("Cbx_CV_CHK_GO.Items1")})
        resources.ApplyResources(Me.Cbx_CV_CHK_GO, "Cbx_CV_CHK_GO")
        Me.Cbx_CV_CHK_GO.Name = "Cbx_CV_CHK_GO"
        '
        'Label60
        '
        resources.ApplyResources(Me.Label60, "Label60")
        Me.Label60.Name = "Label60"
        '
        'Label25
        '
        resources.ApplyResources(Me.Label25, "Label25")
        Me.Label25.Name = "Label25"
        '
        'Label26
        '
        resources.ApplyResources(Me.Label26, "Label26")
        Me.Label26.Name = "Label26"
        '
        'Nud_TrigFilterTime
        '
        Me.Nud_TrigFilterTime.Cursor = System.Windows.Forms.Cursors.Arrow
        resources.ApplyResources(Me.Nud_TrigFilterTime, "Nud_TrigFilterTime")
        Me.Nud_TrigFilterTime.Maximum = New Decimal(New Integer() {500, 0, 0, 0})
        Me.Nud_TrigFilterTime.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.Nud_TrigFilterTime.Name = "Nud_TrigFilterTime"
        Me.Nud_TrigFilterTime.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label30
        '
        resources.ApplyResources(Me.Label30, "Label30")
        Me.Label30.Name = "Label30"
        '
        'Label33
        '
        resources.ApplyResources(Me.Label33, "Label33")
        Me.Label33.Name = "Label33"
        '
        'Nud_EomModeTime
        '
        resources.ApplyResources(Me.Nud_EomModeTime, "Nud_EomModeTime")
        Me.Nud_EomModeTime.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.Nud_EomModeTime.Name = "Nud_EomModeTime"
        Me.Nud_EomModeTime.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Cbx_EomMode
        '
        Me.Cbx_EomMode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbx_EomMode.FormattingEnabled = True
        Me.Cbx_EomMode.Items.AddRange(New Object() {resources.GetString("Cbx_EomMode.Items"), resources.GetString("Cbx_EomMode.Items1")})
        resources.ApplyResources(Me.Cbx_EomMode, "Cbx_EomMode")
        Me.Cbx_EomMode.Name = "Cbx_EomMode"
        '
        'Label34
        '
        resources.ApplyResources(Me.Label34, "Label34")
        Me.Label34.Name = "Label34"
        '
        'Cbx_TrigFilter
        '
        Me.Cbx_TrigFilter.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbx_TrigFilter.FormattingEnabled = True
        Me.Cbx_TrigFilter.Items.AddRange(New Object() {resources.GetString("Cbx_TrigFilter.Items"), resources.GetString("Cbx_TrigFilter.Items1")})
        resources.ApplyResources(Me.Cbx_TrigFilter, "Cbx_TrigFilter")
        Me.Cbx_TrigFilter.Name = "Cbx_TrigFilter"
        '
        'Label35
        '
        resources.ApplyResources(Me.Label35, "Label35")
        Me.Label35.Name = "Label35"
        '
        'Cbx_TrigEdge
        '
        Me.Cbx_TrigEdge.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbx_TrigEdge.FormattingEnabled = True
        Me.Cbx_TrigEdge.Items.AddRange(New Object() {resources.GetString("Cbx_TrigEdge.Items"), resources.GetString("Cbx_TrigEdge.Items1")})
        resources.ApplyResources(Me.Cbx_TrigEdge, "Cbx_TrigEdge")
        Me.Cbx_TrigEdge.Name = "Cbx_TrigEdge"
        '
        'Label37
        '
        resources.ApplyResources(Me.Label37, "Label37")
        Me.Label37.Name = "Label37"
        '
        'Btn_meascancel
        '
        resources.ApplyResources(Me.Btn_meascancel, "Btn_meascancel")
        Me.Btn_meascancel.Name = "Btn_meascancel"
        Me.Btn_meascancel.UseVisualStyleBackColor = True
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
        'Form_Setting
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.Gbx_Channel)
        Me.Controls.Add(Me.Btn_meascancel)
        Me.Controls.Add(Me.Tab_setting)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Form_Setting"
        Me.Tab_setting.ResumeLayout(False)
        Me.Tab_MEAS.ResumeLayout(False)
        Me.Tab_MEAS.PerformLayout()
        CType(Me.Nud_Selfcaltime, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Nud_ExtVolt, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Nud_MeasDigit, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Tab_CCHECK.ResumeLayout(False)
        Me.Tab_CCHECK.PerformLayout()
        CType(Me.Nud_ContactLimit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Nud_Delay, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Nud_Cable, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Tab_COMP.ResumeLayout(False)
        Me.Tab_COMP.PerformLayout()
        Me.Tab_ELEC.ResumeLayout(False)
        Me.Tab_ELEC.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.Nud_ElecK, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Nud_ElecT, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Nud_ElecD2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Nud_ElecD1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Tab_SYS.ResumeLayout(False)
        Me.Tab_SYS.PerformLayout()
        CType(Me.Nud_LcdBacklight, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Nud_LcdContrast, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Nud_VmoniVal, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Tab_IO.ResumeLayout(False)
        Me.Tab_IO.PerformLayout()
        CType(Me.Nud_TrigFilterTime, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Nud_EomModeTime, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Gbx_Channel.ResumeLayout(False)
        Me.Gbx_Channel.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
