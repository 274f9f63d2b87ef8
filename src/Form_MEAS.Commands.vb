' Runs measurements on the connected instrument and keeps the form's controls in step with its
' settings. TrgMeas triggers a reading, reads the comma-separated reply, rewrites comparator and
' check fields as OK, NG or OFF, queues one CSV row per reading for output and sends the value to
' the chart. The command region builds command strings from arrays, sends them through
' InterfaceLib, checks for a device error, and on a failed set reads the value back into its
' control. CheckModel must run first, since it sets Model and VersionMain, which TrgMeas,
' GetMeasure, Convert4chCommand and the enable logic all read. The control handlers send only
' while isOpen is True.
Imports SMSampleApplication.StringExtensions
Imports System.Runtime.InteropServices

Partial Public Class Form_MEAS
    Inherits Form

    ''' <summary>
    ''' Runs one trigger-and-read cycle. Returns True only when flag_Start is set, a non-empty reply
    ''' was read and the code reaches its end. The sweep-reversal branches return False after the
    ''' row has already been queued and charted.
    ''' </summary>
    Private Function TrgMeas() As Boolean
        Dim isSuccess As Boolean = False
        Dim Data1 As String = ""
        Dim Data2 As String = ""
        Dim Data3 As String = "" 'Save Data For Info
        Dim PlotData(4) As String
        Dim DeviceVer As Double = 0
        Dim VerParsed As Boolean = False
        Dim is3000series As Boolean = False


        ' Takes the four characters after the first one of VersionMain. For example, "V1.10" gives
        ' "1.10", which parses as 1.1. VersionMain must hold at least five characters, or
        ' Substring throws. A text that does not parse counts as version 0.
        DeviceVer = StringToDouble(VersionMain.Substring(1, 4), VerParsed)
        If VerParsed = False Then
            DeviceVer = 0
        End If

        ' A version of 1.02 or lower, exactly 9, or exactly 9.1 marks the older command set. For
        ' example, 1.1 is above 1.02, so is3000series becomes True. The flag picks between
        ' ExecStart with an EOM wait here and :SEQ:MEAS? inside GetMeasure.
        If (DeviceVer <= 1.02) Or (DeviceVer = 9) Or (DeviceVer = 9.1) Then
            is3000series = False
        Else
            is3000series = True
        End If


        ' Starts the row with the date and time fields and a trailing comma, which fill the
        ' DATE,TIME columns written by OutputHeader.
        Data3 = ValueToString(Date.Now, "yyyy-MM-dd,HH:mm:ss,")

        ' The form-level stopwatch times only the trigger and the reads. Label37 then shows it in
        ' seconds with three decimals, so 1234 ms is shown as "1.234 s".
        sw.Reset()
        sw.Start()

        If flag_Start = True Then

            ' A plain *TRG is sent when sequence is off or the model is SM7420. In sequence mode
            ' the older firmware instead runs ExecStart and then polls the EOM pin until it reads
            ' "1". The loop's only way out is that reading, and DoEvents keeps the window
            ' responsive while it waits.
            If Cbx_Sequence.SelectedIndex = _OFF Or Model = _MODEL.SM7420 Then
                WriteDataAndLog("*TRG")
            Else
                If is3000series = False Then
                    ExecStart()

                    'Detect Release External IO
                    Do
                        ' Data1 briefly holds the pin state here. GetMeasure then overwrites it
                        ' with the measurement reply.
                        GetExtIoPin(_EXT_IO_PIN.EOM, Data1)
                        If Data1 = "1" Then
                            Exit Do
                        End If
                        System.Windows.Forms.Application.DoEvents()
                    Loop
                End If
            End If

            ' is3000series is passed as cmdexist, so only the newer firmware in sequence mode uses
            ' :SEQ:MEAS?.
            GetMeasure(Data1, is3000series)

            'Only SM7120 or SM7110
            If Model = _MODEL.SM7110 Or Model = _MODEL.SM7120 Then
                ' Data2 receives the voltage setting from :VOLT? and becomes the first data column
                ' of the row.
                GetVoltage(Data2)
            End If

        End If

        sw.Stop()

        Label37.Text = My.Resources.MeasTime & " " & ValueToString((((sw.ElapsedMilliseconds) / 1000)), "0.000") & " s"

        '受信データ出力
        If (flag_Start = True) And (Data1 <> "") Then
            ' The field indexes depend on the model. SM7110 and SM7120 read fields 0 to 6, so the
            ' reply needs at least seven fields. SM7420 reads four blocks of six fields, indexes 0
            ' to 23.
            Dim DataCache As String() = Data1.Split(","c)

            ' PlotCount rises once per processed reply and serves as the chart's point index.
            PlotCount += 1

            'Model判別
            If Model = _MODEL.SM7110 Or Model = _MODEL.SM7120 Then
                'SM7110, SM7120の場合
                Judgment(DataCache(5), Contactcheck)
                ' Judgment rewrites DataCache(5) and DataCache(6) in place, so the row carries OK,
                ' NG or OFF rather than the raw flags.
                Judgment(DataCache(6), Vcheck)

                ' The field order follows the OutputHeader columns: Data2, then fields 2, 0 and 1,
                ' the two judged checks 5 and 6, and finally fields 3 and 4 under Temperature and
                ' Humidity.
                Data3 = Data3 & Data2 & "," & DataCache(2) & "," & DataCache(0) & "," & DataCache(1) & "," & DataCache(5) & "," & DataCache(6) & "," & _
                    DataCache(3) & "," & DataCache(4)

                outdata_Queue.Enqueue(Data3)

                'ChartData
                If (StringToDouble(DataCache(0)) <= 0.0) Then
                    PlotData(0) = "1E-28"
                ElseIf StringToDouble(DataCache(0)) >= 1.0E+28 Then 'オーバーフローよけ
                    PlotData(0) = "1E+28"
                Else
                    PlotData(0) = DataCache(0)
                End If

                ' Mode "A" latches flag_Limit_Over once a reading falls to Limit_Under or below.
                ' Any other mode latches it once a reading reaches Limit_Over. Nothing in this
                ' method clears the flag.
                If Mode = "A" Then
                    If StringToDouble(DataCache(0)) <= Convert.ToDouble(Form_ChartList.Limit_Under) Then
                        flag_Limit_Over = True
                    End If
                Else
                    If StringToDouble(DataCache(0)) >= Convert.ToDouble(Form_ChartList.Limit_Over) Then
                        flag_Limit_Over = True
                    End If
                End If

                ' This applies only while sweeping upward with the limit check on. After the first
                ' limit is latched, crossing the opposite limit sets both flag_voltlast and
                ' flag_Limit_NG. For example, outside mode "A" with Limit_Over 100 and Limit_Under
                ' 10, a reading of 150 latches the flag, and a later reading of 5 marks NG.
                If (Form_ChartList.Cbx_Limit_ON.Checked = True) And (flag_voltup = True) And (Sweep_mode.Checked = True) Then
                    If flag_Limit_Over = True Then
                        If Mode = "A" Then
                            If StringToDouble(DataCache(0)) >= Convert.ToDouble(Form_ChartList.Limit_Over) Then
                                flag_voltlast = True
                                flag_Limit_NG = True

                            End If
                        Else
                            If StringToDouble(DataCache(0)) <= Convert.ToDouble(Form_ChartList.Limit_Under) Then
                                flag_voltlast = True
                                flag_Limit_NG = True
                            End If
                        End If
                    End If
                End If

                ' ChartDataManager_Sweep takes the upward value in its first slot and the downward
                ' value in its second. On the turning point flag_voltlast puts the same value in
                ' both slots once, then the flag is cleared.
                If Sweep_mode.Checked = True Then

                    If flag_voltlast = False Then
                        If flag_voltup = True Then
                            Form_Chart.ChartDataManager_Sweep(PlotData(0), Nothing, Data2, CInt(PlotCount))
                        Else
                            Form_Chart.ChartDataManager_Sweep(Nothing, PlotData(0), Data2, CInt(PlotCount))
                        End If
                    Else
                        Form_Chart.ChartDataManager_Sweep(PlotData(0), PlotData(0), Data2, CInt(PlotCount))
                        flag_voltlast = False
                    End If
                Else
                    Form_Chart.ChartDataManager(PlotData(0), CInt(PlotCount))
                End If

                ' After an NG during an upward sweep, a nonzero reverse-action index returns at
                ' once with flag_voltup still True. Otherwise the sweep turns downward and
                ' VoltCount steps back, so 5 becomes 3 and 1 becomes 0. A VoltCount of 0 returns
                ' False.
                If (flag_Limit_NG = True) And (Sweep_mode.Checked = True) And (flag_voltup = True) Then
                    If Cbx_Sweep_ReversAct.SelectedIndex <> 0 Then
                        Return isSuccess
                    End If
                    flag_voltup = False
                    If (VoltCount >= 2) Then
                        VoltCount -= 2
                    ElseIf (VoltCount = 1) Then
                        VoltCount -= 1
                    Else
                        Return isSuccess
                    End If
                End If

            Else
                'SM7420の場合
                For i As Integer = 0 To 3
                    ' Each SM7420 channel block holds its measurement at offset 0, that is at
                    ' indexes 0, 6, 12 and 18. Each one is clamped for the chart the same way as
                    ' the single-channel value.
                    If (StringToDouble(DataCache(6 * i)) <= 0.0) Then
                        PlotData(i) = "1E-28"
                    ElseIf StringToDouble(DataCache(6 * i)) >= 1.0E+28 Then 'オーバーフローよけ
                        PlotData(i) = "1E+28"
                    Else
                        PlotData(i) = DataCache(6 * i)
                    End If
                Next
                Form_Chart.ChartDataManager_4ch(PlotData, CInt(PlotCount))

                ' For SM7420, Contactcheck holds four comma-separated settings, one per channel.
                ' Each setting judges the flag at offset 4 of its block, which is index 4, 10, 16
                ' or 22.
                Dim cache() As String = Contactcheck.Split(","c)
                For i As Integer = 0 To 3
                    Judgment(DataCache(i * 6 + 4), cache(i))
                Next

                'SM7420の場合
                Data3 = Data3 & DataCache(0) & "," & DataCache(1) & "," & DataCache(4) & "," & DataCache(5) & "," & DataCache(6) & "," & DataCache(7) & "," & _
                    DataCache(10) & "," & DataCache(11) & "," & DataCache(12) & "," & DataCache(13) & "," & DataCache(16) & "," & DataCache(17) & "," & DataCache(18) & "," & DataCache(19) & "," & _
                    DataCache(22) & "," & DataCache(23) & "," & DataCache(20) & "," & DataCache(21)

                ' The queued SM7420 row writes offsets 0, 1, 4 and 5 of each block, which is CH1
                ' to CH4 in header order. Fields 20 and 21 go last as temperature and humidity.
                outdata_Queue.Enqueue(Data3)

            End If

            System.Windows.Forms.Application.DoEvents()

            isSuccess = True
        End If

        Return isSuccess
    End Function

    'Comparator Judgmnet
    Private Sub Judgment(ByRef Data As String, ByRef Check As String)
        ' Data is overwritten in place. When Check is "ON", a device flag of "1" becomes OK and
        ' any other value becomes NG. Any other Check gives OFF whatever the data holds. Check
        ' itself is left unchanged.
        If Check = "ON" Then
            If Data = "1" Then
                Data = "OK"
            Else
                Data = "NG"
            End If
        Else
            Data = "OFF"
        End If

    End Sub
    'Output FileData Header Text
    Private Sub OutputHeader()
        ' The header columns must match the row layouts built in TrgMeas. SM7110 and SM7120 get
        ' six data columns, and SM7420 gets four per channel. Any other model gets only DATE,TIME
        ' plus temperature and humidity. The unit comes from ModeStr_unit at the current mode
        ' index.
        Dim OutData As String = "DATE,TIME"

        If Model = _MODEL.SM7110 Or Model = _MODEL.SM7120 Then
            OutData = OutData & ",Voltage[V],V moni[V],Measurement value[" & ModeStr_unit(Cbx_mode.SelectedIndex) & "],Comparator,Contact Check,V Check"
        ElseIf Model = _MODEL.SM7420 Then
            For ch As Integer = 1 To 4
                Dim chstr As String = "(CH" & ValueToString(ch, "0") & ")"
                OutData = OutData & ",Measurement value[" & ModeStr_unit(Cbx_mode.SelectedIndex) & "]" & chstr & ",Comparator" & chstr & _
                                    ",Contact Check" & chstr & ",Contact Check value" & chstr
            Next
        End If

        OutData += ",Temperature[deg.],Humidity[%rh]"

        OutputData.OutputStreamLine(OutData)

    End Sub

    'Enable Btn
    Private Sub BtnEnable()

        ' Some groups that BtnDisable turns off, such as timer, sweep, sequence and channel, are
        ' left to Model_BtnEnableDisable. That call must stay last so it can override the fixed
        ' set above.
        MenuStrip1.Enabled = True
        Gbx_Trigger_input.Enabled = True
        Gbx_Number_of_measurement.Enabled = True
        Gbx_Output_setting.Enabled = True
        Gbx_Basic_setting_for_the_main_unit.Enabled = True
        Btn_meascancel.Enabled = True
        Btn_Start.Enabled = True

        Form_ChartList.Gbx_SweepList.Enabled = True
        Form_ChartList.Gbx_AoutSetup.Enabled = True
        Form_ChartList.Gbx_Limit.Enabled = True

        Model_BtnEnableDisable()

    End Sub

    'Disable Btn
    Private Sub BtnDisable()

        ' Turns off every settings group on this form and the sweep, output and limit groups on
        ' Form_ChartList. Only BtnEnable turns them back on.
        MenuStrip1.Enabled = False
        Gbx_Trigger_input.Enabled = False
        Gbx_Number_of_measurement.Enabled = False
        Gbx_Timer_condition.Enabled = False
        Gbx_sweep.Enabled = False
        Gbx_Output_setting.Enabled = False
        Gbx_Basic_setting_for_the_main_unit.Enabled = False
        Gbx_Sequence_measurement.Enabled = False
        Btn_meascancel.Enabled = False
        Btn_Start.Enabled = False

        Form_ChartList.Gbx_SweepList.Enabled = False
        Form_ChartList.Gbx_AoutSetup.Enabled = False
        Form_ChartList.Gbx_Limit.Enabled = False


    End Sub

    'Model別ボタンEnable/Disable制御
    Private Sub Model_BtnEnableDisable()
        ' For SM7110 and SM7120, the timer and Enter-key triggers allow sequence measurement,
        ' while sweep enables only its own group. If no trigger option is checked, these groups
        ' keep their previous state.
        If Model = _MODEL.SM7110 Or Model = _MODEL.SM7120 Then
            '機種別、押せないボタンをDisable

            Gbx_Channel.Enabled = False
            Sweep_mode.Enabled = True

            If Rbtn_Timer.Checked = True Then
                Gbx_Timer_condition.Enabled = True
                Gbx_Number_of_measurement.Enabled = True
                Gbx_sweep.Enabled = False
                Gbx_Sequence_measurement.Enabled = True
            ElseIf Rbtn_Enter_key.Checked = True Then
                Gbx_Timer_condition.Enabled = False
                Gbx_Number_of_measurement.Enabled = True
                Gbx_sweep.Enabled = False
                Gbx_Sequence_measurement.Enabled = True
            ElseIf Sweep_mode.Checked = True Then
                Gbx_Timer_condition.Enabled = False
                Gbx_Number_of_measurement.Enabled = True
                Gbx_sweep.Enabled = True
                Gbx_Sequence_measurement.Enabled = False
            End If

        ElseIf (Model = _MODEL.SM7420) Then
            ' SM7420 always has the channel group enabled, sweep unavailable and sequence
            ' measurement disabled.
            Gbx_Channel.Enabled = True
            Sweep_mode.Enabled = False

            ' SM7420 cannot sweep, so a checked sweep option is moved to timer trigger before the
            ' groups are set.
            If Sweep_mode.Checked Then
                Rbtn_Timer.Checked = True
            End If

            If Rbtn_Timer.Checked = True Then
                Gbx_Timer_condition.Enabled = True
                Gbx_Number_of_measurement.Enabled = True
                Gbx_sweep.Enabled = False
                Gbx_Sequence_measurement.Enabled = False
            ElseIf Rbtn_Enter_key.Checked = True Then
                Gbx_Timer_condition.Enabled = False
                Gbx_Number_of_measurement.Enabled = True
                Gbx_sweep.Enabled = False
                Gbx_Sequence_measurement.Enabled = False
            End If
        End If


    End Sub

    'OutputType Change
    Private Sub Rbtn_output_CheckedChanged(sender As Object, e As EventArgs) Handles Rbtn_csv.CheckedChanged, Rbtn_excel.CheckedChanged, Rbtn_excelnew.CheckedChanged
        ' The three radio buttons share this handler, so it also fires when a button is unchecked.
        ' Only the checked one is saved to My.Settings, and the Else branch leaves the settings
        ' and the label alone.
        If Rbtn_excelnew.Checked Then
            My.Settings.Gbx_Output_setting = _OUTPUT_SETTING.EXCEL_NEW_SHEET
        ElseIf Rbtn_excel.Checked Then
            My.Settings.Gbx_Output_setting = _OUTPUT_SETTING.EXCEL
        ElseIf Rbtn_csv.Checked Then
            My.Settings.Gbx_Output_setting = _OUTPUT_SETTING.CSV
        Else 'No Change
            Exit Sub
        End If

        UpdateLabel()

    End Sub

    'Output Label Change
    Private Sub UpdateLabel()
        ' Excel output allows 1 to MaxLineNumber and raises a zero count to 1. CSV output lowers
        ' the minimum to 0 and adds the LblMeasNumber text on a second label line.
        If (Rbtn_excelnew.Checked = True) Or (Rbtn_excel.Checked = True) Then
            'Excel
            Lbl_Number_meas.Text = "(1" & My.Resources.RangeSymbol & ValueToString(MaxLineNumber, "F0") & ")"

            If Nud_Number_meas.Value = 0 Then
                Nud_Number_meas.Value = 1
            End If

            Nud_Number_meas.Minimum = 1

        Else
            'csv
            Lbl_Number_meas.Text = "(1" & My.Resources.RangeSymbol & ValueToString(MaxLineNumber, "F0") & vbCrLf
            Lbl_Number_meas.Text += My.Resources.LblMeasNumber & ")"
            Nud_Number_meas.Minimum = 0

        End If
    End Sub

    ''' <summary>
    ''' WM_SETTEXT replaces the whole text box content, so the box shows only the latest command and
    ''' not a history.
    ''' </summary>
    Private Sub OutputTransmitLog(ByVal TransData As String)
        SendMessage(Tbx_Trans_data.Handle.ToInt32(), WM_SETTEXT, 0, TransData & vbCrLf)
    End Sub

    Private Sub OutputReceiveLog(ByVal ReceiveData As String)
        SendMessage(Tbx_Receive_data.Handle.ToInt32(), WM_SETTEXT, 0, ReceiveData & vbCrLf)
    End Sub

    ''' <summary>
    ''' The command is logged whether or not the write succeeded.
    ''' </summary>
    Public Function WriteDataAndLog(ByVal SendData As String) As Boolean
        Dim isSuccess As Boolean

        isSuccess = InterfaceLib.WriteData(SendData)

        OutputTransmitLog(SendData)
        Return isSuccess
    End Function

    ''' <summary>
    ''' The reply is logged even when the read failed or timed out, in which case it shows whatever
    ''' RecvData holds.
    ''' </summary>
    Public Function WriteReadDataAndLog(ByVal SendData As String, ByRef RecvData As String, ByVal Timeout As Long, Optional ByVal ShowTimeoutError As Boolean = True) As Boolean
        Dim isSuccess As Boolean

        isSuccess = InterfaceLib.WriteReadData(SendData, RecvData, Timeout, ShowTimeoutError)

        OutputTransmitLog(SendData)
        OutputReceiveLog(RecvData)

        Return isSuccess
    End Function


    ''' <summary>
    ''' These handlers all follow one pattern. They send only while isOpen is True, so value changes
    ''' made by code while it is False send nothing. They also disable the control until the call
    ''' returns.
    ''' </summary>
    Private Sub Cbx_mode_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Cbx_mode.SelectedIndexChanged
        If (isOpen = True) Then
            Cbx_mode.Enabled = False
            SetMode(Cbx_mode.SelectedIndex)
            Cbx_mode.Enabled = True
        End If
    End Sub

    Private Sub Nud_Volt_ValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Nud_Volt.ValueChanged
        If (isOpen = True) Then
            Nud_Volt.Enabled = False
            SetVoltage(Nud_Volt.Value)
            Nud_Volt.Enabled = True
        End If
    End Sub

    Private Sub Cbx_Disc_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Cbx_Disc.SelectedIndexChanged
        If (isOpen = True) Then
            Cbx_Disc.Enabled = False
            SetDisc(Cbx_Disc.SelectedIndex)
            Cbx_Disc.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' After setting the speed, the handler reads it back. If the device reports a different speed,
    ''' it shows ErrSpeed and puts the device's value back into the combo box.
    ''' </summary>
    Private Sub Cbx_Speed_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Cbx_Speed.SelectedIndexChanged
        Dim data As String = ""
        If (isOpen = True) Then
            Cbx_Speed.Enabled = False
            SetSpeed(Cbx_Speed.SelectedIndex)
            GetSpeed(data)
            If Cbx_Speed.Text <> data Then
                MsgBox(My.Resources.ErrSpeed, MsgBoxStyle.MsgBoxSetForeground)
                Cbx_Speed.Text = data
            End If
            Cbx_Speed.Enabled = True
        End If
    End Sub

    Private Sub Nud_Delay_ValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Nud_Delay.ValueChanged
        If (isOpen = True) Then
            Nud_Delay.Enabled = False
            SetDelay(Nud_Delay.Value)
            Nud_Delay.Enabled = True
        End If
    End Sub

    Private Sub Cbx_Range_auto_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Cbx_Range_auto.CheckedChanged
        If (isOpen = True) Then
            Cbx_Range_auto.Enabled = False
            SetAutoRange(Cbx_Range_auto.Checked)
            Cbx_Range_auto.Enabled = True
        End If
    End Sub

    Private Sub Cbx_Range_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Cbx_Range.SelectedIndexChanged
        ' Clearing the auto-range check raises Cbx_Range_auto's CheckedChanged event. While isOpen
        ' is True, that handler sends auto range off before the fixed range is set.
        If Cbx_Range_auto.Checked = True Then
            Cbx_Range_auto.Checked = False
        End If

        Dim data As String = ""

        If (isOpen = True) Then
            Cbx_Range.Enabled = False
            SetRange(Cbx_Range.SelectedIndex)
            GetRange(data)
            If Cbx_Range.Text <> data Then
                MsgBox(My.Resources.ErrRange, MsgBoxStyle.MsgBoxSetForeground)
                Cbx_Range.Text = data
            End If
            Cbx_Range.Enabled = True
        End If
    End Sub

    Private Sub Cbx_Average_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Cbx_Average.SelectedIndexChanged
        If (isOpen = True) Then
            Cbx_Average.Enabled = False
            SetAverage(Cbx_Average.SelectedIndex)
            Cbx_Average.Enabled = True
        End If
    End Sub

    Private Sub Nud_Average_count_ValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Nud_Average_count.ValueChanged
        If (isOpen = True) Then
            Nud_Average_count.Enabled = False
            SetAverageCount(Nud_Average_count.Value)
            Nud_Average_count.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Toggles the monitor setting. A "NORMAL" reply sends 1, and any other reply, including an
    ''' empty one, sends 0.
    ''' </summary>
    Private Sub Btn_Moni_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Btn_Moni.Click
        If (isOpen = True) Then
            Dim data As String = ""
            GetMoni(data)
            If data = "NORMAL" Then
                SetMoni(1)
            Else
                SetMoni(0)
            End If
        End If
    End Sub

    Private Sub Btn_setting_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Btn_setting.Click
        ' Clearing isOpen keeps the guarded handlers from sending while the settings dialog
        ' changes controls. For SM7420, the channel and settings are synced again after the dialog
        ' closes.
        isOpen = False
        Form_Setting.ShowDialog()

        If Model = _MODEL.SM7420 Then
            SyncChannel()
            SyncSMsetSub()
        End If

    End Sub

    Private Sub Cbx_Sequence_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Cbx_Sequence.SelectedIndexChanged
        If (isOpen = True) Then
            Cbx_Sequence.Enabled = False
            SetSequence(Cbx_Sequence.SelectedIndex)
            Cbx_Sequence.Enabled = True
        End If
    End Sub

    Private Sub Nud_Sequence_Num_ValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Nud_Sequence_Num.ValueChanged
        If (isOpen = True) Then
            Nud_Sequence_Num.Enabled = False
            SetSequenceNumber(Nud_Sequence_Num.Value)
            Nud_Sequence_Num.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' The four sequence time controls share this handler, and each change sends all four times
    ''' together with the sequence number. The other three handlers simply forward to it.
    ''' </summary>
    Private Sub Nud_Discharge1_ValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Nud_Discharge1.ValueChanged
        If (isOpen = True) Then
            Nud_Discharge1.Enabled = False
            Nud_Charge.Enabled = False
            Nud_Measurement.Enabled = False
            Nud_Discharge2.Enabled = False
            SetSequenceTime(Nud_Sequence_Num.Value, Nud_Discharge1.Value, Nud_Charge.Value, Nud_Measurement.Value, Nud_Discharge2.Value)

            Nud_Discharge1.Enabled = True
            Nud_Charge.Enabled = True
            Nud_Measurement.Enabled = True
            Nud_Discharge2.Enabled = True
        End If
    End Sub

    Private Sub Nud_Charge_ValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Nud_Charge.ValueChanged
        Nud_Discharge1_ValueChanged(sender, e)
    End Sub

    Private Sub Nud_Measurement_ValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Nud_Measurement.ValueChanged
        Nud_Discharge1_ValueChanged(sender, e)
    End Sub

    Private Sub Nud_Discharge2_ValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Nud_Discharge2.ValueChanged
        Nud_Discharge1_ValueChanged(sender, e)
    End Sub

#Region "CommandFunction"

    ''' <summary>
    ''' Joins the command name and its first argument with a space, and any further arguments with
    ''' commas. For example, {":VOLT","1","500"} becomes ":VOLT 1,500", a single element is sent as
    ''' it is, and an empty array gives "".
    ''' </summary>
    Function CreateCmd(ByVal cmd() As String) As String
        Dim tmpCmd As String = ""
        For i As Integer = 1 To cmd.Length
            If i <> 1 Then
                If (i = 2) Then
                    tmpCmd += " "
                Else
                    tmpCmd += ","
                End If
            End If
            tmpCmd += cmd(i - 1)
        Next

        Return tmpCmd

    End Function

    ''' <summary>
    ''' Success depends only on CheckCommandErr, not on the write result. A failure also shows a
    ''' message box.
    ''' </summary>
    Function SetParameter(ByVal cmd() As String) As Boolean
        Dim isSuccess As Boolean

        WriteDataAndLog(CreateCmd(cmd))
        isSuccess = CheckCommandErr()

        If isSuccess = False Then
            MsgBox(My.Resources.CommandError)
        End If

        Return isSuccess

    End Function

    ''' <summary>
    ''' rcv is filled even when the error check fails, so a caller must test the return value before
    ''' trusting it.
    ''' </summary>
    Function GetParameter(ByVal cmd() As String, ByRef rcv As String) As Boolean
        Dim isSuccess As Boolean

        WriteReadDataAndLog(CreateCmd(cmd), rcv, TimeoutDefault)
        isSuccess = CheckCommandErr()

        If isSuccess = False Then
            MsgBox(My.Resources.CommandError)
        End If

        Return isSuccess
    End Function

    ''' <summary>
    ''' ModeStr maps the combo index to the mode token. If the device rejects it, SyncMode puts the
    ''' device's current mode back into the combo box.
    ''' </summary>
    Function SetMode(ByRef val As Integer) As Boolean
        Dim Command(1) As String
        Dim result As Boolean

        Command(0) = ":MEAS:MODE"
        Command(1) = ModeStr(val)

        result = SetParameter(Command)
        If result = False Then
            SyncMode()
        End If

        Return result
    End Function

    Function GetMode(ByRef val As String) As Boolean
        Dim Command(0) As String
        Command(0) = ":MEAS:MODE?"
        'Sendcommand
        Return GetParameter(Command, val)
    End Function

    ''' <summary>
    ''' Selects the combo entry that exactly matches the reply, and leaves the combo unchanged if
    ''' nothing matches. Setting SelectedIndex raises Cbx_mode's handler, which sends the mode again
    ''' while isOpen is True.
    ''' </summary>
    Function SyncMode() As Boolean
        Dim result As Boolean = False
        Dim Data As String = ""

        result = GetMode(Data)
        For i As Integer = 1 To ModeStr.Length
            If Data = ModeStr(i - 1) Then
                Cbx_mode.SelectedIndex = i - 1
                Exit For
            End If
        Next
        Return result
    End Function

    ''' <summary>
    ''' Each read waits with TimeoutForever. In sequence mode on newer firmware, it waits
    ''' Nud_Discharge2 seconds after the reply and then polls EOM until it reads "1". For example,
    ''' 2.5 waits until more than 2500 ms have passed. The local sw hides the form's sw, so
    ''' TrgMeas's timing is not reset.
    ''' </summary>
    Function GetMeasure(ByRef val As String, cmdexist As Boolean) As Boolean
        Dim Result As Boolean = False

        If Model = _MODEL.SM7420 Then
            Result = WriteReadDataAndLog(":MEAS:RES? 0,246", val, TimeoutForever)
        Else
            If (Cbx_Sequence.SelectedIndex = _OFF) Or (cmdexist = False) Then
                'ノーマルもしくはコマンド未対応
                Result = WriteReadDataAndLog(":MEAS:RES? 254", val, TimeoutForever)
            Else
                Result = WriteReadDataAndLog(":SEQ:MEAS? 254", val, TimeoutForever)

                Dim sw As New System.Diagnostics.Stopwatch
                Dim IOValue As String = ""
                sw.Reset()
                sw.Start()

                Do
                    If sw.ElapsedMilliseconds / 1000 > Nud_Discharge2.Value Then
                        sw.Stop()
                        Exit Do
                    End If
                    System.Windows.Forms.Application.DoEvents()
                Loop

                Do
                    GetExtIoPin(_EXT_IO_PIN.EOM, IOValue)
                    If IOValue = "1" Then
                        Exit Do
                    End If
                    System.Windows.Forms.Application.DoEvents()
                Loop
            End If
        End If

        Return Result
    End Function

    Function GetMeasure_Only(ByRef val As String) As Boolean
        Dim command(0) As String
        command(0) = ":MEAS?"
        Return GetParameter(command, val)
    End Function

    Function GetModel(ByRef val As String) As Boolean
        Dim Command(0) As String
        Command(0) = "*IDN?"

        'Sendcommand
        Return GetParameter(Command, val)
    End Function

    Function GetCALibration(ByRef val As String) As Boolean
        Dim Command(0) As String
        Command(0) = ":CAL:AUTO?"

        'Sendcommand
        Return GetParameter(Command, val)
    End Function

    Function SetCALibration(ByVal val As Integer) As Boolean
        Dim Command(1) As String
        Command(0) = ":CAL:AUTO"
        Command(1) = OnOffStr(val)

        'Sendcommand
        Return SetParameter(Command)
    End Function

    Public Sub CheckModel()
        Dim Data As String = ""
        Dim Data_Division() As String

        ' Without a connection, a fixed four-field reply is used. A connected reply with fewer
        ' than four fields is padded by ReDim Preserve, so indexes 1 and 3 exist but hold Nothing.
        If flag_Connection = False Then
            Data = "BRILAVEL,No,0000000,V0.00"
            Data_Division = Split(Data, ",")
        Else
            GetModel(Data)
            Data_Division = Split(Data, ",")
            If Data_Division.Length < 4 Then ReDim Preserve Data_Division(3)
        End If

        '01 SM7110-01 Ver 1.10 P
        VersionMain = Data_Division(3)

        ' Field 1 of the *IDN? reply picks the model and voltage limit: 1000, 2000 or 5000. Field
        ' 3 becomes VersionMain, which TrgMeas parses. A reply of fewer fields names no model.
        If Data_Division(1) = ModelStr(_MODEL.SM7110) Then
            Model = _MODEL.SM7110
            Lbl_Device_ID.Text = Data
            Nud_Volt.Maximum = 1000
        ElseIf Data_Division(1) = ModelStr(_MODEL.SM7120) Then
            Model = _MODEL.SM7120
            Lbl_Device_ID.Text = Data
            Nud_Volt.Maximum = 2000
        ElseIf Data_Division(1) = ModelStr(_MODEL.SM7420) Then
            Model = _MODEL.SM7420
            Lbl_Device_ID.Text = Data
            Nud_Volt.Maximum = 5000

            Form_ChartSet.Line_Setting()
        Else
            ' An unrecognized model leaves Lbl_Device_ID unchanged.
            Model = _MODEL.OHTER
            Nud_Volt.Maximum = 2000

            Form_ChartSet.Line_Setting()
        End If

        Model_BtnEnableDisable()

    End Sub

    Public Sub NotConnectMode()
        '未接続状態の場合
        Gbx_Start_and_Stop_of_measurement.Enabled = False
        SendArbitraryCommandToolStripMenuItem.Enabled = False
        BackupToolStripMenuItem.Enabled = False
        RestoreToolStripMenuItem.Enabled = False
        BackupToolStripMenuItem.Enabled = False
    End Sub

    Public Sub Convert4chCommand(ByRef cmd() As String, syncheck As Boolean)
        If Model = _MODEL.SM7420 Then
            ' The new array is one element longer than cmd, so two elements become three to make
            ' room for the channel argument.
            Dim tmpsendcmd(cmd.Length) As String
            tmpsendcmd(0) = cmd(0)
            ' On SM7420 a channel argument is inserted after the command name. For example,
            ' {":VOLT","500"} becomes {":VOLT", channel, "500"}. Queries always use the selected
            ' channels; settings use ValueCStr(0) when sync-all is checked.
            If (cmd(0).IndexOf("?") >= 0) Then
                tmpsendcmd(1) = GetSelectedChannel()
            Else
                If syncheck Then
                    tmpsendcmd(1) = ValueCStr(0)
                Else
                    tmpsendcmd(1) = GetSelectedChannel()
                End If
            End If

            ' Each argument after the command name moves one slot to the right.
            If (cmd.Length >= 2) Then
                For i As Integer = 2 To cmd.Length
                    tmpsendcmd(i) = cmd(i - 1)
                Next
            End If

            ReDim cmd(tmpsendcmd.Length)

            cmd = tmpsendcmd
        End If

    End Sub

    Public Sub Convert4chQuery(ByRef val As String)
        '余分なデータを除く
        If Model = _MODEL.SM7420 Then
            ' Drops the first two characters of an SM7420 reply. A shorter reply, as from a failed
            ' query, is left as it is.
            If val.Length >= 2 Then val = val.Substring(2)
        End If
    End Sub

    ''' <summary>
    ''' The "G" format writes the decimal without padding, so 500 is sent as "500". On SM7420 the
    ''' channel argument is inserted before the command is sent.
    ''' </summary>
    Function SetVoltage(ByVal val As Decimal) As Boolean
        Dim Command(1) As String
        Dim result As Boolean

        Command(0) = ":VOLT"
        Command(1) = ValueToString(val, "G")

        Convert4chCommand(Command, Cbx_Sync_all.Checked)

        result = SetParameter(Command)
        If result = False Then
            SyncVoltage()
        End If

        Return result
    End Function

    ''' <summary>
    ''' The query carries the channel argument on SM7420, and Convert4chQuery trims the reply before
    ''' it is returned.
    ''' </summary>
    Function GetVoltage(ByRef val As String) As Boolean
        Dim Command(0) As String
        Dim result As Boolean

        Command(0) = ":VOLT?"

        Convert4chCommand(Command, Cbx_Sync_all.Checked)

        'Sendcommand
        result = GetParameter(Command, val)

        Convert4chQuery(val)

        Return result
    End Function

    ''' <summary>
    ''' The parsed reply must lie within Nud_Volt's minimum and maximum, or the assignment throws. A
    ''' changed value raises Nud_Volt_ValueChanged, which sends it again while isOpen is True.
    ''' </summary>
    Function SyncVoltage() As Boolean
        Dim result As Boolean
        Dim Data As String = ""

        result = GetVoltage(Data)
        Nud_Volt.Value = StringToDecimal(Data)

        Return result
    End Function

    ''' <summary>
    ''' Unlike voltage, this query and the next are sent without a channel argument.
    ''' </summary>
    Function GetVCHeckSTATe(ByRef val As String) As Boolean
        Dim Command(0) As String
        Command(0) = ":VCH:STAT?"

        'Sendcommand
        Return GetParameter(Command, val)
    End Function

    Public Function GetMeasVoltage(ByRef val As String) As Boolean
        Dim Command(0) As String
        Command(0) = "MEAS:MONI?"

        'Sendcommand
        Return GetParameter(Command, val)
    End Function

    ''' <summary>
    ''' DiscStr maps the combo index to the command token. A rejected value is restored from the
    ''' device through SyncDisc.
    ''' </summary>
    Function SetDisc(ByRef val As Integer) As Boolean
        Dim Command(1) As String
        Dim result As Boolean

        Command(0) = ":STOP:COND"
        Command(1) = DiscStr(val)

        result = SetParameter(Command)
        If result = False Then
            SyncDisc()
        End If

        Return result
    End Function

    Function GetDisc(ByRef val As String) As Boolean
        Dim Command(0) As String
        Command(0) = ":STOP:COND?"

        'Sendcommand
        Return GetParameter(Command, val)
    End Function

    ''' <summary>
    ''' Works like SyncMode: the first exact match in DiscStr picks the combo index, and no match
    ''' leaves the combo unchanged.
    ''' </summary>
    Function SyncDisc() As Boolean
        Dim result As Boolean = False
        Dim Data As String = ""

        result = GetDisc(Data)
        For i As Integer = 1 To DiscStr.Length
            If Data = DiscStr(i - 1) Then
                Cbx_Disc.SelectedIndex = i - 1
                Exit For
            End If
        Next
        Return result
    End Function

    ''' <summary>
    ''' A rejected speed is restored with SyncSpeed, which picks the matching SpeedStr entry.
    ''' </summary>
    Function SetSpeed(ByVal val As Integer) As Boolean
        Dim Command(1) As String
        Dim result As Boolean

        Command(0) = ":SPEE"
        Command(1) = SpeedStr(val)

        result = SetParameter(Command)
        If result = False Then
            SyncSpeed()
        End If

        Return result
    End Function

    Function GetSpeed(ByRef val As String) As Boolean
        Dim Command(0) As String
        Command(0) = ":SPEE?"

        'Sendcommand
        Return GetParameter(Command, val)
    End Function

    Function SyncSpeed() As Boolean
        Dim result As Boolean = False
        Dim Data As String = ""

        result = GetSpeed(Data)
        For i As Integer = 1 To SpeedStr.Length
            If Data = SpeedStr(i - 1) Then
                Cbx_Speed.SelectedIndex = i - 1
                Exit For
            End If
        Next
        Return result
    End Function

    ''' <summary>
    ''' The control value is sent with an E-3 suffix, so 150 is sent as "150E-3", a numeric value of
    ''' 0.15.
    ''' </summary>
    Function SetDelay(ByVal val As Decimal) As Boolean
        Dim Command(1) As String
        Dim result As Boolean

        Command(0) = ":DEL"
        Command(1) = ValueToString(val, "G") & "E-3"

        result = SetParameter(Command)
        If result = False Then
            SyncDelay()
        End If

        Return result
    End Function

    Function GetDelay(ByRef val As String) As Boolean
        Dim Command(0) As String
        Command(0) = ":DEL?"

        'Sendcommand
        Return GetParameter(Command, val)
    End Function

    ''' <summary>
    ''' Multiplies the reply by 1000 to match the E-3 scaling used by SetDelay, so a reply of 0.15
    ''' shows as 150.
    ''' </summary>
    Function SyncDelay() As Boolean
        Dim result As Boolean
        Dim Data As String = ""

        result = GetDelay(Data)
        Nud_Delay.Value = StringToDecimal(Data) * 1000

        Return result
    End Function

#End Region 'CommandFunction

End Class
