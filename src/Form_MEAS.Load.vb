' Restores the measurement form's controls from saved user settings when it loads, and limits the
' measurement count by output target. It then sets up either connected or not-connected mode and
' prepares the chart voltage lists.
Partial Public Class Form_MEAS
    Inherits System.Windows.Forms.Form

    Private Sub Form_MEAS_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Icon = My.Resources.SM

        ' Each radio button is checked only if the saved trigger value equals its mode, so an
        ' unmatched value leaves all three unchecked.
        Rbtn_Timer.Checked = (My.Settings.Gbx_Trigger_input = _TRIGGER_INPUT.TIMER)
        Rbtn_Enter_key.Checked = (My.Settings.Gbx_Trigger_input = _TRIGGER_INPUT.ENTER_KEY)
        Sweep_mode.Checked = (My.Settings.Gbx_Trigger_input = _TRIGGER_INPUT.SWEEP)
        Nud_Number_meas.Value = My.Settings.Nud_Number_meas
        Nud_Sweep_StepTime.Value = My.Settings.Nud_Sweep_StartTime
        Nud_Sweep_MeasDeiay.Value = My.Settings.Nud_Sweep_MeasDeiay
        Nud_Sweep_HoldDelay.Value = My.Settings.Nud_Sweep_HoldDelay
        Cbx_Sweep_ReversAct.SelectedIndex = My.Settings.Cbx_Sweep_ReversAct
        ' The limit depends on the saved output setting, not on the radio buttons set below. Excel
        ' output allows 1 to 1,000,000, so a saved 0 becomes 1. Other output caps at 32,000, so
        ' 50,000 shows as 32000, while 0 stays 0.
        If (My.Settings.Gbx_Output_setting = _OUTPUT_SETTING.EXCEL_NEW_SHEET Or My.Settings.Gbx_Output_setting = _OUTPUT_SETTING.EXCEL) Then
            If (My.Settings.Nud_Number_meas = 0) Then
                Nud_Number_meas.Value = 1
            ElseIf (My.Settings.Nud_Number_meas > 1000000) Then
                Nud_Number_meas.Value = 1000000
            End If
        Else
            If (My.Settings.Nud_Number_meas > 32000) Then
                Nud_Number_meas.Value = 32000
            End If
        End If
        Nud_Interval.Value = My.Settings.Nud_Interval
        Rbtn_msec.Checked = (My.Settings.Gbx_Time_unit = _TIME_UNIT.MSEC)
        Rbtn_sec.Checked = (My.Settings.Gbx_Time_unit = _TIME_UNIT.SEC)
        Rbtn_excelnew.Checked = (My.Settings.Gbx_Output_setting = _OUTPUT_SETTING.EXCEL_NEW_SHEET)
        Rbtn_excel.Checked = (My.Settings.Gbx_Output_setting = _OUTPUT_SETTING.EXCEL)
        Rbtn_csv.Checked = (My.Settings.Gbx_Output_setting = _OUTPUT_SETTING.CSV)

        If (My.Settings.Cbx_Settig) Then
            Variable.flag_SELF_CALIBRATION_Check = True
        Else
            Variable.flag_SELF_CALIBRATION_Check = False
        End If

        If (Variable.flag_Connection) Then
            Init_SM()
        Else
            NotConnectMode()
            CheckModel()
        End If
        Form_ChartList.Volt_List_Load()
        Form_ChartList.Volt_List()
        Form_ChartList.Volt_List_set()
        Form_ChartList.Volt_Limit_Load()
        ' Both backup modes are reset on every load.
        BackupTrigMode = NO_BACKUP
        BackupSweepMode = NO_BACKUP
    End Sub

End Class
