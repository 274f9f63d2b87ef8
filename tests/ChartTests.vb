Imports System.Data
Imports System.Drawing
Imports System.Windows.Forms.DataVisualization.Charting
Imports Res = SMSampleApplication.My.Resources.Resources

''' <summary>
''' The chart window and its graph settings through Form_Chart and Form_ChartSet; the window with a
''' timer run of Form_MEAS on the instrument stand-in.
''' </summary>
Public Class ChartTests
    Implements IDisposable

    ''' <summary>
    ''' Shared default settings instance: Start overwrites every property with its declared default,
    ''' and Dispose reloads it so in-memory changes made by one test do not carry into the next.
    ''' </summary>
    Private Shared ReadOnly Settings As SMSampleApplication.My.MySettings = SMSampleApplication.My.MySettings.Default

    Public Sub New()
        ' Every test starts with the language set to en-US, because the assertions compare with
        ' English texts such as "No drawing" and "Measured Value(CH2)".
        Variable.defaultlang = "en-US"
    End Sub

    ''' <summary>Drops the choices a test made, as a program that never saved them.</summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Reload rereads the persisted values and drops whatever a test changed in memory without
        ' saving.
        Settings.Reload()
        ' The model and both run flags go back to their idle values, so a test that failed mid-run
        ' does not leave a later test thinking a measurement is under way.
        Variable.Model = Variable._MODEL.OHTER
        Variable.Meas_Loop = False
        Variable.flag_Start = False
    End Sub

    ''' <summary>
    ''' Keeps the message loop turning for up to ms milliseconds, or until the until function
    ''' returns True. The function is checked before each pass, with 10 ms of sleep between DoEvents
    ''' calls, so Pump(300) makes roughly 30 passes.
    ''' </summary>
    Private Shared Sub Pump(ByVal ms As Integer, Optional ByVal until As Func(Of Boolean) = Nothing)
        Dim sw As Stopwatch = Stopwatch.StartNew()
        Do While sw.ElapsedMilliseconds < ms AndAlso (until Is Nothing OrElse Not until())
            System.Windows.Forms.Application.DoEvents()
            Threading.Thread.Sleep(10)
        Loop
    End Sub

    Private Shared Function Rows() As DataRowCollection
        ' The caller must make sure a data source is set, since a chart with none gives Nothing
        ' here and Tables then fails; the drawn helper below checks for this first.
        Return DirectCast(Forms.Form_Chart.Chart1.DataSource, DataSet).Tables(0).Rows
    End Function

    ''' <summary>
    ''' A first start of the program's chart side: the default settings (not what another test saved),
    ''' no windows, no run.
    ''' </summary>
    Private Shared Sub Start(ByVal model As Integer)
        For Each p As System.Configuration.SettingsProperty In Settings.Properties
            ' Each property's default is kept as a string and converted with the invariant
            ' culture, so numbers parse the same way whatever the machine's culture. Nothing here
            ' saves the result.
            Settings(p.Name) = ComponentModel.TypeDescriptor.GetConverter(p.PropertyType).ConvertFromInvariantString(CStr(p.DefaultValue))
        Next
        ' Setting each form to Nothing makes the next read create a new one. The Rbtn_Timer access
        ' below relies on this to get a fresh measurement window.
        Forms.Form_Chart = Nothing
        Forms.Form_ChartSet = Nothing
        Forms.Form_MEAS = Nothing
        Variable.Model = model
        Variable.Meas_Loop = False
        Variable.flag_Start = False
        ' Timer mode is chosen on the new measurement window, so the run measures at the interval
        ' the test sets.
        Forms.Form_MEAS.Rbtn_Timer.Checked = True
    End Sub

    <Fact>
    Public Sub TimerRunDrawsLive_StopFreezes_StartResumes_AutoScale_SaveImage()
        Start(Variable._MODEL.SM7110)
        MeasurementTests.Measure("SM7110", Sub(f, boxes, csv)
            ' 200 readings at a 100 ms interval is long enough for every stage below to happen
            ' before the run would end by itself; the readings check further down expects fewer
            ' than 200.
            f.Nud_Interval.Value = 100
            f.Nud_Number_meas.Value = 200
            ' What the user does while the run goes on, read on each tick: the chart's Stop once two
            ' readings of the run are drawn (not the preview's ten), its Start three readings later,
            ' the run's Stop once drawing resumed, between readings (a click during a reading's wait
            ' for its reply would send Stop's own queries while that reply is due).
            Dim c As Form_Chart = Forms.Form_Chart
            ' stage steps 0 → 1 → 2 → 3: waiting to stop the chart, chart stopped, chart
            ' restarted, run stopped. stoppedAt holds the reading count when the chart stopped,
            ' and frozen holds the row count just before it restarted.
            Dim stage As Integer = 0, stoppedAt As Integer, frozen As Integer, frozenText As String = ""
            ' Counts zero while the chart has no data source yet, because Rows would fail then.
            Dim drawn = Function() If(c.Chart1.DataSource Is Nothing, 0, Rows().Count)
            Using clicks As New Timer With {.Interval = 50}
                AddHandler clicks.Tick, Sub()
                                            Dim n As Integer = CInt(f.Lbl_meascounts.Text)
                                            ' The upper bound drawn() <= n + 1 shows the rows
                                            ' belong to this run and not to the preview. At n = 2,
                                            ' the preview's ten rows would give 10 > 3, so no
                                            ' click happens.
                                            If stage = 0 AndAlso n >= 2 AndAlso drawn() >= 2 AndAlso drawn() <= n + 1 Then
                                                c.Btn_stop.PerformClick()
                                                stoppedAt = n
                                                stage = 1
                                            ElseIf stage = 1 AndAlso n >= stoppedAt + 3 Then
                                                ' The row count and label are read before Start is
                                                ' clicked, so they show the chart while it was
                                                ' stopped. Three readings arrived meanwhile, so a
                                                ' drawing that did not freeze would exceed stoppedAt
                                                ' + 1.
                                                frozen = drawn()
                                                frozenText = c.Lbl_DrawingTime.Text
                                                c.Btn_Start.PerformClick()
                                                stage = 2
                                            ElseIf stage = 2 AndAlso drawn() > stoppedAt + 3 AndAlso Not Variable.flag_measure Then
                                                stage = 3
                                                f.Btn_Stop.PerformClick()
                                            End If
                                        End Sub
                ' The timer has to be running before the click, because its ticks must fire while
                ' the run is still going. The assertions after the Using expect the run to be over
                ' by the time the Start click returns.
                clicks.Start()
                f.Btn_Start.PerformClick()
            End Using
            Assert.Equal(3, stage)
            ' Frozen at some count between the first two run rows and one past the reading count
            ' at the stop, so rows stopped growing while the chart was stopped.
            Assert.InRange(frozen, 2, stoppedAt + 1)
            Assert.Equal("No drawing", frozenText)
            ' Stopped by hand after readings: the end message.
            Assert.Equal({Res.EndMeas}, boxes.Texts.Skip(1))
            Dim readings As Integer = CInt(f.Lbl_meascounts.Text)
            ' At least stoppedAt + 4, because stage 2 needed more than stoppedAt + 3 rows; at most
            ' 199, because the run was stopped by hand.
            Assert.InRange(readings, stoppedAt + 4, 199)
            ' Data lines start after the line beginning "DATE,TIME". The fifth field (index 4) of
            ' each is parsed with the invariant culture, so the chart's second column must hold
            ' the same values in the same order.
            Dim values = MeasurementTests.CsvLines(csv, readings).SkipWhile(Function(l) Not l.StartsWith("DATE,TIME")).Skip(1) _
                .Select(Function(l) Double.Parse(l.Split(","c)(4), Globalization.CultureInfo.InvariantCulture))
            Assert.Equal(values, Rows().Cast(Of DataRow)().Select(Function(r) CDbl(r(1))))

            ' Choosing index 1 of both range boxes and redrawing gives a fixed X maximum, so the
            ' AutoScale check below starts from a set range.
            Forms.Form_ChartSet.Cbx_X_MAXMIN.SelectedIndex = 1
            Forms.Form_ChartSet.Cbx_Y_MAXMIN.SelectedIndex = 1
            c.chart()
            Assert.False(Double.IsNaN(c.Chart1.ChartAreas(0).AxisX.Maximum))
            ' AutoScale puts both axes back to automatic, which the chart shows as NaN for minimum
            ' and maximum.
            c.Btn_AutoScale.PerformClick()
            For Each axis As Axis In {c.Chart1.ChartAreas(0).AxisX, c.Chart1.ChartAreas(0).AxisY}
                Assert.True(Double.IsNaN(axis.Minimum) AndAlso Double.IsNaN(axis.Maximum))
            Next

            Dim image As String = Path.ChangeExtension(csv, ".png")
            ' The save dialog is answered with the .png path next to the CSV file and filter index
            ' 4. The format check below confirms that a PNG file was written.
            Using New Dialogs(image) With {.FilterIndex = 4}
                c.Btn_Save.PerformClick()
            End Using
            Using saved As New Bitmap(image)
                Assert.Equal(Imaging.ImageFormat.Png.Guid, saved.RawFormat.Guid)
            End Using
            ' Saving added no message box: only the end message of the run is there.
            Assert.Single(boxes.Texts.Skip(1))
        End Sub)
    End Sub

    <Fact>
    Public Sub GraphSetOkRedrawsScaleRangeColourLineTypeAndVisibility_AndTheyStayAfterARestart()
        ' boxes and dialogs record what would have been shown, so the test runs without anyone at
        ' the screen.
        Using boxes As New MessageBoxes(), dialogs As New Dialogs()
            Start(Variable._MODEL.SM7420)
            Forms.Form_Chart.Show()
            For i As Integer = 0 To 19
                ' Twenty points for each of the four channels, at x = 0 to 19, give the redraw
                ' something to apply the settings to.
                Forms.Form_Chart.ChartDataManager_4ch({"1E+9", "2E+9", "3E+9", "4E+9"}, i)
            Next
            Dim s As Form_ChartSet = Forms.Form_ChartSet
            Dim closedByOk As Boolean = False
            ' The expected state after OK: logarithmic Y axis on automatic range, linear X axis
            ' fixed to 5–15, channel 2 drawn magenta and dotted, channel 3 hidden. Colours are
            ' compared as ARGB values because Color equality also compares how a colour was named.
            Dim check As Action = Sub()
                                      Dim chart As Chart = Forms.Form_Chart.Chart1
                                      Assert.True(chart.ChartAreas(0).AxisY.IsLogarithmic)
                                      Assert.False(chart.ChartAreas(0).AxisX.IsLogarithmic)
                                      Assert.Equal({5.0, 15.0}, {chart.ChartAreas(0).AxisX.Minimum, chart.ChartAreas(0).AxisX.Maximum})
                                      Assert.True(Double.IsNaN(chart.ChartAreas(0).AxisY.Minimum))
                                      Assert.Equal(Color.Magenta.ToArgb(), chart.Series("Measured Value(CH2)").Color.ToArgb())
                                      Assert.Equal(ChartDashStyle.Dot, chart.Series("Measured Value(CH2)").BorderDashStyle)
                                      Assert.Equal({True, True, False, True}, _
                                                   {1, 2, 3, 4}.Select(Function(k) chart.Series("Measured Value(CH" & k & ")").Enabled).ToArray())
                                  End Sub
            Dialogs.WhileShown(s, AddressOf Forms.Form_Chart.GraphSetToolStripMenuItem.PerformClick,
                       Sub()
                           s.Cbx_Y_scale.SelectedIndex = 1
                           s.Cbx_X_MAXMIN.SelectedIndex = 1
                           s.Text_X_MIN.Text = "5"
                           s.Text_X_MAX.Text = "15"
                           ' The colour dialog's Color is set before the channel 2 colour button
                           ' is pressed, so the dialog hands back magenta.
                           s.ColorDialog.Color = Color.Magenta
                           s.Btn_Y2_color.PerformClick()
                           ' Line type index 4 is what the check expects as ChartDashStyle.Dot.
                           s.Cbx_Y2_LineType.SelectedIndex = 4
                           s.Cbx_Y3_Enable.Checked = False
                           s.Btn_OK.PerformClick()
                           ' Visible is read straight after OK, so closedByOk shows that OK both
                           ' accepted the input and closed the window.
                           closedByOk = Not s.Visible
                       End Sub)
            Assert.True(closedByOk)
            check()

            ' A restart: a new chart window restores the saved choices and draws with them.
            Forms.Form_Chart = Nothing
            Forms.Form_ChartSet = Nothing
            Forms.Form_Chart.Show()
            Forms.Form_Chart.ChartDataManager_4ch({"1E+9", "2E+9", "3E+9", "4E+9"}, 0)
            Forms.Form_Chart.chart()
            check()
            ' Neither the OK nor the rebuilt chart showed any message.
            Assert.Empty(boxes.Texts)
            Forms.Form_Chart = Nothing
        End Using
    End Sub

    ''' <summary>
    ''' Each refused OK shows its own message and leaves the dialog open with the input; the next
    ''' OK starts with no error left over, so the corrected input is applied.
    ''' </summary>
    <Fact>
    Public Sub GraphSetOk_RefusesNonNumericMinAboveMaxAndZeroOnLog_ThenAppliesTheCorrection()
        Using boxes As New MessageBoxes()
            Start(Variable._MODEL.SM7110)
            Forms.Form_Chart.Show()
            Forms.Form_Chart.ChartDataManager("1E+9", 0)
            Dim s As Form_ChartSet = Forms.Form_ChartSet
            Dim openAfter As New List(Of Boolean)
            Dialogs.WhileShown(s, AddressOf Forms.Form_Chart.GraphSetToolStripMenuItem.PerformClick,
                       Sub()
                           ' Each OK below meets one fault: a non-numeric X maximum, then a
                           ' minimum above the maximum, then a zero minimum on a logarithmic Y
                           ' axis. Only the fourth input is valid.
                           s.Cbx_X_MAXMIN.SelectedIndex = 1
                           s.Text_X_MIN.Text = "5"
                           s.Text_X_MAX.Text = "abc"
                           s.Btn_OK.PerformClick()
                           ' Visible is recorded after each OK so that each refusal can be checked
                           ' to leave the window open.
                           openAfter.Add(s.Visible)
                           s.Text_X_MIN.Text = "15"
                           s.Text_X_MAX.Text = "5"
                           s.Btn_OK.PerformClick()
                           openAfter.Add(s.Visible)
                           s.Text_X_MIN.Text = "5"
                           s.Text_X_MAX.Text = "15"
                           s.Cbx_Y_scale.SelectedIndex = 1
                           s.Cbx_Y_MAXMIN.SelectedIndex = 1
                           s.Text_Y_MIN.Text = "0"
                           s.Text_Y_MAX.Text = "1E+10"
                           s.Btn_OK.PerformClick()
                           openAfter.Add(s.Visible)
                           s.Text_Y_MIN.Text = "1E+8"
                           s.Btn_OK.PerformClick()
                           openAfter.Add(s.Visible)
                       End Sub)
            ' Exactly one message per refused OK, in the order the faults were made; the accepted
            ' OK added none.
            Assert.Equal({Res.ErrX_MAX, Res.Err_MAXMIN, Res.Err_LOG_0}, boxes.Texts)
            Assert.Equal({True, True, True, False}, openAfter)
            Dim area As ChartArea = Forms.Form_Chart.Chart1.ChartAreas(0)
            ' Only the final OK's values reach the axes: X 5–15 and Y from 1E+8 to 1E+10.
            Assert.Equal({5.0, 15.0, 100000000.0, 10000000000.0}, {area.AxisX.Minimum, area.AxisX.Maximum, area.AxisY.Minimum, area.AxisY.Maximum})
            Assert.True(area.AxisY.IsLogarithmic)
            Forms.Form_Chart = Nothing
        End Using
    End Sub

    <Fact>
    Public Sub Skip_GraphMenuShowsThePreviewChart()
        Using boxes As New MessageBoxes()
            ' OHTER is the model with no instrument, as Skip gives.
            Start(Variable._MODEL.OHTER)
            Dim previewRows As Integer = -1
            Dim shown As String() = {}
            Forms.Form_Main.Show()
            ' The checks run while the measurement window opened by Skip is still shown, so the
            ' Graph menu item works on the live window.
            Dialogs.WhileShown(Forms.Form_MEAS, AddressOf Forms.Form_Main.Btn_Skip.PerformClick,
                       Sub()
                           Forms.Form_MEAS.GraphToolStripMenuItem.PerformClick()
                           previewRows = Rows().Count
                           ' columnName_Interval minus its first entry gives the series names;
                           ' only the enabled ones are kept.
                           shown = Forms.Form_Chart.columnName_Interval.Skip(1).Where(Function(n) Forms.Form_Chart.Chart1.Series(n).Enabled).ToArray()
                       End Sub)
            Assert.Equal(10, previewRows)
            Assert.Equal({"Measured Value"}, shown)
            Forms.Form_Main = Nothing
            Forms.Form_Chart = Nothing
        End Using
    End Sub

    <Fact>
    Public Sub ChartDataManager_KeepsTheLatest45001ReadingsInOrder()
        Start(Variable._MODEL.SM7110)
        ' 45002 calls, i = 0 to 45001. With room for 45001 rows, the first reading (i = 0) is
        ' dropped. The first kept row is i = 1, giving (2, 1), so column 0 is i + 1 and column 1
        ' is the value. The last row is i = 45001, giving (45002, 45001).
        For i As Integer = 0 To 45001
            Forms.Form_Chart.ChartDataManager(CStr(i), i)
        Next
        Forms.Form_Chart.chart()
        Assert.Equal(45001, Rows().Count)
        Assert.Equal({2.0, 1.0}, Rows()(0).ItemArray.Take(2).Select(Function(v) CDbl(v)).ToArray())
        Assert.Equal({45002.0, 45001.0}, Rows()(45000).ItemArray.Take(2).Select(Function(v) CDbl(v)).ToArray())
        Forms.Form_Chart = Nothing
    End Sub

    <Fact>
    Public Sub WhileMeasuring_SaveWithDrawingOnAndClosingTheChartAreRefused()
        ' A save dialog is ready with a temporary path in case Save got as far as asking for one.
        Using boxes As New MessageBoxes(), dialogs As New Dialogs(Path.GetTempFileName())
            Start(Variable._MODEL.SM7110)
            Forms.Form_Chart.Show()
            ' flag_Start True makes the chart window behave as though a measurement is running.
            Variable.flag_Start = True
            Try
                Forms.Form_Chart.Btn_Save.PerformClick()
                Forms.Form_Chart.Close()
                ' The pause lets the Close request and its message go through the message loop
                ' before the texts are checked.
                Pump(300)
                Assert.Equal({Res.ErrSave, Res.ErrClose}, boxes.Texts)
                Assert.True(Forms.Form_Chart.Visible)
            Finally
                ' The flag is cleared even if an assertion fails, so the chart window can be
                ' dropped and later tests do not start mid-run.
                Variable.flag_Start = False
            End Try
            Forms.Form_Chart = Nothing
        End Using
    End Sub

End Class
