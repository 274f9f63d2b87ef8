Imports System.Reflection
Imports Res = SMSampleApplication.My.Resources.Resources

''' <summary>
''' The sweep measurement and the sweep list window, through Form_MEAS and Form_ChartList with the
''' instrument stand-in.
''' </summary>
Public Class SweepTests
    Implements IDisposable

    ''' <summary>
    ''' A fresh folder under the temp path for each test instance; it holds the sweep CSV files and
    ''' the saved list file, and Dispose deletes it with everything in it.
    ''' </summary>
    Private ReadOnly m_Dir As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())

    Public Sub New()
        ' Set before the test opens any window.
        Variable.defaultlang = "en-US"
        Directory.CreateDirectory(m_Dir)
    End Sub

    ''' <summary>
    ''' The settings the windows stored in memory (trigger, counts, list, limit) are dropped.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Global.SMSampleApplication.My.MySettings.Default.Reload()
        Directory.Delete(m_Dir, True)
    End Sub

    <Fact>
    Public Sub SweepStepsUpAndBackForEachRepeat_IntoCsvAndChart()
        Using inst As New InstrumentPort("SM7110", "1E+9"), boxes As New MessageBoxes()
            Dim f As Form_MEAS = Open(inst)
            Try
                ' A 100 to 300 V linear list of 3 points gives 100, 200, 300. Reverse adds 200,
                ' 100 on the way back, so each repeat gives 5 readings and 2 repeats give 10 rows.
                Dim csv As String = Sweep(f, 100, 300, 3, reverse:=True, repeat:=2)
                Assert.Equal({"100", "200", "300", "200", "100", "100", "200", "300", "200", "100"}, Column(csv, 2, 10))
                Assert.All(Column(csv, 4, 10), Sub(v) Assert.InRange(Double.Parse(v), 0.99E+9, 1.01E+9))
                Dim lines() As String = File.ReadAllLines(csv)
                ' Each setting must appear as a whole line of the CSV file, not as part of a line.
                For Each setting In {"Start Voltage,100,V", "Stop Voltage,300,V", "NUM,3", "Interval,LINEAR", "Step Time,0.3,s",
                                     "Meas Delay,0.05,s", "Hold Time,0,s", "Repeat Count,2", "Reverse Act,ON"}
                    Assert.Contains(setting, lines)
                Next
                Assert.Equal(Res.EndMeas, boxes.Texts.Last())
                ' The chart holds the last repeat against voltage: forward 100-300, return 300-100.
                Assert.Equal({"100", "200", "300", "200", "100"}, Forms.Form_Chart.volt_list)
                ' Only non-Nothing entries are counted: three points on the way up (100, 200, 300)
                ' and three on the way down (300, 200, 100).
                Assert.Equal(3, Forms.Form_Chart.meas_chart_up_list.Where(Function(v) v IsNot Nothing).Count())
                Assert.Equal(3, Forms.Form_Chart.meas_chart_down_list.Where(Function(v) v IsNot Nothing).Count())
            Finally
                Close(f)
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' Current rises with the voltage: 100 V (1E-7 A) is below the band 1.35E-7 to 1.65E-7 A, which
    ''' latches; 200 V then crosses the band, which is NG.
    ''' </summary>
    <Fact>
    Public Sub TrgMeas_LimitLatchThenCrossing_TurnsBackAndEndsOrStopsAtOnce()
        Using inst As New InstrumentPort("SM7110", "1E+9"), boxes As New MessageBoxes()
            Dim f As Form_MEAS = Open(inst)
            Try
                ' Index 1 is the current mode. With 1E+9 ohm, 100 V gives 1E-7 A and 200 V gives
                ' 2E-7 A, against a 1.5E-7 limit at 10%.
                f.Cbx_mode.SelectedIndex = 1
                SetLimit("1.5E-7", 10)
                Dim csv As String = Sweep(f, 100, 300, 3, reverse:=True, repeat:=2)
                Assert.Equal({"100", "200", "100"}, Column(csv, 2, 3))
                ' The first box text is skipped; only the limit message and the abort message that
                ' follow it are checked.
                Assert.Equal({Res.Limit_Over, Res.AbortMeas}, boxes.Texts.Skip(1))
                Assert.True(Forms.Form_Chart.Chart1.Series("Limit Over").Enabled)
                Assert.True(Forms.Form_Chart.Chart1.Series("Limit Under").Enabled)

                boxes.Texts.Clear()
                ' Without reverse the sweep stops where the band is crossed, so it stops at 200 V
                ' after two rows.
                csv = Sweep(f, 100, 300, 3, reverse:=False, repeat:=2)
                Assert.Equal({"100", "200"}, Column(csv, 2, 2))
                Assert.Equal({Res.Limit_Over, Res.AbortMeas}, boxes.Texts)

                ' Resistance above the band latches, but never falls below it: the sweep runs through.
                f.Cbx_mode.SelectedIndex = 0
                ' With 5E+8 at 10% the band is 4.5E+8 to 5.5E+8. The 1E+9 readings stay above it
                ' at every point, so the full 5-point run ends normally.
                SetLimit("5E+8", 10)
                boxes.Texts.Clear()
                csv = Sweep(f, 100, 300, 3, reverse:=True, repeat:=1)
                Assert.Equal({"100", "200", "300", "200", "100"}, Column(csv, 2, 5))
                Assert.Equal({Res.EndMeas}, boxes.Texts)
            Finally
                Close(f)
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub Start_EmptyListGivesErrListAndNoRun_ShortStepTimeGivesErrsweep2()
        Using inst As New InstrumentPort("SM7110", "1E+9"), boxes As New MessageBoxes()
            Dim f As Form_MEAS = Open(inst)
            Try
                ' The edit clears the list after AutoSet, so OK accepts an empty list. Start then
                ' shows ErrList, creates no CSV and leaves flag_Start False.
                Dim csv As String = Sweep(f, 100, 300, 3, reverse:=True, repeat:=1, edit:=Sub(l) l.Btn_Clear.PerformClick())
                Assert.Equal(Res.ErrList, boxes.Texts.Last())
                Assert.False(File.Exists(csv))
                Assert.False(Variable.flag_Start)

                ' A step time of 0.15 s is shorter than the 0.2 s measure delay.
                f.Nud_Sweep_MeasDeiay.Value = 0.2D
                f.Nud_Sweep_StepTime.Value = 0.15D
                boxes.Texts.Clear()
                ' The list was cleared above, so AutoSet rebuilds it from the start-stop values
                ' still set in the window.
                f.Btn_List.PerformClick()
                Forms.Form_ChartList.Btn_AutoSet.PerformClick()
                Forms.Form_ChartList.Btn_OK.PerformClick()
                ' The same path is offered again; the first Start wrote no file to it.
                Using dialogs As New Dialogs(csv)
                    f.Btn_Start.PerformClick()
                End Using
                Assert.Single(Column(csv, 2, 1))
                Assert.EndsWith(Res.Errsweep2, boxes.Texts.First())
            Finally
                Close(f)
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub ListWindowBuildsEditsAndKeepsTheList_LimitFillsTheBand()
        Dim l As Form_ChartList = Forms.Form_ChartList
        l.Show()
        l.AutoSetup_Tab.SelectedIndex = 0
        l.RBtn_LINEAR.Checked = True
        l.Nud_Sweep_StartVolt1.Value = 100
        l.Nud_Sweep_StopVolt.Value = 500
        l.Nud_Sweep_NUM1.Value = 5
        l.Btn_AutoSet.PerformClick()
        ' 100 to 500 V in 5 linear points gives a step of 100, and each value is shown with one
        ' decimal.
        Assert.Equal({"100.0", "200.0", "300.0", "400.0", "500.0"}, Values(l))

        ' A blank above each selected row.
        SelectCell(l, 1, 0)
        ' A second cell is added to the selection. Add then puts a blank row above 200.0 (row 1)
        ' and another above 400.0 (row 3).
        l.DataGridViewPlus1.Rows(3).Cells(1).Selected = True
        l.Btn_Add.PerformClick()
        Assert.Equal({"100.0", "", "200.0", "300.0", "", "400.0", "500.0"}, Values(l))
        Assert.Equal({"0001", "0002", "0003", "0004", "0005", "0006", "0007"}, Numbers(l))
        ' Row 3 is now the blank above 400.0. Deleting it leaves 6 rows, and the numbers are
        ' written again as 0001 to 0006.
        SelectCell(l, 3, 1)
        l.Btn_Delete.PerformClick()
        Assert.Equal({"100.0", "", "200.0", "", "400.0", "500.0"}, Values(l))
        Assert.Equal({"0001", "0002", "0003", "0004", "0005", "0006"}, Numbers(l))
        SelectCell(l, 0, 1)
        ' The grid's key handler is private, so it is called through reflection. Delete on a value
        ' cell empties the cell and keeps the row.
        l.GetType().GetMethod("DataGridViewPlus1_KeyDown", BindingFlags.NonPublic Or BindingFlags.Instance) _
            .Invoke(l, {l.DataGridViewPlus1, New KeyEventArgs(Keys.Delete)})
        Assert.Equal({"", "", "200.0", "", "400.0", "500.0"}, Values(l))
        ' Clear asks for confirmation, which is answered Yes.
        Using boxes As New MessageBoxes(DialogResult.Yes)
            l.Btn_Clear.PerformClick()
        End Using
        Assert.Empty(Values(l))

        ' A limit with a thousands separator, then one in exponent form.
        SetLimit("2,000", 20)
        Assert.Equal(1600D, l.Limit_Under)
        ' 2E-7 at 20% gives a lower bound of 1.6E-7 and an upper bound of 2.4E-7, which is shown
        ' with six decimals and a three-digit exponent.
        SetLimit("2E-7", 20)
        Assert.Equal(1.6E-7D, l.Limit_Under)
        Assert.Equal("2.400000E-007", l.Tbx_Limit_Over.Text)
        ' OK leaves the list window hidden.
        Assert.False(l.Visible)

        ' The list settings outlive the window, as when the measurement window is opened again.
        l.Close()
        ' After Close, the default instance is a new form, so the values checked below come from
        ' the settings and not from the old window's controls.
        Forms.Form_ChartList.Show()
        Assert.Equal(500D, Forms.Form_ChartList.Nud_Sweep_StopVolt.Value)
        Assert.Equal(5D, Forms.Form_ChartList.Nud_Sweep_NUM1.Value)
        Assert.True(Forms.Form_ChartList.Cbx_Limit_ON.Checked)
        Forms.Form_ChartList.Close()
    End Sub

    <Fact>
    Public Sub VoltList_StartStopLogBothWays_StartStepAndItsRangeChecks()
        ' The range checks below run with the model set to SM7110.
        Variable.Model = Variable._MODEL.SM7110
        Dim l As Form_ChartList = Forms.Form_ChartList
        l.Show()
        Try
            l.AutoSetup_Tab.SelectedIndex = 0
            l.Nud_Sweep_NUM1.Value = 4
            l.RBtn_LOG.Checked = True
            l.Nud_Sweep_StartVolt1.Value = 1
            l.Nud_Sweep_StopVolt.Value = 1000
            l.Btn_AutoSet.PerformClick()
            ' A 4-point log sweep from 1 to 1000 multiplies by 10 at each step.
            Assert.Equal({"1.0", "10.0", "100.0", "1000.0"}, Values(l))
            l.Nud_Sweep_StartVolt1.Value = 1000
            l.Nud_Sweep_StopVolt.Value = 1
            l.Btn_AutoSet.PerformClick()
            ' A start above the stop gives the same points in falling order.
            Assert.Equal({"1000.0", "100.0", "10.0", "1.0"}, Values(l))

            l.AutoSetup_Tab.SelectedIndex = 1
            l.Nud_Sweep_StartVolt2.Value = 500
            l.Nud_Sweep_StepVolt.Value = -200
            l.Nud_Sweep_NUM2.Value = 3
            l.Btn_AutoSet.PerformClick()
            ' Start-step mode: 500 V with a step of -200 V over 3 points gives 500, 300, 100.
            Assert.Equal({"500.0", "300.0", "100.0"}, Values(l))
            Using boxes As New MessageBoxes()
                ' With 4 points the list would reach -100 V, which gives ErrVolt_LO. With a +200 V
                ' step it would reach 1100 V, which gives ErrVolt_HI. Each time the list is left
                ' empty.
                l.Nud_Sweep_NUM2.Value = 4
                l.Btn_AutoSet.PerformClick()
                Assert.Empty(Values(l))
                l.Nud_Sweep_StepVolt.Value = 200
                l.Btn_AutoSet.PerformClick()
                Assert.Empty(Values(l))
                Assert.Equal({Res.ErrVolt_LO, Res.ErrVolt_HI}, boxes.Texts)
            End Using
        Finally
            l.Close()
        End Try
    End Sub

    <Fact>
    Public Sub VoltListSet_SkipsBlanks_RefusesTextOutOfRangeAndSinglePoints()
        Variable.Model = Variable._MODEL.SM7110
        Dim l As Form_ChartList = Forms.Form_ChartList
        l.Show()
        Try
            ' Refills the grid with one row per value, each with a blank number cell, and returns
            ' what Volt_List_set decides.
            Dim check = Function(cells() As String) As Boolean
                            l.DataGridViewPlus1.Rows.Clear()
                            For Each c In cells
                                l.DataGridViewPlus1.Rows.Add("", c)
                            Next
                            Return l.Volt_List_set()
                        End Function
            ' The blank row is skipped, and Point keeps the two values as they were typed.
            Assert.True(check({"100", "", "1000"}))
            Assert.Equal({"100", "1000"}, l.Point)
            ' Text that is not a number, 1000.1 and 0.09 are each refused. A list left with a
            ' single value after the blank is skipped is refused too.
            Assert.False(check({"100", "abc"}))
            Assert.False(check({"100", "1000.1"}))
            Assert.False(check({"0.09", "100"}))
            Assert.False(check({"100", ""}))
        Finally
            l.Close()
        End Try
    End Sub

    <Fact>
    Public Sub ListFile_SavedAndLoadedBack_GivesTheSameList()
        Dim l As Form_ChartList = Forms.Form_ChartList
        l.Show()
        Try
            l.AutoSetup_Tab.SelectedIndex = 0
            l.RBtn_LINEAR.Checked = True
            l.Nud_Sweep_StartVolt1.Value = 100
            l.Nud_Sweep_StopVolt.Value = 200
            l.Nud_Sweep_NUM1.Value = 3
            l.Btn_AutoSet.PerformClick()
            ' The typed "125" is saved as it stands, without the ".0" that AutoSet adds.
            l.DataGridViewPlus1.Rows(1).Cells(1).Value = "125"
            Dim list As String = Path.Combine(m_Dir, "list.txt")
            ' The path is queued twice, once for the save dialog and once for the load dialog. The
            ' boxes answer Clear's confirmation and any other box that opens.
            Using dialogs As New Dialogs(list, list), boxes As New MessageBoxes()
                l.Btn_Save.PerformClick()
                l.Btn_Clear.PerformClick()
                l.Btn_Load.PerformClick()
            End Using
            ' Each value is followed by CR LF, the last one included.
            Assert.Equal("100.0" & vbCrLf & "125" & vbCrLf & "200.0" & vbCrLf, File.ReadAllText(list))
            Assert.Equal({"100.0", "125", "200.0"}, Values(l))
            Assert.Equal({"0001", "0002", "0003"}, Numbers(l))
        Finally
            l.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Opens the measurement window on the stand-in over RS-232C, as Form_Main's Connect does.
    ''' </summary>
    Private Function Open(ByVal inst As InstrumentPort) As Form_MEAS
        ' Each step is asserted, so a connection that fails stops the test before the measurement
        ' window is shown.
        Assert.True(SerialPort_Open(inst.PortName, 9600))
        Forms.Form_Main.Rbtn_RS.Checked = True
        Variable.flag_Connection = True
        Assert.True(Forms.Form_MEAS.CheckTerminator())
        Forms.Form_MEAS.Show()
        Return Forms.Form_MEAS
    End Function

    Private Sub Close(ByVal f As Form_MEAS)
        f.Close()
        ' The port is closed only after the window that uses it.
        SerialPort_Close()
    End Sub

    ''' <summary>
    ''' Limit value and percentage in the list window, Limit ON, then OK.
    ''' </summary>
    Private Sub SetLimit(ByVal value As String, ByVal percent As Decimal)
        Dim l As Form_ChartList = Forms.Form_ChartList
        l.Show()
        ' Turning Limit ON off first means that checking it always changes its state, even when an
        ' earlier call left it on.
        l.Cbx_Limit_ON.Checked = False
        l.Tbx_Limit.Text = value
        l.Nud_Limit_Percentage.Value = percent
        l.Cbx_Limit_ON.Checked = True
        l.Btn_OK.PerformClick()
    End Sub

    ''' <summary>
    ''' Builds a start-stop linear list in the list window (then edit, if given) and starts a sweep on
    ''' it with a short step time, the CSV file's path given in the save dialog. Gives that path.
    ''' </summary>
    Private Function Sweep(ByVal f As Form_MEAS, ByVal start As Decimal, ByVal [stop] As Decimal, ByVal points As Decimal,
                           ByVal reverse As Boolean, ByVal repeat As Decimal, Optional ByVal edit As Action(Of Form_ChartList) = Nothing) As String
        f.Sweep_mode.Checked = True
        ' Index 0 is reverse ON, which the CSV records as "Reverse Act,ON".
        f.Cbx_Sweep_ReversAct.SelectedIndex = If(reverse, 0, 1)
        f.Nud_Number_meas.Value = repeat
        ' The 0.3 s step time stays above the 0.05 s measure delay. A step time below the delay
        ' gives Errsweep2, as the empty-list test shows.
        f.Nud_Sweep_StepTime.Value = 0.3D
        f.Nud_Sweep_MeasDeiay.Value = 0.05D
        f.Nud_Sweep_HoldDelay.Value = 0D
        f.Btn_List.PerformClick()
        Dim l As Form_ChartList = Forms.Form_ChartList
        l.AutoSetup_Tab.SelectedIndex = 0
        l.RBtn_LINEAR.Checked = True
        l.Nud_Sweep_StartVolt1.Value = start
        l.Nud_Sweep_StopVolt.Value = [stop]
        l.Nud_Sweep_NUM1.Value = points
        l.Btn_AutoSet.PerformClick()
        If edit IsNot Nothing Then edit(l)
        l.Btn_OK.PerformClick()
        ' A random name gives each sweep in a test its own file, so Column never reads rows from
        ' an earlier run.
        Dim csv As String = Path.Combine(m_Dir, Path.GetRandomFileName() & ".csv")
        ' The save dialog is answered with csv only while Start's click runs. Once the click
        ' returns, the Dialogs timer is disposed.
        Using dialogs As New Dialogs(csv)
            f.Btn_Start.PerformClick()
        End Using
        Return csv
    End Function

    ''' <summary>
    ''' One column of the CSV file's reading rows, once Output_thread has closed the file with that
    ''' many rows (the rows reach the file when it is closed).
    ''' </summary>
    Private Function Column(ByVal csv As String, ByVal index As Integer, ByVal rows As Integer) As String()
        Dim sw As Stopwatch = Stopwatch.StartNew()
        Dim found() As String
        Do
            ' Everything up to and including the "DATE,TIME" header is skipped, so only reading
            ' rows remain. A file that does not exist yet counts as no rows.
            found = If(File.Exists(csv), File.ReadAllLines(csv), {}).SkipWhile(Function(s) Not s.StartsWith("DATE,TIME")).Skip(1).ToArray()
            ' The loop gives up after 5 s and returns what it has, so a short run fails on the
            ' assertion's count rather than hanging.
            If found.Length >= rows OrElse sw.ElapsedMilliseconds > 5000 Then Exit Do
            Threading.Thread.Sleep(50)
        Loop
        ' Fields are split on plain commas, so index 2 of a row "date,time,200,..." is "200".
        Return found.Select(Function(s) s.Split(","c)(index)).ToArray()
    End Function

    ''' <summary>
    ''' The list's voltages as the grid shows them, a cell without a value as "".
    ''' </summary>
    Private Function Values(ByVal l As Form_ChartList) As String()
        ' The grid's blank new row is left out, and a cell whose value is Nothing becomes "".
        ' Column 1 holds the voltage and column 0 the row number.
        Return l.DataGridViewPlus1.Rows.Cast(Of DataGridViewRow)().Where(Function(r) Not r.IsNewRow).Select(Function(r) CStr(If(r.Cells(1).Value, ""))).ToArray()
    End Function

    Private Function Numbers(ByVal l As Form_ChartList) As String()
        Return l.DataGridViewPlus1.Rows.Cast(Of DataGridViewRow)().Where(Function(r) Not r.IsNewRow).Select(Function(r) CStr(r.Cells(0).Value)).ToArray()
    End Function

    Private Sub SelectCell(ByVal l As Form_ChartList, ByVal row As Integer, ByVal col As Integer)
        ' Clearing the selection first means only the given cell is selected when this returns,
        ' until a caller adds more.
        l.DataGridViewPlus1.ClearSelection()
        l.DataGridViewPlus1.CurrentCell = l.DataGridViewPlus1.Rows(row).Cells(col)
        l.DataGridViewPlus1.Rows(row).Cells(col).Selected = True
    End Sub

End Class
