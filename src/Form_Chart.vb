' Draws measurement results as a line chart and keeps the sample buffers it plots.
' ChartDataManager, ChartDataManager_Sweep and ChartDataManager_4ch append samples to shared lists
' and advance drawingPoint; SetData turns those lists into a five-column DataTable; chart() binds
' that table and builds one FastLine series per Y column. chart() reads display settings from
' Form_ChartSet controls and from Form_MEAS and Form_ChartList. Form_Chart_Load restores those
' controls from My.Settings before its first chart() call. While measuring, Drawing_Start starts a
' worker thread that marshals chart() onto the UI thread about every 300 ms, as long as drawing is
' switched on.
Option Strict On

Imports System.Windows.Forms.DataVisualization.Charting

Imports SMSampleApplication.StringExtensions

Public Class Form_Chart

#Region "フォームロード"
    ''' <summary>
    ''' Copies the saved settings into Form_ChartSet's controls rather than keeping them here,
    ''' because every drawing method reads the controls and never reads My.Settings directly.
    ''' </summary>
    Private Sub Form_Chart_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        Icon = My.Resources.SM
        ' For both scale combos and both MAXMIN combos, index 1 selects the non-default behaviour
        ' (logarithmic axis or fixed limits), as chart_AxisX and chart_AxisY1 test.
        Form_ChartSet.Cbx_X_scale.SelectedIndex = My.Settings.Cbx_X_scale
        Form_ChartSet.Cbx_Y_scale.SelectedIndex = My.Settings.Cbx_Y_scale

        Form_ChartSet.Btn_Y1_color.BackColor = My.Settings.Y1_color
        Form_ChartSet.Btn_Y2_color.BackColor = My.Settings.Y2_color
        Form_ChartSet.Btn_Y3_color.BackColor = My.Settings.Y3_color
        Form_ChartSet.Btn_Y4_color.BackColor = My.Settings.Y4_color

        Form_ChartSet.Cbx_X_MAXMIN.SelectedIndex = My.Settings.Cbx_X_MAXMIN
        Form_ChartSet.Cbx_Y_MAXMIN.SelectedIndex = My.Settings.Cbx_Y_MAXMIN
        Form_ChartSet.Text_X_MIN.Text = My.Settings.Text_X_MIN
        Form_ChartSet.Text_X_MAX.Text = My.Settings.Text_X_MAX
        Form_ChartSet.Text_Y_MIN.Text = My.Settings.Text_Y_MIN
        Form_ChartSet.Text_Y_MAX.Text = My.Settings.Text_Y_MAX
        ' MAXMIN_set runs only after both limit-mode combos and all four limit texts are restored,
        ' so it sees the saved values and not the designer defaults.
        Form_ChartSet.MAXMIN_set()

        Form_ChartSet.Cbx_Y1_LineType.SelectedIndex = My.Settings.Y1_LineType
        Form_ChartSet.Cbx_Y2_LineType.SelectedIndex = My.Settings.Y2_LineType
        Form_ChartSet.Cbx_Y3_LineType.SelectedIndex = My.Settings.Y3_LineType
        Form_ChartSet.Cbx_Y4_LineType.SelectedIndex = My.Settings.Y4_LineType

        Form_ChartSet.Cbx_Y1_Enable.Checked = My.Settings.Cbx_Y1_Enable
        Form_ChartSet.Cbx_Y2_Enable.Checked = My.Settings.Cbx_Y2_Enable
        Form_ChartSet.Cbx_Y3_Enable.Checked = My.Settings.Cbx_Y3_Enable
        Form_ChartSet.Cbx_Y4_Enable.Checked = My.Settings.Cbx_Y4_Enable

        '掃引測定でOutputVoltageReturnが選択されている場合、Forwardは描画''
        If Variable.Model = Variable._MODEL.SM7110 Or Variable.Model = Variable._MODEL.SM7120 Then
            ' For SM7110 and SM7120, the forward series is forced on unless a sweep uses reverse
            ' setting 0. In that case, and for SM7420, the saved enable state is kept.
            If Form_MEAS.Sweep_mode.Checked Then
                If Form_MEAS.Cbx_Sweep_ReversAct.SelectedIndex <> 0 Then
                    Form_ChartSet.Cbx_Y1_Enable.Checked = True
                End If
            Else
                Form_ChartSet.Cbx_Y1_Enable.Checked = True
            End If
        End If

        ' The first draw happens at load, so with no samples yet drawingPoint is -1 and chart()
        ' draws the preview curve or nothing.
        chart()

    End Sub
#End Region

#Region "基本設定"
    '測定モードによってタイトル変更'
    Public mode_name() As String =
        {"Resistance[ohm]",
         "Current[A]", _
         "Surface Resistivity[ohmRS]",
         "Volume Resistivity[ohmRV]",
         "Liquid volume resistivity[ohmRL]"}
    ''' <summary>
    ''' Index into mode_name for the Y-axis title and first column name; it stays 0 until
    ''' SettingGraph matches a mode.
    ''' </summary>
    Public mode_number As Integer = 0
    ''' <summary>
    ''' Maps the Variable.Mode text to a mode index; an unrecognised mode leaves mode_number at its
    ''' previous value rather than resetting it.
    ''' </summary>
    Private Sub SettingGraph()
        If Variable.Mode = "R" Then
            mode_number = _MODE.R
        ElseIf Variable.Mode = "A" Then
            mode_number = _MODE.A
        ElseIf Variable.Mode = "RS" Then
            mode_number = _MODE.RS
        ElseIf Variable.Mode = "RV" Then
            mode_number = _MODE.RV
        ElseIf Variable.Mode = "RL" Then
            mode_number = _MODE.RL
        End If

        ' This binding uses whatever DataSource the chart already has; chart() then assigns a
        ' fresh DataSet and binds again.
        Chart1.DataBind()
    End Sub

    ''' <summary>
    ''' These arrays are built when the form is constructed, so element 0 holds the name for
    ''' mode_number 0; chart() names series only from index 1 up, so elements 1 to 4 are the series
    ''' keys and must equal SetData's column names.
    ''' </summary>
    Public columnName_Sweep() As String = {mode_name(mode_number), "Output Voltage Forward", "Output Voltage Return", "Limit Over", "Limit Under"}
    Public columnName_Interval() As String = {mode_name(mode_number), "Measured Value", "Dummy1", "Dummy2", "Dummy3"}
    Public columnName_Interval_4CH() As String = {mode_name(mode_number), "Measured Value(CH1)", "Measured Value(CH2)", "Measured Value(CH3)", "Measured Value(CH4)"}

    '描画点'
    '描画点を描画に一致させる'
    Dim drawingPoint As Integer = -1

    ''' <summary>
    ''' The three sweep lists grow in step, one entry per sweep point, so index i in each refers to
    ''' the same point; SetData indexes them together up to drawingPoint.
    ''' </summary>
    Public volt_list As List(Of String) = New List(Of String) '電圧用リスト
    Public meas_chart_up_list As List(Of String) = New List(Of String) '測定用リスト
    Public meas_chart_down_list As List(Of String) = New List(Of String) '測定用リスト

    Dim meas_chart_list_y As List(Of String) = New List(Of String) 'Y値用リスト
    Dim meas_chart_list_1 As List(Of String) = New List(Of String) 'Y値用リスト
    Dim meas_chart_list_2 As List(Of String) = New List(Of String) 'Y値用リスト
    Dim meas_chart_list_3 As List(Of String) = New List(Of String) 'Y値用リスト
    Dim meas_chart_list_4 As List(Of String) = New List(Of String) 'Y値用リスト
    ''' <summary>
    ''' The array holds the same four list objects declared above, because they are initialised
    ''' first, so clearing or appending through the array changes those lists.
    ''' </summary>
    Dim meas_chart_list_4ch_y() As List(Of String) = {meas_chart_list_1, meas_chart_list_2, meas_chart_list_3, meas_chart_list_4}

    ''' <summary>
    ''' X positions for interval mode, stored as count + 1 so the first sample (count 0) plots at X
    ''' = 1.
    ''' </summary>
    Dim meas_chart_list_x As List(Of Decimal) = New List(Of Decimal)  'X値用リスト
#End Region

#Region "データ保持"
    ''' <summary>データ入力</summary>
    Private Const MAX_DRAWING_POINT As Integer = 45000
    ''' <summary>
    ''' Appends one interval sample; count is expected to rise by one from 0, so list index i always
    ''' holds sample i and drawingPoint is the last valid index for SetData.
    ''' </summary>
    Sub ChartDataManager(ByVal data As String, ByVal count As Integer)

        ' Past the cap, the lists become a sliding window: the oldest point is dropped and the
        ' newest appended, so the size stays fixed and drawingPoint stays at 45000. With counts
        ' 0,1,2,… the lists hold 45001 entries; count 45001 then drops X = 1 and adds X = 45002.
        If count > MAX_DRAWING_POINT Then
            meas_chart_list_x.Remove(meas_chart_list_x(0))
            meas_chart_list_x.Add(count + 1)
            meas_chart_list_y.Remove(meas_chart_list_y(0))
            meas_chart_list_y.Add(data)

        Else

            drawingPoint = count
            meas_chart_list_x.Add(count + 1)
            meas_chart_list_y.Add(data)

        End If

    End Sub

    ''' <summary>
    ''' Sweep data has no X list; the voltage string is the X value, and forward and return readings
    ''' are stored as given, including empty strings, which SetData treats as missing.
    ''' </summary>
    Sub ChartDataManager_Sweep(ByVal upData As String, ByVal downData As String, ByVal volt As String, ByVal count As Integer)

        If count > MAX_DRAWING_POINT Then
            volt_list.Remove(volt_list(0))
            volt_list.Add(volt)
            meas_chart_up_list.Remove(meas_chart_up_list.Item(0))
            meas_chart_up_list.Add(upData)
            meas_chart_down_list.Remove(meas_chart_down_list.Item(0))
            meas_chart_down_list.Add(downData)

        Else

            drawingPoint = count
            volt_list.Add(volt)
            meas_chart_up_list.Add(upData)
            meas_chart_down_list.Add(downData)

        End If

    End Sub

    ''' <summary>
    ''' data must hold at least four entries, one per channel in CH1 to CH4 order; channel i goes to
    ''' meas_chart_list_4ch_y(i), and the same sliding window past MAX_DRAWING_POINT applies to all
    ''' four lists and X together.
    ''' </summary>
    Sub ChartDataManager_4ch(ByVal data() As String, ByVal count As Integer)

        Dim i As Integer
        '４ｃｈデータ処理'
        If count > MAX_DRAWING_POINT Then
            For i = 0 To 3
                meas_chart_list_4ch_y(i).Remove(meas_chart_list_4ch_y(i)(0))
                meas_chart_list_4ch_y(i).Add(data(i))
            Next
            meas_chart_list_x.Remove(meas_chart_list_x(0))
            meas_chart_list_x.Add(count + 1)
        Else

            drawingPoint = count
            For i = 0 To 3
                meas_chart_list_4ch_y(i).Add(data(i))
            Next
            meas_chart_list_x.Add(count + 1)
        End If

    End Sub


    ''' <summary>
    ''' Resetting drawingPoint to -1 is what makes SetData and chart() treat the chart as empty
    ''' again, so it must be reset together with the lists; leaving it set would index into cleared
    ''' lists.
    ''' </summary>
    Sub ChartDataClear()
        Dim i As Integer
        drawingPoint = -1
        meas_chart_list_y.Clear()

        For i = 0 To 3
            meas_chart_list_4ch_y(i).Clear()
        Next

        meas_chart_list_x.Clear()
        volt_list.Clear()
        meas_chart_up_list.Clear()
        meas_chart_down_list.Clear()
    End Sub
#End Region

#Region "チャート作成"
    ''' <summary>
    ''' Fixed X values for the preview plot shown when not measuring: they climb to 5 and fall back
    ''' to 1, a triangular sweep shape; SetData reads only indices 1 to 10, so the leading "0" is
    ''' never plotted.
    ''' </summary>
    Public Provisionalvolt() As String =
        {"0", "1", "2", _
         "3", "4", "5", _
         "4.5", "4", "3", _
         "2", "1"}

    '描画するのに必要なデータセットを作成'
    Private Function SetData() As DataSet

        ' Always builds five Double columns, column 0 being X and 1 to 4 being Y, because chart()
        ' adds one series per column after the first; the column set is chosen by sweep mode
        ' first, then by model.
        Dim newDataSet As New DataSet
        Dim newDatatable As New DataTable

        '掃引がTrue,intervalがFalseの場合'
        If Form_MEAS.Sweep_mode.Checked Then
            newDatatable.Columns.Add(mode_name(mode_number), Type.GetType("System.Double"))
            newDatatable.Columns.Add("Output Voltage Forward", Type.GetType("System.Double"))
            newDatatable.Columns.Add("Output Voltage Return", Type.GetType("System.Double"))
            newDatatable.Columns.Add("Limit Over", Type.GetType("System.Double"))
            newDatatable.Columns.Add("Limit Under", Type.GetType("System.Double"))

        Else
            If Variable.Model = Variable._MODEL.SM7420 Then
                newDatatable.Columns.Add(mode_name(mode_number), Type.GetType("System.Double"))
                newDatatable.Columns.Add("Measured Value(CH1)", Type.GetType("System.Double"))
                newDatatable.Columns.Add("Measured Value(CH2)", Type.GetType("System.Double"))
                newDatatable.Columns.Add("Measured Value(CH3)", Type.GetType("System.Double"))
                newDatatable.Columns.Add("Measured Value(CH4)", Type.GetType("System.Double"))

            Else
                newDatatable.Columns.Add(mode_name(mode_number), Type.GetType("System.Double"))
                newDatatable.Columns.Add("Measured Value", Type.GetType("System.Double"))
                newDatatable.Columns.Add("Dummy1", Type.GetType("System.Double"))
                newDatatable.Columns.Add("Dummy2", Type.GetType("System.Double"))
                newDatatable.Columns.Add("Dummy3", Type.GetType("System.Double"))
            End If
        End If

        newDataSet.Tables.Add(newDatatable)
        Dim i As Integer

        '測定中の場合'
        If drawingPoint >= 0 Then
            For i = 0 To drawingPoint

                ' A row is built for each index from 0 to drawingPoint, so every buffer used must
                ' hold at least drawingPoint + 1 entries.
                Dim newDataRow As DataRow = newDataSet.Tables.Item(0).NewRow

                '掃引がTrue,intervalがFalseの場合'
                If volt_list.Count > 0 Then
                    ' The branch is chosen by whether sweep data exists, not by the sweep
                    ' checkbox; each string is converted with StringToDouble before being stored.
                    newDataRow(0) = volt_list(i).StringToDouble
                    ' A missing forward reading on a log Y scale is filled with the return
                    ' reading, so forward and return merge into column 1 and column 2 stays empty.
                    ' This matches the "Forward And Return" legend that chart_AxisY1 sets. On a
                    ' linear scale the gap stays null.
                    If meas_chart_up_list(i) = Nothing Then
                        If Form_ChartSet.Cbx_Y_scale.SelectedIndex = 1 Then
                            newDataRow(1) = meas_chart_down_list(i).StringToDouble
                        Else
                            newDataRow(1) = DBNull.Value
                        End If
                    Else
                        newDataRow(1) = meas_chart_up_list(i).StringToDouble
                    End If


                    ' Column 2 is filled only on a linear Y scale and only when a return reading
                    ' exists; otherwise it is left null.
                    If meas_chart_down_list(i) = Nothing Then
                        newDataRow(2) = DBNull.Value
                    Else
                        If Form_ChartSet.Cbx_Y_scale.SelectedIndex = 1 Then
                            newDataRow(2) = DBNull.Value
                        Else
                            newDataRow(2) = meas_chart_down_list(i).StringToDouble
                        End If
                    End If
                    ' The limits are copied into every row, so each limit column plots as a flat
                    ' line across the sweep.
                    newDataRow(3) = Form_ChartList.Limit_Over
                    newDataRow(4) = Form_ChartList.Limit_Under
                Else
                    If Variable.Model = Variable._MODEL.SM7420 Then
                        ' Column k receives channel k−1, so CH1 to CH4 land in columns 1 to 4 next
                        ' to the shared X value.
                        newDataRow(0) = meas_chart_list_x(i)
                        Dim k As Integer = 1
                        '４ｃｈ測定の場合'
                        Do
                            newDataRow(k) = meas_chart_list_4ch_y(k - 1)(i).StringToDouble
                            k += 1
                        Loop Until k > 4
                    Else
                        ' Single-channel mode fills only column 1; the three dummy columns stay
                        ' null, and chart() disables their series.
                        newDataRow(0) = meas_chart_list_x(i)
                        newDataRow(1) = meas_chart_list_y(i).StringToDouble
                        newDataRow(2) = DBNull.Value
                        newDataRow(3) = DBNull.Value
                        newDataRow(4) = DBNull.Value
                    End If
                End If

                newDataSet.Tables(0).Rows.Add(newDataRow)
            Next

            '非測定中の場合'
        ElseIf Variable.Meas_Loop = False Then

            ' The preview is drawn only when no data exists and no measurement loop is running; if
            ' a loop has started but no sample has arrived, the table is returned with no rows.
            For i = 1 To 10

                Dim newDataRow As DataRow = newDataSet.Tables.Item(0).NewRow
                newDataRow(0) = Provisionalvolt(i)

                '上ライン'
                If i <= 4 Then
                    ' The Y value is text built from i with an exponent suffix, placed in a Double
                    ' column; rows 1 to 4 fill only the forward column.
                    newDataRow(1) = ValueCStr(i) + "E+8"
                    newDataRow(2) = DBNull.Value

                    If Form_ChartList.Cbx_Limit_ON.Checked Then
                        newDataRow(3) = Form_ChartList.Limit_Over
                        newDataRow(4) = Form_ChartList.Limit_Under
                    Else
                        newDataRow(3) = DBNull.Value
                        newDataRow(4) = DBNull.Value
                    End If

                    '中央'
                ElseIf i = 5 Then
                    ' At the peak row (X = 5), forward and return get the same value, so the two
                    ' preview lines meet there.
                    newDataRow(1) = ValueCStr(i) + "E+8"
                    newDataRow(2) = ValueCStr(i) + "E+8"

                    If Form_ChartList.Cbx_Limit_ON.Checked Then
                        newDataRow(3) = Form_ChartList.Limit_Over
                        newDataRow(4) = Form_ChartList.Limit_Under
                    Else
                        newDataRow(3) = DBNull.Value
                        newDataRow(4) = DBNull.Value
                    End If

                    '下ライン'
                Else
                    newDataRow(1) = ValueCStr(i) + "E+8"
                    newDataRow(2) = DBNull.Value

                    If Form_ChartList.Cbx_Limit_ON.Checked Then
                        newDataRow(3) = Form_ChartList.Limit_Over
                        newDataRow(4) = Form_ChartList.Limit_Under
                    Else
                        ' With limits off, rows 6 to 10 still put preview values in the two limit
                        ' columns, while rows 1 to 5 leave them null.
                        newDataRow(3) = ValueCStr(i) + "E+7"
                        newDataRow(4) = ValueCStr(i) + "E+6"
                    End If
                End If

                newDataSet.Tables(0).Rows.Add(newDataRow)
            Next


        End If
        ' The returned set always has exactly one table; callers read Tables(0) and the column
        ' count from it.
        Return newDataSet
    End Function

    ''' <summary>
    ''' The title follows the sweep checkbox, so sweep runs show voltage on X and interval runs show
    ''' the sample number.
    ''' </summary>
    Sub chart_AxisX()

        If Form_MEAS.Sweep_mode.Checked Then
            Me.Chart1.ChartAreas(0).AxisX.Title = "Voltage[V]"
        Else
            Me.Chart1.ChartAreas(0).AxisX.Title = "Times"
        End If

        If Form_ChartSet.Cbx_X_scale.SelectedIndex = 1 Then
            Me.Chart1.ChartAreas(0).AxisX.IsLogarithmic = True
        Else
            Me.Chart1.ChartAreas(0).AxisX.IsLogarithmic = False
        End If

        ' MAXMIN index 1 applies the fixed limits from Form_ChartSet; any other index resets the
        ' axis to automatic.
        If Form_ChartSet.Cbx_X_MAXMIN.SelectedIndex = 1 Then
            chart_AxisX_MAXMIN()
        Else
            chart_AxisX_Autoscale()
        End If

    End Sub


    ''' <summary>
    ''' Styles series Y1 under the name set for the current mode, then sets the Y axis itself; the
    ''' series must already have been added by chart() under the same name.
    ''' </summary>
    Sub chart_AxisY1()

        '測定軸'
        If Form_MEAS.Sweep_mode.Checked Then
            With Chart1
                .Series(columnName_Sweep(GlobalConst.Y1)).YAxisType = AxisType.Primary
                .Series(columnName_Sweep(GlobalConst.Y1)).Color = Form_ChartSet.Btn_Y1_color.BackColor
                .Series(columnName_Sweep(GlobalConst.Y1)).BorderWidth = 3
                .Series(columnName_Sweep(GlobalConst.Y1)).MarkerStyle = MarkerStyle.Square
                .Series(columnName_Sweep(GlobalConst.Y1)).MarkerSize = 5

                ' The legend wording has to match SetData: on a log Y scale column 1 carries both
                ' directions.
                If Form_ChartSet.Cbx_Y_scale.SelectedIndex = 1 Then
                    .Series(columnName_Sweep(GlobalConst.Y1)).LegendText = "Output Voltage\nForward And Return"
                Else
                    .Series(columnName_Sweep(GlobalConst.Y1)).LegendText = "Output Voltage Forward"
                End If

            End With

        Else
            If Variable.Model = Variable._MODEL.SM7420 Then
                With Chart1
                    .Series(columnName_Interval_4CH(GlobalConst.Y1)).YAxisType = AxisType.Primary
                    .Series(columnName_Interval_4CH(GlobalConst.Y1)).Color = Form_ChartSet.Btn_Y1_color.BackColor
                    .Series(columnName_Interval_4CH(GlobalConst.Y1)).BorderWidth = 3
                    .Series(columnName_Interval_4CH(GlobalConst.Y1)).MarkerStyle = MarkerStyle.Square
                    .Series(columnName_Interval_4CH(GlobalConst.Y1)).MarkerSize = 5
                End With

            Else
                '通常測定
                With Chart1
                    .Series(columnName_Interval(GlobalConst.Y1)).YAxisType = AxisType.Primary
                    .Series(columnName_Interval(GlobalConst.Y1)).Color = Form_ChartSet.Btn_Y1_color.BackColor
                    .Series(columnName_Interval(GlobalConst.Y1)).BorderWidth = 3
                    .Series(columnName_Interval(GlobalConst.Y1)).MarkerStyle = MarkerStyle.Square
                    .Series(columnName_Interval(GlobalConst.Y1)).MarkerSize = 5
                End With

            End If
        End If

        ' The line type is set after the colour and width, so whatever Cbx_Y1_LineType_set changes
        ' is applied last.
        Form_ChartSet.Cbx_Y1_LineType_set()

        With Me.Chart1.ChartAreas(0).AxisY
            ' A fixed scientific format with four decimals keeps labels readable for values far
            ' apart in magnitude.
            .LabelStyle.Format = "0.0000E+00"
            .Title = mode_name(mode_number)
        End With

        If Form_ChartSet.Cbx_Y_scale.SelectedIndex = 1 Then
            Me.Chart1.ChartAreas(0).AxisY.IsLogarithmic = True
        Else
            Me.Chart1.ChartAreas(0).AxisY.IsLogarithmic = False
        End If

        If Form_ChartSet.Cbx_Y_MAXMIN.SelectedIndex = 1 Then
            chart_AxisY_MAXMIN()
        Else
            chart_AxisY_Autoscale()
        End If

    End Sub

    ''' <summary>
    ''' Called only in sweep mode or for SM7420. Single-channel interval mode does not use series
    ''' 2.
    ''' </summary>
    Sub chart_AxisY2()

        If Variable.Model = Variable._MODEL.SM7420 Then
            With Chart1
                .Series(columnName_Interval_4CH(GlobalConst.Y2)).YAxisType = AxisType.Primary
                .Series(columnName_Interval_4CH(GlobalConst.Y2)).Color = Form_ChartSet.Btn_Y2_color.BackColor
                .Series(columnName_Interval_4CH(GlobalConst.Y2)).BorderWidth = 3
                .Series(columnName_Interval_4CH(GlobalConst.Y2)).MarkerStyle = MarkerStyle.Circle
                .Series(columnName_Interval_4CH(GlobalConst.Y2)).MarkerSize = 5
            End With

        Else
            With Chart1
                .Series(columnName_Sweep(GlobalConst.Y2)).YAxisType = AxisType.Primary
                .Series(columnName_Sweep(GlobalConst.Y2)).Color = Form_ChartSet.Btn_Y2_color.BackColor
                .Series(columnName_Sweep(GlobalConst.Y2)).BorderWidth = 3
                .Series(columnName_Sweep(GlobalConst.Y2)).MarkerStyle = MarkerStyle.Circle
                .Series(columnName_Sweep(GlobalConst.Y2)).MarkerSize = 5
            End With

        End If

        Form_ChartSet.Cbx_Y2_LineType_set()

    End Sub

    Sub chart_AxisY3()

        If Variable.Model = Variable._MODEL.SM7420 Then
            With Chart1
                .Series(columnName_Interval_4CH(GlobalConst.Y3)).YAxisType = AxisType.Primary
                .Series(columnName_Interval_4CH(GlobalConst.Y3)).Color = Form_ChartSet.Btn_Y3_color.BackColor
                .Series(columnName_Interval_4CH(GlobalConst.Y3)).BorderWidth = 3
                .Series(columnName_Interval_4CH(GlobalConst.Y3)).MarkerStyle = MarkerStyle.Circle
                .Series(columnName_Interval_4CH(GlobalConst.Y3)).MarkerSize = 5
            End With

        Else
            ' In sweep mode Y3 and Y4 are the limit lines, drawn thinner with smaller markers than
            ' the measured series.
            With Chart1
                .Series(columnName_Sweep(GlobalConst.Y3)).YAxisType = AxisType.Primary
                .Series(columnName_Sweep(GlobalConst.Y3)).Color = Form_ChartSet.Btn_Y3_color.BackColor
                .Series(columnName_Sweep(GlobalConst.Y3)).BorderWidth = 1
                .Series(columnName_Sweep(GlobalConst.Y3)).MarkerStyle = MarkerStyle.Circle
                .Series(columnName_Sweep(GlobalConst.Y3)).MarkerSize = 3
            End With

        End If

        Form_ChartSet.Cbx_Y3_LineType_set()

    End Sub

    Sub chart_AxisY4()

        If Variable.Model = Variable._MODEL.SM7420 Then
            With Chart1
                .Series(columnName_Interval_4CH(GlobalConst.Y4)).YAxisType = AxisType.Primary
                .Series(columnName_Interval_4CH(GlobalConst.Y4)).Color = Form_ChartSet.Btn_Y4_color.BackColor
                .Series(columnName_Interval_4CH(GlobalConst.Y4)).BorderWidth = 3
                .Series(columnName_Interval_4CH(GlobalConst.Y4)).MarkerStyle = MarkerStyle.Circle
                .Series(columnName_Interval_4CH(GlobalConst.Y4)).MarkerSize = 5
            End With

        Else
            With Chart1
                .Series(columnName_Sweep(GlobalConst.Y4)).YAxisType = AxisType.Primary
                .Series(columnName_Sweep(GlobalConst.Y4)).Color = Form_ChartSet.Btn_Y4_color.BackColor
                .Series(columnName_Sweep(GlobalConst.Y4)).BorderWidth = 1
                .Series(columnName_Sweep(GlobalConst.Y4)).MarkerStyle = MarkerStyle.Circle
                .Series(columnName_Sweep(GlobalConst.Y4)).MarkerSize = 3
            End With

        End If

        Form_ChartSet.Cbx_Y4_LineType_set()

    End Sub


    Public Sub chart_AxisX_MAXMIN()
        With Me.Chart1.ChartAreas(0).AxisX
            .Maximum = Convert.ToDouble(Form_ChartSet.MAXMIN(0)) '最大値'
            .Minimum = Convert.ToDouble(Form_ChartSet.MAXMIN(1)) '最小値'
        End With
    End Sub

    Public Sub chart_AxisY_MAXMIN()
        With Me.Chart1.ChartAreas(0).AxisY
            .Maximum = Convert.ToDouble(Form_ChartSet.MAXMIN(2)) '最大値'
            .Minimum = Convert.ToDouble(Form_ChartSet.MAXMIN(3)) '最小値'
        End With
    End Sub

    ''' <summary>
    ''' NaN tells the Chart control to compute the axis range from the data again.
    ''' </summary>
    Public Sub chart_AxisX_Autoscale()
        With Me.Chart1.ChartAreas(0).AxisX
            .Maximum = Double.NaN '最大値'
            .Minimum = Double.NaN '最小値'
        End With
    End Sub
    Public Sub chart_AxisY_Autoscale()
        With Me.Chart1.ChartAreas(0).AxisY
            .Maximum = Double.NaN '最大値'
            .Minimum = Double.NaN '最小値'
        End With
    End Sub
#End Region

#Region "データをチャートにセット"

    ''' <summary>
    ''' Rebuilds the whole chart: clears the series, rebuilds the DataSet, adds series, styles them,
    ''' applies the enable boxes, binds and reports the elapsed time. It runs on the UI thread, both
    ''' directly and through Invoke from chart_thread.
    ''' </summary>
    Sub chart()

        Dim stw As New Stopwatch


        ' With no data (drawingPoint −1), a log setting on either axis skips the redraw entirely,
        ' so the previous chart stays on screen; once data exists it always redraws.
        If (Form_ChartSet.Cbx_X_scale.SelectedIndex <> 1 And Form_ChartSet.Cbx_Y_scale.SelectedIndex <> 1) Or drawingPoint <> -1 Then

            stw.Restart()

            ' Series are removed before the new data source is bound, so no series refers to a
            ' column of the old table.
            Chart1.Series.Clear()
            ' The measurement mode is read once data exists, so mode_number and the Y-axis title
            ' follow the mode of the run even when the first redraw comes after several samples.
            If drawingPoint >= 0 Then
                SettingGraph()
            End If

            ' SettingGraph runs before SetData so that mode_name(mode_number) used for column 0
            ' and the axis title reflects the current mode.
            Dim dataSet As DataSet = SetData()
            Chart1.DataSource = dataSet



            '掃引測定時の場合'
            If Form_MEAS.Sweep_mode.Checked Then
                Dim i As Integer
                ' The table always has five columns, so this adds four series, for columns 1 to 4,
                ' each plotted against column 0.
                For i = 1 To (dataSet.Tables(0).Columns.Count - 1)
                    Chart1.Series.Add(columnName_Sweep(i))
                    Chart1.Series(columnName_Sweep(i)).ChartType = DataVisualization.Charting.SeriesChartType.FastLine
                    Chart1.Series(columnName_Sweep(i)).XValueMember = dataSet.Tables(0).Columns(0).ColumnName
                    Chart1.Series(columnName_Sweep(i)).YValueMembers = columnName_Sweep(i)
                Next

                chart_AxisX()

                chart_AxisY1()
                chart_AxisY2()
                chart_AxisY3()
                chart_AxisY4()

                ' Reverse setting 0 shows the return series only on a linear Y scale, because on a
                ' log scale SetData moves return values into Y1; any other reverse setting hides
                ' it.
                If Form_MEAS.Cbx_Sweep_ReversAct.SelectedIndex = 0 Then
                    If Form_ChartSet.Cbx_Y_scale.SelectedIndex = 1 Then
                        Chart1.Series(columnName_Sweep(GlobalConst.Y2)).Enabled = False
                    Else
                        Chart1.Series(columnName_Sweep(GlobalConst.Y2)).Enabled = True
                    End If
                Else
                    Chart1.Series(columnName_Sweep(GlobalConst.Y2)).Enabled = False
                End If

                ' The limit series follow Form_ChartList's limit checkbox, matching whether
                ' SetData has limit values to draw.
                If Form_ChartList.Cbx_Limit_ON.Checked Then
                    Chart1.Series(columnName_Sweep(GlobalConst.Y3)).Enabled = True
                    Chart1.Series(columnName_Sweep(GlobalConst.Y4)).Enabled = True
                Else
                    Chart1.Series(columnName_Sweep(GlobalConst.Y3)).Enabled = False
                    Chart1.Series(columnName_Sweep(GlobalConst.Y4)).Enabled = False
                End If
                '掃引'

                If Not Form_ChartSet.Cbx_Y1_Enable.Checked Then
                    ' These boxes can only hide a series; a series already disabled by the rules
                    ' above stays hidden even if its box is checked.
                    Chart1.Series(columnName_Sweep(GlobalConst.Y1)).Enabled = False
                End If
                If Not Form_ChartSet.Cbx_Y2_Enable.Checked Then
                    Chart1.Series(columnName_Sweep(GlobalConst.Y2)).Enabled = False
                End If
                If Not Form_ChartSet.Cbx_Y3_Enable.Checked Then
                    Chart1.Series(columnName_Sweep(GlobalConst.Y3)).Enabled = False
                End If
                If Not Form_ChartSet.Cbx_Y4_Enable.Checked Then
                    Chart1.Series(columnName_Sweep(GlobalConst.Y4)).Enabled = False
                End If

            Else

                If Variable.Model = Variable._MODEL.SM7420 Then
                    Dim k As Integer
                    For k = 1 To (dataSet.Tables(0).Columns.Count - 1)
                        Chart1.Series.Add(columnName_Interval_4CH(k))
                        Chart1.Series(columnName_Interval_4CH(k)).ChartType = DataVisualization.Charting.SeriesChartType.FastLine
                        Chart1.Series(columnName_Interval_4CH(k)).XValueMember = dataSet.Tables(0).Columns(0).ColumnName
                        Chart1.Series(columnName_Interval_4CH(k)).YValueMembers = columnName_Interval_4CH(k)
                    Next

                    chart_AxisX()

                    chart_AxisY1()
                    chart_AxisY2()
                    chart_AxisY3()
                    chart_AxisY4()

                    If Not Form_ChartSet.Cbx_Y1_Enable.Checked Then
                        Chart1.Series(columnName_Interval_4CH(GlobalConst.Y1)).Enabled = False
                    End If
                    If Not Form_ChartSet.Cbx_Y2_Enable.Checked Then
                        Chart1.Series(columnName_Interval_4CH(GlobalConst.Y2)).Enabled = False
                    End If
                    If Not Form_ChartSet.Cbx_Y3_Enable.Checked Then
                        Chart1.Series(columnName_Interval_4CH(GlobalConst.Y3)).Enabled = False
                    End If
                    If Not Form_ChartSet.Cbx_Y4_Enable.Checked Then
                        Chart1.Series(columnName_Interval_4CH(GlobalConst.Y4)).Enabled = False
                    End If

                Else
                    Dim k As Integer
                    For k = 1 To (dataSet.Tables(0).Columns.Count - 1)
                        Chart1.Series.Add(columnName_Interval(k))
                        Chart1.Series(columnName_Interval(k)).ChartType = DataVisualization.Charting.SeriesChartType.FastLine
                        Chart1.Series(columnName_Interval(k)).XValueMember = dataSet.Tables(0).Columns(0).ColumnName
                        Chart1.Series(columnName_Interval(k)).YValueMembers = columnName_Interval(k)
                    Next

                    chart_AxisX()

                    chart_AxisY1()

                    If Not Form_ChartSet.Cbx_Y1_Enable.Checked Then
                        Chart1.Series(columnName_Interval(GlobalConst.Y1)).Enabled = False
                    End If

                    ' The dummy columns hold only nulls, so their series stay hidden whatever the
                    ' enable boxes say.
                    Chart1.Series(columnName_Interval(GlobalConst.Y2)).Enabled = False
                    Chart1.Series(columnName_Interval(GlobalConst.Y3)).Enabled = False
                    Chart1.Series(columnName_Interval(GlobalConst.Y4)).Enabled = False
                End If

            End If

            ' Binding happens after every series has its X and Y members set; binding earlier
            ' would leave series without points.
            Chart1.DataBind()
            stw.Stop()

            ' The label shows how long one full rebuild took, which shows the cost of redrawing up
            ' to 45001 points every cycle.
            Lbl_DrawingTime.Text = CStr(stw.ElapsedMilliseconds) & "ms"
        End If

    End Sub
#End Region

#Region "フォームクロース"
    ''' <summary>
    ''' Closing is refused outright while a measurement is running; otherwise the user must confirm,
    ''' since closing loses the plotted data.
    ''' </summary>
    Private Sub Form_chart_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If Variable.flag_Start Then
            MsgBox(My.Resources.ErrClose, MsgBoxStyle.MsgBoxSetForeground)
            e.Cancel = True
        ElseIf MsgBox(My.Resources.Confirmation_Deleted, MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
            e.Cancel = False
        Else
            e.Cancel = True
        End If
    End Sub
#End Region

#Region "保存"
    Private Sub Btn_Save_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Save.Click
        ' The button is disabled for the duration so a second click cannot open another save
        ' dialog.
        Btn_Save.Enabled = False
        ' Saving is allowed when automatic drawing is stopped or no measurement has started, so
        ' the image is not taken while chart() is rebuilding it.
        If Btn_stop.Enabled = False Or Variable.flag_Start = False Then
            SaveGraph()
        Else
            MsgBox(My.Resources.ErrSave, MsgBoxStyle.MsgBoxSetForeground)
        End If
        Btn_Save.Enabled = True
    End Sub

    Private Sub SaveGraph()
        Dim path As String = ""
        Dim saveTime As String = ""
        Dim imgFt As ChartImageFormat


        Dim sfd As SaveFileDialog = New SaveFileDialog
        ' The default file name is the current time, so repeated saves get distinct names.
        saveTime = ValueToString(Date.Now, "yyyy-MM-dd_HH-mm-ss")

        sfd.Filter = "BMP (*.bmp)|*.bmp|JPEG (*.jpg)|*.jpg|GIF (*.gif)|*.gif|PNG (*.png)|*.png"

        sfd.Title = My.Resources.Saveas
        sfd.FileName = saveTime

        If sfd.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            path = sfd.FileName

            ' FilterIndex is 1-based and follows the Filter string order: BMP, JPEG, GIF, PNG; any
            ' other index falls back to PNG.
            Select Case sfd.FilterIndex
                Case 1
                    imgFt = ChartImageFormat.Bmp
                Case 2
                    imgFt = ChartImageFormat.Jpeg
                Case 3
                    imgFt = ChartImageFormat.Gif
                Case Else
                    imgFt = ChartImageFormat.Png
            End Select

            Chart1.SaveImage(path, imgFt)
        End If
    End Sub
#End Region

#Region "描画"
    Private Sub Btn_Start_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Start.Click

        ' flag_drawing is the switch chart_thread polls; the two buttons stay opposite so exactly
        ' one is usable.
        Btn_Start.Enabled = False
        Variable.flag_drawing = True
        Btn_stop.Enabled = True

    End Sub

    '描画stop'
    Private Sub Btn_stop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_stop.Click

        ' Clearing the flag ends the inner redraw loop within one cycle, and the label shows that
        ' the chart is no longer refreshing.
        Btn_stop.Enabled = False
        Variable.flag_drawing = False
        Lbl_DrawingTime.Text = "No drawing"
        Btn_Start.Enabled = True

    End Sub


#End Region

#Region "グラフ設定画面"
    Private Sub GraphSetToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GraphSetToolStripMenuItem.Click
        ' Shown modally, so its settings take effect at the next chart() call rather than while
        ' the dialog is open.
        Form_ChartSet.ShowDialog()
    End Sub
#End Region

#Region "オートスケール"
    Private Sub Btn_AutoScale_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_AutoScale.Click
        Btn_AutoScale.Enabled = False

        ' Index 0 on both MAXMIN combos makes chart_AxisX and chart_AxisY1 call the autoscale
        ' methods.
        Form_ChartSet.Cbx_X_MAXMIN.SelectedIndex = 0
        Form_ChartSet.Cbx_Y_MAXMIN.SelectedIndex = 0
        Btn_AutoScale.Enabled = True

        ' While a measurement runs, the new scaling is picked up by the next redraw from
        ' chart_thread, if drawing is on.
        If Variable.flag_Start = False Then
            chart()
        End If
    End Sub
#End Region

#Region "自動描画スレッド"

    Sub Drawing_Start()

        '描画する状態をオートに戻す'
        If Btn_stop.Enabled = False Then
            ' The flag is taken from the Stop button, whose enabled state means drawing is on, so
            ' a new measurement keeps the user's last Start/Stop choice.
            Variable.flag_drawing = False
        Else
            Variable.flag_drawing = True
        End If

        ' The thread only schedules redraws; all chart work is passed back to the UI thread
        ' through Invoke.
        Dim ts As New System.Threading.ThreadStart(AddressOf chart_thread)
        Dim th As New System.Threading.Thread(ts)
        th.Start()
    End Sub

    Delegate Sub chartDelegate()

    ''' <summary>
    ''' Runs for as long as Variable.Meas_Loop is true; the inner loop redraws only while
    ''' flag_drawing is also set, and the outer loop keeps the thread alive so that pressing Start
    ''' resumes redraws without a new thread.
    ''' </summary>
    Private Sub chart_thread()

        Do While Variable.Meas_Loop

            Do While Variable.flag_drawing And Variable.Meas_Loop
                ' Invoke waits until chart() finishes on the UI thread, so each redraw completes
                ' before the 300 ms pause starts and redraws never overlap.
                Me.Invoke(New chartDelegate(AddressOf chart))
                System.Threading.Thread.Sleep(300)
                System.Windows.Forms.Application.DoEvents()
            Loop

            ' When drawing is off, this loop keeps checking both flags with no pause between
            ' checks, until Meas_Loop becomes false.
            System.Windows.Forms.Application.DoEvents()

        Loop

    End Sub

#End Region

End Class
