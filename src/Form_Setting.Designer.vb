<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form_Setting
    Inherits System.Windows.Forms.Form

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form は Dispose をオーバーライドして、コンポーネント一覧をクリーンアップします。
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

    Friend WithEvents Tab_setting As System.Windows.Forms.TabControl
    Friend WithEvents Btn_meascancel As System.Windows.Forms.Button
    Friend WithEvents Tab_MEAS As System.Windows.Forms.TabPage
    Friend WithEvents Cbx_MeasFormat As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Tab_CCHECK As System.Windows.Forms.TabPage
    Friend WithEvents Tab_COMP As System.Windows.Forms.TabPage
    Friend WithEvents Tab_ELEC As System.Windows.Forms.TabPage
    Friend WithEvents Tab_SYS As System.Windows.Forms.TabPage
    Friend WithEvents Tab_IO As System.Windows.Forms.TabPage
    Friend WithEvents Nud_MeasDigit As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Cbx_Dispupdate As System.Windows.Forms.ComboBox
    Friend WithEvents Cbx_Vmode As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Nud_ExtVolt As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Cbx_Trigger As System.Windows.Forms.ComboBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Cbx_Selfcal As System.Windows.Forms.ComboBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Nud_Selfcaltime As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Cbx_Interlock As System.Windows.Forms.ComboBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Cbx_Charge As System.Windows.Forms.ComboBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Cbx_ChargeLimit As System.Windows.Forms.ComboBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Cbx_Keyclick As System.Windows.Forms.ComboBox
    Friend WithEvents Cbx_Keylock As System.Windows.Forms.ComboBox
    Friend WithEvents Cbx_Memory As System.Windows.Forms.ComboBox
    Friend WithEvents Cbx_VmoniCheck As System.Windows.Forms.ComboBox
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Nud_VmoniVal As System.Windows.Forms.NumericUpDown
    Friend WithEvents Cbx_DoubleAct As System.Windows.Forms.ComboBox
    Friend WithEvents Nud_LcdBacklight As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Nud_LcdContrast As System.Windows.Forms.NumericUpDown
    Friend WithEvents Cbx_PowerFreq As System.Windows.Forms.ComboBox
    Friend WithEvents Btn_ResetSystem As System.Windows.Forms.Button
    Friend WithEvents Btn_ResetNormal As System.Windows.Forms.Button
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents Nud_EomModeTime As System.Windows.Forms.NumericUpDown
    Friend WithEvents Cbx_EomMode As System.Windows.Forms.ComboBox
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents Cbx_TrigFilter As System.Windows.Forms.ComboBox
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents Cbx_TrigEdge As System.Windows.Forms.ComboBox
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Nud_TrigFilterTime As System.Windows.Forms.NumericUpDown
    Friend WithEvents Nud_ElecD1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents Nud_ElecK As System.Windows.Forms.NumericUpDown
    Friend WithEvents Nud_ElecT As System.Windows.Forms.NumericUpDown
    Friend WithEvents Nud_ElecD2 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents Cbx_CompBeepLo As System.Windows.Forms.ComboBox
    Friend WithEvents Label42 As System.Windows.Forms.Label
    Friend WithEvents Cbx_CompBeepIn As System.Windows.Forms.ComboBox
    Friend WithEvents Label43 As System.Windows.Forms.Label
    Friend WithEvents Cbx_CompBeepHi As System.Windows.Forms.ComboBox
    Friend WithEvents Label45 As System.Windows.Forms.Label
    Friend WithEvents Cbx_LowerLimit As System.Windows.Forms.ComboBox
    Friend WithEvents Label46 As System.Windows.Forms.Label
    Friend WithEvents Cbx_UpperLimit As System.Windows.Forms.ComboBox
    Friend WithEvents Label48 As System.Windows.Forms.Label
    Friend WithEvents Cbx_CompBeepHiTimes As System.Windows.Forms.ComboBox
    Friend WithEvents Lbl_LowerUnit As System.Windows.Forms.Label
    Friend WithEvents Lbl_UpperUnit As System.Windows.Forms.Label
    Friend WithEvents Tbx_LowerLimit As System.Windows.Forms.TextBox
    Friend WithEvents Tbx_UpperLimit As System.Windows.Forms.TextBox
    Friend WithEvents Cbx_CompBeepLoTimes As System.Windows.Forms.ComboBox
    Friend WithEvents Cbx_CompBeepInTimes As System.Windows.Forms.ComboBox
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents Label56 As System.Windows.Forms.Label
    Friend WithEvents Label40 As System.Windows.Forms.Label
    Friend WithEvents Cbx_Contact As System.Windows.Forms.ComboBox
    Friend WithEvents Label41 As System.Windows.Forms.Label
    Friend WithEvents Label47 As System.Windows.Forms.Label
    Friend WithEvents Label49 As System.Windows.Forms.Label
    Friend WithEvents Label50 As System.Windows.Forms.Label
    Friend WithEvents Nud_Cable As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label52 As System.Windows.Forms.Label
    Friend WithEvents Cbx_Work As System.Windows.Forms.ComboBox
    Friend WithEvents Label53 As System.Windows.Forms.Label
    Friend WithEvents Cbx_Freq As System.Windows.Forms.ComboBox
    Friend WithEvents Label55 As System.Windows.Forms.Label
    Friend WithEvents Label54 As System.Windows.Forms.Label
    Friend WithEvents Btn_Open As System.Windows.Forms.Button
    Friend WithEvents Label51 As System.Windows.Forms.Label
    Friend WithEvents Nud_Delay As System.Windows.Forms.NumericUpDown
    Friend WithEvents Btn_Cable As System.Windows.Forms.Button
    Friend WithEvents Tbx_Open As System.Windows.Forms.TextBox
    Friend WithEvents Nud_ContactLimit As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label44 As System.Windows.Forms.Label
    Friend WithEvents Lbl_CompRange As System.Windows.Forms.Label
    Friend WithEvents Btn_Contact As System.Windows.Forms.Button
    Friend WithEvents Lbl_Result As System.Windows.Forms.Label
    Friend WithEvents Tbx_Contact As System.Windows.Forms.TextBox
    Friend WithEvents Label57 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Btn_SM9001 As System.Windows.Forms.Button
    Friend WithEvents Btn_SME_8311 As System.Windows.Forms.Button
    Friend WithEvents Btn_SME_8320 As System.Windows.Forms.Button
    Friend WithEvents Btn_SME_8310 As System.Windows.Forms.Button
    Friend WithEvents Btn_SME_8301 As System.Windows.Forms.Button
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Gbx_Channel As System.Windows.Forms.GroupBox
    Friend WithEvents Cbx_Sync_all As System.Windows.Forms.CheckBox
    Friend WithEvents Rbtn_CH1 As System.Windows.Forms.RadioButton
    Friend WithEvents Rbtn_CH2 As System.Windows.Forms.RadioButton
    Friend WithEvents Rbtn_CH4 As System.Windows.Forms.RadioButton
    Friend WithEvents Rbtn_CH3 As System.Windows.Forms.RadioButton
    Friend WithEvents Cbx_Signal As System.Windows.Forms.ComboBox
    Friend WithEvents Label58 As System.Windows.Forms.Label
    Friend WithEvents Cbx_Daoutput As System.Windows.Forms.ComboBox
    Friend WithEvents Label59 As System.Windows.Forms.Label
    Friend WithEvents Cbx_CV_CHK_GO As System.Windows.Forms.ComboBox
    Friend WithEvents Label60 As System.Windows.Forms.Label
    Friend WithEvents Cbx_AutoRangeTimeout As System.Windows.Forms.ComboBox
    Friend WithEvents Label61 As System.Windows.Forms.Label
End Class
