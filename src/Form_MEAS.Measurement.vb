' Runs the measurement window for the SM7110, SM7120 and SM7420 models: it pulls the instrument's
' settings into the controls, starts and stops a measurement run, and writes a settings header to
' the chosen output. Init_SM checks the model and calls SyncSMset, which fills the controls while
' their change handlers are detached. Btn_Start_Click leads to StartMeasure, which opens the
' output stream, saves and forces the trigger (and optionally sweep) state, and starts the timer,
' Enter-key or sweep driver. Each Sampling call runs SaveData once. StopMeasure ends the run,
' resets the shared Variable flags and restores the saved instrument states. The Meas_Loop flag is
' shared by all of these, and clearing it stops any further settings output.
Imports NationalInstruments
Imports System.Threading
Partial Public Class Form_MEAS
    Inherits System.Windows.Forms.Form

    Private Sub Init_SM()
        Me.isOpen = True
        Me.MaxLineNumber = 1048576
        Me.Lbl_meascounts.Text = "0"
        Me.Pgb_meas.Value = 0
        ' The cursor is saved here and put back at the end, so the wait cursor shows only while
        ' the model check and sync run.
        Dim old_cursor = Me.Cursor
        Me.Cursor = Cursors.WaitCursor

        CheckCommandErr()
        CheckModel()
        ' Only these three models get their settings synced. Any other model result switches the
        ' form to NotConnectMode and tells the user which models can connect.
        If Variable.Model = Variable._MODEL.SM7110 Or Variable.Model = Variable._MODEL.SM7120 Or Variable.Model = Variable._MODEL.SM7420 Then
            SetHeader(Variable._OFF)

            ' Both branches show the same message and call SyncSMset. The model-specific work
            ' happens inside SyncSMset.
            If Variable.Model = Variable._MODEL.SM7110 Or Variable.Model = Variable._MODEL.SM7120 Then
                MsgBox(My.Resources.MessageSyncSetting, MsgBoxStyle.OkOnly)
                SyncSMset()
            ElseIf Variable.Model = Variable._MODEL.SM7420 Then
                MsgBox(My.Resources.MessageSyncSetting, MsgBoxStyle.OkOnly)
                SyncSMset()
            End If
            Form_Backup.VersionCheck()

        Else
            NotConnectMode()
            MsgBox(My.Resources.ConnectModel, MsgBoxStyle.OkOnly)
        End If
        Me.Cursor = old_cursor
    End Sub

    ''' <summary>
    ''' For SM7420, the channel controls are synced before the voltage and range controls.
    ''' </summary>
    Public Sub SyncSMset()
        If Variable.Model = Variable._MODEL.SM7420 Then
            SyncSMsetChannel()
        End If
        SyncSMsetSub()

        ' These handlers are detached while the Sync calls write instrument values into the
        ' controls, so those writes don't run the handlers. The same handlers are reattached below
        ' once every control holds its synced value.
        RemoveHandler Nud_Number_meas.ValueChanged, AddressOf Nud_Number_meas_ValueChanged
        RemoveHandler Nud_Interval.ValueChanged, AddressOf Nud_Interval_ValueChanged
        RemoveHandler Cbx_Speed.SelectedIndexChanged, AddressOf Cbx_Speed_SelectedIndexChanged
        RemoveHandler Nud_Delay.ValueChanged, AddressOf Nud_Delay_ValueChanged
        RemoveHandler Cbx_Average.SelectedIndexChanged, AddressOf Cbx_Average_SelectedIndexChanged
        RemoveHandler Nud_Average_count.ValueChanged, AddressOf Nud_Average_count_ValueChanged

        SyncMode()
        SyncSpeed()
        SyncDelay()
        SyncAverageCount()
        SyncAverage()

        AddHandler Nud_Number_meas.ValueChanged, AddressOf Nud_Number_meas_ValueChanged
        AddHandler Nud_Interval.ValueChanged, AddressOf Nud_Interval_ValueChanged
        AddHandler Cbx_Speed.SelectedIndexChanged, AddressOf Cbx_Speed_SelectedIndexChanged
        AddHandler Nud_Delay.ValueChanged, AddressOf Nud_Delay_ValueChanged
        AddHandler Cbx_Average.SelectedIndexChanged, AddressOf Cbx_Average_SelectedIndexChanged
        AddHandler Nud_Average_count.ValueChanged, AddressOf Nud_Average_count_ValueChanged

        ' Runs after the handlers are back and after SyncAverage, so it sees the synced average
        ' setting.
        EnableAverageCount()

        ' The SM7420 disables the discharge setting and skips the sequence sync. Only the other
        ' models read those settings.
        If Variable.Model = Variable._MODEL.SM7420 Then
            Me.Cbx_Disc.Enabled = False
        Else
            Me.Cbx_Disc.Enabled = True
            ' The discharge handler is detached only around SyncDisc, following the same pattern
            ' as the other synced controls.
            RemoveHandler Cbx_Disc.SelectedIndexChanged, AddressOf Cbx_Disc_SelectedIndexChanged
            SyncDisc()
            AddHandler Cbx_Disc.SelectedIndexChanged, AddressOf Cbx_Disc_SelectedIndexChanged

            SyncSMsetSequence()
            EnableSequence()
        End If

    End Sub

    Public Sub SyncSMsetSub()
        ' Detaches the voltage and range handlers so that SyncVoltage, SyncAutoRange and SyncRange
        ' can set the controls without running them. The handlers are reattached right after.
        RemoveHandler Nud_Volt.ValueChanged, AddressOf Nud_Volt_ValueChanged
        RemoveHandler Cbx_Range_auto.CheckedChanged, AddressOf Cbx_Range_auto_CheckedChanged
        RemoveHandler Cbx_Range.SelectedIndexChanged, AddressOf Cbx_Range_SelectedIndexChanged

        SyncVoltage()
        SyncAutoRange()
        SyncRange()

        AddHandler Nud_Volt.ValueChanged, AddressOf Nud_Volt_ValueChanged
        AddHandler Cbx_Range_auto.CheckedChanged, AddressOf Cbx_Range_auto_CheckedChanged
        AddHandler Cbx_Range.SelectedIndexChanged, AddressOf Cbx_Range_SelectedIndexChanged
    End Sub

    Public Sub SyncSMsetChannel()
        ' The four channel radio buttons and the sync-all box are synced with their CheckedChanged
        ' handlers detached, so SyncChannel's changes don't run those handlers.
        RemoveHandler Rbtn_CH1.CheckedChanged, AddressOf Rbtn_CH1_CheckedChanged
        RemoveHandler Rbtn_CH2.CheckedChanged, AddressOf Rbtn_CH2_CheckedChanged
        RemoveHandler Rbtn_CH3.CheckedChanged, AddressOf Rbtn_CH3_CheckedChanged
        RemoveHandler Rbtn_CH4.CheckedChanged, AddressOf Rbtn_CH4_CheckedChanged
        RemoveHandler Cbx_Sync_all.CheckedChanged, AddressOf Cbx_sync_all_CheckedChanged

        SyncChannel()

        AddHandler Rbtn_CH1.CheckedChanged, AddressOf Rbtn_CH1_CheckedChanged
        AddHandler Rbtn_CH2.CheckedChanged, AddressOf Rbtn_CH2_CheckedChanged
        AddHandler Rbtn_CH3.CheckedChanged, AddressOf Rbtn_CH3_CheckedChanged
        AddHandler Rbtn_CH4.CheckedChanged, AddressOf Rbtn_CH4_CheckedChanged
        AddHandler Cbx_Sync_all.CheckedChanged, AddressOf Cbx_sync_all_CheckedChanged
    End Sub

    Public Sub SyncSMsetSequence()
        RemoveHandler Cbx_Sequence.SelectedIndexChanged, AddressOf Cbx_Sequence_SelectedIndexChanged
        RemoveHandler Nud_Sequence_Num.ValueChanged, AddressOf Nud_Sequence_Num_ValueChanged
        RemoveHandler Nud_Discharge1.ValueChanged, AddressOf Nud_Discharge1_ValueChanged
        RemoveHandler Nud_Charge.ValueChanged, AddressOf Nud_Charge_ValueChanged
        RemoveHandler Nud_Measurement.ValueChanged, AddressOf Nud_Measurement_ValueChanged
        RemoveHandler Nud_Discharge2.ValueChanged, AddressOf Nud_Discharge2_ValueChanged

        ' The order matters: SyncSequenceNumber runs first, so SyncSequenceTime reads the freshly
        ' synced Nud_Sequence_Num value. For example, if the instrument reports sequence 3, the
        ' times for 3 are loaded.
        SyncSequence()
        SyncSequenceNumber()
        SyncSequenceTime(Nud_Sequence_Num.Value)

        AddHandler Cbx_Sequence.SelectedIndexChanged, AddressOf Cbx_Sequence_SelectedIndexChanged
        AddHandler Nud_Sequence_Num.ValueChanged, AddressOf Nud_Sequence_Num_ValueChanged
        AddHandler Nud_Discharge1.ValueChanged, AddressOf Nud_Discharge1_ValueChanged
        AddHandler Nud_Charge.ValueChanged, AddressOf Nud_Charge_ValueChanged
        AddHandler Nud_Measurement.ValueChanged, AddressOf Nud_Measurement_ValueChanged
        AddHandler Nud_Discharge2.ValueChanged, AddressOf Nud_Discharge2_ValueChanged
    End Sub

    ''' <summary>
    ''' Closes the form. FormClosed then hides the chart, closes the list and stops any running
    ''' measurement.
    ''' </summary>
    Private Sub Btn_LCR_mode_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Close()
    End Sub

    Private Sub Btn_List_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Btn_List.Click
        ' After Show, Visible is also set, so a list form that was hidden earlier appears again.
        Form_ChartList.Show()
        Form_ChartList.Visible = True
    End Sub

    Private Sub ExitLCRToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitLCRToolStripMenuItem.Click
        Me.Close()
    End Sub

    Private Sub SendArbitraryCommandToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SendArbitraryCommandToolStripMenuItem.Click
        ' The main form stays hidden while the modal command dialog is open. ShowDialog blocks
        ' until that dialog closes, and then the form is shown again.
        Me.Visible = False
        Form_Comm.ShowDialog()
        Me.Visible = True
    End Sub

    Private Sub BackupToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BackupToolStripMenuItem.Click
        ' Uses the same hide, show-modal and reshow pattern as the command dialog, but for the
        ' backup form.
        Me.Visible = False
        Form_Backup.ShowDialog()
        Me.Visible = True
    End Sub

    Private Sub Btn_Clear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Clear.Click
        Tbx_Trans_data.Text = ""
        Tbx_Receive_data.Text = ""
    End Sub

    Private Sub Form_MEAS_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        ' The chart form is hidden rather than closed. The list form is closed. A run still going
        ' is stopped.
        Form_Chart.Visible = False
        Form_ChartList.Close()
        If Variable.flag_Start Then StopMeasure()
    End Sub

    ''' <summary>
    ''' Asks whether to turn self-calibration off before a run, but only when
    ''' flag_SELF_CALIBRATION_Check is set. If the instrument reply is "ON" and the user answers
    ''' Yes, it is set off. Any other reply, or a No, leaves the instrument unchanged.
    ''' </summary>
    Private Sub SELF_CALIBRATION_Check()
        Dim str_Calibration As String = ""
        If Variable.flag_SELF_CALIBRATION_Check = True Then
            GetCALibration(str_Calibration)
            If str_Calibration = "ON" Then
                Dim Description As String = My.Resources.SelfCalibration_ON & vbCrLf _
                            & My.Resources.SelfCalibration_affected & vbCrLf _
                            & My.Resources.SelfCalibration_OFF_Question
                If MsgBox(Description, MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                    SetCALibration(_OFF)
                End If
            End If
        End If
    End Sub

    Private Sub Btn_Start_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Start.Click
        ' Sweep mode and sequence mode are not used together, so the sequence setting is forced
        ' off before the run starts.
        If Cbx_Sequence.SelectedIndex = _ON And Sweep_mode.Checked = True Then
            Cbx_Sequence.SelectedIndex = _OFF
        End If
        SELF_CALIBRATION_Check()

        If Sweep_mode.Checked = True Then
            ' Clearing the current cell ends any cell edit in progress, so the list is loaded from
            ' committed grid values. After that the list is loaded, its voltage limits are saved
            ' and the list is sent.
            Form_ChartList.DataGridViewPlus1.CurrentCell = Nothing
            Form_ChartList.Volt_List_Load()
            Form_ChartList.Volt_Limit_Save()
            ' If the list can't be set, only an error message is shown. flag_Start stays unchanged
            ' and no run begins.
            If Form_ChartList.Volt_List_set() = True Then
                Variable.flag_Start = True
                Form_Chart.ToolToolStripMenuItem.Enabled = False
                Form_Chart.Show()
                StartMeasure()
            Else
                MsgBox(My.Resources.ErrList, MsgBoxStyle.MsgBoxSetForeground)
            End If
        Else
            ' Outside sweep mode there is no list to check, so the run starts right away. The
            ' chart's Tool menu is disabled while it runs.
            Variable.flag_Start = True
            Form_Chart.ToolToolStripMenuItem.Enabled = False
            Form_Chart.Show()
            StartMeasure()
        End If
    End Sub

    Private Sub Btn_Stop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Stop.Click
        ' The Stop button is disabled during StopMeasure, so a second click can't start another
        ' stop while the first is still running.
        Me.Btn_Stop.Enabled = False
        StopMeasure()
        Me.Btn_Stop.Enabled = True
    End Sub

    ''' <summary>
    ''' Starts a run. If the output stream can't be opened, StopMeasure is called right away.
    ''' flag_meascheck is still False at that point, so the user sees the abort message.
    ''' </summary>
    Private Sub StartMeasure()
        Variable.Meas_Loop = True
        BtnDisable()

        Me.Lbl_meascounts.Text = "0"

        Me.flag_meascheck = False
        Me.flag_fileopen = False

        ' Only one output option is checked. If none of the three is checked, flag_fileopen stays
        ' False and the run is stopped.
        If Me.Rbtn_excelnew.Checked() Then
            Me.flag_fileopen = OutputData.OpenStream(_OUTPUT_SETTING.EXCEL_NEW_SHEET)
        ElseIf Me.Rbtn_excel.Checked() Then
            Me.flag_fileopen = OutputData.OpenStream(_OUTPUT_SETTING.EXCEL)
        ElseIf Me.Rbtn_csv.Checked() Then
            Me.flag_fileopen = OutputData.OpenStream(_OUTPUT_SETTING.CSV)
        End If

        If Me.flag_fileopen = True Then
            ' The output thread is started before the header lines are written.
            Dim Thread_Output As New System.Threading.Thread(AddressOf Output_thread)
            Thread_Output.Start()

            If Me.Rbtn_excelnew.Checked() Or Me.Rbtn_excel.Checked() Then
                Me.BringToFront()
                Activate()
            End If

            ' Each header step is guarded by Meas_Loop, so a stop that arrives during
            ' OutputInstrumentSettings skips the header as well.
            If Variable.Meas_Loop = True Then
                OutputInstrumentSettings()
            End If
            If Variable.Meas_Loop = True Then
                OutputHeader()
            End If

            Me.Pgb_meas.Value = 0
            ' A measurement count of 0 means no limit, so the progress bar maximum is set to
            ' Integer.MaxValue. For example, a count of 50 gives a maximum of 50, and SaveData
            ' stops the run after the 50th measurement.
            If Me.Nud_Number_meas.Value <> 0 Then
                Me.Pgb_meas.Maximum = CInt(Me.Nud_Number_meas.Value)
            Else
                Me.Pgb_meas.Maximum = Integer.MaxValue
            End If
            Me.MeasCount = 0
            PlotCount = -1
            Form_Chart.ChartDataClear()

            Dim Str1 As String
            ' When Flag_Sweep is set, the instrument's sweep state is saved and then switched off.
            ' StopMeasure restores the saved state.
            If Form_Backup.Flag_Sweep = True Then
                Dim str As String = ""

                GetSweep(str)
                If str = "ON" Then
                    BackupSweepMode = _ON
                Else
                    BackupSweepMode = _OFF
                End If
                SetSweep(_OFF)
            End If

            Str1 = ""
            GetTrigger(Str1)
            ' Any reply other than "INTERNAL" is saved as external. The trigger is then forced to
            ' external for the run, and StopMeasure restores the saved mode.
            If Str1 = "INTERNAL" Then
                BackupTrigMode = _TRIG.INT
            Else
                BackupTrigMode = _TRIG.EXT
            End If
            SetTrigger(_TRIG.EXT)

            If Sweep_mode.Checked = True Then
                ' In sweep mode the voltage control starts at the first point of the chart list
                ' before ExecStart.
                Nud_Volt.Value = Form_ChartList.Point(0).StringToDecimal()
                ExecStart()
            Else
                ' Outside sweep mode, ExecStart is called here only when the sequence is off or
                ' the model is SM7420.
                If Cbx_Sequence.SelectedIndex = _OFF Or Variable.Model = Variable._MODEL.SM7420 Then
                    ExecStart()
                End If
            End If

            ' VoltCount starts at 1 for every run.
            VoltCount = 1

            GetMode(Variable.Mode)

            ' Contact check and V check are read for SM7110 and SM7120. The SM7420 reads
            ' only the 4-channel contact check, so Vcheck is not updated for it.
            If Variable.Model = Variable._MODEL.SM7110 Or Variable.Model = Variable._MODEL.SM7120 Then
                GetContactcheckState(Me.Contactcheck)
                GetVCHeckSTATe(Me.Vcheck)
            ElseIf Variable.Model = Variable._MODEL.SM7420 Then
                GetContactcheckState_4ch(Me.Contactcheck)
            End If
            Call Form_Chart.Drawing_Start()

            If Me.Rbtn_Timer.Checked Then
                ' The interval is used as entered unless seconds are selected. In that case it is
                ' multiplied by 1000, so 2 s becomes 2000.
                Me.Timer_Interval = CInt(Me.Nud_Interval.Value)
                If Me.Rbtn_sec.Checked() Then
                    Me.Timer_Interval *= 1000
                End If
                Timer_Meas()
            End If
            ' More than one driver can start: the timer, the Enter-key form and the sweep timer
            ' are each checked on their own.
            If Me.Rbtn_Enter_key.Checked Then
                Form_Enter.Show()
            End If
            If Sweep_mode.Checked = True Then
                Timer_Sweep()
            End If
        Else
            StopMeasure()
        End If
    End Sub

    ''' <summary>
    ''' flag_measure blocks nested calls. A Sampling call that arrives while SaveData is still
    ''' running is dropped, not queued.
    ''' </summary>
    Public Sub Sampling()
        If Variable.flag_measure = False Then
            Variable.flag_measure = True
            SaveData()
            Variable.flag_measure = False
        End If

        ' flag_Reversoff is cleared after every Sampling call, even when the measurement was
        ' skipped.
        If Variable.flag_Reversoff = True Then
            Variable.flag_Reversoff = False
        End If
    End Sub

    ''' <summary>
    ''' Clears flag_Start and Meas_Loop first, so any settings output still running stops at its
    ''' next check. The rest runs only after Init_SM has set isOpen.
    ''' </summary>
    Private Sub StopMeasure()
        Variable.flag_Start = False
        Variable.Meas_Loop = False
        If Me.isOpen = True Then
            ' The stop command is sent only while connected. The chart is still finalised and the
            ' UI is still reset when it isn't.
            If Variable.flag_Connection = True Then
                ExecStop()
            End If

            Form_Chart.chart()
            Me.Pgb_meas.Value = 0
            Me.Pgb_meas.Maximum = 1
            If Me.flag_Limit_NG = True Then
                MsgBox(My.Resources.Limit_Over, MsgBoxStyle.MsgBoxSetForeground)
            End If
            ' These two conditions are exact opposites, so exactly one of the end or abort
            ' messages is shown. The limit-over message, if any, comes before it.
            If Me.flag_meascheck = True And Variable.flag_error = False Then
                MsgBox(My.Resources.EndMeas, MsgBoxStyle.MsgBoxSetForeground)
            ElseIf Me.flag_meascheck = False Or Variable.flag_error = True Then
                MsgBox(My.Resources.AbortMeas, MsgBoxStyle.MsgBoxSetForeground)
            End If
            BtnEnable()
            Form_Chart.ToolToolStripMenuItem.Enabled = True

            ' Resets the shared flags so the next run starts clean. flag_voltup is set True while
            ' the other flags are cleared.
            Variable.flag_voltup = True
            Variable.flag_error = False
            Variable.flag_Reversoff = False
            Variable.flag_Start = False
            Me.flag_Limit_NG = False
            Variable.flag_Limit_Over = False
            Me.End_Volt_Change = False
            Me.flag_ChartClear = False
            If Me.Rbtn_Enter_key.Checked Then
                Form_Enter.Close()
            End If
            ' The trigger is restored only if a mode was saved. Sweep is restored only when
            ' Flag_Sweep is set and a sweep state was saved.
            If BackupTrigMode <> NO_BACKUP Then
                SetTrigger(BackupTrigMode)
            End If

            If Form_Backup.Flag_Sweep = True Then
                If BackupSweepMode <> NO_BACKUP Then
                    SetSweep(BackupSweepMode)
                End If
            End If
        End If
    End Sub

    Private Sub SaveData()
        ' flag_meascheck is set before the trigger measurement. If TrgMeas fails, it is cleared
        ' again, so StopMeasure reports an abort.
        Me.flag_meascheck = True
        If TrgMeas() = False Then
            Me.flag_meascheck = False
            StopMeasure()
            Exit Sub
        End If

        ' In sweep mode neither the progress bar nor the count changes here.
        If Me.Sweep_mode.Checked = False Then
            If Me.Pgb_meas.Value < Integer.MaxValue Then
                Me.Pgb_meas.Value += 1
            End If
            ' The count is capped at Decimal.MaxValue. Reaching that cap ends the run as an abort.
            If Me.MeasCount < Decimal.MaxValue Then
                Me.MeasCount += 1
                Me.Lbl_meascounts.Text = Me.MeasCount.ValueToString("F0")
            Else
                Me.flag_meascheck = False
                StopMeasure()
            End If

            ' With a limit of 0 the run never stops here. With a limit of N it stops after the Nth
            ' successful measurement.
            If Me.Nud_Number_meas.Value <> 0 And Me.MeasCount >= Me.Nud_Number_meas.Value Then
                StopMeasure()
            End If
        End If
    End Sub

    Public Sub OutputInstrumentSettings()
        ' str_data is never assigned in this method. Each OutputStreamLine(str_data) writes the
        ' same line between the model, date and settings blocks.
        Dim str_data As String = ""

        OutputModel()
        OutputData.OutputStreamLine(str_data)

        OutputDate()
        OutputData.OutputStreamLine(str_data)
        If Variable.Model = Variable._MODEL.SM7110 Or Variable.Model = Variable._MODEL.SM7120 Or Variable.Model = Variable._MODEL.SM7420 Then
            OutputSetting()
            OutputData.OutputStreamLine(str_data)
        End If
    End Sub

    Private Sub OutputModel()
        Dim str_data As String = ""
        Dim data() As String
        Dim app_ver As System.Version = System.Reflection.Assembly.GetExecutingAssembly().GetName().Version
        ' The *idn? reply is split on commas, and fields 1 to 3 are written as model, serial
        ' number and firmware version. Field 0 is skipped. For a reply "A,B,C,D", the lines are
        ' MODEL,B, Serial NO.,C and Ver,D. Nothing is written if the query fails.
        If WriteReadDataAndLog("*idn?", str_data, TimeoutDefault, True) = True Then
            data = Split(str_data, ",")
            OutputData.OutputStreamLine("MODEL," & data(1))
            OutputData.OutputStreamLine("Serial NO.," & data(2))
            OutputData.OutputStreamLine("Ver," & data(3))
            OutputData.OutputStreamLine("")
            ' The application version is read from the executing assembly and written with a V
            ' prefix.
            OutputData.OutputStreamLine("Application Ver," & "V" & app_ver.ToString)
        End If
    End Sub

    Private Sub OutputDate()
        ' Date.Now is read once, so the DATE and TIME lines describe the same moment.
        Dim Timer_now As Date = Date.Now
        OutputData.OutputStreamLine("DATE," & Timer_now.ValueToString("yyyy-MM-dd"))
        OutputData.OutputStreamLine("TIME," & Timer_now.ValueToString("HH:mm:ss"))
    End Sub

    Private Sub OutputSetting()
        Dim str_data As String = ""

        ' Writes "Mode,<name>," using the selected mode index into mode_name.
        str_data = "Mode," & mode_name(Me.Cbx_mode.SelectedIndex) & ","
        OutputData.OutputStreamLine(str_data)

        If Variable.Model = Variable._MODEL.SM7420 Then
            OutputSetting_Volt_4ch()
        Else
            str_data = "Meas. voltage," & Me.Nud_Volt.Value.ValueToString("G") & ",V"
            OutputData.OutputStreamLine(str_data)
        End If

        ' The Speed line is built before the Meas_Loop check. From here each later block is
        ' written only while the run is still active, so a stop part-way through cuts the header
        ' short.
        str_data = "Speed," & Variable.SpeedStr(Me.Cbx_Speed.SelectedIndex)
        If Variable.Meas_Loop = True Then
            OutputData.OutputStreamLine(str_data)

            str_data = "Delay time," & Me.Nud_Delay.Value.ValueToString("G") & ",ms"
            If Variable.Meas_Loop = True Then
                OutputData.OutputStreamLine(str_data)

                If Variable.Model = Variable._MODEL.SM7420 Then
                    OutputSetting_Range_4ch()
                Else
                    ' This gives for example "Meas range,AUTO,<range text>", or HOLD when auto
                    ' range is off. If the run was stopped, the method returns before writing the
                    ' average and later lines.
                    str_data = "Meas range,"
                    If Me.Cbx_Range_auto.Checked Then
                        str_data &= "AUTO" & ","
                    Else
                        str_data &= "HOLD" & ","
                    End If
                    str_data &= Variable.RangeStr(Me.Cbx_Range.SelectedIndex)
                    If Variable.Meas_Loop = True Then
                        OutputData.OutputStreamLine(str_data)
                    Else
                        Return
                    End If
                End If

                str_data = "Average," & Variable.AverageStr(Me.Cbx_Average.SelectedIndex)
                ' The average count is added only when the average mode is HOLD.
                If Me.Cbx_Average.SelectedIndex = _AVERAGE.HOLD Then
                    str_data &= "," & Me.Nud_Average_count.Value.ValueToString("G")
                End If
                If Variable.Meas_Loop = True Then
                    OutputData.OutputStreamLine(str_data)

                    ' The sequence block is written only when the sequence is on. The four timings
                    ' are in seconds.
                    If Me.Cbx_Sequence.SelectedIndex = _ON Then
                        str_data = "Sequence mode," & Variable.OnOffStr(Me.Cbx_Sequence.SelectedIndex)
                        str_data &= "," & Me.Nud_Sequence_Num.Value.ValueToString("G")
                        OutputData.OutputStreamLine(str_data)

                        str_data = "Discharge1," & Me.Nud_Discharge1.Value.ValueToString("G") & ",s"
                        OutputData.OutputStreamLine(str_data)

                        str_data = "Charge," & Me.Nud_Charge.Value.ValueToString("G") & ",s"
                        OutputData.OutputStreamLine(str_data)

                        str_data = "Measurement," & Me.Nud_Measurement.Value.ValueToString("G") & ",s"
                        OutputData.OutputStreamLine(str_data)

                        str_data = "Discharge2," & Me.Nud_Discharge2.Value.ValueToString("G") & ",s"
                        OutputData.OutputStreamLine(str_data)
                    End If

                    If Sweep_mode.Checked = True Then
                        ' Tab 0 of the chart list describes a start/stop sweep with a point count
                        ' and a LINEAR or LOG spacing. Any other tab describes a start/step sweep
                        ' with a count.
                        If Form_ChartList.AutoSetup_Tab.SelectedIndex = 0 Then
                            str_data = "Start Voltage," & (Form_ChartList.Nud_Sweep_StartVolt1.Value).ValueCStr & ",V"
                            OutputData.OutputStreamLine(str_data)
                            str_data = "Stop Voltage," & (Form_ChartList.Nud_Sweep_StopVolt.Value).ValueCStr & ",V"
                            OutputData.OutputStreamLine(str_data)
                            str_data = "NUM," & (Form_ChartList.Nud_Sweep_NUM1.Value).ValueCStr
                            OutputData.OutputStreamLine(str_data)
                            If Form_ChartList.RBtn_LINEAR.Checked = True Then
                                str_data = "Interval,LINEAR"
                                OutputData.OutputStreamLine(str_data)
                            Else
                                str_data = "Interval,LOG"
                                OutputData.OutputStreamLine(str_data)
                            End If
                        Else
                            str_data = "Start Voltage," & (Form_ChartList.Nud_Sweep_StartVolt2.Value).ValueCStr & ",V"
                            OutputData.OutputStreamLine(str_data)
                            str_data = "Step Voltage," & (Form_ChartList.Nud_Sweep_StepVolt.Value).ValueCStr & ",V"
                            OutputData.OutputStreamLine(str_data)
                            str_data = "NUM," & (Form_ChartList.Nud_Sweep_NUM2.Value).ValueCStr
                            OutputData.OutputStreamLine(str_data)
                        End If

                        str_data = "Step Time," & Me.Nud_Sweep_StepTime.Value.ValueToString("G") & ",s"
                        OutputData.OutputStreamLine(str_data)

                        str_data = "Meas Delay," & Me.Nud_Sweep_MeasDeiay.Value.ValueToString("G") & ",s"
                        OutputData.OutputStreamLine(str_data)

                        str_data = "Hold Time," & Me.Nud_Sweep_HoldDelay.Value.ValueToString("G") & ",s"
                        OutputData.OutputStreamLine(str_data)

                        ' In sweep mode the measurement-count control is written as the repeat
                        ' count.
                        str_data = "Repeat Count," & Me.Nud_Number_meas.Value.ValueToString("G")
                        OutputData.OutputStreamLine(str_data)

                        str_data = "Reverse Act," & Variable.ReverseActStr(Me.Cbx_Sweep_ReversAct.SelectedIndex)
                        OutputData.OutputStreamLine(str_data)
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Selects each channel radio button in turn and writes the value Nud_Volt holds after that
    ''' selection. The loop leaves CH4 selected if it finishes.
    ''' </summary>
    Private Sub OutputSetting_Volt_4ch()
        Dim str_data As String = ""

        ' Rbtn_ch is a shared field, resized and filled again on each call, so channel i+1 maps to
        ' Rbtn_ch(i).
        ReDim Rbtn_ch(3)
        Rbtn_ch(0) = Rbtn_CH1
        Rbtn_ch(1) = Rbtn_CH2
        Rbtn_ch(2) = Rbtn_CH3
        Rbtn_ch(3) = Rbtn_CH4
        For i As Integer = 0 To 3
            Rbtn_ch(i).Checked = True
            str_data = "Meas. voltage(" & (i + 1) & "ch)," & Me.Nud_Volt.Value.ValueToString("G") & ",V"
            If Variable.Meas_Loop = True Then
                OutputData.OutputStreamLine(str_data)
                ' DoEvents handles pending UI events between channels. This is also how a Stop
                ' click can clear Meas_Loop and end the loop early.
                Application.DoEvents()
            Else
                Return
            End If
        Next
    End Sub

    ''' <summary>
    ''' Works like the voltage loop, but writes the auto/hold state and range shown after each
    ''' channel is selected, as "Meas range(&lt;n&gt;ch),AUTO|HOLD,&lt;range&gt;".
    ''' </summary>
    Private Sub OutputSetting_Range_4ch()
        Dim str_data As String = ""

        ReDim Rbtn_ch(3)
        Rbtn_ch(0) = Rbtn_CH1
        Rbtn_ch(1) = Rbtn_CH2
        Rbtn_ch(2) = Rbtn_CH3
        Rbtn_ch(3) = Rbtn_CH4
        For i As Integer = 0 To 3
            Rbtn_ch(i).Checked = True

            str_data = "Meas range(" & (i + 1) & "ch),"
            If Me.Cbx_Range_auto.Checked Then
                str_data &= "AUTO" & ","
            Else
                str_data &= "HOLD" & ","
            End If
            str_data &= Variable.RangeStr(Me.Cbx_Range.SelectedIndex)
            If Variable.Meas_Loop = True Then
                OutputData.OutputStreamLine(str_data)
                ' A stop processed during DoEvents makes the next pass return before selecting
                ' another channel.
                Application.DoEvents()
            Else
                Return
            End If
        Next
    End Sub

End Class
