' Event handlers for the settings form that turn edits into instrument writes and pull some
' settings back for display. Nearly every handler first checks Form_MEAS.isOpen. It then greys out
' its own control, passes the control's SelectedIndex or Decimal Value to a matching set routine,
' and enables the control again; with no open connection the change stays on screen only. The
' GO-logic routines show the full round trip: SetGOLogic and GetGOLogic build a command array for
' Form_MEAS.SetParameter or GetParameter, and SyncGOLogic maps the reply back to a list index
' through GOLogicStr. Channel radio buttons switch the instrument's channel and then reload the
' per-channel groups, while the sync-all box replays a fixed list of handlers to resend the
' current values.
Option Explicit On

Imports NationalInstruments.NI4882

Partial Public Class Form_Setting
    Inherits System.Windows.Forms.Form

    ' ------------------------------------------------------------------------------
    '   GO条件の設定を取得して表示
    ' ------------------------------------------------------------------------------
    Function SyncGOLogic() As Boolean
        ' ret only reports whether the query succeeded; whether the reply matched a list entry has
        ' no effect on it.
        Dim ret As Boolean = False
        Dim str As String = ""
        Dim idx As Integer
        ' GetGOLogic sends the :IO:GOL? query through Form_MEAS and writes the reply text into
        ' str.
        ret = GetGOLogic(str)

        ' idx runs from 1 and idx - 1 is used as the zero-based index. For a three-entry
        ' GOLogicStr whose second entry equals the reply, SelectedIndex becomes 1. A reply that
        ' matches no entry, including an empty one after a failed query, leaves the current
        ' selection as it was.
        For idx = 1 To GOLogicStr.Length
            If str = GOLogicStr(idx - 1) Then
                ' A different index raises Cbx_CV_CHK_GO_SelectedIndexChanged if that handler is
                ' attached; with the instrument open it would then write the same value straight
                ' back with :IO:GOL.
                Cbx_CV_CHK_GO.SelectedIndex = idx - 1
                Exit For
            End If
        Next
        Return ret

    End Function
    ' ------------------------------------------------------------------------------
    '   Eom:TimeModeであればEomModeTimeを変更可能にする
    ' ------------------------------------------------------------------------------
    Sub EnableEomModeTime()
        ' Only the PULSE entry of _EOM_MODE enables the time box; any other entry, or -1 for no
        ' selection, disables it. The box keeps its value either way.
        If Cbx_EomMode.SelectedIndex = _EOM_MODE.PULSE Then
            Nud_EomModeTime.Enabled = True
        Else
            Nud_EomModeTime.Enabled = False
        End If
    End Sub
    ' ------------------------------------------------------------------------------
    '   GO設定の設定
    ' ------------------------------------------------------------------------------
    Function SetGOLogic(ByVal val As Integer) As Boolean
        ' Form_MEAS.SetParameter takes the command header and its argument as separate elements of
        ' one two-element array.
        Dim str(1) As String
        str(0) = ":IO:GOL"
        ' val indexes GOLogicStr directly, so the combo's item order must match that array. An
        ' index of -1 or one past its end raises IndexOutOfRangeException before anything is sent.
        str(1) = GOLogicStr(val)
        Return Form_MEAS.SetParameter(str)
    End Function
    ' ------------------------------------------------------------------------------
    '   GO条件を表示
    ' ------------------------------------------------------------------------------
    Function GetGOLogic(ByRef val As String) As Boolean
        ' A query is a one-element array holding only the header with its trailing question mark,
        ' and GetParameter returns the instrument's answer through val.
        Dim str(0) As String
        str(0) = ":IO:GOL?"

        Return Form_MEAS.GetParameter(str, val)
    End Function
    ' ------------------------------------------------------------------------------
    '   チャンネルを表示
    ' ------------------------------------------------------------------------------
    Private Function SyncChannel() As Boolean
        Dim ch As String = ""

        ' ch receives the channel as text. GetChannel's result is passed back to the caller
        ' unchanged, whatever the buttons end up showing.
        Dim ret As Boolean = Form_MEAS.GetChannel(ch)

        ' The caller detaches the CheckedChanged handlers, so checking the instrument's channel here
        ' sends nothing. A reply other than "1" to "4" leaves all four buttons unchecked.
        Rbtn_CH1.Checked = (ch = "1")
        Rbtn_CH2.Checked = (ch = "2")
        Rbtn_CH3.Checked = (ch = "3")
        Rbtn_CH4.Checked = (ch = "4")
        Return ret
    End Function
    ' ------------------------------------------------------------------------------
    '   キャンセルボタン処理
    ' ------------------------------------------------------------------------------
    Private Sub Btn_meascancel_Click(sender As System.Object, e As System.EventArgs) Handles Btn_meascancel.Click
        ' Close only shuts this form. Each setting was already written when its control changed,
        ' so nothing is sent or undone here.
        Close()
    End Sub
    ' ------------------------------------------------------------------------------
    '   F/V設定
    ' ------------------------------------------------------------------------------
    Private Sub Cbx_MeasFormat_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles Cbx_MeasFormat.SelectedIndexChanged
        ' With no open connection the new selection is only kept on screen. Otherwise the combo is
        ' greyed out while SetMeasFormat runs and then enabled again. The routine's result is not
        ' checked here, so the box keeps the user's choice whatever the instrument replies.
        If Form_MEAS.isOpen Then
            Cbx_MeasFormat.Enabled = False
            SetMeasFormat(Cbx_MeasFormat.SelectedIndex)
            Cbx_MeasFormat.Enabled = True
        End If
    End Sub
    ' ------------------------------------------------------------------------------
    '   測定項目設定
    ' ------------------------------------------------------------------------------
    Private Sub Nud_MeasDigit_ValueChanged(sender As System.Object, e As System.EventArgs) Handles Nud_MeasDigit.ValueChanged
        If Form_MEAS.isOpen Then
            Nud_MeasDigit.Enabled = False
            ' Value is a Decimal. A NumericUpDown raises ValueChanged for every arrow step, so
            ' stepping three places sends three separate writes.
            SetMeasDigit(Nud_MeasDigit.Value)
            Nud_MeasDigit.Enabled = True
        End If
    End Sub
    ' ------------------------------------------------------------------------------
    '   測定速度
    ' ------------------------------------------------------------------------------
    Private Sub Cbx_Dispupdate_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles Cbx_Dispupdate.SelectedIndexChanged
        If Form_MEAS.isOpen Then
            Cbx_Dispupdate.Enabled = False
            ' The selected index itself is the argument, so this combo's list order must stay in
            ' step with what SetDispupdate expects.
            SetDispupdate(Cbx_Dispupdate.SelectedIndex)
            Cbx_Dispupdate.Enabled = True
        End If
    End Sub
    ' ------------------------------------------------------------------------------
    '   VMODE設定
    ' ------------------------------------------------------------------------------
    Private Sub Cbx_Vmode_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles Cbx_Vmode.SelectedIndexChanged
        ' The VMODE choice and the external voltage below are written by separate handlers;
        ' changing one does not resend the other.
        If Form_MEAS.isOpen Then
            Cbx_Vmode.Enabled = False
            SetVmode(Cbx_Vmode.SelectedIndex)
            Cbx_Vmode.Enabled = True
        End If
    End Sub
    ' ------------------------------------------------------------------------------
    '   VMODE_EXTVOLT設定
    ' ------------------------------------------------------------------------------
    Private Sub Nud_ExtVolt_ValueChanged(sender As System.Object, e As System.EventArgs) Handles Nud_ExtVolt.ValueChanged
        ' The external voltage is sent whenever its box changes, whichever VMODE is currently
        ' selected.
        If Form_MEAS.isOpen Then
            Nud_ExtVolt.Enabled = False
            ' Typed text reaches Value, and so the instrument, only when the NumericUpDown
            ' validates it, for example on leaving the box or pressing Enter.
            SetExtVolt(Nud_ExtVolt.Value)
            Nud_ExtVolt.Enabled = True
        End If
    End Sub
    ' ------------------------------------------------------------------------------
    '   Cbx_Trigger
    ' ------------------------------------------------------------------------------
    Private Sub Cbx_Trigger_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles Cbx_Trigger.SelectedIndexChanged
        ' The isOpen guard also covers changes made from code. Setting this combo while the
        ' connection is open would send the value again unless the handler is detached first.
        If Form_MEAS.isOpen Then
            Cbx_Trigger.Enabled = False
            SetTrigger(Cbx_Trigger.SelectedIndex)
            Cbx_Trigger.Enabled = True
        End If
    End Sub
    ' ------------------------------------------------------------------------------
    '   Cbx_Selfcal
    ' ------------------------------------------------------------------------------
    Private Sub Cbx_Selfcal_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles Cbx_Selfcal.SelectedIndexChanged
        ' The self-calibration choice and its time are written by separate handlers, and neither
        ' one resends the other.
        If Form_MEAS.isOpen Then
            Cbx_Selfcal.Enabled = False
            SetSelfcal(Cbx_Selfcal.SelectedIndex)
            Cbx_Selfcal.Enabled = True
        End If
    End Sub
    ' ------------------------------------------------------------------------------
    '   Nud_Selfcaltime
    ' ------------------------------------------------------------------------------
    Private Sub Nud_Selfcaltime_ValueChanged(sender As System.Object, e As System.EventArgs) Handles Nud_Selfcaltime.ValueChanged
        ' Each step of the time box is one SetSelfcaltime call with the box's current Decimal
        ' value.
        If Form_MEAS.isOpen Then
            Nud_Selfcaltime.Enabled = False
            SetSelfcaltime(Nud_Selfcaltime.Value)
            Nud_Selfcaltime.Enabled = True
        End If
    End Sub
    ' ------------------------------------------------------------------------------
    '   Cbx_Interlock
    ' ------------------------------------------------------------------------------
    Private Sub Cbx_Interlock_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles Cbx_Interlock.SelectedIndexChanged
        ' The interlock choice goes out as its list index; nothing is read back to confirm it.
        If Form_MEAS.isOpen Then
            Cbx_Interlock.Enabled = False
            SetInterlock(Cbx_Interlock.SelectedIndex)
            Cbx_Interlock.Enabled = True
        End If
    End Sub
    ' ------------------------------------------------------------------------------
    '   Cbx_Charge
    ' ------------------------------------------------------------------------------
    Private Sub Cbx_Charge_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles Cbx_Charge.SelectedIndexChanged
        ' Charge is passed as an index, like the charge limit below, but only the limit is read
        ' back after the write.
        If Form_MEAS.isOpen Then
            Cbx_Charge.Enabled = False
            SetCharge(Cbx_Charge.SelectedIndex)
            Cbx_Charge.Enabled = True
        End If
    End Sub
    ' ------------------------------------------------------------------------------
    '   Cbx_ChargeLimit
    ' ------------------------------------------------------------------------------
    Private Sub Cbx_ChargeLimit_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles Cbx_ChargeLimit.SelectedIndexChanged
        Dim val As String = ""
        If Form_MEAS.isOpen Then
            ' The instrument's charge limit is read back right after the write and compared as
            ' text with what the combo shows.
            Cbx_ChargeLimit.Enabled = False
            SetChargeLimit(Cbx_ChargeLimit.SelectedIndex)
            GetChargeLimit(val)
            ' The comparison is exact text, so a reply formatted differently from the list entry
            ' also counts as a mismatch. On a mismatch the user gets a message and the box is made
            ' to show the instrument's value.
            If Not Cbx_ChargeLimit.Text = val Then
                MsgBox(My.Resources.ErrChargeLimit, MsgBoxStyle.MsgBoxSetForeground)
                ' Assigning Text can select the matching item and re-enter this handler, which
                ' writes that value again and this time finds it equal.
                Cbx_ChargeLimit.Text = val
            End If
            Cbx_ChargeLimit.Enabled = True
        End If
    End Sub
    ' ------------------------------------------------------------------------------
    '   オートレンジオフタイムアウト
    ' ------------------------------------------------------------------------------
    Private Sub Cbx_AutoRangeTimeout_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles Cbx_AutoRangeTimeout.SelectedIndexChanged
        If Form_MEAS.isOpen Then
            Cbx_AutoRangeTimeout.Enabled = False
            ' The timeout is sent as the combo's index, so the order of its entries carries the
            ' meaning.
            SetAutoRangeTimeout(Cbx_AutoRangeTimeout.SelectedIndex)
            Cbx_AutoRangeTimeout.Enabled = True
        End If
    End Sub
    ' ------------------------------------------------------------------------------
    '   信号周波数
    ' ------------------------------------------------------------------------------
    Private Sub Cbx_Signal_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles Cbx_Signal.SelectedIndexChanged
        If Form_MEAS.isOpen Then
            Cbx_Signal.Enabled = False
            ' Signal frequency is a plain index write with no read-back.
            SetSignal(Cbx_Signal.SelectedIndex)
            Cbx_Signal.Enabled = True
        End If
    End Sub
    ' ------------------------------------------------------------------------------
    '   試験周波数
    ' ------------------------------------------------------------------------------
    Private Sub Cbx_Freq_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles Cbx_Freq.SelectedIndexChanged
        If Form_MEAS.isOpen Then
            Cbx_Freq.Enabled = False
            ' Freq is one of the settings the sync-all box replays, and that replay passes through
            ' this handler with the combo's current index.
            SetFreq(Cbx_Freq.SelectedIndex)
            Cbx_Freq.Enabled = True
        End If
    End Sub
    ' ------------------------------------------------------------------------------
    '   WORK
    ' ------------------------------------------------------------------------------
    Private Sub Cbx_Work_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles Cbx_Work.SelectedIndexChanged
        If Form_MEAS.isOpen Then
            Cbx_Work.Enabled = False
            ' Work is also replayed by the sync-all box. That replay uses the combo's current
            ' index, not a value read from the instrument.
            SetWork(Cbx_Work.SelectedIndex)
            Cbx_Work.Enabled = True
        End If
    End Sub
    ' ------------------------------------------------------------------------------
    '   CABLE LENGTH
    ' ------------------------------------------------------------------------------
    Private Sub Nud_Cable_ValueChanged(sender As System.Object, e As System.EventArgs) Handles Nud_Cable.ValueChanged
        If Form_MEAS.isOpen Then
            Nud_Cable.Enabled = False
            ' Cable length is sent on each value change. Running the cable step is separate and
            ' happens only through the button below.
            SetCable(Nud_Cable.Value)
            Nud_Cable.Enabled = True
        End If
    End Sub
    ''' <summary>
    ''' The button runs ExecCable with whatever length was last written by the handler above; it
    ''' does not resend the length first.
    ''' </summary>
    Private Sub Btn_Cable_Click(sender As System.Object, e As System.EventArgs) Handles Btn_Cable.Click
        If Form_MEAS.isOpen Then
            ' Both the button and the length box are greyed out so the length cannot be edited
            ' while ExecCable runs.
            Btn_Cable.Enabled = False
            Nud_Cable.Enabled = False
            ExecCable()
            Btn_Cable.Enabled = True
            Nud_Cable.Enabled = True
        End If
    End Sub
    ' ------------------------------------------------------------------------------
    '   Delay
    ' ------------------------------------------------------------------------------
    Private Sub Nud_Delay_ValueChanged(sender As System.Object, e As System.EventArgs) Handles Nud_Delay.ValueChanged
        If Form_MEAS.isOpen Then
            Nud_Delay.Enabled = False
            ' Delay is written as the box's Decimal value on every change and is also part of the
            ' sync-all replay.
            SetDelay(Nud_Delay.Value)
            Nud_Delay.Enabled = True
        End If
    End Sub
    ' ------------------------------------------------------------------------------
    '   Open
    ' ------------------------------------------------------------------------------
    Private Sub Btn_Open_Click(sender As System.Object, e As System.EventArgs) Handles Btn_Open.Click
        ' ExecOpen takes no argument, and the button stays greyed out until it returns.
        If Form_MEAS.isOpen Then
            Btn_Open.Enabled = False
            ExecOpen()
            Btn_Open.Enabled = True
        End If
    End Sub
    ' ------------------------------------------------------------------------------
    '   Contact
    ' ------------------------------------------------------------------------------
    Private Sub Cbx_Contact_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles Cbx_Contact.SelectedIndexChanged
        ' The contact mode, contact limit and contact button act separately; the button does not
        ' resend mode or limit first, so it relies on values already written by their handlers.
        If Form_MEAS.isOpen Then
            Cbx_Contact.Enabled = False
            SetContact(Cbx_Contact.SelectedIndex)
            Cbx_Contact.Enabled = True
        End If
    End Sub
    Private Sub Nud_ContactLimit_ValueChanged(sender As System.Object, e As System.EventArgs) Handles Nud_ContactLimit.ValueChanged
        If Form_MEAS.isOpen Then
            Nud_ContactLimit.Enabled = False
            ' The limit value is written on its own, whatever the contact mode currently is.
            SetContactLimit(Nud_ContactLimit.Value)
            Nud_ContactLimit.Enabled = True
        End If
    End Sub
    Private Sub Btn_Contact_Click(sender As System.Object, e As System.EventArgs) Handles Btn_Contact.Click
        If Form_MEAS.isOpen Then
            Btn_Contact.Enabled = False
            ' ExecContact takes no argument, and only the button itself is greyed out while it
            ' runs.
            ExecContact()
            Btn_Contact.Enabled = True
        End If
    End Sub
    ' ------------------------------------------------------------------------------
    '   Upper Limit
    ' ------------------------------------------------------------------------------
    Private Sub Cbx_UpperLimit_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles Cbx_UpperLimit.SelectedIndexChanged
        ' Changing the ON/OFF choice of either limit resends both limits together through
        ' CompLimit.
        CompLimit()
    End Sub
    Private Sub Tbx_UpperLimit_LostFocus(sender As System.Object, e As System.EventArgs) Handles Tbx_UpperLimit.LostFocus
        ' Text box edits are sent only when the box loses focus, not on each keystroke.
        CompLimit()
    End Sub
    ' ------------------------------------------------------------------------------
    '   Lower Limit
    ' ------------------------------------------------------------------------------
    Private Sub Cbx_LowerLimit_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles Cbx_LowerLimit.SelectedIndexChanged
        CompLimit()
    End Sub
    Private Sub Tbx_LowerLimit_LostFocus(sender As System.Object, e As System.EventArgs) Handles Tbx_LowerLimit.LostFocus
        CompLimit()
    End Sub
    ' ------------------------------------------------------------------------------
    '   Up/Low Limit
    ' ------------------------------------------------------------------------------
    Private Sub CompLimit()
        ' The two limits are sent as one pair, so all four limit controls are disabled together
        ' while SetLimit or SyncLimit runs.
        Dim up As String = ""
        Dim lo As String = ""
        Dim flag As Boolean = True
        If Form_MEAS.isOpen Then
            Cbx_UpperLimit.Enabled = False
            Tbx_UpperLimit.Enabled = False
            Cbx_LowerLimit.Enabled = False
            Tbx_LowerLimit.Enabled = False

            ' OFFの時以外は value をチェック
            If Cbx_UpperLimit.SelectedIndex = _OFF Then
                up = OnOffStr(Cbx_UpperLimit.SelectedIndex)
            Else
                up = Tbx_UpperLimit.Text ' UpperLimit
                ' Only an empty box is rejected here; any other text, numeric or not, goes to
                ' SetLimit exactly as typed.
                If up = "" Then
                    flag = False
                End If
            End If
            If Cbx_LowerLimit.SelectedIndex = _OFF Then
                lo = OnOffStr(Cbx_LowerLimit.SelectedIndex)
            Else
                lo = Tbx_LowerLimit.Text ' LowerLimit
                If lo = "" Then
                    flag = False
                End If
            End If

            If flag Then ' 値が設定されていれば実行
                SetLimit(up, lo)
            Else ' 値がない場合、メッセージ表示して元の設定に戻す
                ' With an empty value nothing is written and SyncLimit is called to put the limit
                ' controls back.
                MsgBox(My.Resources.ErrCompValue)
                SyncLimit()
            End If

            Cbx_UpperLimit.Enabled = True
            Tbx_UpperLimit.Enabled = True
            Cbx_LowerLimit.Enabled = True
            Tbx_LowerLimit.Enabled = True
            ' Refresh repaints both combos right after they are enabled again.
            Cbx_UpperLimit.Refresh()
            Cbx_LowerLimit.Refresh()
        End If
    End Sub
    ' ------------------------------------------------------------------------------
    '   BEEP1
    ' ------------------------------------------------------------------------------
    Private Sub Cbx_CompBeepHi_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles Cbx_CompBeepHi.SelectedIndexChanged
        ' The HI beep choice and its times choice go out together in one SetCompBeep call tagged
        ' with _COMP.JUDGE_HI.
        If Form_MEAS.isOpen Then
            Cbx_CompBeepHi.Enabled = False
            Cbx_CompBeepHiTimes.Enabled = False
            SetCompBeep(_COMP.JUDGE_HI, Cbx_CompBeepHi.SelectedIndex, Cbx_CompBeepHiTimes.SelectedIndex)
            Cbx_CompBeepHi.Enabled = True
            Cbx_CompBeepHiTimes.Enabled = True
        End If
        ' EnableCompBeep runs whether or not the instrument is open, so it runs on every change of
        ' either HI beep combo.
        EnableCompBeep(_COMP.JUDGE_HI)
    End Sub
    Private Sub Cbx_CompBeepHiTimes_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles Cbx_CompBeepHiTimes.SelectedIndexChanged
        ' A change to the times list reuses the main handler, so both HI values are resent as a
        ' pair.
        Cbx_CompBeepHi_SelectedIndexChanged(sender, e)
    End Sub
    ' ------------------------------------------------------------------------------
    '   BEEP2
    ' ------------------------------------------------------------------------------
    Private Sub Cbx_CompBeepIn_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles Cbx_CompBeepIn.SelectedIndexChanged
        If Form_MEAS.isOpen Then
            Cbx_CompBeepIn.Enabled = False
            Cbx_CompBeepInTimes.Enabled = False
            ' Same pairing as the HI group, tagged with _COMP.JUDGE_IN.
            SetCompBeep(_COMP.JUDGE_IN, Cbx_CompBeepIn.SelectedIndex, Cbx_CompBeepInTimes.SelectedIndex)
            Cbx_CompBeepIn.Enabled = True
            Cbx_CompBeepInTimes.Enabled = True
        End If
        ' Runs on every change, even offline, as for the HI group.
        EnableCompBeep(_COMP.JUDGE_IN)
    End Sub
    Private Sub Cbx_CompBeepInTimes_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles Cbx_CompBeepInTimes.SelectedIndexChanged
        ' Forwards to the IN handler so both IN values are resent together.
        Cbx_CompBeepIn_SelectedIndexChanged(sender, e)
    End Sub
    ' ------------------------------------------------------------------------------
    '   BEEP3
    ' ------------------------------------------------------------------------------
    Private Sub Cbx_CompBeepLo_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles Cbx_CompBeepLo.SelectedIndexChanged
        If Form_MEAS.isOpen Then
            Cbx_CompBeepLo.Enabled = False
            Cbx_CompBeepLoTimes.Enabled = False
            ' Same pairing again, tagged with _COMP.JUDGE_LO.
            SetCompBeep(_COMP.JUDGE_LO, Cbx_CompBeepLo.SelectedIndex, Cbx_CompBeepLoTimes.SelectedIndex)
            Cbx_CompBeepLo.Enabled = True
            Cbx_CompBeepLoTimes.Enabled = True
        End If
        ' Runs on every change, even offline, as for the other two groups.
        EnableCompBeep(_COMP.JUDGE_LO)
    End Sub
    Private Sub Cbx_CompBeepLoTimes_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles Cbx_CompBeepLoTimes.SelectedIndexChanged
        ' Forwards to the LO handler so both LO values are resent together.
        Cbx_CompBeepLo_SelectedIndexChanged(sender, e)
    End Sub
    ' ------------------------------------------------------------------------------
    '   ELEC D1
    ' ------------------------------------------------------------------------------
    Private Sub Nud_ElecD1_ValueChanged(sender As System.Object, e As System.EventArgs) Handles Nud_ElecD1.ValueChanged
        If Form_MEAS.isOpen Then
            Nud_ElecD1.Enabled = False
            ' D1 is written here from the box's value, from ElecOption and from the sync-all
            ' replay; all three paths end in SetElecD1 with Nud_ElecD1.Value.
            SetElecD1(Nud_ElecD1.Value)
            Nud_ElecD1.Enabled = True
        End If
    End Sub
    ' ------------------------------------------------------------------------------
    '   ELEC D2
    ' ------------------------------------------------------------------------------
    Private Sub Nud_ElecD2_ValueChanged(sender As System.Object, e As System.EventArgs) Handles Nud_ElecD2.ValueChanged
        If Form_MEAS.isOpen Then
            Nud_ElecD2.Enabled = False
            ' D2 is set the same way as D1 and by the same three paths.
            SetElecD2(Nud_ElecD2.Value)
            Nud_ElecD2.Enabled = True
        End If
    End Sub
    ' ------------------------------------------------------------------------------
    '   ELEC T
    ' ------------------------------------------------------------------------------
    Private Sub Nud_ElecT_ValueChanged(sender As System.Object, e As System.EventArgs) Handles Nud_ElecT.ValueChanged
        If Form_MEAS.isOpen Then
            Nud_ElecT.Enabled = False
            ' T is not touched by ElecOption; only direct edits and the sync-all replay send it.
            SetElecT(Nud_ElecT.Value)
            Nud_ElecT.Enabled = True
        End If
    End Sub
    ' ------------------------------------------------------------------------------
    '   ELEC K
    ' ------------------------------------------------------------------------------
    Private Sub Nud_ElecK_ValueChanged(sender As System.Object, e As System.EventArgs) Handles Nud_ElecK.ValueChanged
        If Form_MEAS.isOpen Then
            Nud_ElecK.Enabled = False
            ' K, like T, is not touched by ElecOption and is sent only by direct edits and the
            ' sync-all replay.
            SetElecK(Nud_ElecK.Value)
            Nud_ElecK.Enabled = True
        End If
    End Sub
    ' ------------------------------------------------------------------------------
    '   Keyclick
    ' ------------------------------------------------------------------------------
    Private Sub Cbx_Keyclick_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles Cbx_Keyclick.SelectedIndexChanged
        If Form_MEAS.isOpen Then
            Cbx_Keyclick.Enabled = False
            ' Key click goes out as a list index, with no read-back.
            SetKeyclick(Cbx_Keyclick.SelectedIndex)
            Cbx_Keyclick.Enabled = True
        End If
    End Sub
    ' ------------------------------------------------------------------------------
    '   Cbx_Keylock
    ' ------------------------------------------------------------------------------
    Private Sub Cbx_Keylock_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles Cbx_Keylock.SelectedIndexChanged
        If Form_MEAS.isOpen Then
            Cbx_Keylock.Enabled = False
            ' The key lock choice is passed as an index in the same way.
            SetKeylock(Cbx_Keylock.SelectedIndex)
            Cbx_Keylock.Enabled = True
        End If
    End Sub
    ' ------------------------------------------------------------------------------
    '   Cbx_Memory
    ' ------------------------------------------------------------------------------
    Private Sub Cbx_Memory_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles Cbx_Memory.SelectedIndexChanged
        If Form_MEAS.isOpen Then
            Cbx_Memory.Enabled = False
            ' Memory selection is a plain index write.
            SetMemory(Cbx_Memory.SelectedIndex)
            Cbx_Memory.Enabled = True
        End If
    End Sub
    ' ------------------------------------------------------------------------------
    '   Vmoni誤差検出(Vmoni check)
    ' ------------------------------------------------------------------------------
    Private Sub Cbx_VmoniCheck_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles Cbx_VmoniCheck.SelectedIndexChanged
        If Form_MEAS.isOpen Then
            Cbx_VmoniCheck.Enabled = False
            ' The check choice and the check value below are written by separate handlers.
            SetVmoniCheck(Cbx_VmoniCheck.SelectedIndex)
            Cbx_VmoniCheck.Enabled = True
        End If
    End Sub
    ' ------------------------------------------------------------------------------
    '   Vmoni誤差検出値(Vmoni check)
    ' ------------------------------------------------------------------------------
    Private Sub Nud_VmoniVal_ValueChanged(sender As System.Object, e As System.EventArgs) Handles Nud_VmoniVal.ValueChanged
        If Form_MEAS.isOpen Then
            Nud_VmoniVal.Enabled = False
            ' Each change of the check value is its own write, whatever the check choice is.
            SetVmoniVal(Nud_VmoniVal.Value)
            Nud_VmoniVal.Enabled = True
        End If
    End Sub
    ' ------------------------------------------------------------------------------
    '   Double Action
    ' ------------------------------------------------------------------------------
    Private Sub Cbx_DoubleAct_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles Cbx_DoubleAct.SelectedIndexChanged
        If Form_MEAS.isOpen Then
            Cbx_DoubleAct.Enabled = False
            ' Double action is sent as the combo's index.
            SetDoubleAct(Cbx_DoubleAct.SelectedIndex)
            Cbx_DoubleAct.Enabled = True
        End If
    End Sub
    ' ------------------------------------------------------------------------------
    '   シーケンス出力条件設定
    ' ------------------------------------------------------------------------------
    Private Sub Cbx_Daoutput_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles Cbx_Daoutput.SelectedIndexChanged
        If Form_MEAS.isOpen Then
            Cbx_Daoutput.Enabled = False
            ' The output condition is sent as the combo's index.
            SetDaoutput(Cbx_Daoutput.SelectedIndex)
            Cbx_Daoutput.Enabled = True
        End If
    End Sub
    ' ------------------------------------------------------------------------------
    '   Lcd contrast 
    ' ------------------------------------------------------------------------------
    Private Sub Nud_LcdContrast_ValueChanged(sender As System.Object, e As System.EventArgs) Handles Nud_LcdContrast.ValueChanged
        If Form_MEAS.isOpen Then
            Nud_LcdContrast.Enabled = False
            ' Contrast is written on every step of the box, so a slow arrow press adjusts the
            ' display step by step.
            SetLcdContrast(Nud_LcdContrast.Value)
            Nud_LcdContrast.Enabled = True
        End If
    End Sub

    ' ------------------------------------------------------------------------------
    '   Lcd backlight brightness 
    ' ------------------------------------------------------------------------------
    Private Sub Nud_LcdBacklight_ValueChanged(sender As System.Object, e As System.EventArgs) Handles Nud_LcdBacklight.ValueChanged
        If Form_MEAS.isOpen Then
            Nud_LcdBacklight.Enabled = False
            ' Backlight brightness is written on every step of the box in the same way.
            SetLcdBacklight(Nud_LcdBacklight.Value)
            Nud_LcdBacklight.Enabled = True
        End If
    End Sub
    ' ------------------------------------------------------------------------------
    '   Power Freq
    ' ------------------------------------------------------------------------------
    Private Sub Cbx_PowerFreq_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles Cbx_PowerFreq.SelectedIndexChanged
        If Form_MEAS.isOpen Then
            Cbx_PowerFreq.Enabled = False
            ' Power frequency goes out as an index, with no read-back.
            SetPowerFreq(Cbx_PowerFreq.SelectedIndex)
            Cbx_PowerFreq.Enabled = True
        End If
    End Sub
    ' ------------------------------------------------------------------------------
    '   リセット
    ' ------------------------------------------------------------------------------
    Private Sub Btn_ResetNormal_Click(sender As System.Object, e As System.EventArgs) Handles Btn_ResetNormal.Click
        If Form_MEAS.isOpen Then
            ' The reset buttons do not grey themselves out, and this handler does not reload any
            ' form controls afterwards; ExecReset only receives the reset kind.
            ExecReset(_RESET.NORMAL)
        End If
    End Sub
    Private Sub Btn_ResetSystem_Click(sender As System.Object, e As System.EventArgs) Handles Btn_ResetSystem.Click
        If Form_MEAS.isOpen Then
            ' Goes to the same routine as the normal reset; only the _RESET argument differs.
            ExecReset(_RESET.SYSTEM)
        End If
    End Sub
    ' ------------------------------------------------------------------------------
    '   トリガーエッジ
    ' ------------------------------------------------------------------------------
    Private Sub Cbx_TrigEdge_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles Cbx_TrigEdge.SelectedIndexChanged
        If Form_MEAS.isOpen Then
            Cbx_TrigEdge.Enabled = False
            ' The trigger edge is sent as the combo's index.
            SetTrigEdge(Cbx_TrigEdge.SelectedIndex)
            Cbx_TrigEdge.Enabled = True
        End If
    End Sub
    ' ------------------------------------------------------------------------------
    '   トリガーフィルタ
    ' ------------------------------------------------------------------------------
    Private Sub Cbx_TrigFilter_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles Cbx_TrigFilter.SelectedIndexChanged
        If Form_MEAS.isOpen Then
            Cbx_TrigFilter.Enabled = False
            ' The filter on/off choice and the filter time below are written by separate handlers.
            SetTrigFilter(Cbx_TrigFilter.SelectedIndex)
            Cbx_TrigFilter.Enabled = True
        End If
    End Sub
    ' ------------------------------------------------------------------------------
    '   トリガーフィルタ時間
    ' ------------------------------------------------------------------------------
    Private Sub Nud_TrigFilterTime_ValueChanged(sender As System.Object, e As System.EventArgs) Handles Nud_TrigFilterTime.ValueChanged
        If Form_MEAS.isOpen Then
            Nud_TrigFilterTime.Enabled = False
            ' The filter time is sent whether or not the filter is currently selected.
            SetTrigFilterTime(Nud_TrigFilterTime.Value)
            Nud_TrigFilterTime.Enabled = True
        End If
    End Sub
    ' ------------------------------------------------------------------------------
    '   Eomモード
    ' ------------------------------------------------------------------------------
    Private Sub Cbx_EomMode_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles Cbx_EomMode.SelectedIndexChanged
        If Form_MEAS.isOpen Then
            Cbx_EomMode.Enabled = False
            ' The mode is written here; this handler does not change the enabled state of the time
            ' box.
            SetEomMode(Cbx_EomMode.SelectedIndex)
            Cbx_EomMode.Enabled = True
        End If
    End Sub
    ' ------------------------------------------------------------------------------
    '   EomModeTime
    ' ------------------------------------------------------------------------------
    Private Sub Nud_EomModeTime_ValueChanged(sender As System.Object, e As System.EventArgs) Handles Nud_EomModeTime.ValueChanged
        If Form_MEAS.isOpen Then
            Nud_EomModeTime.Enabled = False
            ' The time is written whenever the box changes, even if the box was enabled only by an
            ' earlier mode.
            SetEomModeTime(Nud_EomModeTime.Value)
            Nud_EomModeTime.Enabled = True
        End If
    End Sub
    ' ------------------------------------------------------------------------------
    '   GO条件
    ' ------------------------------------------------------------------------------
    Private Sub Cbx_CV_CHK_GO_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles Cbx_CV_CHK_GO.SelectedIndexChanged
        If Form_MEAS.isOpen Then
            Cbx_CV_CHK_GO.Enabled = False
            ' The index goes through SetGOLogic, which looks up its text in GOLogicStr; a
            ' selection of -1 would fail that lookup.
            SetGOLogic(Cbx_CV_CHK_GO.SelectedIndex)
            Cbx_CV_CHK_GO.Enabled = True
        End If

    End Sub
    ' ------------------------------------------------------------------------------
    '   ELEC条件ボタン
    ' ------------------------------------------------------------------------------
    Private Sub Btn_SM9001_Click(sender As System.Object, e As System.EventArgs) Handles Btn_SM9001.Click
        ' Each of the five option buttons passes its _ELEC_OPTION value, which ElecOption uses as
        ' an index into its two tables.
        ElecOption(sender, e, _ELEC_OPTION.SM9001)
    End Sub
    Private Sub Btn_SME_8301_Click(sender As System.Object, e As System.EventArgs) Handles Btn_SME_8301.Click
        ElecOption(sender, e, _ELEC_OPTION.SME_8301)
    End Sub
    Private Sub Btn_SME_8310_Click(sender As System.Object, e As System.EventArgs) Handles Btn_SME_8310.Click
        ElecOption(sender, e, _ELEC_OPTION.SME_8310)
    End Sub
    Private Sub Btn_SME_8311_Click(sender As System.Object, e As System.EventArgs) Handles Btn_SME_8311.Click
        ElecOption(sender, e, _ELEC_OPTION.SME_8311)
    End Sub
    Private Sub Btn_SME_8320_Click(sender As System.Object, e As System.EventArgs) Handles Btn_SME_8320.Click
        ElecOption(sender, e, _ELEC_OPTION.SME_8320)
    End Sub
    Private Sub ElecOption(ByVal sender As Object, ByVal e As EventArgs, ByVal opt As Integer)
        ' 0:SM9001 1:SME8301 2:SME8310 3:SME8311 4:SME8320
        Dim d1Opt() As Decimal = {30.5D, 30D, 50D, 19.6D, 50D}
        ' The two tables are parallel, so one index gives one D1 and D2 pair; opt 3 sets D1 to
        ' 19.6 and D2 to 24.1. opt must be 0 to 4.
        Dim d2Opt() As Decimal = {57D, 34D, 70D, 24.1D, 70D}

        ' A value outside the box's Minimum to Maximum raises ArgumentOutOfRangeException. A
        ' changed value already raises ValueChanged, so the explicit call below sends D1 a second
        ' time, and it also makes sure D1 is sent when the value did not change.
        Nud_ElecD1.Value = d1Opt(opt)
        Nud_ElecD1_ValueChanged(sender, e)

        ' D1 is written before D2.
        Nud_ElecD2.Value = d2Opt(opt)
        Nud_ElecD2_ValueChanged(sender, e)
    End Sub
    ' ------------------------------------------------------------------------------
    '   チャンネル設定
    ' ------------------------------------------------------------------------------
    Private Sub Rbtn_CH1_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles Rbtn_CH1.CheckedChanged
        ' CheckedChanged fires both for the button being cleared and for the one being checked.
        ' Only the checked one passes its channel number on, so one click gives one channel
        ' change.
        If Rbtn_CH1.Checked = True Then
            Rbtn_CheckedChanged(1)
        End If
    End Sub
    Private Sub Rbtn_CH2_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles Rbtn_CH2.CheckedChanged
        If Rbtn_CH2.Checked = True Then
            Rbtn_CheckedChanged(2)
        End If
    End Sub
    Private Sub Rbtn_CH3_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles Rbtn_CH3.CheckedChanged
        If Rbtn_CH3.Checked = True Then
            Rbtn_CheckedChanged(3)
        End If
    End Sub
    Private Sub Rbtn_CH4_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles Rbtn_CH4.CheckedChanged
        If Rbtn_CH4.Checked = True Then
            Rbtn_CheckedChanged(4)
        End If
    End Sub
    Private Sub Rbtn_CheckedChanged(ByVal ch As Integer)
        ' The settings tabs and the channel group are disabled while the channel is switched and
        ' the per-channel settings are read back, so the user cannot start another change partway
        ' through.
        If Form_MEAS.isOpen = True Then

            '---- アンロビ対策 -----
            Tab_setting.Enabled = False
            Gbx_Channel.Enabled = False
            '------------------------

            Form_MEAS.SetChannel(ch)
            SyncSMsetCcheck()
            SyncSMsetComp()
            SyncSMsetElec()

            '---- アンロビ対策 -----
            Gbx_Channel.Enabled = True
            Tab_setting.Enabled = True
            '------------------------
        End If
    End Sub
    Private Sub Cbx_Sync_all_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles Cbx_Sync_all.CheckedChanged
        ' Only checking the box does anything. Unchecking, including the one done below after No,
        ' passes through with no effect.
        If Cbx_Sync_all.Checked = True Then
            If Form_MEAS.isOpen = True Then
                ' The warning defaults to No (Button2), so pressing Enter declines.
                Dim dialog As DialogResult = MessageBox.Show(My.Resources.SyncSetting, "", _
                                                             MessageBoxButtons.YesNo, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button2)
                If dialog = DialogResult.Yes Then
                    ' Yes replays these handlers in order, and each one sends its control's
                    ' current value when the connection is open. The channel group is locked so
                    ' the channel cannot change meanwhile. Comparator beeps and the settings on
                    ' other tabs are not in this list.
                    Gbx_Channel.Enabled = False
                    Cbx_Freq_SelectedIndexChanged(sender, e)        ' Freq
                    Cbx_Work_SelectedIndexChanged(sender, e)        ' Work
                    Nud_Cable_ValueChanged(sender, e)               ' Cable
                    Nud_Delay_ValueChanged(sender, e)               ' Delay
                    Cbx_Contact_SelectedIndexChanged(sender, e)     ' Contact
                    Nud_ContactLimit_ValueChanged(sender, e)        ' Contact Limit
                    ' CompLimit can show its empty-value message and call SyncLimit partway
                    ' through this sequence; the settings after it are still sent.
                    CompLimit()                                     ' Comp Upper/Lower Limit
                    Nud_ElecD1_ValueChanged(sender, e)              ' D1
                    Nud_ElecD2_ValueChanged(sender, e)              ' D2
                    Nud_ElecT_ValueChanged(sender, e)               ' T
                    Nud_ElecK_ValueChanged(sender, e)               ' K

                    Gbx_Channel.Enabled = True
                ElseIf dialog = DialogResult.No Then
                    ' No reloads the per-channel groups and clears the box, which re-enters this
                    ' handler with Checked False and does nothing.
                    SyncSMsetCcheck()
                    SyncSMsetComp()
                    SyncSMsetElec()
                    Cbx_Sync_all.Checked = False
                End If
            End If
        End If
    End Sub

    Private Sub Tab_setting_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles Tab_setting.SelectedIndexChanged
        ' SM7110 and SM7120 never change the channel group here. For other models it is locked on the
        ' MEAS, SYS and I/O tabs.
        If Not (Model = _MODEL.SM7110 Or Model = _MODEL.SM7120) Then
            ' The match is on the tab's visible Text, so renaming or translating the MEAS, SYS or
            ' I/O captions changes which tabs lock the channel group. SelectedTab must not be
            ' Nothing here.
            Select Case Tab_setting.SelectedTab.Text
                Case "MEAS", "SYS", "I/O"
                    Gbx_Channel.Enabled = False

                Case Else
                    ' Any other tab enables the group again, undoing a lock set by an earlier tab.
                    Gbx_Channel.Enabled = True

            End Select


        End If
    End Sub
End Class
