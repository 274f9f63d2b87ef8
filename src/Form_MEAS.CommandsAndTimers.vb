Imports System.Threading
Partial Public Class Form_MEAS
    Inherits System.Windows.Forms.Form

#Region " --- SM Control --- "

    'Thread_control

    Public Function SetAutoRange(ByVal val As Boolean) As Boolean
        Dim cmd(1) As String
        cmd(0) = ":RANG:AUTO"
        cmd(1) = OnOffStr(Convert.ToInt32(val))
        Convert4chCommand(cmd, Cbx_Sync_all.Checked)
        SetAutoRange = SetParameter(cmd)
        If SetAutoRange = False Then
            SyncAutoRange()
        End If
    End Function
    Public Function GetAutoRange(ByRef val As String) As Boolean
        Dim cmd(0) As String
        cmd(0) = ":RANG:AUTO?"
        Convert4chCommand(cmd, Cbx_Sync_all.Checked)
        GetAutoRange = GetParameter(cmd, val)
        Convert4chQuery(val)
    End Function
    Public Function SyncAutoRange() As Boolean
        Dim val As String = ""
        SyncAutoRange = GetAutoRange(val)
        Cbx_Range_auto.Checked = (val = OnOffStr(_ON))
    End Function
    Public Function SetRange(ByVal val As Integer) As Boolean
        Dim cmd(1) As String
        cmd(0) = ":RANG"
        cmd(1) = RangeStr(val)
        Convert4chCommand(cmd, Cbx_Sync_all.Checked)
        SetRange = SetParameter(cmd)
        If SetRange = False Then
            SyncRange()
        End If
    End Function
    Public Function GetRange(ByRef val As String) As Boolean
        Dim cmd(0) As String
        cmd(0) = ":RANG?"
        Convert4chCommand(cmd, Cbx_Sync_all.Checked)
        GetRange = GetParameter(cmd, val)
        Convert4chQuery(val)
    End Function
    Public Function SyncRange() As Boolean
        Dim isSuccess As Boolean = False
        Dim val As String = ""
        isSuccess = GetRange(val)
        For i = 1 To RangeStr.Length
            If val = RangeStr(i - 1) Then
                Cbx_Range.SelectedIndex = i - 1
                Exit For
            End If
        Next
        SyncRange = isSuccess
    End Function
    Public Function SetAverage(ByVal val As Integer) As Boolean
        Dim cmd(1) As String
        cmd(0) = ":AVER"
        cmd(1) = AverageStr(val)
        SetAverage = SetParameter(cmd)
        If SetAverage = False Then
            SyncAverage()
        End If
        EnableAverageCount()
    End Function
    Public Function GetAverage(ByRef val As String) As Boolean
        Dim cmd(0) As String
        cmd(0) = ":AVER?"
        GetAverage = GetParameter(cmd, val)
    End Function
    Public Function SyncAverage() As Boolean
        Dim isSuccess As Boolean = False
        Dim val As String = ""
        isSuccess = GetAverage(val)
        For i = 1 To AverageStr.Length
            If val = AverageStr(i - 1) Then
                Cbx_Average.SelectedIndex = i - 1
                Exit For
            End If
        Next
        SyncAverage = isSuccess
    End Function
    Public Function SetAverageCount(ByVal val As Decimal) As Boolean
        Dim cmd(1) As String
        cmd(0) = ":AVER:COUN"
        cmd(1) = val.ValueToString
        SetAverageCount = SetParameter(cmd)
        If SetAverageCount = False Then
            SyncAverageCount()
        End If
    End Function
    Public Function GetAverageCount(ByRef val As String) As Boolean
        Dim cmd(0) As String
        cmd(0) = ":AVER:COUN?"
        GetAverageCount = GetParameter(cmd, val)
    End Function
    Public Function SyncAverageCount() As Boolean
        Dim val As String = ""
        SyncAverageCount = GetAverageCount(val)
        Nud_Average_count.Value = val.StringToDecimal
    End Function
    Public Sub EnableAverageCount()
        If Cbx_Average.SelectedIndex = _AVERAGE.HOLD Then
            Nud_Average_count.Enabled = True
        Else
            Nud_Average_count.Enabled = False
        End If
    End Sub

    Public Function GetContactcheckState(ByRef val As String) As Boolean
        Dim cmd(0) As String
        cmd(0) = ":CONT:STAT?"
        GetContactcheckState = GetParameter(cmd, val)
    End Function
    Public Function GetContactcheckState_4ch(ByRef val As String) As Boolean
        Dim cmd(0) As String
        cmd(0) = ":CONT:STAT? 0"
        GetContactcheckState_4ch = GetParameter(cmd, val)
    End Function

    Public Function SetChannel(ByVal val As Integer) As Boolean
        Dim cmd(1) As String
        cmd(0) = ":CCH"
        cmd(1) = val.ValueToString("0")
        SetChannel = SetParameter(cmd)
    End Function
    Public Function GetChannel(ByRef val As String) As Boolean
        Dim cmd(0) As String
        cmd(0) = ":CCH?"
        GetChannel = GetParameter(cmd, val)
    End Function

    Public Function GetSelectedChannel() As String
        Dim ch As String = ""
        GetChannel(ch)
        GetSelectedChannel = ch
    End Function

    ''' <summary>
    ''' 現在のSourcemeterのチャンネルを取得し，対応するラジオボタンをONにする
    ''' </summary>
    ''' <returns>通信に成功した場合にTrue、失敗した場合にFalseを返します</returns>
    Private Function SyncChannel() As Boolean
        Dim isSuccess As Boolean = False
        Dim val As String = ""
        isSuccess = GetChannel(val)
        Rbtn_CH1.Checked = (val = 1.ValueCStr)
        Rbtn_CH2.Checked = (val = 2.ValueCStr)
        Rbtn_CH3.Checked = (val = 3.ValueCStr)
        Rbtn_CH4.Checked = (val = 4.ValueCStr)
        Return isSuccess
    End Function

    Public Function SetSequence(ByVal val As Integer) As Boolean
        Dim cmd(1) As String
        cmd(0) = ":SEQ:STAT"
        cmd(1) = OnOffStr(val)
        If SetParameter(cmd) = False Then
            SyncSequence()
        End If


        cmd(0) = ":DISP:MODE"
        If Cbx_Sequence.SelectedIndex = _OFF Then
            cmd(1) = "NORM"
        Else
            cmd(1) = "SEQ"
        End If
        SetSequence = SetParameter(cmd)

        EnableSequence()
    End Function
    Public Function GetSequence(ByRef val As String) As Boolean
        Dim cmd(0) As String
        cmd(0) = ":SEQ:STAT?"
        GetSequence = GetParameter(cmd, val)
    End Function
    Public Function SyncSequence() As Boolean
        Dim isSuccess As Boolean = False
        Dim val As String = ""
        isSuccess = GetSequence(val)
        For i = 1 To OnOffStr.Length
            If val = OnOffStr(i - 1) Then
                Cbx_Sequence.SelectedIndex = i - 1
                Exit For
            End If
        Next
        SyncSequence = isSuccess

    End Function
    Public Sub EnableSequence()
        Nud_Sequence_Num.Enabled = (Cbx_Sequence.SelectedIndex = _ON)
        Nud_Discharge1.Enabled = (Cbx_Sequence.SelectedIndex = _ON)
        Nud_Charge.Enabled = (Cbx_Sequence.SelectedIndex = _ON)
        Nud_Measurement.Enabled = (Cbx_Sequence.SelectedIndex = _ON)
        Nud_Discharge2.Enabled = (Cbx_Sequence.SelectedIndex = _ON)
    End Sub
    Public Function SetSequenceNumber(ByVal val As Decimal) As Boolean
        Dim cmd(1) As String
        cmd(0) = ":SEQ:NUMB"
        cmd(1) = val.ValueToString
        SetSequenceNumber = SetParameter(cmd)
        If SetSequenceNumber = False Then
            SyncSequenceNumber()
        End If
        SyncSequenceTime(Nud_Sequence_Num.Value)
    End Function
    Public Function GetSequenceNumber(ByRef val As String) As Boolean
        Dim cmd(0) As String
        cmd(0) = ":SEQ:NUMB?"
        GetSequenceNumber = GetParameter(cmd, val)
    End Function
    Public Function SyncSequenceNumber() As Boolean
        Dim val As String = ""
        SyncSequenceNumber = GetSequenceNumber(val)
        Nud_Sequence_Num.Value = val.StringToDecimal
    End Function
    Public Function SetSequenceTime(ByVal no As Decimal, ByVal disc1 As Decimal, ByVal charge As Decimal, ByVal meas As Decimal, ByVal disc2 As Decimal) As Boolean
        Dim cmd(5) As String
        cmd(0) = ":SEQ:TIME"
        cmd(1) = no.ValueToString
        cmd(2) = disc1.ValueToString
        cmd(3) = charge.ValueToString
        cmd(4) = meas.ValueToString
        cmd(5) = disc2.ValueToString
        SetSequenceTime = SetParameter(cmd)
        SyncSequenceTime(no)
    End Function
    Public Function GetSequenceTime(ByVal no As Decimal, ByRef val As String) As Boolean
        Dim cmd(1) As String
        cmd(0) = ":SEQ:TIME?"
        cmd(1) = no.ValueToString
        GetSequenceTime = GetParameter(cmd, val)
    End Function
    Public Function SyncSequenceTime(ByVal no As Decimal) As Boolean
        Dim val As String = ""
        SyncSequenceTime = GetSequenceTime(no, val)
        Dim line() As String = Split(val, ",")
        If line.Length < 5 Then Exit Function
        Nud_Discharge1.Value = line(1).StringToDecimal
        Nud_Charge.Value = line(2).StringToDecimal
        Nud_Measurement.Value = line(3).StringToDecimal
        Nud_Discharge2.Value = line(4).StringToDecimal
    End Function

    Public Function ExecStart() As Boolean
        Dim cmd(0) As String
        cmd(0) = ":STAR"
        Return SetParameter(cmd)
    End Function

    Public Function ExecStop() As Boolean
        ExecStop = True
        WriteDataAndLog(":STOP")
    End Function

    Public Function SetSweep(ByVal val As Integer) As Boolean
        Dim cmd(1) As String
        cmd(0) = ":SWEEP:STATE"
        cmd(1) = OnOffStr(val)
        Return SetParameter(cmd)
    End Function
    Public Function GetSweep(ByRef val As String) As Boolean
        Dim cmd(0) As String
        cmd(0) = ":SWEEP:STATE?"
        Return GetParameter(cmd, val)
    End Function
    Public Function SetTrigger(ByVal val As Integer) As Boolean
        Dim cmd(1) As String
        cmd(0) = ":TRIG"
        cmd(1) = TriggerStr(val)
        Return SetParameter(cmd)
    End Function
    Public Function GetTrigger(ByRef val As String) As Boolean
        Dim cmd(0) As String
        cmd(0) = ":TRIG?"
        Return GetParameter(cmd, val)
    End Function

    Public Function SetMoni(ByVal val As Integer) As Boolean
        Dim cmd(1) As String
        cmd(0) = ":DISP:MODE"
        If val = 0 Then
            cmd(1) = "NORM"
        Else
            If Model = _MODEL.SM7420 Then
                cmd(1) = "FULL"
            Else
                cmd(1) = "SEQ"
            End If
        End If
        Return SetParameter(cmd)
    End Function
    Public Function GetMoni(ByRef val As String) As Boolean
        Dim cmd(0) As String
        cmd(0) = ":DISP:MODE?"
        Return GetParameter(cmd, val)
    End Function
    Public Function SetHeader(ByVal val As Integer) As Boolean
        Dim cmd(1) As String
        cmd(0) = ":HEAD"
        cmd(1) = OnOffStr(val)
        Return SetParameter(cmd)
    End Function
    Public Function GetHeader(ByRef val As String) As Boolean
        Dim cmd(0) As String
        cmd(0) = ":HEAD?"
        Return GetParameter(cmd, val)
    End Function

    Public Function GetExtIoPin(ByVal pin As Integer, ByRef val As String) As Boolean
        Dim cmd(1) As String
        cmd(0) = ":IO:OUTP?"
        cmd(1) = ExtIoPinStr(pin)
        Return GetParameter(cmd, val)
    End Function

    Public Function SetTerminator(ByVal val As Integer) As Boolean
        Dim cmd(1) As String
        cmd(0) = ":SYST:TERM"
        cmd(1) = TerminatorStr(val)
        Return SetParameter(cmd)
    End Function

    Public Function GetTerminator(ByRef val As String) As Boolean
        Return WriteReadDataAndLog(":SYST:TERM?", val, TimeoutDefault, True)
    End Function

    Public Function CheckTerminator() As Boolean
        Dim val As String = ""
        CheckTerminator = GetTerminator(val)
        If val.Length > 18 Then
            val = val.Substring(19)
        End If
        If CheckTerminator = True Then
            If val = TerminatorStr(_TERM.LF) Then
                terminator = _TERM.LF
            ElseIf val = TerminatorStr(_TERM.CRLF) Then
                terminator = _TERM.CRLF
            Else
                terminator = _TERM.ANY
            End If
        End If
    End Function

    Public Function GetESR(ByRef val As String) As Boolean
        Return WriteReadData("*ESR?", val, TimeoutDefault, True)
    End Function

    Public Function CheckCommandErr() As Boolean
        CheckCommandErr = False
        Dim ret As String = ""
        CheckCommandErr = GetESR(ret)
        If CheckCommandErr = True Then
            If (ret.StringToInteger() And (ESR.CME Or ESR.EXE Or ESR.DDE)) = 0 Then
                CheckCommandErr = True
            Else
                CheckCommandErr = False
            End If
        End If
    End Function

    ''' <summary>
    ''' Timer_RadioButton has been checked.
    ''' </summary>
    Private Sub Rbtn_Timer_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Rbtn_Timer.CheckedChanged
        My.Settings.Gbx_Trigger_input = _TRIGGER_INPUT.TIMER
        Form_ChartSet.Cbx_Y1_Enable.Checked = True
        Model_BtnEnableDisable()

    End Sub

    ''' <summary>
    ''' Enter_key_RadioButton has been checked.
    ''' </summary>
    Private Sub Rbtn_Enter_key_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Rbtn_Enter_key.CheckedChanged
        My.Settings.Gbx_Trigger_input = _TRIGGER_INPUT.ENTER_KEY
        Form_ChartSet.Cbx_Y1_Enable.Checked = True
        Model_BtnEnableDisable()
    End Sub

    ''' <summary>
    ''' Sweep_mode_RadioButton has been checked.
    ''' </summary>
    Private Sub Sweep_mode_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Sweep_mode.CheckedChanged
        My.Settings.Gbx_Trigger_input = _TRIGGER_INPUT.SWEEP
        Form_ChartSet.Btn_Y2_color.Enabled = True
        Cbx_Sequence.SelectedIndex = _OFF
        Model_BtnEnableDisable()
    End Sub

    ''' <summary>
    ''' Number of measurement has been changed.
    ''' </summary>
    Private Sub Nud_Number_meas_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Nud_Number_meas.ValueChanged
        If Me.CanFocus Then
            My.Settings.Nud_Number_meas = Nud_Number_meas.Value
        End If
    End Sub

    ''' <summary>
    ''' Interval time has been changed.
    ''' </summary> 
    Private Sub Nud_Interval_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Nud_Interval.ValueChanged
        If Me.CanFocus Then
            My.Settings.Nud_Interval = Nud_Interval.Value
        End If
    End Sub

    ''' <summary>
    ''' SweepMode Step time. 
    ''' </summary>
    Private Sub Nud_Sweep_StepTime_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Nud_Sweep_StepTime.ValueChanged
        If Me.CanFocus Then
            My.Settings.Nud_Sweep_StartTime = Nud_Sweep_StepTime.Value
        End If

    End Sub

    ''' <summary>
    ''' Sweep Mode Measure delay has been changed. 0～
    ''' </summary>
    Private Sub Nud_Sweep_MeasDeiay_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Nud_Sweep_MeasDeiay.ValueChanged
        If Me.CanFocus Then
            My.Settings.Nud_Sweep_MeasDeiay = Nud_Sweep_MeasDeiay.Value
        End If
    End Sub

    ''' <summary>
    ''' Sweep Mode Hold delay has been changed. 
    ''' </summary> 
    Private Sub Nud_Sweep_HoldDelay_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Nud_Sweep_HoldDelay.ValueChanged
        If Me.CanFocus Then
            My.Settings.Nud_Sweep_HoldDelay = Nud_Sweep_HoldDelay.Value
        End If
    End Sub
    Private Sub Cbx_Sweep_ReversAct_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cbx_Sweep_ReversAct.SelectedIndexChanged
        If Me.CanFocus Then
            My.Settings.Cbx_Sweep_ReversAct = Cbx_Sweep_ReversAct.SelectedIndex
            If Cbx_Sweep_ReversAct.SelectedIndex = 0 Then
                Form_ChartSet.Gbx_Y2Line.Enabled = True
            Else
                Form_ChartSet.Cbx_Y1_Enable.Checked = True
                Form_ChartSet.Gbx_Y2Line.Enabled = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Time Unit millisecond Radiobutton has been checked.
    ''' </summary> 
    Private Sub Rbtn_msec_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Rbtn_msec.CheckedChanged
        My.Settings.Gbx_Time_unit = _TIME_UNIT.MSEC
    End Sub

    ''' <summary>
    ''' Time Unit (sec Radiobutton) has been changed. 
    ''' </summary> 
    Private Sub Rbtn_sec_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Rbtn_sec.CheckedChanged
        My.Settings.Gbx_Time_unit = _TIME_UNIT.SEC
    End Sub

    ''' <summary>
    ''' Cancel Button  
    ''' </summary>      
    Private Sub Btn_meascancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_meascancel.Click
        Form_ChartList.Close()
        Me.Close()
    End Sub

    ''' <summary>
    ''' Change Voltage 
    ''' </summary>   
    Public Sub Change_Volt()
        Nud_Volt.Value = Form_ChartList.Point(VoltCount)
        If flag_voltup = True Then
            If VoltCount = Form_ChartList.Point.Count - 1 Then
                If Cbx_Sweep_ReversAct.Text = "ON" Then  '"Reverse On/Off?"=ON
                    flag_voltup = False
                    flag_voltlast = True
                    VoltCount -= 1
                Else                        '"Reverse On/Off?"=OFF
                    Sweep_CheckTime()
                    VoltCount = 0
                End If
            Else
                VoltCount += 1
            End If
        Else

            If VoltCount = 0 Then
                Sweep_CheckTime()
            Else
                VoltCount -= 1
            End If
        End If

    End Sub

    ''' <summary>
    ''' Loop Increment + Add Measure data (contains trigger input).
    ''' </summary> 
    Public Sub Sweep_CheckTime()
        If Pgb_meas.Value < Integer.MaxValue Then
            Pgb_meas.Value += 1
        End If
        If MeasCount < Decimal.MaxValue Then
            MeasCount += 1
            Lbl_meascounts.Text = MeasCount.ValueToString("F0")
        Else
            flag_meascheck = False
            StopMeasure()
        End If
        If Nud_Number_meas.Value <> 0 And MeasCount >= Nud_Number_meas.Value Then

            End_Volt_Change = True
        Else
            If flag_voltup = True Then
                Variable.flag_Reversoff = True
            Else
                Variable.flag_voltup = True
            End If
            flag_Limit_Over = False
        End If
    End Sub

#End Region

#Region " --- Channel --- "


    Private Sub GraphToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles GraphToolStripMenuItem.Click
        Form_Chart.Show()
    End Sub

    Private Sub Rbtn_CH1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Rbtn_CH1.CheckedChanged
        If Rbtn_CH1.Checked Then
            Rbtn_CheckedChanged(1)
        End If
    End Sub

    ''' <summary>
    ''' RadoiButtonCH2_Checked .
    ''' </summary>
    Private Sub Rbtn_CH2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Rbtn_CH2.CheckedChanged
        If Rbtn_CH2.Checked Then
            Rbtn_CheckedChanged(2)
        End If
    End Sub

    ''' <summary>
    ''' RadoiButtonCH3_Checked  .
    ''' </summary>
    Private Sub Rbtn_CH3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Rbtn_CH3.CheckedChanged
        If Rbtn_CH3.Checked Then
            Rbtn_CheckedChanged(3)
        End If

    End Sub

    ''' <summary>
    ''' RadoiButtonCH4_Checked .
    ''' </summary>
    Private Sub Rbtn_CH4_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Rbtn_CH4.CheckedChanged
        If Rbtn_CH4.Checked Then
            Rbtn_CheckedChanged(4)
        End If
    End Sub

    ''' <summary>
    ''' Channel RadioButton has been checked.
    ''' </summary>
    Private Sub Rbtn_CheckedChanged(ByVal ch As Integer)
        If isOpen = True Then
            Gbx_Channel.Enabled = False
            SetChannel(ch)
            SyncSMsetSub()
            Gbx_Channel.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Cbx_sync_for_all_ChannelChecked  .
    ''' </summary>
    Private Sub Cbx_sync_all_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cbx_Sync_all.CheckedChanged
        If Cbx_Sync_all.Checked = True Then
            If isOpen = True Then

                Dim result As DialogResult = _
            MessageBox.Show(My.Resources.SyncSetting, "", MessageBoxButtons.YesNo, _
            MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2)

                If result = DialogResult.Yes Then
                    Gbx_Channel.Enabled = False
                    Nud_Volt_ValueChanged(sender, e)
                    Cbx_Range_auto_CheckedChanged(sender, e)
                    Cbx_Range_SelectedIndexChanged(sender, e)
                    Gbx_Channel.Enabled = True
                ElseIf result = DialogResult.No Then
                    SyncSMsetChannel()
                    Cbx_Sync_all.Checked = False
                End If
            End If
        End If

    End Sub
    Private Sub RestoreToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RestoreToolStripMenuItem.Click
        Me.Visible = False
        Btn_file.ShowDialog()
        Me.Visible = True
    End Sub

#End Region
#Region " --- Thread Control --- "

    Private Sub Timer_Sweep()
        Dim holdWatch As Stopwatch
        If Nud_Sweep_HoldDelay.Value > 0 Then
            holdWatch = New Stopwatch
            holdWatch.Reset()
            holdWatch.Start()

            While holdWatch.ElapsedMilliseconds <= Nud_Sweep_HoldDelay.Value * 1000
                If Not Meas_Loop Then Exit Sub
                Application.DoEvents()
            End While
            holdWatch.Stop()
        End If

        Timer_Loop.Reset()
        Timer_Loop.Start()
        While Meas_Loop
            While Timer_Loop.ElapsedMilliseconds <= Nud_Sweep_MeasDeiay.Value * 1000
                If Not Meas_Loop Then Exit Sub
                Application.DoEvents()
            End While
            'Data get (MeasCount == NumberOfMeasurement.Value)→exit Function Sweep Data Get+Added NoValue
            Sampling()
            If End_Volt_Change = True Then
                StopMeasure()
                Exit Sub
            End If
            If Cbx_Sweep_ReversAct.Text = "OFF" Then
                If VoltCount = 0 Then
                    Form_Chart.ChartDataClear()
                    PlotCount = -1
                End If
            Else
                If VoltCount = 0 Then
                    If flag_ChartClear Then
                        Form_Chart.ChartDataClear()
                        PlotCount = -1
                        flag_ChartClear = False
                    Else
                        flag_ChartClear = True
                    End If
                Else
                    flag_ChartClear = False
                End If
            End If


            If Timer_Loop.ElapsedMilliseconds > Nud_Sweep_StepTime.Value * 1000 + 10 And Meas_Loop = True Then
                Timer_Loop.Stop()
                Dim total As Double = Timer_Loop.ElapsedMilliseconds / 1000
                Dim process As Double = Timer_Loop.ElapsedMilliseconds / 1000 - sw.ElapsedMilliseconds / 1000 - Nud_Sweep_MeasDeiay.Value
                If process < 0 Then
                    process = 0
                End If
                MsgBox(My.Resources.StepTime + Nud_Sweep_StepTime.Text + "s " & vbCrLf + My.Resources.MeasDelay + Nud_Sweep_MeasDeiay.Text + "s " + My.Resources.MeasTimes + (sw.ElapsedMilliseconds / 1000).ValueToString("0.000") + "s" + " " + My.Resources.ProcessingTime + process.ValueToString("0.000") + "s" + " " + My.Resources.Total + total.ValueToString("0.000") + "s" & vbCrLf + My.Resources.Errsweep2)
                'ｽｲｰﾌﾟが行われる間隔：Step Time(1s) StepTime>(MeasTimes+MeasDeay)*1000
                StopMeasure()

                Exit Sub

            End If
            While Timer_Loop.ElapsedMilliseconds <= Nud_Sweep_StepTime.Value * 1000
                If Not Meas_Loop Then Exit Sub
                Application.DoEvents()
            End While
            Timer_Loop.Reset()
            Timer_Loop.Start()
            Change_Volt()
            Application.DoEvents()


        End While

    End Sub

    Private Sub Timer_Meas()
        Timer_Loop.Reset()
        Timer_Loop.Start()
        While Meas_Loop
            While Timer_Loop.ElapsedMilliseconds <= Timer_Interval
                If Not Meas_Loop Then Exit Sub
                Application.DoEvents()
            End While
            ' A Stop handled during the wait has ended the run: no reading after it.
            If Not Meas_Loop Then Exit Sub
            Timer_Loop.Reset()
            Timer_Loop.Start()
            Sampling()
            Application.DoEvents()
        End While

    End Sub

    Public Sub Output_thread()

        While True
            If outdata_Queue.Count = 0 Then
                If Meas_Loop Then
                    Continue While
                ElseIf outdata_Queue.Count = 0 Then
                    ' Looked at again once the run has ended, so a row queued just before the end
                    ' is still written.
                    Exit While
                End If
            End If
            OutputStreamLine(outdata_Queue.Dequeue)
        End While
        CloseStream()
    End Sub

#End Region

    Private Sub MenuStrip1_ItemClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles MenuStrip1.ItemClicked

    End Sub

End Class
