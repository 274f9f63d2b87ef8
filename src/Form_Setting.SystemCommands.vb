' Keeps this settings form and the connected instrument in step by sending command strings through
' Form_MEAS and loading the replies back into the form's controls. Most settings use three
' methods. A setter builds a string array with the header first and the arguments after it. A
' getter sends the header with a trailing question mark and passes the raw reply out through a
' ByRef string. A sync method runs the getter and picks the matching combo box entry or fills a
' numeric control. When a setter fails it calls its sync method, so the control goes back to what
' the device reports; a few setters resync every time. Only the limit and electrode commands pass
' through Convert4chCommand and Convert4chQuery, and several numeric settings are divided by 1000
' on the way out and multiplied by 1000 on the way back.
Partial Public Class Form_Setting
    Inherits System.Windows.Forms.Form

    '---------------------------------------------------------------------
    'Meas
    '---------------------------------------------------------------------
    Public Function SyncContactResult() As Boolean

        Dim ret As Boolean

        Dim valStr As String = ""

        ' GetContactResult fills valStr, and its Boolean is passed out unchanged; the text box is
        ' updated whether or not the call succeeded.
        ret = GetContactResult(valStr)

        ' This exact reply is shown as the placeholder "--.---". Any other reply has the text
        ' "E-12" removed, so "1.2345E-12" is shown as "1.2345".
        If valStr = "99.999E-99" Then
            Tbx_Contact.Text = "--.---"
        Else
            Tbx_Contact.Text = valStr.Replace("E-12", "")
        End If

        Return ret

    End Function

    Public Sub ClearContactResult()

        ' Puts the contact display back to the same placeholder SyncContactResult uses, and the
        ' result label back to a black dash.
        Tbx_Contact.Text = "--.---"
        Lbl_Result.Text = "-"
        Lbl_Result.ForeColor = Color.Black

    End Sub

    Public Sub SetCompUnit()

        Dim command(0) As String
        Dim result As String = ""

        command(0) = ":MEAS:MODE?"

        ' The mode query goes out without channel conversion, and its reply alone chooses the unit
        ' labels and the range text.
        Form_MEAS.GetParameter(command, result)

        ' A reply that matches none of the five cases leaves all three labels as they were. The
        ' range strings are display text only; nothing in the shown code checks entered limits
        ' against them.
        Select Case result
            Case "R"
                ' In case mode = R
                Lbl_UpperUnit.Text = "Ohm"
                Lbl_LowerUnit.Text = "Ohm"
                Lbl_CompRange.Text = "( MAX:+2.0000E+19  MIN:+5.0000E+01 )"

            Case "A"
                ' In case mode = A
                Lbl_UpperUnit.Text = "A"
                Lbl_LowerUnit.Text = "A"
                Lbl_CompRange.Text = "( MAX:+1.99999E-03  MIN:+1.00000E-16 )"

            ' RS, RV and RL share one range text and differ only in the unit suffix on the labels.
            Case "RS"
                ' In case mode = RS

                Lbl_UpperUnit.Text = "OhmRS"
                Lbl_LowerUnit.Text = "OhmRS"
                Lbl_CompRange.Text = "( MAX:+2.0000E+21  MIN:+5.0000E+03 )"

            Case "RV"
                ' In case mode = RV

                Lbl_UpperUnit.Text = "OhmRV"
                Lbl_LowerUnit.Text = "OhmRV"
                Lbl_CompRange.Text = "( MAX:+2.0000E+21  MIN:+5.0000E+03 )"

            Case "RL"
                ' In case mode = RL

                Lbl_UpperUnit.Text = "OhmRL"
                Lbl_LowerUnit.Text = "OhmRL"
                Lbl_CompRange.Text = "( MAX:+2.0000E+21  MIN:+5.0000E+03 )"

        End Select

    End Sub


    Public Function SetLimit(upper As String, lower As String) As Boolean

        Dim ret As Boolean
        Dim cmd(2) As String

        cmd(0) = ":COMP:LIM"
        ' The limits are sent exactly as the strings were passed in, with no scaling or
        ' reformatting here.
        cmd(1) = upper
        cmd(2) = lower

        ' The whole array is handed to Convert4chCommand together with the Sync all check state;
        ' whatever it leaves in the array is what SetParameter sends.
        Form_MEAS.Convert4chCommand(cmd, Cbx_Sync_all.Checked)

        ret = Form_MEAS.SetParameter(cmd)

        ' On rejection the limit controls are reloaded from the device before the message box
        ' opens, so the form already shows the device's limits while the user reads the error.
        If ret = False Then
            SyncLimit()
            MsgBox(My.Resources.ErrInvalidCompValue)

        End If

        Return ret

    End Function

    Public Function GetLimit(ByRef upper As String, ByRef lower As String) As Boolean
        Dim ret As Boolean = False
        Dim cmd(0) As String
        Dim response As String = ""

        cmd(0) = ":COMP:LIM?"

        Form_MEAS.Convert4chCommand(cmd, Cbx_Sync_all.Checked)

        ret = Form_MEAS.GetParameter(cmd, response)

        ' The reply is converted before it is split. Without upper and lower separated by a
        ' comma, as from a failed query, upper and lower are left as they are.
        Form_MEAS.Convert4chQuery(response)
        If response.Split(","c).Length < 2 Then Return ret

        upper = response.Split(",")(0)
        lower = response.Split(",")(1)

        Return ret

    End Function

    ''' <summary>
    ''' Each limit is matched against the off string. A match selects index _OFF and clears the text
    ''' box. Any other value selects _ON and copies the value into the text box, so the combo box
    ''' items must be ordered with off at _OFF and on at _ON. When GetLimit finds no comma it leaves
    ''' both strings empty, and they go through the same comparison.
    ''' </summary>
    Public Function SyncLimit() As Boolean

        Dim ret As Boolean
        Dim upperStr As String = ""
        Dim lowerStr As String = ""

        ret = GetLimit(upperStr, lowerStr)

        '----------------------------------------------
        ' UpperLimit
        If upperStr = Variable.OnOffStr(_OFF) Then
            Cbx_UpperLimit.SelectedIndex = _OFF
            Tbx_UpperLimit.Text = ""

        Else
            Cbx_UpperLimit.SelectedIndex = _ON
            Tbx_UpperLimit.Text = upperStr

        End If

        '----------------------------------------------
        ' LowerLimit
        If lowerStr = Variable.OnOffStr(_OFF) Then
            Cbx_LowerLimit.SelectedIndex = _OFF
            Tbx_LowerLimit.Text = ""

        Else
            Cbx_LowerLimit.SelectedIndex = _ON
            Tbx_LowerLimit.Text = lowerStr

        End If

        Return ret

    End Function

    Public Function SetCompBeep(compmode As Integer, val As Integer, val2 As Integer) As Boolean

        Dim ret As Boolean
        Dim command(3) As String

        command(0) = ":COMP:BEEP"
        ' compmode, val and val2 are table positions in CompJudgeStr, CompBeepStr and
        ' CompBeepTimesStr. Each must lie within its table, or the lookup throws
        ' IndexOutOfRangeException.
        command(1) = Variable.CompJudgeStr(compmode)
        command(2) = Variable.CompBeepStr(val)
        command(3) = Variable.CompBeepTimesStr(val2)

        ret = Form_MEAS.SetParameter(command)

        ' A failed set reloads every judgement, not just the one being changed, because
        ' SyncCompBeep walks all modes.
        If ret = False Then
            SyncCompBeep()
        End If

        Return ret

    End Function

    Public Function GetCompBeep(compmode As Integer, ByRef val As String, ByRef val2 As String) As Boolean

        Dim ret As Boolean = False
        Dim command(1) As String
        Dim result As String = ""

        command(0) = ":COMP:BEEP?"
        ' The judgement string goes with the query, so the reply describes that one mode.
        command(1) = Variable.CompJudgeStr(compmode)

        ret = Form_MEAS.GetParameter(command, result)

        ' The first field of the reply is skipped. Status and times come from fields 1 and 2; a
        ' reply with fewer than three fields, as from a failed query, leaves them as they are.
        If result.Split(","c).Length < 3 Then Return ret
        val = result.Split(",")(1)
        val2 = result.Split(",")(2)

        Return ret

    End Function

    Public Function SyncCompBeep() As Boolean

        Dim ret As Boolean = False
        Dim result1 As String = "" ' status
        Dim result2 As String = "" ' time
        ' Both arrays are indexed by the mode value itself. JUDGE_HI through JUDGE_LO must
        ' therefore fall between 0 and 2, in the same order as the Hi, In, Lo boxes.
        Dim compBeepCbx As ComboBox() = {Cbx_CompBeepHi, Cbx_CompBeepIn, Cbx_CompBeepLo}
        Dim compBeepTimesCbx As ComboBox() = {Cbx_CompBeepHiTimes, Cbx_CompBeepInTimes, Cbx_CompBeepLoTimes}

        For compmode As Variable._COMP = Variable._COMP.JUDGE_HI To Variable._COMP.JUDGE_LO

            ' get compbeep setting
            ret = GetCompBeep(compmode, result1, result2)

            'sync status
            For i As Integer = 1 To (Variable.CompBeepStr).Length()
                If result1 = Variable.CompBeepStr(i - 1) Then
                    compBeepCbx(compmode).SelectedIndex = i - 1
                    Exit For
                End If
            Next

            'sync time
            For i As Integer = 1 To (Variable.CompBeepTimesStr).Length()
                ' Same lookup for the count, so the count boxes must follow CompBeepTimesStr
                ' order.
                If result2 = Variable.CompBeepTimesStr(i - 1) Then
                    compBeepTimesCbx(compmode).SelectedIndex = i - 1
                    Exit For
                End If
            Next

        Next

        Return ret

    End Function

    Public Sub EnableCompBeep(compmode As Integer)

        Dim compBeepCbx As ComboBox() = {Cbx_CompBeepHi, Cbx_CompBeepIn, Cbx_CompBeepLo}
        Dim compBeepTimesCbx As ComboBox() = {Cbx_CompBeepHiTimes, Cbx_CompBeepInTimes, Cbx_CompBeepLoTimes}

        ' The count box is disabled while the status box is at _COMP_BEEP.OFF. It is enabled for
        ' any other index, including -1 when nothing is selected.
        If compBeepCbx(compmode).SelectedIndex = _COMP_BEEP.OFF Then
            compBeepTimesCbx(compmode).Enabled = False
        Else
            compBeepTimesCbx(compmode).Enabled = True
        End If

    End Sub

    Public Function SetElecD1(val As Decimal) As Boolean

        Dim ret As Boolean
        Dim cmd(1) As String

        cmd(0) = ":ELEC:D1"
        ' The control value is divided by 1000 before formatting, so 250 is sent as 0.25, and
        ' SyncElecD1 multiplies by 1000 to get 250 back. The division runs in Double; the filter
        ' and pulse times below use Decimal.Divide.
        cmd(1) = (CDbl(val) / 1000).ValueToString("G")

        Form_MEAS.Convert4chCommand(cmd, Cbx_Sync_all.Checked)

        ret = Form_MEAS.SetParameter(cmd)

        If ret = False Then
            SyncElecD1()
        End If

        Return ret

    End Function

    Public Function GetElecD1(ByRef val As String) As Boolean

        Dim ret As Boolean
        Dim cmd(0) As String

        cmd(0) = ":ELEC:D1?"

        Form_MEAS.Convert4chCommand(cmd, Cbx_Sync_all.Checked)

        ret = Form_MEAS.GetParameter(cmd, val)

        ' The reply is converted in place, so callers only ever see it after Convert4chQuery.
        Form_MEAS.Convert4chQuery(val)

        Return ret

    End Function

    Public Function SyncElecD1() As Boolean

        Dim ret As Boolean
        Dim valStr As String = ""

        ret = GetElecD1(valStr)

        ' The reply times 1000 goes into the control, so "0.25" gives 250. NumericUpDown.Value
        ' throws ArgumentOutOfRangeException if the product falls outside the control's Minimum
        ' and Maximum.
        Nud_ElecD1.Value = (valStr.StringToDecimal() * 1000)

        Return ret

    End Function

    Public Function SetElecD2(val As Decimal) As Boolean

        Dim ret As Boolean
        Dim cmd(1) As String

        cmd(0) = ":ELEC:D2"
        ' Same scaling as D1: the control value over 1000 is sent.
        cmd(1) = (CDbl(val) / 1000).ValueToString("G")

        Form_MEAS.Convert4chCommand(cmd, Cbx_Sync_all.Checked)

        ret = Form_MEAS.SetParameter(cmd)

        If ret = False Then
            SyncElecD2()
        End If

        Return ret

    End Function

    Public Function GetElecD2(ByRef val As String) As Boolean

        Dim ret As Boolean
        Dim cmd(0) As String

        cmd(0) = ":ELEC:D2?"

        Form_MEAS.Convert4chCommand(cmd, Cbx_Sync_all.Checked)

        ret = Form_MEAS.GetParameter(cmd, val)

        Form_MEAS.Convert4chQuery(val)

        Return ret

    End Function

    Public Function SyncElecD2() As Boolean

        Dim ret As Boolean
        Dim valStr As String = ""

        ret = GetElecD2(valStr)

        ' Multiplied by 1000 to undo the division made in SetElecD2.
        Nud_ElecD2.Value = (valStr.StringToDecimal() * 1000)

        Return ret

    End Function

    Public Function SetElecT(val As Decimal) As Boolean

        Dim ret As Boolean
        Dim cmd(1) As String

        cmd(0) = ":ELEC:T"
        ' Same divide-by-1000 scaling as D1 and D2.
        cmd(1) = (CDbl(val) / 1000).ValueToString("G")

        Form_MEAS.Convert4chCommand(cmd, Cbx_Sync_all.Checked)

        ret = Form_MEAS.SetParameter(cmd)

        If ret = False Then
            SyncElecT()
        End If

        Return ret

    End Function

    Public Function GetElecT(ByRef val As String) As Boolean

        Dim ret As Boolean
        Dim cmd(0) As String

        cmd(0) = ":ELEC:T?"

        Form_MEAS.Convert4chCommand(cmd, Cbx_Sync_all.Checked)

        ret = Form_MEAS.GetParameter(cmd, val)

        Form_MEAS.Convert4chQuery(val)

        Return ret

    End Function

    Public Function SyncElecT() As Boolean

        Dim ret As Boolean
        Dim valStr As String = ""

        ret = GetElecT(valStr)

        ' Scaled back by 1000, mirroring SetElecT.
        Nud_ElecT.Value = (valStr.StringToDecimal() * 1000)

        Return ret

    End Function


    Public Function SetElecK(val As Decimal) As Boolean

        Dim ret As Boolean
        Dim cmd(1) As String

        cmd(0) = ":ELEC:K"
        ' K is sent without scaling, unlike D1, D2 and T, and SyncElecK reads it back without
        ' multiplying.
        cmd(1) = val.ValueToString("G")

        Form_MEAS.Convert4chCommand(cmd, Cbx_Sync_all.Checked)

        ret = Form_MEAS.SetParameter(cmd)

        If ret = False Then
            SyncElecK()
        End If

        Return ret

    End Function

    Public Function GetElecK(ByRef val As String) As Boolean

        Dim ret As Boolean
        Dim cmd(0) As String

        cmd(0) = ":ELEC:K?"

        Form_MEAS.Convert4chCommand(cmd, Cbx_Sync_all.Checked)

        ret = Form_MEAS.GetParameter(cmd, val)

        Form_MEAS.Convert4chQuery(val)

        Return ret

    End Function

    Public Function SyncElecK() As Boolean

        Dim ret As Boolean
        Dim valStr As String = ""

        ret = GetElecK(valStr)

        Nud_ElecK.Value = (valStr.StringToDecimal())

        Return ret

    End Function


    '---------------------------------------------------------------------
    'Function
    '---------------------------------------------------------------------
    Public Function SetKeyclick(val As Integer) As Boolean

        Dim ret As Boolean
        Dim command(1) As String

        command(0) = ":KEY:BEEP"
        ' The combo box index is used directly as the position in OnOffStr; SyncKeyclick performs
        ' the reverse lookup.
        command(1) = Variable.OnOffStr(val)

        ret = Form_MEAS.SetParameter(command)

        If ret = False Then
            SyncKeyclick()
        End If

        Return ret

    End Function

    Public Function GetKeyclick(ByRef val As String) As Boolean

        Dim ret As Boolean
        Dim command(0) As String

        command(0) = ":KEY:BEEP?"

        ret = Form_MEAS.GetParameter(command, val)

        Return ret

    End Function

    Public Function SyncKeyclick() As Boolean

        Dim ret As Boolean = False
        Dim result As String = ""

        ret = GetKeyclick(result)

        ' The loop counts from 1 and subtracts 1 so the table is read from index zero. A reply
        ' that matches no entry leaves Cbx_Keyclick unchanged.
        For i As Integer = 1 To (Variable.OnOffStr).Length()
            If result = Variable.OnOffStr(i - 1) Then
                Cbx_Keyclick.SelectedIndex = (i - 1)
                Exit For
            End If
        Next

        Return ret

    End Function

    Public Function SetKeylock(val As Integer) As Boolean

        Dim ret As Boolean
        Dim command(1) As String

        command(0) = ":SYST:KLOC"
        ' Keylock has its own string table, so Cbx_Keylock's items must follow KeylockStr order.
        command(1) = Variable.KeylockStr(val)

        ret = Form_MEAS.SetParameter(command)

        If ret = False Then
            SyncKeylock()
        End If

        Return ret

    End Function

    Public Function GetKeylock(ByRef val As String) As Boolean

        Dim ret As Boolean
        Dim command(0) As String

        command(0) = ":SYST:KLOC?"

        ret = Form_MEAS.GetParameter(command, val)

        Return ret

    End Function

    Public Function SyncKeylock() As Boolean

        Dim ret As Boolean = False
        Dim result As String = ""

        ret = GetKeylock(result)

        ' Reverse lookup into KeylockStr; an unmatched reply keeps the current selection.
        For i As Integer = 1 To (Variable.KeylockStr).Length()
            If result = Variable.KeylockStr(i - 1) Then
                Cbx_Keylock.SelectedIndex = (i - 1)
                Exit For
            End If
        Next

        Return ret

    End Function

    Public Function SetMemory(val As Integer) As Boolean

        Dim ret As Boolean
        Dim command(1) As String

        command(0) = ":MEM:STAT"
        command(1) = Variable.OnOffStr(val)

        ret = Form_MEAS.SetParameter(command)

        If ret = False Then
            SyncMemory()
        End If

        Return ret

    End Function

    Public Function GetMemory(ByRef val As String) As Boolean

        Dim ret As Boolean
        Dim command(0) As String

        command(0) = ":MEM:STAT?"

        ret = Form_MEAS.GetParameter(command, val)

        Return ret

    End Function

    Public Function SyncMemory() As Boolean

        Dim ret As Boolean = False
        Dim result As String = ""

        ret = GetMemory(result)

        ' Cbx_Memory shares the on/off table, so its items must follow OnOffStr order.
        For i As Integer = 1 To (Variable.OnOffStr).Length()
            If result = Variable.OnOffStr(i - 1) Then
                Cbx_Memory.SelectedIndex = (i - 1)
                Exit For
            End If
        Next

        Return ret

    End Function

    Public Function SetVmoniCheck(val As Integer) As Boolean

        Dim ret As Boolean
        Dim command(1) As String

        command(0) = ":VCH:STAT"
        command(1) = Variable.OnOffStr(val)

        ret = Form_MEAS.SetParameter(command)

        If ret = False Then
            SyncVmoniCheck()
        End If

        Return ret

    End Function

    Public Function GetVmoniCheck(ByRef val As String) As Boolean

        Dim ret As Boolean
        Dim command(0) As String

        command(0) = ":VCH:STAT?"

        ret = Form_MEAS.GetParameter(command, val)

        Return ret

    End Function

    Public Function SyncVmoniCheck() As Boolean

        Dim ret As Boolean = False
        Dim result As String = ""

        ret = GetVmoniCheck(result)

        ' Same on/off lookup; an unmatched reply leaves Cbx_VmoniCheck as it is.
        For i As Integer = 1 To (Variable.OnOffStr).Length()
            If result = Variable.OnOffStr(i - 1) Then
                Cbx_VmoniCheck.SelectedIndex = (i - 1)
                Exit For
            End If
        Next

        Return ret

    End Function

    Public Function SetVmoniVal(val As Decimal) As Boolean

        Dim ret As Boolean
        Dim command(1) As String

        command(0) = ":VCH:LIM"
        ' The check limit is sent unscaled, and SyncVmoniVal reads it back without a factor.
        command(1) = val.ValueToString("G")

        ret = Form_MEAS.SetParameter(command)

        If ret = False Then
            SyncVmoniVal()
        End If

        Return ret

    End Function

    Public Function GetVmoniVal(ByRef val As String) As Boolean

        Dim ret As Boolean
        Dim command(0) As String

        command(0) = ":VCH:LIM?"

        ret = Form_MEAS.GetParameter(command, val)

        Return ret

    End Function

    Public Function SyncVmoniVal() As Boolean

        Dim ret As Boolean
        Dim valStr As String = ""

        ret = GetVmoniVal(valStr)

        ' No scaling is applied, and the same Minimum and Maximum limits of NumericUpDown apply to
        ' the parsed value.
        Nud_VmoniVal.Value = valStr.StringToDecimal

        Return ret

    End Function


    '---------------------------------------------------------------------
    '->Probe
    '---------------------------------------------------------------------
    Public Function SetDoubleAct(val As Integer) As Boolean

        Dim ret As Boolean
        Dim command(1) As String

        command(0) = ":DOUB"
        command(1) = Variable.OnOffStr(val)

        ret = Form_MEAS.SetParameter(command)

        If ret = False Then
            SyncDoubleAct()
        End If

        Return ret

    End Function

    Public Function GetDoubleAct(ByRef val As String) As Boolean

        Dim ret As Boolean
        Dim command(0) As String

        command(0) = ":DOUB?"

        ret = Form_MEAS.GetParameter(command, val)

        Return ret

    End Function

    Public Function SyncDoubleAct() As Boolean

        Dim ret As Boolean = False
        Dim result As String = ""

        ret = GetDoubleAct(result)

        ' Same on/off lookup as the other switches, writing to Cbx_DoubleAct.
        For i As Integer = 1 To (Variable.OnOffStr).Length()
            If result = Variable.OnOffStr(i - 1) Then
                Cbx_DoubleAct.SelectedIndex = (i - 1)
                Exit For
            End If
        Next

        Return ret

    End Function


    '---------------------------------------------------------------------
    'I/O
    '---------------------------------------------------------------------
    Public Function SetDaoutput(val As Integer) As Boolean

        Dim ret As Boolean
        Dim command(1) As String

        command(0) = ":DAO"
        ' The index selects an entry in DaoutputStr, which has its own table and item order.
        command(1) = Variable.DaoutputStr(val)

        ret = Form_MEAS.SetParameter(command)

        If ret = False Then
            SyncDaoutput()
        End If

        Return ret

    End Function

    Public Function GetDaoutput(ByRef val As String) As Boolean

        Dim ret As Boolean
        Dim command(0) As String

        command(0) = ":DAO?"

        ret = Form_MEAS.GetParameter(command, val)

        Return ret

    End Function

    Public Function SyncDaoutput() As Boolean

        Dim ret As Boolean = False
        Dim result As String = ""

        ret = GetDaoutput(result)

        ' An unmatched reply leaves Cbx_Daoutput as it was.
        For i As Integer = 1 To (Variable.DaoutputStr).Length()
            If result = Variable.DaoutputStr(i - 1) Then
                Cbx_Daoutput.SelectedIndex = (i - 1)
                Exit For
            End If
        Next

        Return ret

    End Function


    '---------------------------------------------------------------------
    'Display
    '---------------------------------------------------------------------
    Public Function SetLcdContrast(val As Decimal) As Boolean

        Dim ret As Boolean
        Dim command(1) As String

        command(0) = ":DISP:CONT"
        command(1) = val.ValueToString("G")

        ret = Form_MEAS.SetParameter(command)

        ' Unlike most setters, contrast is read back whether or not the set succeeded, so the
        ' control always ends on the value the device reports.
        SyncLcdContrast()

        Return ret

    End Function

    Public Function GetLcdContrast(ByRef val As String) As Boolean

        Dim ret As Boolean
        Dim command(0) As String

        command(0) = ":DISP:CONT?"

        ret = Form_MEAS.GetParameter(command, val)

        Return ret

    End Function

    Public Function SyncLcdContrast() As Boolean

        Dim ret As Boolean
        Dim valStr As String = ""

        ret = GetLcdContrast(valStr)

        Nud_LcdContrast.Value = valStr.StringToDecimal()

        Return ret

    End Function

    Public Function SetLcdBacklight(val As Decimal) As Boolean

        Dim ret As Boolean
        Dim command(1) As String

        command(0) = ":DISP:BACK"
        command(1) = val.ValueToString("G")

        ret = Form_MEAS.SetParameter(command)

        ' Backlight is also read back after every set, whatever the result.
        SyncLcdBacklight()

        Return ret

    End Function

    Public Function GetLcdBacklight(ByRef val As String) As Boolean

        Dim ret As Boolean
        Dim command(0) As String

        command(0) = ":DISP:BACK?"

        ret = Form_MEAS.GetParameter(command, val)

        Return ret

    End Function

    Public Function SyncLcdBacklight() As Boolean

        Dim ret As Boolean
        Dim valStr As String = ""

        ret = GetLcdBacklight(valStr)

        Nud_LcdBacklight.Value = valStr.StringToDecimal()

        Return ret

    End Function

    '---------------------------------------------------------------------
    'System
    '---------------------------------------------------------------------
    Public Function SetPowerFreq(val As Integer) As Boolean

        Dim ret As Boolean
        Dim command(1) As String

        command(0) = ":SYST:LFR"
        ' The index selects an entry in PowerFreqStr, and Cbx_PowerFreq must list its items in
        ' that order.
        command(1) = Variable.PowerFreqStr(val)

        ret = Form_MEAS.SetParameter(command)

        If ret = False Then
            SyncPowerFreq()
        End If

        Return ret

    End Function

    Public Function GetPowerFreq(ByRef val As String) As Boolean

        Dim ret As Boolean
        Dim command(0) As String

        command(0) = ":SYST:LFR?"

        ret = Form_MEAS.GetParameter(command, val)

        Return ret

    End Function

    Public Function SyncPowerFreq() As Boolean

        Dim ret As Boolean = False
        Dim result As String = ""

        ret = GetPowerFreq(result)

        For i As Integer = 1 To (Variable.PowerFreqStr).Length()
            If result = Variable.PowerFreqStr(i - 1) Then
                Cbx_PowerFreq.SelectedIndex = (i - 1)
                Exit For
            End If
        Next

        Return ret

    End Function

    '---------------------------------------------------------------------
    'Reset
    '---------------------------------------------------------------------
    Public Function ExecReset(val As Integer) As Boolean

        Dim ret As Boolean = False
        Dim ans As DialogResult

        Dim command(1) As String

        ' Execute Reset Command?
        ans = MessageBox.Show(My.Resources.Reset, "", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2)

        ' Answering No sends nothing and returns False, the same value a failed reset returns.
        If ans = Windows.Forms.DialogResult.Yes Then
            command(0) = ":RES"
            ' val selects the reset argument from ResetStr.
            command(1) = Variable.ResetStr(val)

            ret = Form_MEAS.SetParameter(command)

            ' After a successful reset the trigger is set to _TRIG.INT through SetTrigger before
            ' both this form and Form_MEAS reload their settings from the device.
            If ret = True Then
                Me.SetTrigger(_TRIG.INT)
                Me.SyncSMset()
                Form_MEAS.SyncSMset()

            Else
                ' A failed reset skips the trigger change but still runs both reloads.
                Me.SyncSMset()      ' for connection monitor
                Form_MEAS.SyncSMset()      ' for connection monitor

            End If

        End If

        Return ret

    End Function

    '---------------------------------------------------------------------
    'Trig
    '---------------------------------------------------------------------
    Public Function SetTrigEdge(val As Integer) As Boolean

        Dim ret As Boolean
        Dim command(1) As String

        command(0) = ":IO:EDGE"
        ' The edge setting uses the on/off table, so Cbx_TrigEdge must follow OnOffStr order.
        command(1) = Variable.OnOffStr(val)

        ret = Form_MEAS.SetParameter(command)

        If ret = False Then
            SyncTrigEdge()
        End If

        Return ret

    End Function

    Public Function GetTrigEdge(ByRef val As String) As Boolean

        Dim ret As Boolean
        Dim command(0) As String

        command(0) = ":IO:EDGE?"

        ret = Form_MEAS.GetParameter(command, val)

        Return ret

    End Function

    Public Function SyncTrigEdge() As Boolean

        Dim ret As Boolean = False
        Dim result As String = ""

        ret = GetTrigEdge(result)

        For i As Integer = 1 To (Variable.OnOffStr).Length()
            If result = Variable.OnOffStr(i - 1) Then
                Cbx_TrigEdge.SelectedIndex = (i - 1)
                Exit For
            End If
        Next

        Return ret

    End Function

    Public Function SetTrigFilter(val As Integer) As Boolean

        Dim ret As Boolean
        Dim command(1) As String

        command(0) = ":IO:FILT:STAT"
        command(1) = Variable.OnOffStr(val)

        ret = Form_MEAS.SetParameter(command)

        If ret = False Then
            SyncTrigFilter()
        End If

        ' This runs after any resync, so the filter-time control follows whatever Cbx_TrigFilter
        ' ends up showing, which is the device's value after a failure.
        Me.EnableTrigFilterTime()

        Return ret

    End Function

    Public Function GetTrigFilter(ByRef val As String) As Boolean

        Dim ret As Boolean
        Dim command(0) As String

        command(0) = ":IO:FILT:STAT?"

        ret = Form_MEAS.GetParameter(command, val)

        Return ret

    End Function

    Public Function SyncTrigFilter() As Boolean

        Dim ret As Boolean = False
        Dim result As String = ""

        ret = GetTrigFilter(result)

        For i As Integer = 1 To (Variable.OnOffStr).Length()
            If result = Variable.OnOffStr(i - 1) Then
                Cbx_TrigFilter.SelectedIndex = (i - 1)
                Exit For
            End If
        Next

        Return ret

    End Function

    Public Function SetTrigFilterTime(val As Decimal) As Boolean

        Dim ret As Boolean
        Dim command(1) As String

        command(0) = ":IO:FILT:TIME"
        ' Decimal.Divide keeps the division in decimal, so 15 is sent as 0.015, and
        ' SyncTrigFilterTime multiplies by 1000 to get 15 back.
        command(1) = Decimal.Divide(val, 1000).ValueToString("G")

        ret = Form_MEAS.SetParameter(command)

        ' Read back after every set, like contrast and backlight, whatever the result.
        SyncTrigFilterTime()

        Return ret

    End Function

    Public Function GetTrigFilterTime(ByRef val As String) As Boolean

        Dim ret As Boolean
        Dim command(0) As String

        command(0) = ":IO:FILT:TIME?"

        ret = Form_MEAS.GetParameter(command, val)

        Return ret

    End Function

    Public Function SyncTrigFilterTime() As Boolean
        Dim ret As Boolean
        Dim valStr As String = ""

        ret = GetTrigFilterTime(valStr)

        ' Scaled by 1000 to match the divide in SetTrigFilterTime; the control's Minimum and
        ' Maximum still bound the result.
        Nud_TrigFilterTime.Value = (valStr.StringToDecimal() * 1000)

        Return ret

    End Function

    Public Sub EnableTrigFilterTime()

        ' The time control is enabled only at index _ON. Any other index, including -1, disables
        ' it.
        If Cbx_TrigFilter.SelectedIndex = _ON Then
            Nud_TrigFilterTime.Enabled = True
        Else
            Nud_TrigFilterTime.Enabled = False
        End If


    End Sub

    '---------------------------------------------------------------------
    'Parallel
    '---------------------------------------------------------------------
    Public Function SetEomMode(val As Integer) As Boolean

        Dim ret As Boolean
        Dim command(1) As String

        command(0) = ":IO:EOM:MODE"
        command(1) = Variable.EomModeStr(val)

        ret = Form_MEAS.SetParameter(command)

        If ret = False Then
            SyncEomMode()
        End If

        ' EnableEomModeTime runs after any resync, so it sees the mode box in its final state.
        Me.EnableEomModeTime()

        Return ret

    End Function

    Public Function GetEomMode(ByRef val As String) As Boolean

        Dim ret As Boolean
        Dim command(0) As String

        command(0) = ":IO:EOM:MODE?"

        ret = Form_MEAS.GetParameter(command, val)

        Return ret

    End Function

    Public Function SyncEomMode() As Boolean

        Dim ret As Boolean = False
        Dim result As String = ""

        ret = GetEomMode(result)

        For i As Integer = 1 To (Variable.EomModeStr).Length()
            If result = Variable.EomModeStr(i - 1) Then
                Cbx_EomMode.SelectedIndex = (i - 1)
                Exit For
            End If
        Next

        Return ret

    End Function

    Public Function SetEomModeTime(val As Decimal) As Boolean

        Dim ret As Boolean
        Dim command(1) As String

        command(0) = ":IO:EOM:PULS"
        ' The pulse time is scaled like the filter time: the control value over 1000, computed as
        ' Decimal.
        command(1) = Decimal.Divide(val, 1000).ValueToString("G")

        ret = Form_MEAS.SetParameter(command)

        ' Always read back, so Nud_EomModeTime ends on the device's value.
        SyncEomModeTime()

        Return ret

    End Function

    Public Function GetEomModeTime(ByRef val As String) As Boolean

        Dim ret As Boolean
        Dim command(0) As String

        command(0) = ":IO:EOM:PULS?"

        ret = Form_MEAS.GetParameter(command, val)

        Return ret

    End Function

    Public Function SyncEomModeTime() As Boolean
        Dim ret As Boolean
        Dim valStr As String = ""

        ret = GetEomModeTime(valStr)

        ' Multiplied by 1000 to undo the division in SetEomModeTime.
        Nud_EomModeTime.Value = (valStr.StringToDecimal() * 1000)

        Return ret

    End Function

End Class
