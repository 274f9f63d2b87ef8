' Sends measurement settings to an instrument as command strings and copies the instrument's
' answers back into the form's controls. Most settings use three methods: Set builds a two-element
' array of command and argument and passes it to Form_MEAS.SetParameter. Get sends a one-element
' query and returns the reply through its ByRef argument. Sync runs Get and writes the reply into
' a control, either by matching it against a string table or by converting it to Decimal. When a
' Set fails, it calls its Sync so the control shows the instrument's value again. Per-channel
' settings give the command to Form_MEAS.Convert4chCommand together with the Cbx_Sync_all state,
' and the SyncSMset wrappers detach control handlers while controls are refreshed.
Partial Public Class Form_Setting
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Refreshes the limit and comparator-beep controls from the instrument. The handlers are
    ''' removed first so that setting the combo indexes and text boxes does not run the user-edit
    ''' handlers; they must be re-added afterwards or later user edits would be ignored.
    ''' </summary>
    Private Sub SyncSMsetComp()
        RemoveHandler Cbx_UpperLimit.SelectedIndexChanged, AddressOf Me.Cbx_UpperLimit_SelectedIndexChanged
        RemoveHandler Tbx_UpperLimit.LostFocus, AddressOf Me.Tbx_UpperLimit_LostFocus
        RemoveHandler Cbx_LowerLimit.SelectedIndexChanged, AddressOf Me.Cbx_LowerLimit_SelectedIndexChanged
        RemoveHandler Tbx_LowerLimit.LostFocus, AddressOf Me.Tbx_LowerLimit_LostFocus
        RemoveHandler Cbx_CompBeepHi.SelectedIndexChanged, AddressOf Me.Cbx_CompBeepHi_SelectedIndexChanged
        RemoveHandler Cbx_CompBeepHiTimes.SelectedIndexChanged, AddressOf Me.Cbx_CompBeepHiTimes_SelectedIndexChanged
        RemoveHandler Cbx_CompBeepIn.SelectedIndexChanged, AddressOf Me.Cbx_CompBeepIn_SelectedIndexChanged
        RemoveHandler Cbx_CompBeepInTimes.SelectedIndexChanged, AddressOf Me.Cbx_CompBeepInTimes_SelectedIndexChanged
        RemoveHandler Cbx_CompBeepLo.SelectedIndexChanged, AddressOf Me.Cbx_CompBeepLo_SelectedIndexChanged
        RemoveHandler Cbx_CompBeepLoTimes.SelectedIndexChanged, AddressOf Me.Cbx_CompBeepLoTimes_SelectedIndexChanged

        ' Both syncs run while the handlers are detached, so any control changes they make stay
        ' local to the form.
        Call SyncLimit()
        Call SyncCompBeep()

        AddHandler Cbx_UpperLimit.SelectedIndexChanged, AddressOf Me.Cbx_UpperLimit_SelectedIndexChanged
        AddHandler Tbx_UpperLimit.LostFocus, AddressOf Me.Tbx_UpperLimit_LostFocus
        AddHandler Cbx_LowerLimit.SelectedIndexChanged, AddressOf Me.Cbx_LowerLimit_SelectedIndexChanged
        AddHandler Tbx_LowerLimit.LostFocus, AddressOf Me.Tbx_LowerLimit_LostFocus
        AddHandler Cbx_CompBeepHi.SelectedIndexChanged, AddressOf Me.Cbx_CompBeepHi_SelectedIndexChanged
        AddHandler Cbx_CompBeepHiTimes.SelectedIndexChanged, AddressOf Me.Cbx_CompBeepHiTimes_SelectedIndexChanged
        AddHandler Cbx_CompBeepIn.SelectedIndexChanged, AddressOf Me.Cbx_CompBeepIn_SelectedIndexChanged
        AddHandler Cbx_CompBeepInTimes.SelectedIndexChanged, AddressOf Me.Cbx_CompBeepInTimes_SelectedIndexChanged
        AddHandler Cbx_CompBeepLo.SelectedIndexChanged, AddressOf Me.Cbx_CompBeepLo_SelectedIndexChanged
        AddHandler Cbx_CompBeepLoTimes.SelectedIndexChanged, AddressOf Me.Cbx_CompBeepLoTimes_SelectedIndexChanged

        ' These run after the handlers are back and use the freshly synced selections to set which
        ' beep controls are enabled, then update the unit shown with the limits.
        Call EnableCompBeep(_COMP.JUDGE_HI)
        Call EnableCompBeep(_COMP.JUDGE_IN)
        Call EnableCompBeep(_COMP.JUDGE_LO)
        Call SetCompUnit()
    End Sub

    ''' <summary>
    ''' Same detach, sync, reattach order as SyncSMsetComp, applied to the four numeric electrode
    ''' controls so ValueChanged does not fire on values written by the syncs.
    ''' </summary>
    Private Sub SyncSMsetElec()
        RemoveHandler Nud_ElecD1.ValueChanged, AddressOf Me.Nud_ElecD1_ValueChanged
        RemoveHandler Nud_ElecD2.ValueChanged, AddressOf Me.Nud_ElecD2_ValueChanged
        RemoveHandler Nud_ElecT.ValueChanged, AddressOf Me.Nud_ElecT_ValueChanged
        RemoveHandler Nud_ElecK.ValueChanged, AddressOf Me.Nud_ElecK_ValueChanged

        Call SyncElecD1()
        Call SyncElecD2()
        Call SyncElecT()
        Call SyncElecK()

        AddHandler Nud_ElecD1.ValueChanged, AddressOf Me.Nud_ElecD1_ValueChanged
        AddHandler Nud_ElecD2.ValueChanged, AddressOf Me.Nud_ElecD2_ValueChanged
        AddHandler Nud_ElecT.ValueChanged, AddressOf Me.Nud_ElecT_ValueChanged
        AddHandler Nud_ElecK.ValueChanged, AddressOf Me.Nud_ElecK_ValueChanged
    End Sub

    ''' <summary>
    ''' Refreshes the channel radio buttons and the sync-all checkbox without running their
    ''' CheckedChanged handlers. Checking one radio button unchecks the others, so every button's
    ''' handler has to be detached, not only the one that changes.
    ''' </summary>
    Public Sub SyncSMsetChannel()
        RemoveHandler Rbtn_CH1.CheckedChanged, AddressOf Me.Rbtn_CH1_CheckedChanged
        RemoveHandler Rbtn_CH2.CheckedChanged, AddressOf Me.Rbtn_CH2_CheckedChanged
        RemoveHandler Rbtn_CH3.CheckedChanged, AddressOf Me.Rbtn_CH3_CheckedChanged
        RemoveHandler Rbtn_CH4.CheckedChanged, AddressOf Me.Rbtn_CH4_CheckedChanged

        ' Cbx_Sync_all is detached as well because its checked state decides how the per-channel
        ' commands below are built.
        RemoveHandler Cbx_Sync_all.CheckedChanged, AddressOf Me.Cbx_Sync_all_CheckedChanged

        Call SyncChannel()

        AddHandler Rbtn_CH1.CheckedChanged, AddressOf Me.Rbtn_CH1_CheckedChanged
        AddHandler Rbtn_CH2.CheckedChanged, AddressOf Me.Rbtn_CH2_CheckedChanged
        AddHandler Rbtn_CH3.CheckedChanged, AddressOf Me.Rbtn_CH3_CheckedChanged
        AddHandler Rbtn_CH4.CheckedChanged, AddressOf Me.Rbtn_CH4_CheckedChanged

        AddHandler Cbx_Sync_all.CheckedChanged, AddressOf Me.Cbx_Sync_all_CheckedChanged
    End Sub

    ''' <summary>
    ''' Pattern for the enumerated Set methods: val is an index into a string table, and the string
    ''' at that index is sent as the argument. An index outside the table raises
    ''' IndexOutOfRangeException before anything is sent.
    ''' </summary>
    Public Function SetMeasFormat(ByVal val As Integer) As Boolean
        Dim cmd(1) As String, res As Boolean
        cmd(0) = ":MEAS:FORM"
        cmd(1) = MeasFormatStr(val)
        res = Form_MEAS.SetParameter(cmd)
        ' On failure the combo is re-read from the instrument so it does not go on showing a value
        ' the instrument refused. Sync's own result is discarded, and the caller gets the Set
        ' result.
        If (res = False) Then
            SyncMeasFormat()
        End If
        Return res
    End Function

    ''' <summary>
    ''' Returns the raw reply string in val. The Boolean only reports whether the query succeeded,
    ''' and val is not checked here.
    ''' </summary>
    Public Function GetMeasFormat(ByRef val As String) As Boolean
        Dim cmd(0) As String, res As Boolean
        cmd(0) = ":MEAS:FORM?"
        res = Form_MEAS.GetParameter(cmd, val)
        Return res
    End Function

    Public Function SyncMeasFormat() As Boolean
        Dim val As String = "", res As Boolean = False

        res = GetMeasFormat(val)
        ' Finds the first table entry equal to the reply and selects the same index in the combo.
        ' Example: with MeasFormatStr {"A","B"}, a reply of "B" stops at i = 2 and selects index
        ' 1. A reply that matches no entry, including a failed query that leaves val empty, leaves
        ' the selection as it was.
        For i = 1 To MeasFormatStr.Length
            If val = MeasFormatStr(i - 1) Then
                Cbx_MeasFormat.SelectedIndex = i - 1
                Exit For
            End If
        Next
        ' The result is the query's success, even when no table entry matched.
        Return res
    End Function

    ''' <summary>
    ''' Numeric settings send the Decimal as text through ValueToString, and a refusal restores the
    ''' NumericUpDown through SyncMeasDigit.
    ''' </summary>
    Public Function SetMeasDigit(ByVal val As Decimal) As Boolean
        Dim cmd(1) As String, res As Boolean
        cmd(0) = ":MEAS:DIG"
        cmd(1) = val.ValueToString()
        res = Form_MEAS.SetParameter(cmd)
        If (res = False) Then
            SyncMeasDigit()
        End If
        Return res
    End Function

    Public Function GetMeasDigit(ByRef val As String) As Boolean
        Dim cmd(0) As String, res As Boolean
        cmd(0) = ":MEAS:DIG?"
        res = Form_MEAS.GetParameter(cmd, val)
        Return res
    End Function

    Public Function SyncMeasDigit() As Boolean
        Dim val As String = "", res As Boolean

        res = GetMeasDigit(val)
        ' A NumericUpDown throws ArgumentOutOfRangeException when assigned a value outside its
        ' Minimum and Maximum, so a reply outside the control's range raises here instead of being
        ' clamped.
        Nud_MeasDigit.Value = val.StringToDecimal()
        Return res
    End Function

    Public Function SetDispupdate(ByVal val As Integer) As Boolean
        Dim cmd(1) As String, res As Boolean
        cmd(0) = ":DISP:UPD"
        cmd(1) = OnOffStr(val)
        res = Form_MEAS.SetParameter(cmd)
        If (res = False) Then
            SyncDispupdate()
        End If
        Return res
    End Function

    Public Function GetDispupdate(ByRef val As String) As Boolean
        Dim cmd(0) As String, res As Boolean
        cmd(0) = ":DISP:UPD?"
        res = Form_MEAS.GetParameter(cmd, val)
        Return res
    End Function

    Public Function SyncDispupdate() As Boolean
        Dim val As String = "", res As Boolean = False

        res = GetDispupdate(val)
        For i = 1 To OnOffStr.Length
            If val = OnOffStr(i - 1) Then
                Cbx_Dispupdate.SelectedIndex = i - 1
                Exit For
            End If
        Next
        Return res
    End Function

    ''' <summary>
    ''' After the mode change, whether it succeeded or was rolled back, the external-voltage box is
    ''' re-enabled or disabled to match the combo.
    ''' </summary>
    Public Function SetVmode(ByVal val As Integer) As Boolean
        Dim cmd(1) As String, res As Boolean
        cmd(0) = ":VMOD"
        cmd(1) = VmodeStr(val)
        res = Form_MEAS.SetParameter(cmd)
        If (res = False) Then
            SyncVmode()
        End If
        ' Runs after a possible SyncVmode, so it reads the index the combo ends up with, not the
        ' val that was requested.
        Call EnableExtVolt()
        Return res
    End Function

    Public Function GetVmode(ByRef val As String) As Boolean
        Dim cmd(0) As String, res As Boolean
        cmd(0) = ":VMOD?"
        res = Form_MEAS.GetParameter(cmd, val)
        Return res
    End Function

    Public Function SyncVmode() As Boolean
        Dim val As String = "", res As Boolean = False

        res = GetVmode(val)
        For i = 1 To VmodeStr.Length
            If val = VmodeStr(i - 1) Then
                Cbx_Vmode.SelectedIndex = i - 1
                Exit For
            End If
        Next
        Return res
    End Function

    Public Function SetExtVolt(ByVal val As Decimal) As Boolean
        Dim cmd(1) As String, res As Boolean
        cmd(0) = ":VMOD:VOLT"
        cmd(1) = val.ValueToString()
        res = Form_MEAS.SetParameter(cmd)
        If (res = False) Then
            SyncExtVolt()
        End If
        Return res
    End Function

    Public Function GetExtVolt(ByRef val As String) As Boolean
        Dim cmd(0) As String, res As Boolean
        cmd(0) = ":VMOD:VOLT?"
        res = Form_MEAS.GetParameter(cmd, val)
        Return res
    End Function

    Public Function SyncExtVolt() As Boolean
        Dim val As String = "", res As Boolean

        res = GetExtVolt(val)
        Nud_ExtVolt.Value = val.StringToDecimal()
        Return res
    End Function

    ''' <summary>
    ''' The external-voltage value can be edited only while Cbx_Vmode is at the _VMODE.EXTV index.
    ''' Every other index, including -1 for no selection, disables it.
    ''' </summary>
    Public Sub EnableExtVolt()
        If (Cbx_Vmode.SelectedIndex = _VMODE.EXTV) Then
            Nud_ExtVolt.Enabled = True
        Else
            Nud_ExtVolt.Enabled = False
        End If
    End Sub

    Public Function SetTrigger(ByVal val As Integer) As Boolean
        Dim cmd(1) As String, res As Boolean
        cmd(0) = ":TRIG"
        cmd(1) = TriggerStr(val)
        res = Form_MEAS.SetParameter(cmd)
        If (res = False) Then
            SyncTrigger()
        End If
        ' Re-evaluates Nud_ExtVolt from Cbx_Vmode's current index. The trigger value is not read
        ' here.
        Call EnableExtVolt()
        Return res
    End Function

    Public Function GetTrigger(ByRef val As String) As Boolean
        Dim cmd(0) As String, res As Boolean
        cmd(0) = ":TRIG?"
        res = Form_MEAS.GetParameter(cmd, val)
        Return res
    End Function

    Public Function SyncTrigger() As Boolean
        Dim val As String = "", res As Boolean = False

        res = GetTrigger(val)
        For i = 1 To TriggerStr.Length
            If val = TriggerStr(i - 1) Then
                Cbx_Trigger.SelectedIndex = i - 1
                Exit For
            End If
        Next
        Return res
    End Function

    Public Function SetSelfcal(ByVal val As Integer) As Boolean
        Dim cmd(1) As String, res As Boolean
        cmd(0) = ":CAL:AUTO"
        cmd(1) = OnOffStr(val)
        res = Form_MEAS.SetParameter(cmd)
        If (res = False) Then
            SyncSelfcal()
        End If
        ' Runs after any rollback, so the calibration-time box follows whatever Cbx_Selfcal
        ' finally shows.
        Call EnableSelfcaltime()
        Return res
    End Function

    Public Function GetSelfcal(ByRef val As String) As Boolean
        Dim cmd(0) As String, res As Boolean
        cmd(0) = ":CAL:AUTO?"
        res = Form_MEAS.GetParameter(cmd, val)
        Return res
    End Function

    Public Function SyncSelfcal() As Boolean
        Dim val As String = "", res As Boolean = False

        res = GetSelfcal(val)
        For i = 1 To OnOffStr.Length
            If val = OnOffStr(i - 1) Then
                Cbx_Selfcal.SelectedIndex = i - 1
                Exit For
            End If
        Next
        Return res
    End Function

    Public Function SetSelfcaltime(ByVal val As Decimal) As Boolean
        Dim cmd(1) As String, res As Boolean
        cmd(0) = ":CAL:TIME"
        cmd(1) = val.ValueToString()
        res = Form_MEAS.SetParameter(cmd)
        If (res = False) Then
            SyncSelfcaltime()
        End If
        Return res
    End Function

    Public Function GetSelfcaltime(ByRef val As String) As Boolean
        Dim cmd(0) As String, res As Boolean
        cmd(0) = ":CAL:TIME?"
        res = Form_MEAS.GetParameter(cmd, val)
        Return res
    End Function

    Public Function SyncSelfcaltime() As Boolean
        Dim val As String = "", res As Boolean

        res = GetSelfcaltime(val)
        Nud_Selfcaltime.Value = val.StringToDecimal()
        Return res
    End Function

    ''' <summary>
    ''' The calibration time can be edited only while Cbx_Selfcal is at the _ON index.
    ''' </summary>
    Public Sub EnableSelfcaltime()
        If (Cbx_Selfcal.SelectedIndex = _ON) Then
            Nud_Selfcaltime.Enabled = True
        Else
            Nud_Selfcaltime.Enabled = False
        End If
    End Sub

    Public Function SetInterlock(ByVal val As Integer) As Boolean
        Dim cmd(1) As String, res As Boolean
        cmd(0) = ":INT"
        cmd(1) = OnOffStr(val)
        res = Form_MEAS.SetParameter(cmd)
        If (res = False) Then
            SyncInterlock()
        End If
        Return res
    End Function

    Public Function GetInterlock(ByRef val As String) As Boolean
        Dim cmd(0) As String, res As Boolean
        cmd(0) = ":INT?"
        res = Form_MEAS.GetParameter(cmd, val)
        Return res
    End Function

    Public Function SyncInterlock() As Boolean
        Dim val As String = "", res As Boolean = False

        res = GetInterlock(val)
        For i = 1 To OnOffStr.Length
            If val = OnOffStr(i - 1) Then
                Cbx_Interlock.SelectedIndex = i - 1
                Exit For
            End If
        Next
        Return res
    End Function

    Public Function SetCharge(ByVal val As Integer) As Boolean
        Dim cmd(1) As String, res As Boolean
        cmd(0) = ":CHAR:LIM"
        cmd(1) = OnOffStr(val)
        res = Form_MEAS.SetParameter(cmd)
        If (res = False) Then
            SyncCharge()
        End If
        Return res
    End Function

    Public Function GetCharge(ByRef val As String) As Boolean
        Dim cmd(0) As String, res As Boolean
        cmd(0) = ":CHAR:LIM?"
        res = Form_MEAS.GetParameter(cmd, val)
        Return res
    End Function

    Public Function SyncCharge() As Boolean
        Dim val As String = "", res As Boolean = False

        res = GetCharge(val)
        For i = 1 To OnOffStr.Length
            If val = OnOffStr(i - 1) Then
                Cbx_Charge.SelectedIndex = i - 1
                Exit For
            End If
        Next
        Return res
    End Function

    Public Function SetChargeLimit(ByVal val As Integer) As Boolean
        Dim cmd(1) As String, res As Boolean
        cmd(0) = ":CHAR:LIM:CURR"
        cmd(1) = ChargeLimitStr(val)
        res = Form_MEAS.SetParameter(cmd)
        If (res = False) Then
            SyncChargeLimit()
        End If
        ' As in SetTrigger, this refreshes Nud_ExtVolt from Cbx_Vmode and does not look at the
        ' charge-limit value.
        Call EnableExtVolt()
        Return res
    End Function

    Public Function GetChargeLimit(ByRef val As String) As Boolean
        Dim cmd(0) As String, res As Boolean
        cmd(0) = ":CHAR:LIM:CURR?"
        res = Form_MEAS.GetParameter(cmd, val)
        Return res
    End Function

    Public Function SyncChargeLimit() As Boolean
        Dim val As String = "", res As Boolean = False

        res = GetChargeLimit(val)
        For i = 1 To ChargeLimitStr.Length
            If val = ChargeLimitStr(i - 1) Then
                Cbx_ChargeLimit.SelectedIndex = i - 1
                Exit For
            End If
        Next
        Return res
    End Function

    Public Function SetSignal(ByVal val As Integer) As Boolean
        Dim cmd(1) As String, res As Boolean
        cmd(0) = ":CONT:SIGN"
        cmd(1) = SignalStr(val)
        res = Form_MEAS.SetParameter(cmd)
        If (res = False) Then
            SyncSignal()
        End If
        Return res
    End Function

    Public Function GetSignal(ByRef val As String) As Boolean
        Dim cmd(0) As String, res As Boolean
        cmd(0) = ":CONT:SIGN?"
        res = Form_MEAS.GetParameter(cmd, val)
        Return res
    End Function

    Public Function SyncSignal() As Boolean
        Dim val As String = "", res As Boolean = False

        res = GetSignal(val)
        For i = 1 To SignalStr.Length
            If val = SignalStr(i - 1) Then
                Cbx_Signal.SelectedIndex = i - 1
                Exit For
            End If
        Next
        Return res
    End Function

    ''' <summary>
    ''' The per-channel settings from here on pass cmd to Convert4chCommand before sending. Arrays
    ''' are passed by reference, so whatever it does to the elements, together with the sync-all
    ''' flag, is what SetParameter sends.
    ''' </summary>
    Public Function SetFreq(ByVal val As Integer) As Boolean
        Dim cmd(1) As String, res As Boolean
        cmd(0) = ":CONT:FREQ"
        cmd(1) = FreqStr(val)
        ' The conversion has to happen after both elements are filled in and before SetParameter,
        ' or the unconverted command would be sent.
        Call Form_MEAS.Convert4chCommand(cmd, Cbx_Sync_all.Checked)
        res = Form_MEAS.SetParameter(cmd)
        If (res = False) Then
            SyncFreq()
        End If
        Return res
    End Function

    ''' <summary>
    ''' A per-channel query is converted the same way, and the reply goes through Convert4chQuery
    ''' before the caller compares it with FreqStr.
    ''' </summary>
    Public Function GetFreq(ByRef val As String) As Boolean
        Dim cmd(0) As String, res As Boolean
        cmd(0) = ":CONT:FREQ?"
        Call Form_MEAS.Convert4chCommand(cmd, Cbx_Sync_all.Checked)
        res = Form_MEAS.GetParameter(cmd, val)
        ' Runs even when the query failed, so val may still be the caller's initial empty string
        ' at this point.
        Call Form_MEAS.Convert4chQuery(val)
        Return res
    End Function

    Public Function SyncFreq() As Boolean
        Dim val As String = "", res As Boolean = False

        res = GetFreq(val)
        For i = 1 To FreqStr.Length
            If val = FreqStr(i - 1) Then
                Cbx_Freq.SelectedIndex = i - 1
                Exit For
            End If
        Next
        Return res
    End Function

    Public Function SetWork(ByVal val As Integer) As Boolean
        Dim cmd(1) As String, res As Boolean
        cmd(0) = ":CONT:WORK"
        cmd(1) = WorkStr(val)
        Call Form_MEAS.Convert4chCommand(cmd, Cbx_Sync_all.Checked)
        res = Form_MEAS.SetParameter(cmd)
        If (res = False) Then
            SyncWork()
        End If
        Return res
    End Function

    Public Function GetWork(ByRef val As String) As Boolean
        Dim cmd(0) As String, res As Boolean
        cmd(0) = ":CONT:WORK?"
        Call Form_MEAS.Convert4chCommand(cmd, Cbx_Sync_all.Checked)
        res = Form_MEAS.GetParameter(cmd, val)
        Call Form_MEAS.Convert4chQuery(val)
        Return res
    End Function

    Public Function SyncWork() As Boolean
        Dim val As String = "", res As Boolean = False

        res = GetWork(val)
        For i = 1 To WorkStr.Length
            If val = WorkStr(i - 1) Then
                Cbx_Work.SelectedIndex = i - 1
                Exit For
            End If
        Next
        Return res
    End Function

    ''' <summary>
    ''' Sends the automatic cable query and ignores its reply. The cable value control is then
    ''' refreshed by a separate query, whether or not the first one succeeded.
    ''' </summary>
    Public Function ExecCable() As Boolean
        Dim cmd(0) As String, res As Boolean
        Dim val As String = ""
        cmd(0) = ":CONT:CABL:AUTO?"
        res = Form_MEAS.GetParameter(cmd, val)
        Call SyncCable()
        Return res
    End Function

    Public Function SetCable(ByVal val As Decimal) As Boolean
        Dim cmd(1) As String, res As Boolean
        cmd(0) = ":CONT:CABL"
        cmd(1) = val.ValueToString()
        Call Form_MEAS.Convert4chCommand(cmd, Cbx_Sync_all.Checked)
        res = Form_MEAS.SetParameter(cmd)
        If (res = False) Then
            SyncCable()
        End If
        Return res
    End Function

    Public Function GetCable(ByRef val As String) As Boolean
        Dim cmd(0) As String, res As Boolean
        cmd(0) = ":CONT:CABL?"
        Call Form_MEAS.Convert4chCommand(cmd, Cbx_Sync_all.Checked)
        res = Form_MEAS.GetParameter(cmd, val)
        Call Form_MEAS.Convert4chQuery(val)
        Return res
    End Function

    Public Function SyncCable() As Boolean
        Dim val As String = "", res As Boolean

        res = GetCable(val)
        Nud_Cable.Value = val.StringToDecimal()
        Return res
    End Function

    ''' <summary>
    ''' The form's control holds the delay in units 1000 times smaller than the instrument's.
    ''' Example: 250 in Nud_Delay is sent as 0.25. SyncDelay reverses this by multiplying by 1000.
    ''' </summary>
    Public Function SetDelay(ByVal val As Decimal) As Boolean
        Dim cmd(1) As String, res As Boolean
        cmd(0) = ":CONT:DEL"
        cmd(1) = (val / 1000).ValueToString()
        Call Form_MEAS.Convert4chCommand(cmd, Cbx_Sync_all.Checked)
        res = Form_MEAS.SetParameter(cmd)
        If (res = False) Then
            SyncDelay()
        End If
        Return res
    End Function

    Public Function GetDelay(ByRef val As String) As Boolean
        Dim cmd(0) As String, res As Boolean
        cmd(0) = ":CONT:DEL?"
        Call Form_MEAS.Convert4chCommand(cmd, Cbx_Sync_all.Checked)
        res = Form_MEAS.GetParameter(cmd, val)
        Call Form_MEAS.Convert4chQuery(val)
        Return res
    End Function

    Public Function SyncDelay() As Boolean
        Dim val As String = "", res As Boolean

        res = GetDelay(val)
        ' Reverses SetDelay's scaling. A reply that converts to 0.25 sets the control to 250.
        Nud_Delay.Value = val.StringToDecimal() * 1000
        Return res
    End Function

    ''' <summary>
    ''' Like ExecCable, this sends the query and discards its reply, then reads the resulting value
    ''' with SyncOpen.
    ''' </summary>
    Public Function ExecOpen() As Boolean
        Dim cmd(0) As String, res As Boolean
        Dim val As String = ""
        cmd(0) = ":OPEN?"
        res = Form_MEAS.GetParameter(cmd, val)
        Call SyncOpen()
        Return res
    End Function

    ''' <summary>
    ''' The command is converted for the channel, but the reply is not passed through
    ''' Convert4chQuery as the other per-channel Get methods do, so SyncOpen receives it as sent
    ''' back.
    ''' </summary>
    Public Function GetOpen(ByRef val As String) As Boolean
        Dim cmd(0) As String, res As Boolean
        cmd(0) = ":OPEN:VAL?"
        Call Form_MEAS.Convert4chCommand(cmd, Cbx_Sync_all.Checked)
        res = Form_MEAS.GetParameter(cmd, val)
        Return res
    End Function

    Public Function SyncOpen() As Boolean
        Dim val As String = "", res As Boolean

        res = GetOpen(val)
        ' Only this exact reply string shows the dashed placeholder. The comparison is
        ' case-sensitive and does not tolerate spaces.
        If val = "99.999E-99" Then
            Tbx_Open.Text = "--.---"
        Else
            ' Removes the "E-12" exponent text wherever it occurs, so a reply written with that
            ' suffix shows only its mantissa. Replies in any other notation are shown unchanged.
            Tbx_Open.Text = val.Replace("E-12", "")
        End If

        Return res
    End Function

    Public Function SetContact(ByVal val As Integer) As Boolean
        Dim cmd(1) As String, res As Boolean
        cmd(0) = ":CONT:STAT"
        cmd(1) = OnOffStr(val)
        Call Form_MEAS.Convert4chCommand(cmd, Cbx_Sync_all.Checked)
        res = Form_MEAS.SetParameter(cmd)
        If (res = False) Then
            SyncContact()
        End If
        Return res
    End Function

    Public Function GetContact(ByRef val As String) As Boolean
        Dim cmd(0) As String, res As Boolean
        cmd(0) = ":CONT:STAT?"
        Call Form_MEAS.Convert4chCommand(cmd, Cbx_Sync_all.Checked)
        res = Form_MEAS.GetParameter(cmd, val)
        Call Form_MEAS.Convert4chQuery(val)
        Return res
    End Function

    Public Function SyncContact() As Boolean
        Dim val As String = "", res As Boolean = False

        res = GetContact(val)
        For i = 1 To OnOffStr.Length
            If val = OnOffStr(i - 1) Then
                Cbx_Contact.SelectedIndex = i - 1
                Exit For
            End If
        Next
        Return res
    End Function

    ''' <summary>
    ''' The control's value is multiplied by 1E-12 before sending. Example: 5 becomes 5E-12 as a
    ''' Double. The product is computed in Double because a Decimal cannot hold the intermediate
    ''' value with enough precision for this scale.
    ''' </summary>
    Public Function SetContactLimit(ByVal val As Decimal) As Boolean
        Dim cmd(1) As String, res As Boolean
        cmd(0) = ":CONT:LIM"
        cmd(1) = (CDbl(val) * 1.0E-12).ValueToString()
        Call Form_MEAS.Convert4chCommand(cmd, Cbx_Sync_all.Checked)
        res = Form_MEAS.SetParameter(cmd)
        If (res = False) Then
            SyncContactLimit()
        End If
        Return res
    End Function

    Public Function GetContactLimit(ByRef val As String) As Boolean
        Dim cmd(0) As String, res As Boolean
        cmd(0) = ":CONT:LIM?"
        Call Form_MEAS.Convert4chCommand(cmd, Cbx_Sync_all.Checked)
        res = Form_MEAS.GetParameter(cmd, val)
        Call Form_MEAS.Convert4chQuery(val)
        Return res
    End Function

    Public Function SyncContactLimit() As Boolean
        Dim val As String = "", res As Boolean

        res = GetContactLimit(val)
        ' Reverses the scaling as Decimal. A reply that converts to 5E-12 gives 5 in
        ' Nud_ContactLimit, subject to the control's Minimum and Maximum.
        Nud_ContactLimit.Value = val.StringToDecimal() * 1000000000000D
        Return res
    End Function

    Public Function SetAutoRangeTimeout(ByVal val As Integer) As Boolean
        Dim cmd(1) As String, res As Boolean
        cmd(0) = ":RANG:AUTO:TIM"
        cmd(1) = OnOffStr(val)
        res = Form_MEAS.SetParameter(cmd)
        If (res = False) Then
            SyncAutoRangeTimeout()
        End If
        Return res
    End Function

    Public Function GetAutoRangeTimeout(ByRef val As String) As Boolean
        Dim cmd(0) As String, res As Boolean
        cmd(0) = ":RANG:AUTO:TIM?"
        res = Form_MEAS.GetParameter(cmd, val)
        Return res
    End Function

    Public Function SyncAutoRangeTimeout() As Boolean
        Dim val As String = "", res As Boolean = False

        res = GetAutoRangeTimeout(val)
        For i = 1 To OnOffStr.Length
            If val = OnOffStr(i - 1) Then
                Cbx_AutoRangeTimeout.SelectedIndex = i - 1
                Exit For
            End If
        Next
        Return res
    End Function

    ''' <summary>
    ''' Runs a contact check and shows OK or NG in Lbl_Result, then refreshes the detailed contact
    ''' value. The Boolean returned is the query's success, not the OK or NG judgement.
    ''' </summary>
    Public Function ExecContact() As Boolean
        Dim cmd(0) As String, res As Boolean = False
        Dim val As String = ""
        cmd(0) = ":CONT?"
        res = Form_MEAS.GetParameter(cmd, val)
        ' Only for the SM7420 model with a successful query, the reply is a comma-separated list
        ' with one entry per channel. Example: a reply of "1,0,1,1" with channel 2 selected takes
        ' element 1, which is "0", and shows NG. Because of the And, a failed query never reaches
        ' the Split.
        If (Model = _MODEL.SM7420 And res) Then
            ' If the reply has fewer entries than the selected channel number, indexing the Split
            ' result throws IndexOutOfRangeException.
            val = val.Split(","c)(CInt(Form_MEAS.GetSelectedChannel()) - 1)
        End If
        ' A failed query or an exact "0" shows NG. Any other reply shows OK.
        If (Not res Or val = "0") Then
            Lbl_Result.Text = "NG"
            Lbl_Result.ForeColor = Color.Red
        Else
            Lbl_Result.Text = "OK"
            Lbl_Result.ForeColor = Color.Green
        End If
        Call SyncContactResult()
        Return res
    End Function

    ''' <summary>
    ''' Like GetOpen, the command is converted for the channel but the reply is returned without
    ''' Convert4chQuery.
    ''' </summary>
    Public Function GetContactResult(ByRef val As String) As Boolean
        Dim cmd(0) As String, res As Boolean
        cmd(0) = ":CONT:VAL?"
        Call Form_MEAS.Convert4chCommand(cmd, Cbx_Sync_all.Checked)
        res = Form_MEAS.GetParameter(cmd, val)
        Return res
    End Function

End Class
