Imports System.Diagnostics
Imports System.Runtime.ExceptionServices
Imports Res = SMSampleApplication.My.Resources.Resources

''' <summary>
''' Connecting to the measurement window over RS-232C, GPIB and USB, and what that window sends to
''' the instrument: the main window's Connect and Skip buttons clicked with an
''' instrument stand-in on a pty, the modal measurement window checked from its Shown event.
''' </summary>
Public Class ConnectionTests

    Public Sub New()
        ' English texts are fixed before any window is built, because the assertions compare with
        ' English combo-box texts and messages.
        Variable.defaultlang = "en-US"
    End Sub

    <Fact>
    Public Sub ConnectOverRs232cShowsTheModelAndTheInstrumentsBasicSettings()
        Using inst As New InstrumentPort("SM7110"), boxes As New MessageBoxes(DialogResult.OK)
            ' These settings are put on the instrument before connecting, so the window can only
            ' show them if it reads them back.
            Tell(inst.PortName, ":VOLT 250", ":SPEE SLOW", ":DEL 150E-3", ":RANG:AUTO OFF", ":RANG 20nA", ":AVER HOLD", ":AVER:COUN 10",
                 ":STOP:COND HIZ", ":SEQ:STAT ON", ":SEQ:NUMB 2", ":SEQ:TIME 2,1.5,2,3,4")
            Using main As Form_Main = MainOn(inst.PortName)
                Assert.True(Connect(main.Btn_LCR, Sub(m)
                    Assert.Equal("BRILAVEL,SM7110,123456789,V2.20", m.Lbl_Device_ID.Text)
                    ' On the SM7110 the voltage box allows up to 1000.
                    Assert.Equal(1000D, m.Nud_Volt.Maximum)
                    ' The delay set as 150E-3 shows as 150, and the sequence times 2,1.5,2,3,4
                    ' fill the sequence count and the four time boxes in order.
                    Assert.Equal({250D, 150D, 10D, 2D, 1.5D, 2D, 3D, 4D}, {m.Nud_Volt.Value, m.Nud_Delay.Value,
                                 m.Nud_Average_count.Value, m.Nud_Sequence_Num.Value, m.Nud_Discharge1.Value, m.Nud_Charge.Value,
                                 m.Nud_Measurement.Value, m.Nud_Discharge2.Value})
                    Assert.Equal({"Resistance", "SLOW", "20nA", "HOLD", "HIZ", "ON"}, {m.Cbx_mode.Text, m.Cbx_Speed.Text, m.Cbx_Range.Text,
                                 m.Cbx_Average.Text, m.Cbx_Disc.Text, m.Cbx_Sequence.Text})
                    Assert.False(m.Cbx_Range_auto.Checked)
                    ' The channel box stays disabled for this model.
                    Assert.False(m.Gbx_Channel.Enabled)
                End Sub))
                ' The first message after connecting is the setting-sync notice; MessageBoxes
                ' answers it with OK.
                Assert.Equal(Res.MessageSyncSetting, boxes.Texts(0))
                Assert.True(main.Visible)
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub ConnectOverGpibReachesTheInstrumentAtTheChosenAddress()
        ' The instrument is reached under the name GPIB0_1, which matches the address 1 chosen by
        ' default.
        Using inst As New InstrumentPort("SM7120", linkName:="GPIB0_1"), boxes As New MessageBoxes(DialogResult.OK)
            ' SM_GPIB_DIR points the GPIB side at the instrument's folder. It is cleared in
            ' Finally so no later test inherits it.
            Environment.SetEnvironmentVariable("SM_GPIB_DIR", inst.Folder)
            Try
                Using main As Form_Main = MainOn(Nothing)
                    main.Rbtn_GPIB.Checked = True
                    Assert.Equal("1", main.Cbx_GPIB_address.Text)
                    Assert.True(Connect(main.Btn_LCR, Sub(m) Assert.Equal("BRILAVEL,SM7120,123456789,V2.20", m.Lbl_Device_ID.Text)))
                End Using
            Finally
                Environment.SetEnvironmentVariable("SM_GPIB_DIR", Nothing)
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub ConnectOverUsbOpensTheComPortNamedInTheDeviceCaption()
        ' The working directory is saved because the test changes it and must put it back.
        Dim cwd As String = Environment.CurrentDirectory
        Using inst As New InstrumentPort("SM7110", linkName:="COM7"), boxes As New MessageBoxes(DialogResult.OK)
            Dim devices As String = Path.Combine(inst.Folder, "devices.txt")
            ' One tab-separated device line whose caption names COM7, the port the program is
            ' expected to open for USB.
            File.WriteAllText(devices, "USB\VID_108F&PID_0001\1" & vbTab & "BRILAVEL USB Serial Port (COM7)" & vbTab & _
                              "{4D36E978-E325-11CE-BFC1-08002BE10318}" & vbTab & "BRILAVEL E.E. CORPORATION" & vbTab & "BrilavelUsbCdc" & vbLf)
            Environment.SetEnvironmentVariable("SM_WMI_DEVICES", devices)
            ' The working directory becomes the instrument's folder, where the instrument is
            ' reached under the name COM7.
            Environment.CurrentDirectory = inst.Folder
            Try
                Using main As Form_Main = MainOn(Nothing)
                    main.Rbtn_USB.Checked = True
                    Assert.True(Connect(main.Btn_LCR, Sub(m) Assert.Equal("BRILAVEL,SM7110,123456789,V2.20", m.Lbl_Device_ID.Text)))
                End Using
            Finally
                Environment.CurrentDirectory = cwd
                Environment.SetEnvironmentVariable("SM_WMI_DEVICES", Nothing)
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub ConnectToAMeasuringInstrumentAsksAndYesStopsIt()
        Using inst As New InstrumentPort(), boxes As New MessageBoxes(DialogResult.Yes)
            ' The instrument is started measuring before connecting, so that connecting finds it
            ' busy.
            Tell(inst.PortName, ":STAR")
            Using main As Form_Main = MainOn(inst.PortName)
                ' A Yes answer to the busy question must leave the instrument stopped, which
                ' :STAT? reports as 0.
                Assert.True(Connect(main.Btn_LCR, Sub(m) Assert.Equal("0", Ask(":STAT?"))))
            End Using
            Assert.Equal(Res.Measuring & vbCrLf & Res.Stop_Meas, boxes.Texts(0))
        End Using
    End Sub

    <Fact>
    Public Sub SkipOpensTheWindowOfflineWithStartAndTheInstrumentMenusDisabled()
        Using boxes As New MessageBoxes(DialogResult.OK), main As Form_Main = MainOn(Nothing)
            Assert.True(Connect(main.Btn_Skip, Sub(m)
                ' Skip leaves the model as OHTER and the port closed.
                Assert.Equal(Variable._MODEL.OHTER, CType(Variable.Model, Variable._MODEL))
                Assert.False(m.isOpen)
                Assert.Equal({False, False, False, False}, {m.Gbx_Start_and_Stop_of_measurement.Enabled, m.SendArbitraryCommandToolStripMenuItem.Enabled,
                             m.BackupToolStripMenuItem.Enabled, m.RestoreToolStripMenuItem.Enabled})
            End Sub))
            Assert.True(main.Visible)
        End Using
    End Sub

    <Fact>
    Public Sub EachBasicSettingChangedInTheWindowReachesTheInstrument()
        Using inst As New InstrumentPort(), boxes As New MessageBoxes(DialogResult.OK), main As Form_Main = MainOn(inst.PortName)
            Assert.True(Connect(main.Btn_LCR, Sub(m)
                ' Connecting already showed messages; clearing them means only the changes below
                ' are checked for messages.
                boxes.Texts.Clear()
                m.Cbx_mode.SelectedIndex = Variable._MODE.A
                m.Nud_Volt.Value = 300
                m.Cbx_Speed.SelectedIndex = Variable._SPEED.SLOW
                m.Nud_Delay.Value = 150
                m.Cbx_Range.SelectedIndex = 5
                m.Cbx_Average.SelectedIndex = Variable._AVERAGE.HOLD
                m.Nud_Average_count.Value = 10
                m.Cbx_Disc.SelectedIndex = 1
                m.Cbx_Sequence.SelectedIndex = 1
                m.Nud_Sequence_Num.Value = 3
                m.Nud_Discharge1.Value = 1.5D
                Assert.Empty(boxes.Texts)
                ' Each query reads back what a change sent. The 150 ms delay reads 0.15. Range
                ' index 5 reads 20nA and turns auto range OFF. Turning the sequence on also puts
                ' the display into SEQUENCE mode, and the stored times include the 1.5 of
                ' Discharge1.
                Assert.Equal({"A", "300", "SLOW", "0.15", "20nA", "OFF", "HOLD", "10", "HIZ", "ON", "SEQUENCE", "3", "3,1.5,1,1,0"},
                             {":MEAS:MODE?", ":VOLT?", ":SPEE?", ":DEL?", ":RANG?", ":RANG:AUTO?", ":AVER?", ":AVER:COUN?", ":STOP:COND?",
                              ":SEQ:STAT?", ":DISP:MODE?", ":SEQ:NUMB?", ":SEQ:TIME? 3"}.Select(AddressOf Ask))

                ' The instrument's line gone: a number change that gets no sequence times keeps those shown.
                SerialPort_Close()
                ' With the port closed, changing the sequence number gets no times back, so
                ' Discharge1 still shows 1.5.
                m.Nud_Sequence_Num.Value = 4
                Assert.Equal(1.5D, m.Nud_Discharge1.Value)
            End Sub))
        End Using
    End Sub

    <Fact>
    Public Sub SendArbitraryCommandShowsAQueryReplyAndSendsASetting()
        Using inst As New InstrumentPort(), boxes As New MessageBoxes(DialogResult.OK), main As Form_Main = MainOn(inst.PortName)
            Assert.True(Connect(main.Btn_LCR, Sub(m)
                ' The command window is taken before the menu click so the Shown handler is
                ' attached to the instance the click shows.
                Dim comm As Form_Comm = Forms.Form_Comm
                Dim replies As New List(Of String)
                AddHandler comm.Shown, Sub()
                                           For Each command As String In {"*IDN?", ":VOLT 250"}
                                               comm.Tbx_Command.Text = command
                                               comm.Btn_Send.PerformClick()
                                               ' A query fills the reply box; a setting leaves it
                                               ' empty, as the expected replies show.
                                               replies.Add(comm.Tbx_Reply.Text)
                                           Next
                                           ' The window is closed from its own Shown handler, so
                                           ' the menu click can return.
                                           comm.Close()
                                       End Sub
                m.SendArbitraryCommandToolStripMenuItem.PerformClick()
                ' Disposing it makes the next read of Forms.Form_Comm build a new window.
                comm.Dispose()
                Assert.Equal({"BRILAVEL,SM7110,123456789,V2.20", ""}, replies)
                Assert.Equal("250", Ask(":VOLT?"))
            End Sub))
        End Using
    End Sub

    <Fact>
    Public Sub MonitorTogglesTheDisplayModeAndClearEmptiesTheMonitorBoxes()
        Using inst As New InstrumentPort(), boxes As New MessageBoxes(DialogResult.OK), main As Form_Main = MainOn(inst.PortName)
            Assert.True(Connect(main.Btn_LCR, Sub(m)
                m.Btn_Moni.PerformClick()
                ' Monitor switches the display to SEQUENCE, and a second press switches it back to
                ' NORMAL.
                Assert.Equal("SEQUENCE", Ask(":DISP:MODE?"))
                m.Btn_Moni.PerformClick()
                Assert.Equal("NORMAL", Ask(":DISP:MODE?"))
                m.Tbx_Trans_data.Text = ":DISP:MODE?"
                m.Tbx_Receive_data.Text = "NORMAL"
                m.Btn_Clear.PerformClick()
                Assert.Equal("", m.Tbx_Trans_data.Text & m.Tbx_Receive_data.Text)
            End Sub))
        End Using
    End Sub

    <Fact>
    Public Sub Sm7420ChannelsShowTheirOwnSettingsAndSyncAllSendsTheShownOnesToEvery()
        ' Yes answers the question asked when sync-all is checked.
        Using inst As New InstrumentPort("SM7420"), boxes As New MessageBoxes(DialogResult.Yes), main As Form_Main = MainOn(inst.PortName)
            Assert.True(Connect(main.Btn_LCR, Sub(m)
                Assert.True(m.Gbx_Channel.Enabled)
                ' The SM7420 allows up to 5000 on the voltage box.
                Assert.Equal(5000D, m.Nud_Volt.Maximum)
                m.Nud_Volt.Value = 500
                m.Rbtn_CH2.Checked = True
                Assert.Equal("2", Ask(":CCH?"))
                ' Choosing channel 2 selects it on the instrument and shows its own voltage, 100,
                ' not channel 1's 500.
                Assert.Equal(100D, m.Nud_Volt.Value)
                m.Cbx_Range.SelectedIndex = 5
                m.Rbtn_CH1.Checked = True
                Assert.Equal(500D, m.Nud_Volt.Value)
                ' Back on channel 1, the window shows channel 1's 2mA with auto range on, while
                ' channel 2 keeps the 20nA set on it.
                Assert.Equal("2mA", m.Cbx_Range.Text)
                Assert.True(m.Cbx_Range_auto.Checked)
                Assert.Equal("2,20nA", Ask(":RANG? 2"))
                m.Cbx_Sync_all.Checked = True
                Assert.Equal(Res.SyncSetting, boxes.Texts.Last())
                ' With sync-all on, the values shown for channel 1 are sent to all four channels;
                ' a query with channel 0 returns all four values.
                Assert.Equal({"500,500,500,500", "2mA,2mA,2mA,2mA"}, {Ask(":VOLT? 0"), Ask(":RANG? 0")})
                m.Btn_Moni.PerformClick()
                ' On this model Monitor sets the display to FULL.
                Assert.Equal("FULL", Ask(":DISP:MODE?"))
            End Sub))
        End Using
    End Sub

    <Fact>
    Public Sub Connect_WithNoInstrumentGivesTheConnectionErrorAndTheMainWindowStays()
        ' RS-232C: a pty with nothing behind it; GPIB: an address no device answers.
        Dim folder As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        Directory.CreateDirectory(folder)
        Dim empty As String = Path.Combine(folder, "empty")
        ' socat makes a linked pair of ptys with nothing on the far end, so RS-232C opens but
        ' never gets a reply.
        Dim socat As Process = Process.Start(New ProcessStartInfo("socat", "pty,link=" & empty & ",raw,echo=0 pty,raw,echo=0") With {.UseShellExecute = False})
        ' The GPIB side is pointed at the new, empty folder, so no address finds a device.
        Environment.SetEnvironmentVariable("SM_GPIB_DIR", folder)
        Try
            ' The link appears only once socat has started; the loop waits for it before the port
            ' is listed.
            Do Until File.Exists(empty)
                Threading.Thread.Sleep(20)
            Loop
            Using boxes As New MessageBoxes(DialogResult.OK), main As Form_Main = MainOn(empty)
                ' A failed connection shows a timeout and then the connection error, and the
                ' measurement window never opens.
                Assert.False(Connect(main.Btn_LCR, Nothing))
                Assert.Equal(Res.Timeout, boxes.Texts(0))
                Assert.StartsWith(Res.ConnectErr1, boxes.Texts(1))
                main.Rbtn_GPIB.Checked = True
                main.Cbx_GPIB_address.SelectedIndex = 2
                Assert.False(Connect(main.Btn_LCR, Nothing))
                ' Every other test leaves the GPIB address at its default; this one picks index 2
                ' instead.
                Assert.Equal("GPIB error: no listeners on the bus.", boxes.Texts(2))
                Assert.StartsWith(Res.ConnectErr1, boxes.Texts(3))
                Assert.True(main.Visible)
            End Using
        Finally
            Environment.SetEnvironmentVariable("SM_GPIB_DIR", Nothing)
            ' socat is stopped and waited for before the folder is deleted, so the folder is not
            ' removed while the link is still open.
            socat.Kill()
            socat.WaitForExit()
            Directory.Delete(folder, True)
        End Try
    End Sub

    <Fact>
    Public Sub MeasCheck_NoLeavesTheInstrumentMeasuringAndTheWindowClosed()
        Using inst As New InstrumentPort(), boxes As New MessageBoxes(DialogResult.No)
            Tell(inst.PortName, ":STAR")
            Using main As Form_Main = MainOn(inst.PortName)
                ' Answering No keeps the measurement window from opening.
                Assert.False(Connect(main.Btn_LCR, Nothing))
                Assert.True(main.Visible)
            End Using
            Assert.Equal({Res.Measuring & vbCrLf & Res.Stop_Meas}, boxes.Texts)
            ' Reopening the port shows the instrument is still measuring.
            Online(inst.PortName, Sub() Assert.Equal("1", Ask(":STAT?")))
        End Using
    End Sub

    <Fact>
    Public Sub CheckTerminator_TakesTheModeFromTheReplyWithOrWithoutTheHeader()
        Using inst As New InstrumentPort(), f As New Form_MEAS()
            Online(inst.PortName, Sub()
                                      ' terminator is reset to 0 first, so any value after
                                      ' CheckTerminator comes from the instrument's reply.
                                      Variable.terminator = 0
                                      Forms.Form_Main.SendData(":SYST:TERM LF")
                                      Forms.Form_Main.SendData(":HEAD ON")
                                      Assert.True(f.CheckTerminator())
                                      Assert.Equal(Variable._TERM.LF, CType(Variable.terminator, Variable._TERM))
                                      ' The header is turned off before switching to CRLF, so the
                                      ' mode is also read from a reply without its header.
                                      Forms.Form_Main.SendData(":HEAD OFF")
                                      Forms.Form_Main.SendData(":SYST:TERM CRLF")
                                      Assert.True(f.CheckTerminator())
                                      Assert.Equal(Variable._TERM.CRLF, CType(Variable.terminator, Variable._TERM))
                                  End Sub)
        End Using
    End Sub

    <Fact>
    Public Sub SetParameter_ARefusedValueOrUnknownHeaderGivesCommandErrorAndReadsTheControlBack()
        Using inst As New InstrumentPort(), f As New Form_MEAS(), boxes As New MessageBoxes(DialogResult.OK)
            Online(inst.PortName, Sub()
                                      Variable.Model = Variable._MODEL.SM7110
                                      ' 1500 is above the SM7110's limit. The refusal reads the
                                      ' control back from the instrument, which still shows 100.
                                      Assert.False(f.SetVoltage(1500))
                                      Assert.Equal(100D, f.Nud_Volt.Value)
                                      ' An unknown header gets the same command error as a refused
                                      ' value.
                                      Assert.False(f.SetParameter({":VOLT:FOO", "1"}))
                                      Assert.Equal({Res.CommandError, Res.CommandError}, boxes.Texts)
                                      ' After the refusals a valid value still goes through, so no
                                      ' error state is left behind.
                                      Assert.True(f.SetVoltage(200))
                                      Assert.Equal("200", Ask(":VOLT?"))
                                  End Sub)
        End Using
    End Sub

    ''' <summary>
    ''' The main window shown afresh (its Load lists the ports again), with port (if any) listed
    ''' and chosen for RS-232C. Disposing it lets the next test start from a new one.
    ''' </summary>
    Private Shared Function MainOn(ByVal port As String) As Form_Main
        Dim main As Form_Main = Forms.Form_Main
        ' Show runs Load, which lists the ports again.
        main.Show()
        If port IsNot Nothing Then
            ' Add returns the new item's index, which then selects the port.
            main.Cbx_RS_port.SelectedIndex = main.Cbx_RS_port.Items.Add(port)
            main.Rbtn_RS.Checked = True
        End If
        Return main
    End Function

    ''' <summary>
    ''' Clicks the main window's button; once the measurement window it opens is shown, runs check
    ''' in it and closes it. Says whether the window was shown.
    ''' </summary>
    Private Shared Function Connect(ByVal button As Button, ByVal check As Action(Of Form_MEAS)) As Boolean
        ' The window is taken before the click so that the Shown handler is attached to the
        ' instance the button opens.
        Dim meas As Form_MEAS = Forms.Form_MEAS
        Dim shown As Boolean = False
        ' An exception from check is caught inside the handler, so the window still closes. It is
        ' rethrown with its original stack once the click returns, so a failed assertion fails the
        ' test.
        Dim failure As ExceptionDispatchInfo = Nothing
        ' Mono raises Shown again each time the window is made visible (Form_Comm hides it).
        AddHandler meas.Shown, Sub()
                                   If shown Then Return
                                   shown = True
                                   Try
                                       check(meas)
                                   Catch ex As Exception
                                       failure = ExceptionDispatchInfo.Capture(ex)
                                   End Try
                                   meas.Close()
                               End Sub
        ' The click returns only after the modal window has closed, or at once if connecting
        ' failed and the window was never shown.
        button.PerformClick()
        ' Disposing it makes the next Forms.Form_MEAS a new window, with no handler left over from
        ' this test.
        meas.Dispose()
        If failure IsNot Nothing Then failure.Throw()
        Return shown
    End Function

    ''' <summary>
    ''' Runs body with the port open as the program opens it for RS-232C.
    ''' </summary>
    Private Shared Sub Online(ByVal port As String, ByVal body As Action)
        Forms.Form_Main.Rbtn_RS.Checked = True
        ' The RS-232C choice and flag_Connection are set before opening, as the program has them
        ' when connected over that link.
        Variable.flag_Connection = True
        Assert.True(SerialPort_Open(port, 9600))
        Try
            body()
        Finally
            ' The port is closed even when body fails, so the next Online or connection can open
            ' it.
            SerialPort_Close()
        End Try
    End Sub

    ''' <summary>
    ''' Sends commands to the instrument before the program connects, as its front panel would.
    ''' </summary>
    Private Shared Sub Tell(ByVal port As String, ByVal ParamArray commands() As String)
        ' Every command is sent over the one opened session, and the port is closed before the
        ' program connects.
        Online(port, Sub() Array.ForEach(commands, Sub(c) Forms.Form_Main.SendData(c)))
    End Sub

    Private Shared Function Ask(ByVal query As String) As String
        Dim reply As String = ""
        ' Waits up to 5000 ms for the reply; if none comes, the result stays empty.
        Forms.Form_Main.SendAndReceiveData(query, reply, 5000, False)
        Return reply
    End Function

End Class
