' Edits a numbered list of sweep voltages in a two-column grid, with the row number in column 0
' and the voltage in column 1, and keeps a limit value with a percentage band around it. The list
' can be generated from start, stop and count (linear or logarithmic) or from start, step and
' count. It can also be loaded from or saved to a shift_jis text file with one value per line, and
' edited by inserting, deleting or blanking rows. Volt_List_set validates the grid and copies its
' non-blank voltages into the public Point array. Sweep and limit settings are stored in and
' restored from My.Settings, and the limit checkbox also toggles the Y3/Y4 line groups on
' Form_ChartSet and redraws Form_Chart.
Option Explicit On

Imports System.Globalization
Imports System.Text
Imports System.IO
Imports System.Windows.Forms.DataVisualization.Charting
Imports System.IO.Ports

Public Class Form_ChartList

    ''' <summary>
    ''' Holds the non-blank column-1 texts in grid order, filled by Volt_List_set; values that
    ''' failed its checks are still included.
    ''' </summary>
    Public Point As String()
    ''' <summary>
    ''' Parsed from Tbx_Limit when the limit checkbox is turned on, and the base from which
    ''' Limit_Calculation derives the band.
    ''' </summary>
    Public Limit As Decimal
    ''' <summary>
    ''' Limit scaled down and up by Nud_Limit_Percentage; with a negative Limit, Limit_Under is the
    ''' larger of the two.
    ''' </summary>
    Public Limit_Under As Decimal
    Public Limit_Over As Decimal

    Private Sub Form_ChartList_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Icon = My.Resources.SM

        'Valtage List
        If (Model = _MODEL.SM7110) Then
            ' SM7110 caps the sweep voltages at 1000 and lets the step run from -1000 to 1000;
            ' every other model gets 2000.
            Nud_Sweep_StartVolt1.Maximum = 1000
            Nud_Sweep_StartVolt2.Maximum = 1000
            Nud_Sweep_StepVolt.Minimum = -1000
            Nud_Sweep_StopVolt.Maximum = 1000
            Nud_Sweep_StepVolt.Maximum = 1000
        ElseIf (Model = _MODEL.SM7120) Then
            Nud_Sweep_StartVolt1.Maximum = 2000
            Nud_Sweep_StartVolt2.Maximum = 2000
            Nud_Sweep_StepVolt.Minimum = -2000
            Nud_Sweep_StopVolt.Maximum = 2000
            Nud_Sweep_StepVolt.Maximum = 2000
        Else
            Nud_Sweep_StartVolt1.Maximum = 2000
            Nud_Sweep_StartVolt2.Maximum = 2000
            Nud_Sweep_StepVolt.Minimum = -2000
            Nud_Sweep_StopVolt.Maximum = 2000
            Nud_Sweep_StepVolt.Maximum = 2000
        End If
        ' The maxima are set before the saved values are restored, since NumericUpDown.Value
        ' rejects values above Maximum.
        Volt_List_Load()
        Volt_Limit_Load()
    End Sub

    Private Sub Btn_AutoSet_Click(sender As System.Object, e As System.EventArgs) Handles Btn_AutoSet.Click
        ' The parameters are stored first, so the settings hold the values that produced the list
        ' now shown.
        Volt_List_Save()
        Volt_List()
    End Sub

    Public Sub Limit_Value()

    End Sub

    Public Sub Volt_List()
        ' The grid is cleared before either generator runs, so a range error in
        ' Volt_List_STARTSTEP leaves it empty rather than holding the previous list.
        DataGridViewPlus1.Rows.Clear()
        'ListStartStop
        If AutoSetup_Tab.SelectedIndex = 0 Then
            ' Tab 0 is start/stop/count; any other tab is start/step/count.
            Volt_List_STARTSTOP()
        Else
            Volt_List_STARTSTEP()
        End If
    End Sub

    ''' <summary>
    ''' Fills the grid with NUM1 points from StartVolt1 to StopVolt, both ends included, each shown
    ''' to one decimal. The step divides by NUM1 - 1, so at least two points are expected.
    ''' </summary>
    Private Sub Volt_List_STARTSTOP()
        Dim st1 As Double
        Dim st2 As Double
        Dim step_st As Double
        Dim volt1 As String
        Dim log_start As Double
        Dim log_stop As Double

        'Linear
        If (RBtn_LINEAR.Checked = True) Then
            ' Both branches compute start + (stop - start) * i / (NUM1 - 1); splitting by
            ' direction only keeps the step positive. Example: start 10, stop 50 and 5 points give
            ' a step of 10 and rows 0001-0005 holding 10.0, 20.0, 30.0, 40.0 and 50.0; start 50,
            ' stop 10 gives the same values in descending order.
            If Nud_Sweep_StartVolt1.Value > Nud_Sweep_StopVolt.Value Then
                st1 = (Nud_Sweep_StartVolt1.Value - Nud_Sweep_StopVolt.Value) / (Nud_Sweep_NUM1.Value - 1)
                For j As Decimal = 0 To Nud_Sweep_NUM1.Value - 1
                    volt1 = (CDbl(Nud_Sweep_StartVolt1.Value) - (st1 * CDbl(j))).ToString("0.0")
                    DataGridViewPlus1.Rows.Add((j + 1).ToString("0000"), volt1)
                Next
            Else
                st2 = (Nud_Sweep_StopVolt.Value - Nud_Sweep_StartVolt1.Value) / (Nud_Sweep_NUM1.Value - 1)
                For i As Decimal = 0 To Nud_Sweep_NUM1.Value - 1
                    volt1 = (CDbl(Nud_Sweep_StartVolt1.Value) + (st2 * CDbl(i))).ToString("0.0")
                    DataGridViewPlus1.Rows.Add((i + 1).ToString("0000"), volt1)
                Next
            End If
        Else
            ' Logarithmic spacing steps evenly between the natural logs and exponentiates back, so
            ' both end values must be positive. Example: start 1, stop 100 and 3 points give a log
            ' step of ln 10 and the values 1.0, 10.0 and 100.0.
            log_start = Math.Log(Nud_Sweep_StartVolt1.Value)
            log_stop = Math.Log(Nud_Sweep_StopVolt.Value)
            If Nud_Sweep_StartVolt1.Value > Nud_Sweep_StopVolt.Value Then
                step_st = (log_start - log_stop) / (Nud_Sweep_NUM1.Value - 1)
                For j As Decimal = 0 To Nud_Sweep_NUM1.Value - 1
                    volt1 = (Math.Exp(log_start - step_st * j)).ToString("0.0")
                    DataGridViewPlus1.Rows.Add((j + 1).ToString("0000"), volt1)
                Next
            Else
                step_st = (log_stop - log_start) / (Nud_Sweep_NUM1.Value - 1)
                For i As Decimal = 0 To Nud_Sweep_NUM1.Value - 1
                    volt1 = (Math.Exp(log_start + step_st * i)).ToString("0.0")
                    DataGridViewPlus1.Rows.Add((i + 1).ToString("0000"), volt1)
                Next
            End If
        End If
    End Sub
    '   内容：Volt_List ListStartStep
    '
    Private Sub Volt_List_STARTSTEP()
        ' Only the last point, start + step * (NUM2 - 1), is range-checked: it must not exceed
        ' StopVolt's Maximum or fall below 0.1. Example: start 100, step -30 and 4 points end at
        ' 10, giving 100.0, 70.0, 40.0 and 10.0; with 5 points the end is -20, so ErrVolt_LO is
        ' shown and no rows are added.
        Dim volt1 As String
        Dim i As Integer
        'リストの上限チェック
        If Nud_Sweep_StopVolt.Maximum < (Nud_Sweep_StartVolt2.Value + (Nud_Sweep_StepVolt.Value * (Nud_Sweep_NUM2.Value - 1))) Then
            MsgBox(My.Resources.ErrVolt_HI, MsgBoxStyle.MsgBoxSetForeground)
            Exit Sub
        End If
        'リストの下限チェック
        If 0.1 > CDbl(Nud_Sweep_StartVolt2.Value + (Nud_Sweep_StepVolt.Value * (Nud_Sweep_NUM2.Value - 1))) Then
            MsgBox(My.Resources.ErrVolt_LO, MsgBoxStyle.MsgBoxSetForeground)
            Exit Sub
        End If
        For i = 0 To CInt(Nud_Sweep_NUM2.Value) - 1
            volt1 = (Nud_Sweep_StartVolt2.Value + Nud_Sweep_StepVolt.Value * i).ToString("0.0")
            DataGridViewPlus1.Rows.Add((i + 1).ToString("0000"), volt1)
        Next i
    End Sub

    ''' <summary>
    ''' Returns False if any non-blank column-1 cell is non-numeric or lies outside 0.1 to
    ''' StartVolt1's Maximum, or if fewer than two non-blank values remain. Blank cells are ignored,
    ''' and Point is rebuilt in every case.
    ''' </summary>
    Public Function Volt_List_set() As Boolean
        Volt_List_set = True

        Dim num = DataGridViewPlus1.RowCount
        Dim get_num As Integer
        Dim num_volt As String = ""
        Dim list As New ArrayList

        For get_num = 0 To num - 1
            If DataGridViewPlus1.Rows(get_num).Cells(1).Value Is Nothing Or Convert.ToString(DataGridViewPlus1.Rows(get_num).Cells(1).Value) = "" Then

            Else
                If IsNumeric(DataGridViewPlus1.Rows(get_num).Cells(1).Value) Then
                    If CDbl(DataGridViewPlus1.Rows(get_num).Cells(1).Value) < 0.1 Or CDbl(DataGridViewPlus1.Rows(get_num).Cells(1).Value) > CDbl(Nud_Sweep_StartVolt1.Maximum) Then
                        Volt_List_set = False
                    End If
                Else
                    Volt_List_set = False
                End If
                ' Each non-blank text is appended with a '/' separator whether it passed or not.
                ' The split below rebuilds the pieces, and the empty ones are dropped. Example:
                ' cells 10.0, blank, abc and 20 give 10.0/abc/20/, so Point holds three items and
                ' the result is False because of abc.
                num_volt += CStr(DataGridViewPlus1.Rows(get_num).Cells(1).Value) & "/"
            End If
        Next
        Point = num_volt.Split("/"c)
        For get_num = 0 To Point.Count - 1
            If Not Point(get_num) = "" Then
                list.Add(Point(get_num))
            End If
        Next
        Array.Clear(Point, 0, Point.Length)
        Point = list.ToArray(GetType(String))
        If Point.Count <= 1 Then
            Volt_List_set = False
        End If
    End Function

    ''' <summary>
    ''' Only the limit settings are stored here, since Btn_AutoSet stores the sweep parameters. The
    ''' form is hidden, not closed.
    ''' </summary>
    Private Sub Btn_OK_Click(sender As System.Object, e As System.EventArgs) Handles Btn_OK.Click
        Volt_Limit_Save()
        Visible = False
    End Sub

    'CellValueChanged
    Private Sub CellValueChanged(sender As Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridViewPlus1.CellValueChanged
        Dim Cnt As Integer = 0

        ' Any cell edit renumbers column 0 by position from 0001, which keeps the numbers in order
        ' after values are swapped or blanked.
        For Cnt = 0 To DataGridViewPlus1.RowCount - 1
            DataGridViewPlus1.Rows(Cnt).Cells(0).Value = (Cnt + 1).ToString("0000")
        Next
    End Sub

    Private Sub Btn_Clear_Click(sender As System.Object, e As System.EventArgs) Handles Btn_Clear.Click
        If MessageBox.Show(My.Resources.Clear, My.Resources.Clear_Title, MessageBoxButtons.YesNo) = DialogResult.Yes Then
            Btn_Clear.Enabled = False
            DataGridViewPlus1.Rows.Clear()
            Btn_Clear.Enabled = True
        End If
    End Sub

    Private Sub Btn_Save_Click(sender As System.Object, e As System.EventArgs) Handles Btn_Save.Click
        Save()
    End Sub

    Private Sub Btn_Load_Click(sender As System.Object, e As System.EventArgs) Handles Btn_Load.Click
        ' SelectFile sets flag_select only when its dialog returns OK, so a cancelled dialog loads
        ' nothing. Resetting the flag stops a later cancel from reloading the previous file.
        SelectFile()
        If flag_select = True Then
            LoadList()
            flag_select = False
        End If
    End Sub

    '◇Save（データ保存）
    '   内容：Save
    '
    Public Sub Save()
        Dim filename As String
        ' The suggested file name is the current local time in yyyy-MM-dd_HH-mm-ss form, and
        ' nothing is written unless the dialog returns OK.
        Dim date_file As String = Date.Now.ToString("yyyy-MM-dd_HH-mm-ss")
        SaveFileDialog.Filter = "テキスト ファイル|*.txt;*.log"
        SaveFileDialog.Title = My.Resources.Saveas
        SaveFileDialog.FileName = date_file

        If SaveFileDialog.ShowDialog() = DialogResult.OK Then
            filename = SaveFileDialog.FileName
            SaveList(filename)
        End If
    End Sub


    Public Sub SaveList(ByVal filename As String)
        ' Writes one value per line with CRLF, in the same shift_jis encoding that LoadList reads.
        ' Cells holding Nothing are skipped.
        Dim sw As StreamWriter = New StreamWriter(filename, False, System.Text.Encoding.GetEncoding("shift_jis"))
        Dim num = DataGridViewPlus1.RowCount
        Dim get_num As Integer
        Dim num_volt As String = ""
        ' The writer overwrites any existing file. Cells holding an empty string become empty
        ' lines, which LoadList skips as non-numeric, so blank rows do not survive a save and
        ' load.
        For get_num = 0 To num - 1
            If Not DataGridViewPlus1.Rows(get_num).Cells(1).Value Is Nothing Then
                num_volt += Convert.ToString(DataGridViewPlus1.Rows(get_num).Cells(1).Value) & vbCrLf
            End If
        Next
        sw.Write(num_volt)
        sw.Close()
    End Sub

    Public Sub LoadList()
        Dim stream As StreamReader
        Dim lines() As String
        Dim i = 0
        Try
            stream = New StreamReader(select_file, System.Text.Encoding.GetEncoding("shift_jis"))

            ' The text is split on CR only, and each piece is trimmed of the LF that follows the CR.
            ' Pieces that are not numeric, such as the empty piece after the final line break, are
            ' skipped, and numbering counts only the accepted lines.
            lines = stream.ReadToEnd().Split(ControlChars.Cr)
            ' The grid is cleared only after the whole file has been read, so a file that cannot
            ' be opened or read leaves the current rows in place and its exception text is shown
            ' instead.
            DataGridViewPlus1.Rows.Clear()
            For j As Integer = 0 To lines.Count - 1
                If IsNumeric(lines(j)) Then
                    DataGridViewPlus1.Rows.Add((i + 1).ToString("0000"), lines(j).Trim())
                    i += 1
                End If
            Next
            stream.Close()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Restores the sweep parameters, the spacing mode and the tab from My.Settings. Any exception,
    ''' such as a stored value outside a control's Minimum-Maximum range, is swallowed, and the
    ''' statements after it are skipped.
    ''' </summary>
    Public Sub Volt_List_Load()
        Try
            Nud_Sweep_StartVolt1.Value = My.Settings.Nud_Sweep_StartVolt1
            Nud_Sweep_StopVolt.Value = My.Settings.Nud_Sweep_StopVolt
            Nud_Sweep_NUM1.Value = My.Settings.Nud_Sweep_NUM1
            Nud_Sweep_StartVolt2.Value = My.Settings.Nud_Sweep_StartVolt2
            Nud_Sweep_StepVolt.Value = My.Settings.Nud_Sweep_StepVolt
            Nud_Sweep_NUM2.Value = My.Settings.Nud_Sweep_NUM2
            If My.Settings.Gbx_AoutSetup = _AOUTSETUP.LINEAR Then
                RBtn_LINEAR.Checked = True
            Else
                RBtn_LOG.Checked = True
            End If
            AutoSetup_Tab.SelectedIndex = My.Settings.AutoSetup_Tab

        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Writes the same settings that Volt_List_Load reads, storing the radio buttons as
    ''' _AOUTSETUP.LINEAR or LOG.
    ''' </summary>
    Public Sub Volt_List_Save()
        My.Settings.AutoSetup_Tab = AutoSetup_Tab.SelectedIndex

        My.Settings.Nud_Sweep_StartVolt1 = Nud_Sweep_StartVolt1.Value
        My.Settings.Nud_Sweep_StopVolt = Nud_Sweep_StopVolt.Value
        My.Settings.Nud_Sweep_NUM1 = Nud_Sweep_NUM1.Value
        My.Settings.Nud_Sweep_StartVolt2 = Nud_Sweep_StartVolt2.Value
        My.Settings.Nud_Sweep_StepVolt = Nud_Sweep_StepVolt.Value
        My.Settings.Nud_Sweep_NUM2 = Nud_Sweep_NUM2.Value
        If RBtn_LINEAR.Checked = True Then
            My.Settings.Gbx_AoutSetup = _AOUTSETUP.LINEAR
        Else
            My.Settings.Gbx_AoutSetup = _AOUTSETUP.LOG
        End If

    End Sub
    ''' <summary>
    ''' The limit is stored as the text typed, not as the parsed Limit.
    ''' </summary>
    Public Sub Volt_Limit_Save()
        My.Settings.Tbx_Limit = Tbx_Limit.Text
        My.Settings.Cbx_Limit_ON = Cbx_Limit_ON.Checked
        My.Settings.Nud_Limit_Percentage = Nud_Limit_Percentage.Value
    End Sub
    ''' <summary>
    ''' Tbx_Limit is restored before the checkbox, so if restoring Checked to True raises
    ''' CheckedChanged, that handler parses the saved text. Setting the percentage can raise its own
    ''' handler, and Limit_Calculation then runs once more. Exceptions are swallowed.
    ''' </summary>
    Public Sub Volt_Limit_Load()
        Try
            Tbx_Limit.Text = My.Settings.Tbx_Limit
            Cbx_Limit_ON.Checked = My.Settings.Cbx_Limit_ON
            Nud_Limit_Percentage.Value = My.Settings.Nud_Limit_Percentage
            If Cbx_Limit_ON.Checked Then
                Limit_Calculation()
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' The file chosen in SelectFile and read by LoadList.
    ''' </summary>
    Public select_file As String
    ''' <summary>
    ''' True only between a confirmed file choice and the LoadList call in Btn_Load_Click.
    ''' </summary>
    Public flag_select As Boolean = False
    Private Sub SelectFile()
        OpenFileDialog1.Filter = "テキスト ファイル|*.txt;*.log"

        If OpenFileDialog1.ShowDialog() = DialogResult.OK Then
            select_file = OpenFileDialog1.FileName
            flag_select = True
        End If

    End Sub


    ''' <summary>
    ''' Turning the box on needs a numeric, non-zero Tbx_Limit. On success the band is computed, the
    ''' text box is locked, the Y3/Y4 groups on Form_ChartSet are enabled and Form_Chart is redrawn.
    ''' On failure an error is shown and the box is unchecked, which re-enters this handler through
    ''' the Else branch and unlocks Tbx_Limit.
    ''' </summary>
    Private Sub Cbx_Limit_ON_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles Cbx_Limit_ON.CheckedChanged
        If Cbx_Limit_ON.Checked Then
            If IsNumeric(Tbx_Limit.Text) Then
                ' The parse uses the current culture and accepts signs, thousands separators, a
                ' decimal point and an exponent, so 1.5E-3 becomes 0.0015.
                Limit = Decimal.Parse(Tbx_Limit.Text, NumberStyles.AllowLeadingWhite Or NumberStyles.AllowTrailingWhite Or NumberStyles.AllowLeadingSign Or NumberStyles.AllowThousands Or NumberStyles.AllowDecimalPoint Or NumberStyles.AllowExponent)
                If Limit = 0 Then
                    MsgBox(My.Resources.Err_Limit_Value, MsgBoxStyle.MsgBoxSetForeground)
                    Cbx_Limit_ON.Checked = False
                    Form_ChartSet.Gbx_Y3Line.Enabled = False
                    Form_ChartSet.Gbx_Y4Line.Enabled = False
                    Form_ChartSet.Cbx_Y3_Enable.Checked = False
                    Form_ChartSet.Cbx_Y4_Enable.Checked = False
                Else
                    Limit_Calculation()
                    Tbx_Limit.Enabled = False
                    Form_ChartSet.Gbx_Y3Line.Enabled = True
                    Form_ChartSet.Gbx_Y4Line.Enabled = True

                    Form_Chart.chart()
                End If
            Else
                MsgBox(My.Resources.Err_Limit_Value, MsgBoxStyle.MsgBoxSetForeground)
                Cbx_Limit_ON.Checked = False
                Form_ChartSet.Gbx_Y3Line.Enabled = False
                Form_ChartSet.Gbx_Y4Line.Enabled = False
                Form_ChartSet.Cbx_Y3_Enable.Checked = False
                Form_ChartSet.Cbx_Y4_Enable.Checked = False
            End If
        Else

            Tbx_Limit.Enabled = True

        End If
    End Sub

    ''' <summary>
    ''' A new percentage recomputes and redraws only while the limit is on; otherwise the band shown
    ''' stays as last computed.
    ''' </summary>
    Private Sub Nud_Limit_Percentage_ValueChanged(sender As System.Object, e As System.EventArgs) Handles Nud_Limit_Percentage.ValueChanged
        If Cbx_Limit_ON.Checked Then
            Limit_Calculation()

            Form_Chart.chart()
        End If
    End Sub

    ''' <summary>
    ''' Under is Limit * (1 - p/100) and Over is Limit * (1 + p/100), both shown in the default E
    ''' format. Example: Limit 2 with 10 percent gives 1.800000E+000 and 2.200000E+000.
    ''' </summary>
    Private Sub Limit_Calculation()
        Limit_Under = Limit - (Limit * (Nud_Limit_Percentage.Value / 100))
        Tbx_Limit_Under.Text = Limit_Under.ToString("E")

        Limit_Over = Limit + (Limit * (Nud_Limit_Percentage.Value / 100))
        Tbx_Limit_Over.Text = Limit_Over.ToString("E")

    End Sub


    'Add
    Private Sub Btn_Add_Click(sender As System.Object, e As System.EventArgs) Handles Btn_Add.Click
        ' s marks each row O when its number or voltage cell is selected, and X otherwise.
        Dim s(DataGridViewPlus1.Rows.Count - 1) As String
        Dim selected_count As Integer = 0
        Dim total_row As Integer
        Dim j As Integer

        'Get action
        For total_row = 0 To DataGridViewPlus1.Rows.Count - 1
            If DataGridViewPlus1.Rows(total_row).Cells(0).Selected Then
                s(total_row) = "O"
            Else
                If DataGridViewPlus1.Rows(total_row).Cells(1).Selected Then
                    s(total_row) = "O"
                Else
                    s(total_row) = "X"
                End If
            End If
        Next

        For total_row = 0 To s.Count - 1
            If s(total_row) = "O" Then
                selected_count += 1
            End If
        Next
        If selected_count = 0 Then
            ' With nothing selected, a blank row is appended at the end. Its number comes from the
            ' count before the add and is corrected after the loop.
            DataGridViewPlus1.Rows.Add(DataGridViewPlus1.Rows.Count.ToString("D4"), "")
        End If

        ' Each selected row gets a blank inserted above it, the last first, so that no insertion
        ' moves a row still to come. A row is appended, then the column 1 values are swapped
        ' downward until the blank reaches total_row. Column 0 is not swapped, so the numbering
        ' stays in order.
        For total_row = s.Count - 1 To 0 Step -1
            If s(total_row) = "O" Then
                DataGridViewPlus1.Rows.Add(DataGridViewPlus1.Rows.Count.ToString("D4"), "")

                ' Example: rows A, B and C with B selected become A, B, C, blank after the append.
                ' j = 1 swaps rows 3 and 2, and j = 2 swaps rows 2 and 1, giving A, blank, B, C.
                For j = total_row To DataGridViewPlus1.Rows.Count - 2
                    Dim str1 As String = DataGridViewPlus1.Rows(DataGridViewPlus1.Rows.Count + total_row - j - 1).Cells(1).Value
                    Dim str2 As String = DataGridViewPlus1.Rows(DataGridViewPlus1.Rows.Count + total_row - j - 2).Cells(1).Value
                    DataGridViewPlus1.Rows(DataGridViewPlus1.Rows.Count + total_row - j - 1).Cells(1).Value = str2
                    DataGridViewPlus1.Rows(DataGridViewPlus1.Rows.Count + total_row - j - 2).Cells(1).Value = str1
                Next
            End If
        Next

        ' Sets the last row's number to the row count, since a number taken from Rows.Count before
        ' an append is one short.
        DataGridViewPlus1.Rows(DataGridViewPlus1.Rows.Count - 1).Cells(0).Value = (DataGridViewPlus1.Rows.Count).ToString("D4")

    End Sub

    'Delete
    Private Sub Btn_Delete_Click(sender As System.Object, e As System.EventArgs) Handles Btn_Delete.Click
        Dim s(DataGridViewPlus1.Rows.Count - 1) As String
        Dim total_row As Integer
        Dim total_col As Integer
        Dim k As Integer

        'Get action
        For total_row = 0 To DataGridViewPlus1.Rows.Count - 1
            If DataGridViewPlus1.Rows(total_row).Cells(0).Selected Then
                s(total_row) = "O"
            Else
                If DataGridViewPlus1.Rows(total_row).Cells(1).Selected Then
                    s(total_row) = "O"
                Else
                    s(total_row) = "X"
                End If
            End If
        Next

        ' k starts at 1, so the index runs from Count - 2 down to 0 and the last row is never
        ' removed. Working from the bottom up keeps the positions recorded in s valid while rows
        ' above are removed.
        For k = 1 To s.Count - 1
            If s(s.Count - k - 1) = "O" Then
                DataGridViewPlus1.Rows.Remove(DataGridViewPlus1.Rows(s.Count - k - 1))
            End If
        Next

        DataGridViewPlus1.Rows(DataGridViewPlus1.Rows.Count - 1).Cells(0).Value = DataGridViewPlus1.Rows.Count.ToString("D4")

        ' Selection is cleared, so a following Add or Delete starts with no rows marked.
        For total_row = 0 To DataGridViewPlus1.Rows.Count - 1
            For total_col = 0 To DataGridViewPlus1.Columns.Count - 1
                DataGridViewPlus1.Rows(total_row).Cells(total_col).Selected = False
            Next
        Next
    End Sub

    'KeyDown
    Private Sub DataGridViewPlus1_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles DataGridViewPlus1.KeyDown
        Dim total_row As Integer
        If e.KeyCode = Keys.Delete Then                     'Press Key:Delete

            ' Delete only blanks the voltage of each row whose voltage cell is selected; the rows
            ' remain, and a selected number cell alone changes nothing. Volt_List_set ignores the
            ' blanked rows.
            If DataGridViewPlus1.CurrentCell.Selected Then
                For total_row = 0 To DataGridViewPlus1.Rows.Count - 1
                    If DataGridViewPlus1.Rows(total_row).Cells(1).Selected Then
                        DataGridViewPlus1.Rows(total_row).Cells(1).Value = ""       '空にする
                    End If
                Next
            End If
        End If
    End Sub

End Class
