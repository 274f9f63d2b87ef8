Imports System.Runtime.ExceptionServices

''' <summary>
''' The instrument settings dialog (Form_Setting) with the instrument stand-in.
''' </summary>
Public Class SettingTests

    Public Sub New()
        ' Each test sets the English default language first, so expected message texts are the
        ' English ones.
        Variable.defaultlang = "en-US"
    End Sub

    ' The serial link to the stand-in, as Form_Main's Connect leaves it.
    Private Shared Sub Connect(ByVal inst As InstrumentPort, ByVal model As Variable._MODEL)
        ' Opens the serial port and sets the RS-232C choice, the connection flag and the model.
        Assert.True(SerialPort_Open(inst.PortName, 9600))
        Forms.Form_Main.Rbtn_RS.Checked = True
        Variable.flag_Connection = True
        Variable.Model = model
    End Sub

    Private Shared Function Query(ByVal cmd As String) As String
        Dim reply As String = ""
        ' Reads one value back from the instrument through the measurement window. A failed read
        ' fails the test.
        Assert.True(Forms.Form_MEAS.GetParameter({cmd}, reply))
        Return reply
    End Function

    ' Clicks the measurement window's Settings button and runs act while the dialog is open. The
    ' dialog is made here with isOpen False, as the click makes it (or its controls' first values
    ' would be sent).
    Private Shared Sub WithSettingsDialog(ByVal act As Action(Of Form_Setting))
        ' isOpen must be False before the dialog is made, so building it sends nothing.
        Forms.Form_MEAS.isOpen = False
        Dim f As Form_Setting = Forms.Form_Setting
        ' act runs inside the Shown handler, where an exception would be lost. It is captured
        ' there and re-thrown after the click, with its original stack, so a failed assertion
        ' fails the test.
        Dim failure As ExceptionDispatchInfo = Nothing
        Dim shown As EventHandler = Sub()
                                        Try
                                            act(f)
                                        Catch ex As Exception
                                            failure = ExceptionDispatchInfo.Capture(ex)
                                        End Try
                                        ' Closing runs even after a failure, so the Settings click
                                        ' returns.
                                        f.Close()
                                    End Sub
        AddHandler f.Shown, shown
        Forms.Form_MEAS.Btn_setting.PerformClick()
        ' Drops the shared dialog, so the next call makes a new one.
        Forms.Form_Setting = Nothing
        If failure IsNot Nothing Then failure.Throw()
    End Sub

    <Fact>
    Public Sub SettingsDialogReadsAndSendsEachTabPerChannel()
        ' Four-channel model, with message boxes answered Yes.
        Using inst As New InstrumentPort("SM7420"), boxes As New MessageBoxes(DialogResult.Yes)
            Connect(inst, Variable._MODEL.SM7420)
            Try
                Forms.Form_MEAS.Show()
                ' Gives channel 2 a cable value of 2.5 before the dialog opens. It is checked when
                ' channel 2 is selected.
                Assert.True(Forms.Form_MEAS.SetParameter({":CONT:CABL", "2", "2.5"}))
                WithSettingsDialog(
                    Sub(f)
                        ' Every tab shows the instrument's values.
                        Assert.Equal(4D, f.Nud_MeasDigit.Value)
                        Assert.Equal("EACH", f.Cbx_Signal.Text)
                        Assert.Equal("OFF", f.Cbx_UpperLimit.Text)
                        Assert.Equal(70D, f.Nud_ElecD2.Value)
                        Assert.Equal("1", f.Cbx_Daoutput.Text)
                        Assert.Equal("NORMAL", f.Cbx_CV_CHK_GO.Text)
                        Assert.False(f.Nud_EomModeTime.Enabled)

                        ' A change on each tab reaches the instrument.
                        f.Nud_MeasDigit.Value = 5D
                        f.Nud_Delay.Value = 250D
                        f.Cbx_Daoutput.SelectedIndex = 2
                        f.Cbx_TrigEdge.SelectedIndex = 1
                        ' Dialog units are converted for the instrument. A 250 ms delay goes out
                        ' as "1,0.25" (channel 1, seconds). D/A output index 2 reads "3", and
                        ' trigger edge index 1 reads ON.
                        Assert.Equal({"5", "1,0.25", "3", "ON"}, {":MEAS:DIG?", ":CONT:DEL? 1", ":DAO?", ":IO:EDGE?"}.Select(AddressOf Query))

                        ' A limit the instrument refuses: the error, and the instrument's OFF again.
                        boxes.Texts.Clear()
                        f.Tab_setting.SelectedTab = f.Tab_COMP
                        f.Tbx_UpperLimit.Text = "1E+30"
                        f.Cbx_UpperLimit.SelectedIndex = 1
                        Assert.Equal({SMSampleApplication.My.Resources.CommandError, SMSampleApplication.My.Resources.ErrInvalidCompValue}, boxes.Texts)
                        Assert.Equal("OFF", f.Cbx_UpperLimit.Text)

                        ' Cable auto, open check and contact check on channel 1.
                        f.Tab_setting.SelectedTab = f.Tab_CCHECK
                        ' Cable auto, open check and contact check run on channel 1. The dialog
                        ' shows the instrument's results: 1.1, 11.000, 21.000 and OK.
                        f.Btn_Cable.PerformClick()
                        f.Btn_Open.PerformClick()
                        f.Btn_Contact.PerformClick()
                        Assert.Equal(1.1D, f.Nud_Cable.Value)
                        Assert.Equal("11.000", f.Tbx_Open.Text)
                        Assert.Equal("21.000", f.Tbx_Contact.Text)
                        Assert.Equal("OK", f.Lbl_Result.Text)

                        f.Tab_setting.SelectedTab = f.Tab_ELEC
                        ' The preset sets channel 1's electrode sizes, read back in instrument
                        ' units as 0.0196 and 0.0241.
                        f.Btn_SME_8311.PerformClick()
                        Assert.Equal({"1,0.0196", "1,0.0241"}, {":ELEC:D1? 1", ":ELEC:D2? 1"}.Select(AddressOf Query))

                        ' Channel 2 shows its own values; sync-all copies them to every channel.
                        f.Rbtn_CH2.PerformClick()
                        ' Channel 2 shows its own cable (2.5) and D1 (50 in dialog units, 0.05 on
                        ' the instrument). Checking sync-all copies these to all four channels,
                        ' which channel 0 reads back together.
                        Assert.Equal(2.5D, f.Nud_Cable.Value)
                        Assert.Equal(50D, f.Nud_ElecD1.Value)
                        f.Cbx_Sync_all.Checked = True
                        f.Cbx_Sync_all.Checked = False
                        Assert.Equal({"2.5,2.5,2.5,2.5", "0.05,0.05,0.05,0.05"}, {":CONT:CABL? 0", ":ELEC:D1? 0"}.Select(AddressOf Query))

                        ' Normal reset: the tabs show the initial values again.
                        f.Tab_setting.SelectedTab = f.Tab_SYS
                        ' Normal reset selects channel 1 again and shows the initial values again.
                        f.Btn_ResetNormal.PerformClick()
                        Assert.True(f.Rbtn_CH1.Checked)
                        Assert.Equal({4D, 0D, 1D}, {f.Nud_MeasDigit.Value, f.Nud_Delay.Value, f.Nud_Cable.Value})
                        Assert.Equal({"INTERNAL", "1", "OFF"}, {f.Cbx_Trigger.Text, f.Cbx_Daoutput.Text, f.Cbx_TrigEdge.Text})

                        ' The instrument's line gone: a change that cannot be read back gives the errors, and the choice stays.
                        SerialPort_Close()
                        boxes.Texts.Clear()
                        f.Tab_setting.SelectedTab = f.Tab_CCHECK
                        f.Cbx_Freq.SelectedIndex = 1
                        Assert.Contains(SMSampleApplication.My.Resources.CommandError, boxes.Texts)
                        Assert.Equal(1, f.Cbx_Freq.SelectedIndex)
                        Assert.True(SerialPort_Open(inst.PortName, 9600))
                    End Sub)
            Finally
                Forms.Form_MEAS.Close()
                SerialPort_Close()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub SingleChannelModel_EnablesItsOwnControls_AndOldFirmwareLocksGoLogicAndRangeTimeout()
        Using inst As New InstrumentPort("SM7110"), boxes As New MessageBoxes(DialogResult.Yes)
            Connect(inst, Variable._MODEL.SM7110)
            Try
                Forms.Form_MEAS.Show()
                ' With both flags False the dialog locks GO logic and range auto timeout, and
                ' leaves the timeout with no selection (−1).
                Forms.Form_Backup.Flag_GOLogic = False
                Forms.Form_Backup.Flag_RangeAutoTimeout = False
                WithSettingsDialog(
                    Sub(f)
                        ' Single-channel model: voltage mode and charge limit are enabled, while
                        ' the channel group and signal are disabled.
                        Assert.Equal({True, True, False, False}, {f.Cbx_Vmode.Enabled, f.Cbx_ChargeLimit.Enabled, f.Gbx_Channel.Enabled, f.Cbx_Signal.Enabled})
                        Assert.Equal({"MESV", "1.8mA"}, {f.Cbx_Vmode.Text, f.Cbx_ChargeLimit.Text})
                        Assert.Equal(10D, f.Nud_VmoniVal.Value)
                        Assert.False(f.Cbx_AutoRangeTimeout.Enabled)
                        Assert.Equal(-1, f.Cbx_AutoRangeTimeout.SelectedIndex)
                        Assert.False(f.Cbx_CV_CHK_GO.Enabled)

                        boxes.Texts.Clear()
                        ' Charge limit index 1 goes out as 5mA, with no message.
                        f.Cbx_ChargeLimit.SelectedIndex = 1
                        Assert.Equal("5mA", Query(":CHAR:LIM:CURR?"))
                        Assert.Empty(boxes.Texts)

                        ' The instrument's line gone: a contact check that got no answer is no OK.
                        SerialPort_Close()
                        f.Tab_setting.SelectedTab = f.Tab_CCHECK
                        f.Btn_Contact.PerformClick()
                        ' A contact check that gets no answer must judge NG.
                        Assert.Equal("NG", f.Lbl_Result.Text)
                        ' Comparator changes that cannot be read back give the errors, not a crash.
                        f.Tab_setting.SelectedTab = f.Tab_COMP
                        f.Cbx_CompBeepHi.SelectedIndex = 2
                        f.Tbx_UpperLimit.Text = "1E+3"
                        f.Cbx_UpperLimit.SelectedIndex = 1
                        Assert.Contains(SMSampleApplication.My.Resources.CommandError, boxes.Texts)
                    End Sub)
            Finally
                Forms.Form_MEAS.Close()
                SerialPort_Close()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub UnitScaling_DelayLimitElectrodeAndTimesGoOutInInstrumentUnitsAndComeBack()
        Using inst As New InstrumentPort("SM7110")
            Connect(inst, Variable._MODEL.SM7110)
            Try
                Using f As New Form_Setting()
                    ' And, not AndAlso, makes every setter run even if one fails. Dialog units
                    ' become instrument units: 250 ms → 0.25 s, 12.5 → 1.25E-11, 19.6 → 0.0196,
                    ' 2.5 → 2.5, 20 ms → 0.02 s, 5 ms → 0.005 s.
                    Assert.True(f.SetDelay(250D) And f.SetContactLimit(12.5D) And f.SetElecD1(19.6D) And f.SetElecK(2.5D) And
                                f.SetTrigFilterTime(20D) And f.SetEomModeTime(5D))
                    Assert.Equal({"0.25", "1.25E-11", "0.0196", "2.5", "0.02", "0.005"},
                                 {":CONT:DEL?", ":CONT:LIM?", ":ELEC:D1?", ":ELEC:K?", ":IO:FILT:TIME?", ":IO:EOM:PULS?"}.Select(AddressOf Query))

                    ' The values are set on the instrument directly, then each Sync method reads
                    ' one back into dialog units: 0.5 s → 500, 7.5E-12 → 7.5, 0.002 → 2, 0.1 s →
                    ' 100, 0.05 s → 50.
                    For Each cmd As String In {":CONT:DEL 0.5", ":CONT:LIM 7.5E-12", ":ELEC:T 0.002", ":IO:FILT:TIME 0.1", ":IO:EOM:PULS 0.05"}
                        Assert.True(Forms.Form_MEAS.SetParameter({cmd}))
                    Next
                    f.SyncDelay()
                    f.SyncContactLimit()
                    f.SyncElecT()
                    f.SyncTrigFilterTime()
                    f.SyncEomModeTime()
                    Assert.Equal({500D, 7.5D, 2D, 100D, 50D},
                                 {f.Nud_Delay.Value, f.Nud_ContactLimit.Value, f.Nud_ElecT.Value, f.Nud_TrigFilterTime.Value, f.Nud_EomModeTime.Value})
                End Using
            Finally
                SerialPort_Close()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub CompLimit_RefusesAnEmptyValue_SendsOffForOff_AndRereadsWhatTheInstrumentRefuses()
        Using inst As New InstrumentPort("SM7110"), boxes As New MessageBoxes(DialogResult.OK)
            Connect(inst, Variable._MODEL.SM7110)
            Try
                Using f As New Form_Setting()
                    ' SyncLimit loads the instrument's limits before isOpen is set True, so the
                    ' limit changes that follow are sent.
                    f.SyncLimit()
                    Forms.Form_MEAS.isOpen = True
                    ' ON with an empty box: the message, and OFF again.
                    f.Cbx_UpperLimit.SelectedIndex = 1
                    Assert.Equal({SMSampleApplication.My.Resources.ErrCompValue}, boxes.Texts)
                    Assert.Equal(0, f.Cbx_UpperLimit.SelectedIndex)

                    ' OFF is sent as OFF whatever its box holds.
                    f.Tbx_UpperLimit.Text = "1E+3"
                    f.Tbx_LowerLimit.Text = "1E+6"
                    f.Cbx_LowerLimit.SelectedIndex = 1
                    Assert.Equal("OFF,1000000", Query(":COMP:LIM?"))

                    ' Upper below lower: the instrument refuses, the errors, and its limits shown.
                    boxes.Texts.Clear()
                    f.Cbx_UpperLimit.SelectedIndex = 1
                    Assert.Equal({SMSampleApplication.My.Resources.CommandError, SMSampleApplication.My.Resources.ErrInvalidCompValue}, boxes.Texts)
                    Assert.Equal({"OFF", "", "ON", "1000000"}, {f.Cbx_UpperLimit.Text, f.Tbx_UpperLimit.Text, f.Cbx_LowerLimit.Text, f.Tbx_LowerLimit.Text})
                End Using
            Finally
                ' Resets isOpen on the shared measurement window, so later tests start with it
                ' False.
                Forms.Form_MEAS.isOpen = False
                SerialPort_Close()
            End Try
        End Using
    End Sub

End Class
