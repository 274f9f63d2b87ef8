''' <summary>
''' Command > Backup (Form_Backup) and Command > Restore (Btn_file) with the instrument
''' stand-in.
''' </summary>
Public Class BackupTests

    Private Shared ReadOnly Dashes As String = New String("-"c, 40)

    Public Sub New()
        ' xUnit creates a new instance for each test, so every test starts with the language set
        ' to en-US before any window is built.
        Variable.defaultlang = "en-US"
    End Sub

    ' Connects over RS-232C and opens the measurement window, which reads the model and version.
    Private Shared Sub Connect(ByVal inst As InstrumentPort)
        Assert.True(SerialPort_Open(inst.PortName, 9600))
        ' Selecting RS-232C and setting the connection flag before Show lets the measurement
        ' window talk to the instrument as soon as it opens.
        Forms.Form_Main.Rbtn_RS.Checked = True
        Variable.flag_Connection = True
        Forms.Form_MEAS.Show()
    End Sub

    ' The dialogs are disposed here, or their finalizers fail when the test run ends.
    Private Shared Sub Disconnect()
        Forms.Btn_file = Nothing
        Forms.Form_Backup = Nothing
        Forms.Form_MEAS.Close()
        SerialPort_Close()
    End Sub

    ''' <summary>
    ''' Each command is written and logged through the measurement window. The final *ESR? must read
    ''' 0, so any command the instrument refused fails the test at the call that sent it.
    ''' </summary>
    Private Shared Sub Send(ByVal ParamArray cmds() As String)
        For Each cmd As String In cmds
            Forms.Form_MEAS.WriteDataAndLog(cmd)
        Next
        Assert.Equal("0", Query("*ESR?"))
    End Sub

    Private Shared Function Query(ByVal cmd As String) As String
        Dim reply As String = ""
        ' Waits up to 5000 ms for the reply and fails the test if none comes.
        Assert.True(Forms.Form_Main.SendAndReceiveData(cmd, reply, 5000, False))
        Return reply
    End Function

    ' Command > Backup with the groups as the dialog offers them; gives the file name offered.
    Private Shared Function Backup(ByVal file As String) As String
        ' The file dialog is answered with the given path, and Offered keeps the default name the
        ' dialog proposed. The Backup button is clicked while the backup dialog is shown.
        Using answer As New Dialogs(file)
            Dialogs.WhileShown(Forms.Form_Backup, AddressOf Forms.Form_MEAS.BackupToolStripMenuItem.PerformClick, Sub() Forms.Form_Backup.Btn_backup.PerformClick())
            Return answer.Offered
        End Using
    End Function

    ' Command > Restore: selects the file, lets choose change the groups, and restores.
    Private Shared Sub Restore(ByVal file As String, Optional ByVal choose As Action(Of Btn_file) = Nothing)
        ' The restore dialog is taken before the menu opens it, so the same object is clicked and
        ' handed to choose.
        Dim f As Btn_file = Forms.Btn_file
        Using New Dialogs(file)
            Dialogs.WhileShown(f, AddressOf Forms.Form_MEAS.RestoreToolStripMenuItem.PerformClick,
                       Sub()
                           ' choose runs after the file is selected and before Restore is clicked,
                           ' so the check boxes it sees and changes reflect the sections of that
                           ' file.
                           f.Button1.PerformClick()
                           If choose IsNot Nothing Then choose(f)
                           f.Btn_restore.PerformClick()
                       End Sub)
        End Using
    End Sub

    <Fact>
    Public Sub BackupWritesTheChosenGroups_AndRestoreReturnsTheInstrumentToThem()
        ' Every message box is answered with OK and its text recorded, so the tests can check
        ' which messages appeared.
        Using inst As New InstrumentPort("SM7110"), boxes As New MessageBoxes(DialogResult.OK)
            Connect(inst)
            Try
                ' Each setting is moved away from its initial value. The comparator limit is set
                ' in mode A because it is held per measurement mode, and mode R is restored
                ' afterwards. KEY:BEEP and IO:GOL are not held in a panel. Panel 2 is saved and
                ' named last, so it holds all of these values.
                Send(":SPEE SLOW", ":VOLT 250", ":DISP:MODE SEQ", ":MEAS:DIG 5", ":COMP:BEEP HI,TYPE2,3", ":MEAS:MODE A",
                     ":COMP:LIM 1E-6,1E-9", ":MEAS:MODE R", ":SEQ:TIME 3,5,10,2,4", ":SWE:LIST:DATA 2,150", ":KEY:BEEP OFF",
                     ":IO:GOL INVERT", ":PANEL:SAVE 2", ":PAN:NAME 2,""P2""")
                Dim first As String = Path.Combine(inst.Folder, "first.bak")
                ' The offered name joins the identity fields with underscores and adds today's
                ' date.
                Assert.Equal("BRILAVEL_SM7110_123456789_V2.20_" & Date.Now.ToString("yyyy-MM-dd"), Backup(first))
                Dim lines() As String = File.ReadAllLines(first)
                Assert.Equal("#BRILAVEL,SM7110,123456789,V2.20", lines(0))
                ' Only panel 2 has been saved, so exactly one panel section is written. Each
                ' section header ends with 40 dashes.
                Assert.Equal({"#[PANEL]02", "#[COMP]", "#[Sweep]", "#[Basic]", "#[MEAS]", "#[Sequence]", "#[C.CHK]", "#[ELEC]", "#[SYS]", "#[I/O]"}.Select(Function(s) s & Dashes),
                             lines.Where(Function(l) l.StartsWith("#[")))
                ' Commands are written with their full keywords and long choice forms. For
                ' example, ":SPEE SLOW" becomes ":SPEED SLOW" and SEQ becomes SEQUENCE.
                Assert.Subset(New HashSet(Of String)(lines), New HashSet(Of String) From {":SPEED SLOW", ":DISPLAY:MODE SEQUENCE", ":SWEEP:LIST:DATA 2,150", ":PANEL:NAME 2,""P2"""})

                ' Every setting is changed again and panel 2 is saved and renamed over, so only
                ' the restore can bring back the backed-up values.
                Send(":SPEE FAST", ":VOLT 700", ":DISP:MODE NORM", ":MEAS:DIG 3", ":COMP:BEEP HI,OFF,1", ":MEAS:MODE A", ":COMP:LIM OFF,OFF",
                     ":MEAS:MODE R", ":SEQ:TIME 3,0,1,1,0", ":SWE:LIST:DATA 2,0", ":KEY:BEEP ON", ":IO:GOL NORMAL", ":PANEL:SAVE 2", ":PAN:NAME 2,""X""")
                Restore(first)
                Assert.Equal(SMSampleApplication.My.Resources.InfoRestoreEnd, boxes.Texts.Last())
                ' The voltage box shows 250 after the restore, so the window has reread the
                ' settings from the instrument.
                Assert.Equal(250D, Forms.Form_MEAS.Nud_Volt.Value)
                ' A backup now reads what the first one read.
                Dim second As String = Path.Combine(inst.Folder, "second.bak")
                Backup(second)
                ' A second backup must match the first line for line, including the identity line
                ' and every panel, so the restore lost nothing.
                Assert.Equal(lines, File.ReadAllLines(second))
            Finally
                Disconnect()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub Restore_RefusesAnotherModelsFileOrOneWithoutTheIdentityLine_AndSendsNothing()
        Using inst As New InstrumentPort("SM7420"), boxes As New MessageBoxes(DialogResult.OK)
            Connect(inst)
            Try
                Dim file As String = Path.Combine(inst.Folder, "x.bak")
                ' Three files are refused: one with another model's identity, one whose first line
                ' is a command, and one with an identity line that has no fields. Each gives the
                ' backup-file error and never the end message. Speed stays at its initial MED, so
                ' nothing was sent.
                For Each first As String In {"#BRILAVEL,SM7110,123456789,V2.20", ":SPEED FAST", "#BRILAVEL"}
                    IO.File.WriteAllLines(file, {first, "#[Basic]" & Dashes, ":SPEED FAST"})
                    boxes.Texts.Clear()
                    Restore(file)
                    Assert.Contains(SMSampleApplication.My.Resources.ErrBackupfile, boxes.Texts)
                    Assert.DoesNotContain(SMSampleApplication.My.Resources.InfoRestoreEnd, boxes.Texts)
                    Assert.Equal("MED", Query(":SPEE?"))
                Next
                ' The same content under this model's identity is accepted.
                IO.File.WriteAllLines(file, {"#BRILAVEL,SM7420,123456789,V2.20", "#[Basic]" & Dashes, ":SPEED FAST"})
                Restore(file)
                Assert.Equal("FAST", Query(":SPEE?"))

                ' Panels without Basic, then another model's file in the same window: the refused file
                ' re-applies none of the settings the first restore kept aside.
                Dim other As String = Path.Combine(inst.Folder, "other.bak")
                IO.File.WriteAllLines(file, {"#BRILAVEL,SM7420,123456789,V2.20", "#[PANEL]01" & Dashes, ":PANEL:SAVE 1", "#[Basic]" & Dashes, ":SPEED FAST"})
                IO.File.WriteAllLines(other, {"#BRILAVEL,SM7110,123456789,V2.20", "#[PANEL]01" & Dashes, ":PANEL:SAVE 1", "#[Basic]" & Dashes, ":SPEED FAST"})
                Dim f As Btn_file = Forms.Btn_file
                ' The file dialog answers with file on the first opening and with other on the
                ' second. On the second pass, the other model's file is refused. Speed then stays
                ' at the SLOW set just before it, so the FAST line from the first file was never
                ' sent.
                Using New Dialogs(file, other)
                    Dialogs.WhileShown(f, AddressOf Forms.Form_MEAS.RestoreToolStripMenuItem.PerformClick,
                                       Sub()
                                           For Each speed As String In {"MED", "SLOW"}
                                               f.Button1.PerformClick()
                                               f.Cbx_Basic.Checked = False
                                               Send(":SPEE " & speed)
                                               f.Btn_restore.PerformClick()
                                           Next
                                       End Sub)
                End Using
                Assert.Equal("SLOW", Query(":SPEE?"))
            Finally
                Disconnect()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub Restore_SendsOnlyTheCheckedSections_AndDropsWhatTheFlagsOrTheSweepStateExclude()
        Using inst As New InstrumentPort("SM7110"), boxes As New MessageBoxes(DialogResult.OK)
            Connect(inst)
            Try
                ' The option flags are set directly instead of by the version check. Sweep lines
                ' are allowed, while the range auto time-out and GO logic lines are dropped.
                Forms.Form_Backup.Flag_Sweep = True
                Forms.Form_Backup.Flag_RangeAutoTimeout = False
                Forms.Form_Backup.Flag_GOLogic = False
                Dim file As String = Path.Combine(inst.Folder, "x.bak")
                ' The file mixes lines that must be sent with lines that must be dropped. It has
                ' two display modes, flagged commands, and a section named #[NEW] that the dialog
                ' does not know.
                IO.File.WriteAllLines(file, {"#BRILAVEL,SM7110,123456789,V2.20",
                    "#[Sweep]" & Dashes, ":SWEEP:STATE OFF", ":SWEEP:TIME:STEP 5", "#AUTO SET(:SWEEP:AUTOLIST:STEP 100,100,10)", ":SWEEP:REVERSE ON",
                    "#[Basic]" & Dashes, ":SPEED FAST", ":DISPLAY:MODE SEQUENCE", ":DISPLAY:MODE SWPLIST",
                    "#[MEAS]" & Dashes, ":MEASURE:DIGIT 6", ":RANGE:AUTO:TIMEOUT ON",
                    "#[SYS]" & Dashes, ":KEY:BEEP OFF",
                    "#[I/O]" & Dashes, ":IO:GOLOGIC INVERT", ":IO:EDGE ON",
                    "#[NEW]" & Dashes, ":AVERAGE HOLD"})
                boxes.Texts.Clear()
                Restore(file, Sub(f)
                                  ' The five sections present in the file start checked, and the
                                  ' absent Panel, Sequence and Comp boxes are disabled. Unchecking
                                  ' Sys keeps KEY:BEEP from being sent.
                                  Assert.Equal({True, True, True, True, True, False, False, False},
                                               {f.Cbx_Sweep.Checked, f.Cbx_Basic.Checked, f.Cbx_Meas.Checked, f.Cbx_Sys.Checked, f.Cbx_Io.Checked,
                                                f.Cbx_Panel.Enabled, f.Cbx_Sequence.Enabled, f.Cbx_Comp.Enabled})
                                  f.Cbx_Sys.Checked = False
                              End Sub)
                ' Basic and Sweep without Sequence: the second question.
                Assert.StartsWith(SMSampleApplication.My.Resources.InfoRestoreCheck2, boxes.Texts(1))
                ' Key beep stays ON because Sys was unchecked, and the GO logic and auto time-out
                ' keep their initial values because their flags are off. Average stays OFF because
                ' the #[NEW] section is not sent. The display mode reads SEQUENCE rather than
                ' SWPLIST, the second mode in the file.
                Assert.Equal({"5", "OFF", "FAST", "SEQUENCE", "6", "OFF", "ON", "NORMAL", "ON", "OFF"},
                             {":SWE:TIME:STEP?", ":SWE:REV?", ":SPEE?", ":DISP:MODE?", ":MEAS:DIG?", ":RANG:AUTO:TIM?", ":KEY:BEEP?", ":IO:GOL?", ":IO:EDGE?", ":AVER?"}.Select(AddressOf Query))
            Finally
                Disconnect()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub VersionCheck_SetsTheOptionFlagsByModelAndFirmwareVersion()
        ' model, version, GO logic, range auto time-out, sweep
        Dim cases = {Tuple.Create(Variable._MODEL.SM7110, "V1.03", False, False, False),
                     Tuple.Create(Variable._MODEL.SM7110, "V1.04", True, False, False),
                     Tuple.Create(Variable._MODEL.SM7120, "V1.05", True, True, False),
                     Tuple.Create(Variable._MODEL.SM7110, "V1.10", True, True, True),
                     Tuple.Create(Variable._MODEL.SM7110, "V2.00", True, True, False),
                     Tuple.Create(Variable._MODEL.SM7110, "V2.10", True, True, True),
                     Tuple.Create(Variable._MODEL.SM7110, "V7.00", True, True, False),
                     Tuple.Create(Variable._MODEL.SM7110, "V8.00", True, False, False),
                     Tuple.Create(Variable._MODEL.SM7110, "V9.10", False, False, False),
                     Tuple.Create(Variable._MODEL.SM7110, "V9.50", True, False, False),
                     Tuple.Create(Variable._MODEL.SM7110, "Vx.xx", False, False, False),
                     Tuple.Create(Variable._MODEL.SM7420, "V1.01", False, False, False),
                     Tuple.Create(Variable._MODEL.SM7420, "V2.20", True, False, False)}
        ' One dialog is reused for every case, so VersionCheck must set all three flags on each
        ' call rather than keep earlier ones.
        Using f As New Form_Backup()
            For Each c In cases
                Variable.Model = c.Item1
                Variable.VersionMain = c.Item2
                f.VersionCheck()
                ' On failure, the message names the model and version of the failing case.
                Assert.True({c.Item3, c.Item4, c.Item5}.SequenceEqual({f.Flag_GOLogic, f.Flag_RangeAutoTimeout, f.Flag_Sweep}), c.Item1.ToString() & " " & c.Item2)
            Next
        End Using
    End Sub

End Class
