Imports System.Data
Imports Res = SMSampleApplication.My.Resources.Resources

''' <summary>
''' Timer and Enter-key measurements and their CSV output, the Excel output's error path:
''' Form_MEAS connected over RS-232C to an instrument stand-in, driven through its buttons.
''' </summary>
Public Class MeasurementTests

    Public Sub New()
        Variable.defaultlang = "en-US"
    End Sub

    <Fact>
    Public Sub TimerRunWritesTheCsvDrawsAndPutsTriggerAndSweepBack()
        ' Current mode (index 1) at 500 V, sequence on with a 0.1 s measurement time, sweep turned
        ' on, and three timer readings 50 ms apart.
        Measure("SM7110", Sub(f, boxes, csv)
                              f.Cbx_mode.SelectedIndex = 1
                              f.Nud_Volt.Value = 500
                              f.Cbx_Sequence.SelectedIndex = 1
                              f.Nud_Charge.Value = 0
                              f.Nud_Measurement.Value = 0.1D
                              f.SetSweep(1)
                              f.Rbtn_Timer.Checked = True
                              f.Nud_Interval.Value = 50
                              f.Nud_Number_meas.Value = 3
                              f.Btn_Start.PerformClick()

                              ' The file is read only once three data rows follow the header. The
                              ' header block has a fixed layout: model, serial number and version,
                              ' a blank line, the application version, the date at index 6, and
                              ' the settings from index 9.
                              Dim lines() As String = CsvLines(csv, 3)
                              Assert.Equal({"MODEL,SM7110", "Serial NO.,123456789", "Ver,V2.20", ""}, lines.Take(4))
                              Assert.StartsWith("Application Ver,V", lines(4))
                              Assert.Equal("DATE," & Date.Now.ToString("yyyy-MM-dd"), lines(6))
                              Assert.Equal({"Mode,Current,", "Meas. voltage,500,V", "Speed,MED", "Delay time,0,ms"}, lines.Skip(9).Take(4))
                              Assert.Equal({"Average,OFF", "Sequence mode,ON,0", "Discharge1,0,s", "Charge,0,s", "Measurement,0.1,s", "Discharge2,0,s", ""},
                                           lines.Skip(14).Take(7))
                              Assert.Equal("DATE,TIME,Voltage[V],V moni[V],Measurement value[A],Comparator,Contact Check,V Check,Temperature[deg.],Humidity[%rh]", lines(21))
                              Dim amps = lines.Skip(22).Select(Function(l) Num(l.Split(","c)(4))).ToList()
                              Assert.Equal(3, amps.Count)
                              ' The instrument answers 1E+9 (set in Measure), so at 500 V each
                              ' current is 500 / 1E+9 = 5E-7 A within ±0.5%. Three distinct values
                              ' show that each row is a fresh reading, not a repeated one.
                              Assert.All(amps, Sub(a) Assert.InRange(a, 500 / 1.0E+9 * 0.995, 500 / 1.0E+9 * 1.005))
                              Assert.Equal(3, amps.Distinct().Count())

                              Assert.Equal("3", f.Lbl_meascounts.Text)
                              ' The first message is skipped. After it, the only message must be
                              ' the end of measurement.
                              Assert.Equal({Res.EndMeas}, boxes.Texts.Skip(1))
                              ' Column 1 of the chart's first table must hold the same currents as
                              ' the CSV, in the same order.
                              Dim drawn As DataTable = DirectCast(Forms.Form_Chart.Chart1.DataSource, DataSet).Tables(0)
                              Assert.Equal(amps, drawn.Rows.Cast(Of DataRow)().Select(Function(r) CDbl(r(1))))
                              ' After the run, the trigger is back to INTERNAL and the sweep is
                              ' back to ON, the state set by SetSweep(1) before Start.
                              Dim state As String = ""
                              f.GetTrigger(state)
                              Assert.Equal("INTERNAL", state)
                              f.GetSweep(state)
                              Assert.Equal("ON", state)
                          End Sub)
    End Sub

    <Fact>
    Public Sub EachEnterTakesOneReadingAndTheWindowClosesAtN()
        ' Enter-key mode with contact check on and comparator limits 5E+8 (upper) and 1E+8
        ' (lower). The 1E+9 reading is above the upper limit, so each row's comparator must read
        ' HI.
        Measure("SM7110", Sub(f, boxes, csv)
                              f.Nud_Volt.Value = 500
                              f.SetParameter({":CONT:STAT", "ON"})
                              f.SetParameter({":COMP:LIM", "5E+8", "1E+8"})
                              f.Rbtn_Enter_key.Checked = True
                              f.Nud_Number_meas.Value = 3
                              f.Btn_Start.PerformClick()
                              Assert.True(Forms.Form_Enter.Visible)
                              ' The first reading comes from a button click. The next two come
                              ' from Enter key messages.
                              Forms.Form_Enter.Btn_Enter.PerformClick()
                              Assert.Equal("1", f.Lbl_meascounts.Text)
                              For i As Integer = 1 To 2
                                  ' Enter pressed on the window, as the message loop hands the key on.
                                  Dim key As Message = Message.Create(Forms.Form_Enter.Btn_Enter.Handle, &H100, New IntPtr(Keys.Enter), IntPtr.Zero)
                                  ' PreProcessMessage lets the button's key handling take the
                                  ' Enter key without a running message loop.
                                  Forms.Form_Enter.Btn_Enter.PreProcessMessage(key)
                              Next

                              ' After the third reading the Enter window must have closed itself,
                              ' so it is no longer among the open forms.
                              Assert.Equal("3", f.Lbl_meascounts.Text)
                              Assert.DoesNotContain(System.Windows.Forms.Application.OpenForms.Cast(Of Form)(), Function(x) TypeOf x Is Form_Enter)
                              Assert.Equal({Res.EndMeas}, boxes.Texts.Skip(1))
                              ' Only the data rows are kept: every line up to and including the
                              ' DATE,TIME header is dropped.
                              Dim rows = CsvLines(csv, 3).SkipWhile(Function(l) Not l.StartsWith("DATE,TIME")).Skip(1).Select(Function(l) l.Split(","c)).ToList()
                              For Each r In rows
                                  ' Columns in order: set voltage, monitored voltage (499.5–500),
                                  ' measured value (1E+9 ±0.5%), comparator, contact check, V
                                  ' check, temperature, and humidity as an integer.
                                  Assert.Equal("500", r(2))
                                  Assert.InRange(Num(r(3)), 499.5, 500)
                                  Assert.InRange(Num(r(4)), 0.995E+9, 1.005E+9)
                                  Assert.Equal({"HI", "OK", "OFF"}, r.Skip(5).Take(3))
                                  Assert.InRange(Num(r(8)), 23, 23.5)
                                  Assert.InRange(Integer.Parse(r(9)), 45, 47)
                              Next
                          End Sub)
    End Sub

    <Fact>
    Public Sub ExcelOutputFailsWithErrExcelThenAbortMeas()
        ' Excel output is chosen with timer mode. When that output fails, the run must stop before
        ' any reading: ErrExcel then AbortMeas, the loop flag cleared, Start enabled again, a
        ' count of 0, and no CSV file.
        Measure("SM7110", Sub(f, boxes, csv)
                              f.Rbtn_excelnew.Checked = True
                              f.Rbtn_Timer.Checked = True
                              f.Btn_Start.PerformClick()

                              Assert.Equal({Res.ErrExcel, Res.AbortMeas}, boxes.Texts.Skip(1).Take(2))
                              Assert.False(Variable.Meas_Loop)
                              Assert.True(f.Btn_Start.Enabled)
                              Assert.Equal("0", f.Lbl_meascounts.Text)
                              Assert.False(File.Exists(csv))
                          End Sub)
    End Sub

    <Fact>
    Public Sub FourChannelRowsFollowTheHeaderAndJudgeEachChannel()
        ' Four-channel model. Contact check is on for channels 1 and 2, channel 2 has a contact
        ' limit of 99E-12, and only channel 1 has comparator limits.
        Measure("SM7420", Sub(f, boxes, csv)
                              f.SetParameter({":CONT:STAT", "1", "ON"})
                              f.SetParameter({":CONT:STAT", "2", "ON"})
                              f.SetParameter({":CONT:LIM", "2", "99E-12"})
                              f.SetParameter({":COMP:LIM", "1", "5E+8", "1E+8"})
                              f.Rbtn_Timer.Checked = True
                              f.Nud_Interval.Value = 50
                              f.Nud_Number_meas.Value = 2
                              f.Btn_Start.PerformClick()

                              Dim lines() As String = CsvLines(csv, 2)
                              ' Builds the four columns per channel for CH1 to CH4. These sit
                              ' between DATE,TIME and the temperature and humidity columns.
                              Dim header As String = String.Join("", {1, 2, 3, 4}.Select(Function(c) String.Format(
                                  ",Measurement value[ohm](CH{0}),Comparator(CH{0}),Contact Check(CH{0}),Contact Check value(CH{0})", c)))
                              Assert.Contains("DATE,TIME" & header & ",Temperature[deg.],Humidity[%rh]", lines)
                              Dim row() As String = lines.Last().Split(","c)
                              ' 2 leading columns + 4 per channel × 4 channels + 2 trailing
                              ' columns = 20 fields.
                              Assert.Equal(20, row.Length)
                              For c As Integer = 1 To 4
                                  ' The channel c value sits at index 4c−2 and must be 1E+9 ×
                                  ' (0.95 + 0.05c) ±0.5%. For c = 1 that is index 2 at 1.0E+9; for
                                  ' c = 4 it is index 14 at 1.15E+9. The contact value at 4c+1
                                  ' runs from 22.000E-12 (index 5) to 28.000E-12 (index 17).
                                  Dim ohm As Double = Num(row(4 * c - 2))
                                  Assert.InRange(ohm, 1.0E+9 * (0.95 + 0.05 * c) * 0.995, 1.0E+9 * (0.95 + 0.05 * c) * 1.005)
                                  Assert.Equal((20 + 2 * c).ToString() & ".000E-12", row(4 * c + 1))
                              Next
                              ' Channel 1 judges HI with contact OK. Channel 2 has no comparator,
                              ' but its contact check judges NG against its own limit. Channels 3
                              ' and 4 are OFF for both.
                              Assert.Equal({"HI", "OK", "OFF", "NG", "OFF", "OFF", "OFF", "OFF"},
                                           {row(3), row(4), row(7), row(8), row(11), row(12), row(15), row(16)})
                              Assert.InRange(Num(row(18)), 23, 23.5)
                              Assert.InRange(Integer.Parse(row(19)), 45, 47)
                          End Sub)
    End Sub

    ''' <summary>
    ''' Opens the measurement window on an instrument stand-in of the model over RS-232C (CSV
    ''' output), runs body with message boxes answered OK and the save dialog answered with csv,
    ''' then closes the window.
    ''' </summary>
    Friend Shared Sub Measure(ByVal model As String, ByVal body As Action(Of Form_MEAS, MessageBoxes, String))
        ' Every reading of the instrument returns 1E+9, and message boxes are answered OK.
        Using inst As New InstrumentPort(model, "1E+9"), boxes As New MessageBoxes(DialogResult.OK)
            Dim csv As String = Path.Combine(inst.Folder, "run.csv")
            ' The save dialog is answered with the csv path for the whole test.
            Using New Dialogs(csv)
                Forms.Form_Main.Rbtn_RS.Checked = True
                ' Sets the connection flag and opens the serial port, the state a connection from
                ' the main window leaves.
                Variable.flag_Connection = True
                Assert.True(SerialPort_Open(inst.PortName, 9600))
                Try
                    Forms.Form_MEAS.Show()
                    Forms.Form_MEAS.Rbtn_csv.Checked = True
                    body(Forms.Form_MEAS, boxes, csv)
                Finally
                    ' The Finally block closes the window and drops the shared measurement and
                    ' chart windows, so no state carries over into the next test.
                    Forms.Form_MEAS.Close()
                    Forms.Form_MEAS = Nothing
                    Forms.Form_Chart = Nothing
                    SerialPort_Close()
                End Try
            End Using
        End Using
    End Sub

    Private Shared Function Num(ByVal s As String) As Double
        ' Parses with the invariant culture, since the CSV uses '.' for decimals whatever the
        ' thread culture is.
        Return Double.Parse(s, Globalization.CultureInfo.InvariantCulture)
    End Function

    ''' <summary>
    ''' The lines of the CSV file once Output_thread has closed it with the given number of rows
    ''' after the header.
    ''' </summary>
    Friend Shared Function CsvLines(ByVal csv As String, ByVal rows As Integer) As String()
        ' Polls every 20 ms for up to 5 s, because the output is written while the test waits.
        Dim sw As Stopwatch = Stopwatch.StartNew()
        Dim lines() As String = {}
        Do While sw.ElapsedMilliseconds < 5000
            Try
                Dim text As String = File.ReadAllText(csv)
                ' Splitting on CRLF leaves an empty last element after the final line break, which
                ' the next line drops. For example, "a\r\nb\r\n" gives {a, b, ""}, then {a, b}.
                lines = text.Split({vbCrLf}, StringSplitOptions.None)
                lines = lines.Take(lines.Length - 1).ToArray()
                ' The file counts as done only when its last line is finished and the header plus
                ' data lines number rows + 1 (4 lines for 3 rows).
                If text.EndsWith(vbCrLf) AndAlso lines.SkipWhile(Function(l) Not l.StartsWith("DATE,TIME")).Count() = rows + 1 Then
                    Exit Do
                End If
            Catch ex As IOException
            End Try
            Threading.Thread.Sleep(20)
        Loop
        ' After 5 s the last read is returned as it is, so a test fails on its content instead of
        ' hanging.
        Return lines
    End Function

End Class
