Imports System.Windows.Forms.DataVisualization.Charting

Public Class Form_ChartSet
    ''' <summary>
    ''' An upper bound of 4 gives five elements, but this form writes only 0 (X max), 1 (X min), 2
    ''' (Y max) and 3 (Y min). A slot is written only when its axis uses a fixed range and its text
    ''' parses, so otherwise it keeps its earlier value.
    ''' </summary>
    Public MAXMIN(4) As Decimal
    Dim flag_MAXMINerror As Boolean = False
    '---------------------------------------------------------------------
    'Function    : Form_ChartSet_Load
    'Description : Form Load
    'Argument    : None
    'Return Value: None
    '----------------------------------------------------------------------
    Private Sub Form_ChartSet_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Icon = My.Resources.SM

        ' OHTER gets no changes here; its group boxes are set by Line_Setting. For SM7420
        ' in timer or Enter-key mode, the titles are also left to Line_Setting.
        If Variable.Model <> _MODEL.OHTER Then
            If Form_MEAS.Rbtn_Timer.Checked = True Then
                ' Outside SM7420, timer mode allows only the Y1 trace to be edited; Y2 to Y4 are
                ' disabled.
                If Variable.Model <> _MODEL.SM7420 Then
                    Gbx_Y2Line.Enabled = False
                    ' Y2 takes the sweep title here even though its group is disabled.
                    Gbx_Y1Line.Text = My.Resources.Y1name_Interval & My.Resources.LineSetting
                    Gbx_Y2Line.Text = My.Resources.Y2name_Sweep & My.Resources.LineSetting
                    Gbx_Y3Line.Enabled = False
                    Gbx_Y4Line.Enabled = False
                End If
            ElseIf Form_MEAS.Rbtn_Enter_key.Checked = True Then
                ' Enter-key mode follows the same rule as timer mode.
                If Variable.Model <> _MODEL.SM7420 Then
                    Gbx_Y2Line.Enabled = False
                    Gbx_Y1Line.Text = My.Resources.Y1name_Interval & My.Resources.LineSetting
                    Gbx_Y2Line.Text = My.Resources.Y2name_Sweep & My.Resources.LineSetting
                    Gbx_Y3Line.Enabled = False
                    Gbx_Y4Line.Enabled = False
                End If
            ElseIf Form_MEAS.Sweep_mode.Checked = True Then
                'Sweep mode
                If Form_MEAS.Cbx_Sweep_ReversAct.SelectedIndex = 0 Then 'On
                    ' Y2 is editable only when the reverse-sweep selection on Form_MEAS is at
                    ' index 0.
                    Gbx_Y2Line.Enabled = True
                Else
                    Gbx_Y2Line.Enabled = False
                End If
                Gbx_Y1Line.Text = My.Resources.Y1name_Sweep & My.Resources.LineSetting
                Gbx_Y2Line.Text = My.Resources.Y2name_Sweep & My.Resources.LineSetting
                ' These two titles are literal English, unlike the others, which come from
                ' resources.
                Gbx_Y3Line.Text = "Limit Over" & My.Resources.LineSetting
                Gbx_Y4Line.Text = "Limit Under" & My.Resources.LineSetting
                ' The Y3 and Y4 groups carry the limit traces, so they are usable only when the
                ' limit option on Form_ChartList is on. Otherwise their checkboxes are also
                ' cleared.
                If Form_ChartList.Cbx_Limit_ON.Checked = True Then
                    Gbx_Y3Line.Enabled = True
                    Gbx_Y4Line.Enabled = True
                Else
                    Gbx_Y3Line.Enabled = False
                    Gbx_Y4Line.Enabled = False
                    ' Clearing these raises CheckedChanged, but the handler skips its check while
                    ' the form cannot take focus.
                    Cbx_Y3_Enable.Checked = False
                    Cbx_Y4_Enable.Checked = False
                End If
            End If
        End If

    End Sub

    '------------------------------------------------------------------------------------------------------
    'Function name  : Line_Setting
    'Function       : Line Setting GroupBox 
    'Argument   IN  : None
    'Argument  OUT  : None
    'Return Value   : None
    'Common Variable: 
    '------------------------------------------------------------------------------------------------------
    Public Sub Line_Setting()
        ' Only SM7420 and OHTER are handled; other models keep what Load set. Neither branch hides
        ' or disables a group.
        If Variable.Model = _MODEL.SM7420 Then    'SM7420なら4CH.
            Gbx_Y1Line.Text = My.Resources.Y1name_4CH & My.Resources.LineSetting
            Gbx_Y2Line.Text = My.Resources.Y2name_4CH & My.Resources.LineSetting
            Gbx_Y3Line.Text = My.Resources.Y3name_4CH & My.Resources.LineSetting
            Gbx_Y4Line.Text = My.Resources.Y4name_4CH & My.Resources.LineSetting
            Gbx_Y3Line.Visible = True
            Gbx_Y4Line.Visible = True
            Gbx_Y2Line.Enabled = True
        ElseIf Variable.Model = _MODEL.OHTER Then    'OHTERの場合.
            ' For OHTER the titles are not touched; Y3 and Y4 are shown and Y2 is enabled.
            Gbx_Y3Line.Visible = True
            Gbx_Y4Line.Visible = True
            Gbx_Y2Line.Enabled = True
        End If

    End Sub

    '---------------------------------------------------------------------
    'Function      : Btn_OK_Click
    'Description   : OK Button
    'Argument   IN : None
    'Argument  OUT : None
    'Return Value  : None
    'Note          : Max/Min / Meas value / Max/Min value / Chart Set
    '---------------------------------------------------------------------
    Private Sub Btn_OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_OK.Click
        ' Settings are saved before validation, so text that fails the checks below is still
        ' written to My.Settings even though the dialog stays open. Moving this call after the
        ' check would change what is kept when OK fails.
        ChartSet_Save()
        ' MAXMIN_set only ever sets the flag to True and never clears it. It must be reset here
        ' first, or one failed OK would block every later attempt.
        flag_MAXMINerror = False
        MAXMIN_set()

        ' The chart is redrawn and the form closed only when every check passed. On any error the
        ' dialog stays open with the user's input so it can be corrected.
        If flag_MAXMINerror = False Then
            Form_Chart.chart()
            Me.Close()
        End If
    End Sub
    '---------------------------------------------------------------------
    'Function      : MAXMIN_set
    'Description   : MAX/MIN value Set
    'Argument   IN : None
    'Argument  OUT : None
    'Return Value  : None
    'Note          : Max/Min / Meas value / Max/Min value / Chart Set
    '---------------------------------------------------------------------
    Public Sub MAXMIN_set()
        ' One Try covers both axes. An exception while parsing an X value skips the whole Y block,
        ' and only the exception message is shown.
        Try
            ' Index 1 selects the fixed range. Any other index, including -1 when nothing is
            ' chosen, leaves the X entries of MAXMIN untouched.
            If Cbx_X_MAXMIN.SelectedIndex = 1 Then 'MAX/MIN
                ' IsNumeric accepts more than the Decimal.Parse below does, such as thousands
                ' separators ("1,000"). Such text passes this check, then throws in Parse, and the
                ' Catch turns that into a message box and an error flag.
                If IsNumeric(Text_X_MAX.Text) Then              'Check numeric.
                    ' Parsing uses the current culture and allows surrounding spaces, a leading
                    ' sign, a decimal point and an exponent. Values beyond the Decimal range
                    ' overflow: "1e30" exceeds about 7.9e28 and lands in the Catch.
                    MAXMIN(0) = Decimal.Parse(Text_X_MAX.Text, System.Globalization.NumberStyles.AllowLeadingWhite Or System.Globalization.NumberStyles.AllowTrailingWhite Or System.Globalization.NumberStyles.AllowLeadingSign Or System.Globalization.NumberStyles.AllowDecimalPoint Or System.Globalization.NumberStyles.AllowExponent)
                    ' Index 1 of the scale box is the log axis, where a bound of exactly zero is
                    ' refused. The parsed value is already stored in MAXMIN before this check
                    ' runs.
                    If (Cbx_X_scale.SelectedIndex = 1) And (MAXMIN(0) = 0.0) Then
                        MsgBox(My.Resources.Err_LOG_0, MsgBoxStyle.MsgBoxSetForeground)
                        flag_MAXMINerror = True
                    End If
                Else
                    ' Each failing field shows its own message, so one click can raise several
                    ' boxes in a row.
                    MsgBox(My.Resources.ErrX_MAX, MsgBoxStyle.MsgBoxSetForeground)
                    flag_MAXMINerror = True
                End If
                If IsNumeric(Text_X_MIN.Text) Then              'Check numeric.
                    MAXMIN(1) = Decimal.Parse(Text_X_MIN.Text, System.Globalization.NumberStyles.AllowLeadingWhite Or System.Globalization.NumberStyles.AllowTrailingWhite Or System.Globalization.NumberStyles.AllowLeadingSign Or System.Globalization.NumberStyles.AllowDecimalPoint Or System.Globalization.NumberStyles.AllowExponent)
                    If (Cbx_X_scale.SelectedIndex = 1) And (MAXMIN(1) = 0.0) Then
                        MsgBox(My.Resources.Err_LOG_0, MsgBoxStyle.MsgBoxSetForeground)
                        flag_MAXMINerror = True
                    End If
                Else
                    MsgBox(My.Resources.ErrX_MIN, MsgBoxStyle.MsgBoxSetForeground)
                    flag_MAXMINerror = True
                End If
                'MAX/MIN check.
                If (flag_MAXMINerror = False) And (MAXMIN(0) <= MAXMIN(1)) Then
                    ' Reached only when no earlier error was flagged. Max must be strictly greater
                    ' than min, so max 5 with min 5 is refused.
                    MsgBox(My.Resources.Err_MAXMIN, MsgBoxStyle.MsgBoxSetForeground)
                    flag_MAXMINerror = True
                End If
            End If
            If Cbx_Y_MAXMIN.SelectedIndex = 1 Then 'Fixed MAX/MIN
                If IsNumeric(Text_Y_MAX.Text) Then              'check numeric
                    MAXMIN(2) = Decimal.Parse(Text_Y_MAX.Text, System.Globalization.NumberStyles.AllowLeadingWhite Or System.Globalization.NumberStyles.AllowTrailingWhite Or System.Globalization.NumberStyles.AllowLeadingSign Or System.Globalization.NumberStyles.AllowDecimalPoint Or System.Globalization.NumberStyles.AllowExponent)
                    If (Cbx_Y_scale.SelectedIndex = 1) And (MAXMIN(2) = 0.0) Then
                        MsgBox(My.Resources.Err_LOG_0, MsgBoxStyle.MsgBoxSetForeground)
                        flag_MAXMINerror = True
                    End If
                Else
                    MsgBox(My.Resources.ErrY_MAX, MsgBoxStyle.MsgBoxSetForeground)
                    flag_MAXMINerror = True
                End If
                If IsNumeric(Text_Y_MIN.Text) Then              'check numeric.
                    MAXMIN(3) = Decimal.Parse(Text_Y_MIN.Text, System.Globalization.NumberStyles.AllowLeadingWhite Or System.Globalization.NumberStyles.AllowTrailingWhite Or System.Globalization.NumberStyles.AllowLeadingSign Or System.Globalization.NumberStyles.AllowDecimalPoint Or System.Globalization.NumberStyles.AllowExponent)
                    If (Cbx_Y_scale.SelectedIndex = 1) And (MAXMIN(3) = 0.0) Then
                        MsgBox(My.Resources.Err_LOG_0, MsgBoxStyle.MsgBoxSetForeground)
                        flag_MAXMINerror = True
                    End If
                Else
                    MsgBox(My.Resources.ErrY_MIN, MsgBoxStyle.MsgBoxSetForeground)
                    flag_MAXMINerror = True
                End If
                'MAX/MIN calue check.
                If (flag_MAXMINerror = False) And (MAXMIN(2) <= MAXMIN(3)) Then
                    ' The flag here also carries X-axis errors. When the X range failed, this
                    ' order check is skipped and no message is shown for it.
                    MsgBox(My.Resources.Err_MAXMIN, MsgBoxStyle.MsgBoxSetForeground)
                    flag_MAXMINerror = True
                End If
            End If
        Catch ex As Exception
            ' Format and overflow errors from Decimal.Parse end up here.
            MsgBox(ex.Message)
            flag_MAXMINerror = True
        End Try

    End Sub
    '---------------------------------------------------------------------
    'Function    : Cbx_X_MAXMIN_SelectedIndexChanged
    'Description : X-axis MAX/MIN Change
    'Argument   IN: None
    'Argument  OUT: None
    'Return Value : None
    '---------------------------------------------------------------------
    Private Sub Cbx_X_MAXMIN_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cbx_X_MAXMIN.SelectedIndexChanged
        If Cbx_X_MAXMIN.SelectedIndex = 1 Then 'Interlock.
            Text_X_MAX.Enabled = True
            Text_X_MIN.Enabled = True
        Else
            Text_X_MAX.Enabled = False
            Text_X_MIN.Enabled = False
        End If
    End Sub
    '---------------------------------------------------------------------
    'Function    : Cbx_Y_MAXMIN_SelectedIndexChanged
    'Description : Y-axis MAX/MIN Change
    'Argument   IN: None
    'Argument  OUT: None
    'Return Value : None
    '---------------------------------------------------------------------
    Private Sub Cbx_Y_MAXMIN_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cbx_Y_MAXMIN.SelectedIndexChanged
        If Cbx_Y_MAXMIN.SelectedIndex = 1 Then 'Interlock.
            Text_Y_MAX.Enabled = True
            Text_Y_MIN.Enabled = True
        Else
            Text_Y_MAX.Enabled = False
            Text_Y_MIN.Enabled = False
        End If
    End Sub

    '---------------------------------------------------------------------
    'Function       : Btn_Y1_color_Click
    'Description    : Y1 Color  Change Buton
    'Argument   IN  : None
    'Argument  OUT  : None
    'Return Value   : None
    'Member variable: 
    'Note           : 
    '---------------------------------------------------------------------
    Private Sub Btn_Y1_color_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Y1_color.Click
        Dim dialog As DialogResult

        ' One ColorDialog serves all four buttons, so each opens on the last colour picked for any
        ' trace.
        ColorDialog.AllowFullOpen = True
        'Display Dialog.
        dialog = ColorDialog.ShowDialog()
        'OK Button pushed, set new color.
        If dialog = Windows.Forms.DialogResult.OK Then
            ' For Y1 the sweep name wins whenever sweep mode is on. Otherwise SM7420 takes the 4CH
            ' name and every other model the interval name.
            If Form_MEAS.Sweep_mode.Checked = True Then
                ' The colour goes to the chart at once, before OK, and is not undone if OK later
                ' fails validation. The series name must already exist in Chart1.
                Form_Chart.Chart1.Series.Item(Form_Chart.columnName_Sweep(GlobalConst.Y1)).Color = ColorDialog.Color
            ElseIf Variable.Model = _MODEL.SM7420 Then
                Form_Chart.Chart1.Series.Item(Form_Chart.columnName_Interval_4CH(GlobalConst.Y1)).Color = ColorDialog.Color
            Else
                Form_Chart.Chart1.Series.Item(Form_Chart.columnName_Interval(GlobalConst.Y1)).Color = ColorDialog.Color
            End If
            ' The button's BackColor is the only record of the choice; ChartSet_Save reads it from
            ' here.
            Btn_Y1_color.BackColor = ColorDialog.Color
        End If
    End Sub
    '---------------------------------------------------------------------
    'Function       : Btn_Y2_color_Click
    'Description    : Y2 Color  Change Buton
    'Argument   IN  : None
    'Argument  OUT  : None
    'Return Value   : None
    'Member variable: 
    'Note           : 
    '---------------------------------------------------------------------
    Private Sub Btn_Y2_color_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Y2_color.Click
        Dim dialog As DialogResult

        ColorDialog.AllowFullOpen = True
        'Display Dialog.
        dialog = ColorDialog.ShowDialog()
        'OK Button pushed, set new color.
        If dialog = Windows.Forms.DialogResult.OK Then
            ' Y2 to Y4 pick by model only. SM7420 uses the 4CH interval names, and every other
            ' model uses the sweep names, whatever the measurement mode.
            If Variable.Model = _MODEL.SM7420 Then
                Form_Chart.Chart1.Series.Item(Form_Chart.columnName_Interval_4CH(GlobalConst.Y2)).Color = ColorDialog.Color
            Else
                Form_Chart.Chart1.Series.Item(Form_Chart.columnName_Sweep(GlobalConst.Y2)).Color = ColorDialog.Color
            End If

            Btn_Y2_color.BackColor = ColorDialog.Color
        End If
    End Sub
    '---------------------------------------------------------------------
    'Function       : Btn_Y3_color_Click
    'Description    : Y3 Color  Change Buton
    'Argument   IN  : None
    'Argument  OUT  : None
    'Return Value   : None
    'Member variable: 
    'Note           : 
    '---------------------------------------------------------------------
    Private Sub Btn_Y3_color_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Y3_color.Click
        Dim dialog As DialogResult

        ColorDialog.AllowFullOpen = True
        'Display Dialog.
        dialog = ColorDialog.ShowDialog()
        'OK Button pushed, set new color.
        If dialog = Windows.Forms.DialogResult.OK Then
            If Variable.Model = _MODEL.SM7420 Then
                Form_Chart.Chart1.Series.Item(Form_Chart.columnName_Interval_4CH(GlobalConst.Y3)).Color = ColorDialog.Color
            Else
                Form_Chart.Chart1.Series.Item(Form_Chart.columnName_Sweep(GlobalConst.Y3)).Color = ColorDialog.Color
            End If

            Btn_Y3_color.BackColor = ColorDialog.Color
        End If
    End Sub
    '---------------------------------------------------------------------
    'Function       : Btn_Y4_color_Click
    'Description    : Y4 Color  Change Buton
    'Argument   IN  : None
    'Argument  OUT  : None
    'Return Value   : None
    'Member variable: 
    'Note           : 
    '---------------------------------------------------------------------
    Private Sub Btn_Y4_color_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Y4_color.Click
        Dim dialog As DialogResult

        ColorDialog.AllowFullOpen = True
        'Display Dialog.
        dialog = ColorDialog.ShowDialog()
        'OK Button pushed, set new color.
        If dialog = Windows.Forms.DialogResult.OK Then
            If Variable.Model = _MODEL.SM7420 Then
                Form_Chart.Chart1.Series.Item(Form_Chart.columnName_Interval_4CH(GlobalConst.Y4)).Color = ColorDialog.Color
            Else
                Form_Chart.Chart1.Series.Item(Form_Chart.columnName_Sweep(GlobalConst.Y4)).Color = ColorDialog.Color
            End If

            Btn_Y4_color.BackColor = ColorDialog.Color
        End If
    End Sub
    '---------------------------------------------------------------------
    'Function       : ChartSet_Save
    'Description    : Save Chart Set 
    'Argument   IN  : None
    'Argument  OUT  : None
    'Return Value   : None
    'Member variable: 
    'Note           : 
    '---------------------------------------------------------------------
    Public Sub ChartSet_Save()
        'Save X scale
        My.Settings.Cbx_X_scale = Cbx_X_scale.SelectedIndex
        'Save Y Scale
        My.Settings.Cbx_Y_scale = Cbx_Y_scale.SelectedIndex
        'Save Line Color
        My.Settings.Y1_color = Btn_Y1_color.BackColor
        My.Settings.Y2_color = Btn_Y2_color.BackColor
        My.Settings.Y3_color = Btn_Y3_color.BackColor
        My.Settings.Y4_color = Btn_Y4_color.BackColor
        'Save Line Type
        My.Settings.Y1_LineType = Cbx_Y1_LineType.SelectedIndex
        ' SelectedIndex is stored as is, so -1 is saved when nothing is selected.
        My.Settings.Y2_LineType = Cbx_Y2_LineType.SelectedIndex
        My.Settings.Y3_LineType = Cbx_Y3_LineType.SelectedIndex
        My.Settings.Y4_LineType = Cbx_Y4_LineType.SelectedIndex

        'Save X Max/Min
        My.Settings.Cbx_X_MAXMIN = Cbx_X_MAXMIN.SelectedIndex
        'Save Y Max/Min
        My.Settings.Cbx_Y_MAXMIN = Cbx_Y_MAXMIN.SelectedIndex
        'Save X-Max/MIN
        My.Settings.Text_X_MIN = Text_X_MIN.Text
        ' The raw text is saved, not the parsed value, so settings can hold text that failed
        ' validation.
        My.Settings.Text_X_MAX = Text_X_MAX.Text
        'Save Y-Max/MIN
        My.Settings.Text_Y_MIN = Text_Y_MIN.Text
        My.Settings.Text_Y_MAX = Text_Y_MAX.Text
        'Save Line Enable
        My.Settings.Cbx_Y1_Enable = Cbx_Y1_Enable.Checked
        My.Settings.Cbx_Y2_Enable = Cbx_Y2_Enable.Checked
        My.Settings.Cbx_Y3_Enable = Cbx_Y3_Enable.Checked
        My.Settings.Cbx_Y4_Enable = Cbx_Y4_Enable.Checked
    End Sub

    '---------------------------------------------------------------------
    'Function       : Cbx_Y1_LineType_set
    'Description    : Chart1 LineType Set
    'Argument   IN  : None
    'Argument  OUT  : None
    'Return Value   : None
    'Member variable: 
    'Note           : 
    '---------------------------------------------------------------------
    Public Sub Cbx_Y1_LineType_set()

        If Form_MEAS.Sweep_mode.Checked = True Then
            ' Index map: 0 NotSet, 1 Dash, 2 DashDot, 3 DashDotDot, 4 Dot. Any other index,
            ' including 5 (the sixth list entry) and -1, gives Solid. The list order in the
            ' designer must stay in step with this map.
            Select Case Cbx_Y1_LineType.SelectedIndex
                Case 0
                    Form_Chart.Chart1.Series.Item(Form_Chart.columnName_Sweep(GlobalConst.Y1)).BorderDashStyle = DataVisualization.Charting.ChartDashStyle.NotSet
                Case 1
                    Form_Chart.Chart1.Series.Item(Form_Chart.columnName_Sweep(GlobalConst.Y1)).BorderDashStyle = DataVisualization.Charting.ChartDashStyle.Dash
                Case 2
                    Form_Chart.Chart1.Series.Item(Form_Chart.columnName_Sweep(GlobalConst.Y1)).BorderDashStyle = DataVisualization.Charting.ChartDashStyle.DashDot
                Case 3
                    Form_Chart.Chart1.Series.Item(Form_Chart.columnName_Sweep(GlobalConst.Y1)).BorderDashStyle = DataVisualization.Charting.ChartDashStyle.DashDotDot
                Case 4
                    Form_Chart.Chart1.Series.Item(Form_Chart.columnName_Sweep(GlobalConst.Y1)).BorderDashStyle = DataVisualization.Charting.ChartDashStyle.Dot
                Case Else
                    Form_Chart.Chart1.Series.Item(Form_Chart.columnName_Sweep(GlobalConst.Y1)).BorderDashStyle = DataVisualization.Charting.ChartDashStyle.Solid
            End Select
        Else
            ' Outside sweep mode, Y1 uses the 4CH name only on SM7420.
            If Variable.Model = _MODEL.SM7420 Then
                Select Case Cbx_Y1_LineType.SelectedIndex
                    Case 0
                        Form_Chart.Chart1.Series.Item(Form_Chart.columnName_Interval_4CH(GlobalConst.Y1)).BorderDashStyle = DataVisualization.Charting.ChartDashStyle.NotSet
                    Case 1
                        Form_Chart.Chart1.Series.Item(Form_Chart.columnName_Interval_4CH(GlobalConst.Y1)).BorderDashStyle = DataVisualization.Charting.ChartDashStyle.Dash
                    Case 2
                        Form_Chart.Chart1.Series.Item(Form_Chart.columnName_Interval_4CH(GlobalConst.Y1)).BorderDashStyle = DataVisualization.Charting.ChartDashStyle.DashDot
                    Case 3
                        Form_Chart.Chart1.Series.Item(Form_Chart.columnName_Interval_4CH(GlobalConst.Y1)).BorderDashStyle = DataVisualization.Charting.ChartDashStyle.DashDotDot
                    Case 4
                        Form_Chart.Chart1.Series.Item(Form_Chart.columnName_Interval_4CH(GlobalConst.Y1)).BorderDashStyle = DataVisualization.Charting.ChartDashStyle.Dot
                    Case Else
                        Form_Chart.Chart1.Series.Item(Form_Chart.columnName_Interval_4CH(GlobalConst.Y1)).BorderDashStyle = DataVisualization.Charting.ChartDashStyle.Solid
                End Select
            Else
                Select Case Cbx_Y1_LineType.SelectedIndex
                    Case 0
                        Form_Chart.Chart1.Series.Item(Form_Chart.columnName_Interval(GlobalConst.Y1)).BorderDashStyle = DataVisualization.Charting.ChartDashStyle.NotSet
                    Case 1
                        Form_Chart.Chart1.Series.Item(Form_Chart.columnName_Interval(GlobalConst.Y1)).BorderDashStyle = DataVisualization.Charting.ChartDashStyle.Dash
                    Case 2
                        Form_Chart.Chart1.Series.Item(Form_Chart.columnName_Interval(GlobalConst.Y1)).BorderDashStyle = DataVisualization.Charting.ChartDashStyle.DashDot
                    Case 3
                        Form_Chart.Chart1.Series.Item(Form_Chart.columnName_Interval(GlobalConst.Y1)).BorderDashStyle = DataVisualization.Charting.ChartDashStyle.DashDotDot
                    Case 4
                        Form_Chart.Chart1.Series.Item(Form_Chart.columnName_Interval(GlobalConst.Y1)).BorderDashStyle = DataVisualization.Charting.ChartDashStyle.Dot
                    Case Else
                        Form_Chart.Chart1.Series.Item(Form_Chart.columnName_Interval(GlobalConst.Y1)).BorderDashStyle = DataVisualization.Charting.ChartDashStyle.Solid
                End Select
            End If
        End If

    End Sub
    '---------------------------------------------------------------------
    'Function       : Cbx_Y2_LineType_set
    'Description    : Chart2 LineType Set
    'Argument   IN  : None
    'Argument  OUT  : None
    'Return Value   : None
    'Member variable: 
    'Note           : 
    '---------------------------------------------------------------------
    Public Sub Cbx_Y2_LineType_set()
        If Form_MEAS.Sweep_mode.Checked = True Then
            Select Case Cbx_Y2_LineType.SelectedIndex
                Case 0
                    Form_Chart.Chart1.Series.Item(Form_Chart.columnName_Sweep(GlobalConst.Y2)).BorderDashStyle = DataVisualization.Charting.ChartDashStyle.NotSet
                Case 1
                    Form_Chart.Chart1.Series.Item(Form_Chart.columnName_Sweep(GlobalConst.Y2)).BorderDashStyle = DataVisualization.Charting.ChartDashStyle.Dash
                Case 2
                    Form_Chart.Chart1.Series.Item(Form_Chart.columnName_Sweep(GlobalConst.Y2)).BorderDashStyle = DataVisualization.Charting.ChartDashStyle.DashDot
                Case 3
                    Form_Chart.Chart1.Series.Item(Form_Chart.columnName_Sweep(GlobalConst.Y2)).BorderDashStyle = DataVisualization.Charting.ChartDashStyle.DashDotDot
                Case 4
                    Form_Chart.Chart1.Series.Item(Form_Chart.columnName_Sweep(GlobalConst.Y2)).BorderDashStyle = DataVisualization.Charting.ChartDashStyle.Dot
                Case Else
                    Form_Chart.Chart1.Series.Item(Form_Chart.columnName_Sweep(GlobalConst.Y2)).BorderDashStyle = DataVisualization.Charting.ChartDashStyle.Solid
            End Select
        Else
            ' Outside sweep mode, Y2 always uses the 4CH interval name, whatever the model, unlike
            ' Y1, which also checks for SM7420.
            Select Case Cbx_Y2_LineType.SelectedIndex
                Case 0
                    Form_Chart.Chart1.Series.Item(Form_Chart.columnName_Interval_4CH(GlobalConst.Y2)).BorderDashStyle = DataVisualization.Charting.ChartDashStyle.NotSet
                Case 1
                    Form_Chart.Chart1.Series.Item(Form_Chart.columnName_Interval_4CH(GlobalConst.Y2)).BorderDashStyle = DataVisualization.Charting.ChartDashStyle.Dash
                Case 2
                    Form_Chart.Chart1.Series.Item(Form_Chart.columnName_Interval_4CH(GlobalConst.Y2)).BorderDashStyle = DataVisualization.Charting.ChartDashStyle.DashDot
                Case 3
                    Form_Chart.Chart1.Series.Item(Form_Chart.columnName_Interval_4CH(GlobalConst.Y2)).BorderDashStyle = DataVisualization.Charting.ChartDashStyle.DashDotDot
                Case 4
                    Form_Chart.Chart1.Series.Item(Form_Chart.columnName_Interval_4CH(GlobalConst.Y2)).BorderDashStyle = DataVisualization.Charting.ChartDashStyle.Dot
                Case Else
                    Form_Chart.Chart1.Series.Item(Form_Chart.columnName_Interval_4CH(GlobalConst.Y2)).BorderDashStyle = DataVisualization.Charting.ChartDashStyle.Solid
            End Select
        End If
    End Sub
    '---------------------------------------------------------------------
    'Function       : Cbx_Y3_LineType_set
    'Description    : Chart3 LineType Set
    'Argument   IN  : None
    'Argument  OUT  : None
    'Return Value   : None
    'Member variable: 
    'Note           : 
    '---------------------------------------------------------------------
    Public Sub Cbx_Y3_LineType_set()
        If Form_MEAS.Sweep_mode.Checked = True Then
            Select Case Cbx_Y3_LineType.SelectedIndex
                Case 0
                    Form_Chart.Chart1.Series.Item(Form_Chart.columnName_Sweep(GlobalConst.Y3)).BorderDashStyle = DataVisualization.Charting.ChartDashStyle.NotSet
                Case 1
                    Form_Chart.Chart1.Series.Item(Form_Chart.columnName_Sweep(GlobalConst.Y3)).BorderDashStyle = DataVisualization.Charting.ChartDashStyle.Dash
                Case 2
                    Form_Chart.Chart1.Series.Item(Form_Chart.columnName_Sweep(GlobalConst.Y3)).BorderDashStyle = DataVisualization.Charting.ChartDashStyle.DashDot
                Case 3
                    Form_Chart.Chart1.Series.Item(Form_Chart.columnName_Sweep(GlobalConst.Y3)).BorderDashStyle = DataVisualization.Charting.ChartDashStyle.DashDotDot
                Case 4
                    Form_Chart.Chart1.Series.Item(Form_Chart.columnName_Sweep(GlobalConst.Y3)).BorderDashStyle = DataVisualization.Charting.ChartDashStyle.Dot
                Case Else
                    Form_Chart.Chart1.Series.Item(Form_Chart.columnName_Sweep(GlobalConst.Y3)).BorderDashStyle = DataVisualization.Charting.ChartDashStyle.Solid
            End Select
        Else
            ' Y3 follows the same name choice as Y2.
            Select Case Cbx_Y3_LineType.SelectedIndex
                Case 0
                    Form_Chart.Chart1.Series.Item(Form_Chart.columnName_Interval_4CH(GlobalConst.Y3)).BorderDashStyle = DataVisualization.Charting.ChartDashStyle.NotSet
                Case 1
                    Form_Chart.Chart1.Series.Item(Form_Chart.columnName_Interval_4CH(GlobalConst.Y3)).BorderDashStyle = DataVisualization.Charting.ChartDashStyle.Dash
                Case 2
                    Form_Chart.Chart1.Series.Item(Form_Chart.columnName_Interval_4CH(GlobalConst.Y3)).BorderDashStyle = DataVisualization.Charting.ChartDashStyle.DashDot
                Case 3
                    Form_Chart.Chart1.Series.Item(Form_Chart.columnName_Interval_4CH(GlobalConst.Y3)).BorderDashStyle = DataVisualization.Charting.ChartDashStyle.DashDotDot
                Case 4
                    Form_Chart.Chart1.Series.Item(Form_Chart.columnName_Interval_4CH(GlobalConst.Y3)).BorderDashStyle = DataVisualization.Charting.ChartDashStyle.Dot
                Case Else
                    Form_Chart.Chart1.Series.Item(Form_Chart.columnName_Interval_4CH(GlobalConst.Y3)).BorderDashStyle = DataVisualization.Charting.ChartDashStyle.Solid
            End Select
        End If
    End Sub
    '---------------------------------------------------------------------
    'Function       : Cbx_Y4_LineType_set
    'Description    : Chart4 LineType Set
    'Argument   IN  : None
    'Argument  OUT  : None
    'Return Value   : None
    'Member variable: 
    'Note           : 
    '---------------------------------------------------------------------
    Public Sub Cbx_Y4_LineType_set()
        If Form_MEAS.Sweep_mode.Checked = True Then
            Select Case Cbx_Y4_LineType.SelectedIndex
                Case 0
                    Form_Chart.Chart1.Series.Item(Form_Chart.columnName_Sweep(GlobalConst.Y4)).BorderDashStyle = DataVisualization.Charting.ChartDashStyle.NotSet
                Case 1
                    Form_Chart.Chart1.Series.Item(Form_Chart.columnName_Sweep(GlobalConst.Y4)).BorderDashStyle = DataVisualization.Charting.ChartDashStyle.Dash
                Case 2
                    Form_Chart.Chart1.Series.Item(Form_Chart.columnName_Sweep(GlobalConst.Y4)).BorderDashStyle = DataVisualization.Charting.ChartDashStyle.DashDot
                Case 3
                    Form_Chart.Chart1.Series.Item(Form_Chart.columnName_Sweep(GlobalConst.Y4)).BorderDashStyle = DataVisualization.Charting.ChartDashStyle.DashDotDot
                Case 4
                    Form_Chart.Chart1.Series.Item(Form_Chart.columnName_Sweep(GlobalConst.Y4)).BorderDashStyle = DataVisualization.Charting.ChartDashStyle.Dot
                Case Else
                    Form_Chart.Chart1.Series.Item(Form_Chart.columnName_Sweep(GlobalConst.Y4)).BorderDashStyle = DataVisualization.Charting.ChartDashStyle.Solid
            End Select
        Else
            ' Y4 follows the same name choice as Y2.
            Select Case Cbx_Y4_LineType.SelectedIndex
                Case 0
                    Form_Chart.Chart1.Series.Item(Form_Chart.columnName_Interval_4CH(GlobalConst.Y4)).BorderDashStyle = DataVisualization.Charting.ChartDashStyle.NotSet
                Case 1
                    Form_Chart.Chart1.Series.Item(Form_Chart.columnName_Interval_4CH(GlobalConst.Y4)).BorderDashStyle = DataVisualization.Charting.ChartDashStyle.Dash
                Case 2
                    Form_Chart.Chart1.Series.Item(Form_Chart.columnName_Interval_4CH(GlobalConst.Y4)).BorderDashStyle = DataVisualization.Charting.ChartDashStyle.DashDot
                Case 3
                    Form_Chart.Chart1.Series.Item(Form_Chart.columnName_Interval_4CH(GlobalConst.Y4)).BorderDashStyle = DataVisualization.Charting.ChartDashStyle.DashDotDot
                Case 4
                    Form_Chart.Chart1.Series.Item(Form_Chart.columnName_Interval_4CH(GlobalConst.Y4)).BorderDashStyle = DataVisualization.Charting.ChartDashStyle.Dot
                Case Else
                    Form_Chart.Chart1.Series.Item(Form_Chart.columnName_Interval_4CH(GlobalConst.Y4)).BorderDashStyle = DataVisualization.Charting.ChartDashStyle.Solid
            End Select
        End If
    End Sub

    '---------------------------------------------------------------------
    'Function       : Cbx_Y1_Enable_CheckedChanged
    'Description    : Line Enable check box Changed.
    'Argument   IN  : None
    'Argument  OUT  : None
    'Return Value   : None
    'Member variable: 
    'Note           : 
    '---------------------------------------------------------------------
    Private Sub Cbx_Y1_Enable_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cbx_Y1_Enable.CheckedChanged
        ' CanFocus is False while the form is not yet shown, so checkboxes changed in code during
        ' Load skip the line rule.
        If Me.CanFocus = True Then
            ' When the change would break the line rule, the box is forced back on. Setting
            ' Checked to True raises this handler once more. Setting Checked to a value it already
            ' holds raises no further event, so the chain stops.
            If Line_Rule_Broken() = True Then
                Cbx_Y1_Enable.Checked = True
            End If
        End If
    End Sub
    '---------------------------------------------------------------------
    'Function       : Cbx_Y2_Enable_CheckedChanged
    'Description    : Line Enable check box Changed.
    'Argument   IN  : None
    'Argument  OUT  : None
    'Return Value   : None
    'Member variable: 
    'Note           : 
    '---------------------------------------------------------------------
    Private Sub Cbx_Y2_Enable_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cbx_Y2_Enable.CheckedChanged
        If Me.CanFocus = True Then
            If Line_Rule_Broken() = True Then
                Cbx_Y2_Enable.Checked = True
            End If
        End If
    End Sub
    '---------------------------------------------------------------------
    'Function       : Cbx_Y3_Enable_CheckedChanged
    'Description    : Line Enable check box Changed.
    'Argument   IN  : None
    'Argument  OUT  : None
    'Return Value   : None
    'Member variable: 
    'Note           : 
    '---------------------------------------------------------------------
    Private Sub Cbx_Y3_Enable_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cbx_Y3_Enable.CheckedChanged
        If Me.CanFocus = True Then
            If Line_Rule_Broken() = True Then
                Cbx_Y3_Enable.Checked = True
            End If
        End If
    End Sub
    '---------------------------------------------------------------------
    'Function       : Cbx_Y4_Enable_CheckedChanged
    'Description    : Line Enable check box Changed.
    'Argument   IN  : None
    'Argument  OUT  : None
    'Return Value   : None
    'Member variable: 
    'Note           : 
    '---------------------------------------------------------------------
    Private Sub Cbx_Y4_Enable_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cbx_Y4_Enable.CheckedChanged
        If Me.CanFocus = True Then
            If Line_Rule_Broken() = True Then
                Cbx_Y4_Enable.Checked = True
            End If
        End If
    End Sub
    '---------------------------------------------------------------------
    'Function       : Line_Rule_Broken
    'Description    : Refuses a visibility change that leaves no trace drawn.
    'Argument   IN  : None
    'Argument  OUT  : None
    'Return Value   : True when the change is refused
    'Member variable: 
    'Note           : The caller puts the checkbox back.
    '---------------------------------------------------------------------
    Private Function Line_Rule_Broken() As Boolean
        ' Default is that the change is allowed.
        Line_Rule_Broken = False
        ' True when all four boxes are off, or when Y1 is off on an SM7110 or SM7120 in timer or
        ' Enter-key mode. The rule is tested on both checking and unchecking.
        If ((Cbx_Y1_Enable.Checked = False) And (Cbx_Y2_Enable.Checked = False) And (Cbx_Y3_Enable.Checked = False) And (Cbx_Y4_Enable.Checked = False)) _
            Or ((Cbx_Y1_Enable.Checked = False) And ((Variable.Model = _MODEL.SM7110) Or (Variable.Model = _MODEL.SM7120)) _
            And ((Form_MEAS.Rbtn_Timer.Checked = True) Or (Form_MEAS.Rbtn_Enter_key.Checked = True))) Then
            Line_Rule_Broken = True
            ' The message is shown here, so the callers only restore the checkbox.
            MsgBox(My.Resources.Err_Line, MsgBoxStyle.OkOnly)
        End If
    End Function

End Class
