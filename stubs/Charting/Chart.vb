' Stand-in for the chart control (Mono's System.Windows.Forms.DataVisualization is an empty shell):
' a plain control that draws each enabled series from the bound DataSet as lines over linear or log10
' axes, with axis titles and a one-row legend, on screen or into an image file.
Imports System.ComponentModel
Imports System.Data
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging

Namespace System.Windows.Forms.DataVisualization.Charting

    Public Class Chart
        Inherits Control
        Implements ISupportInitialize

        Private Const TICKS As Integer = 5
        Private Const SAMPLE_WIDTH As Integer = 24

        Public ReadOnly Property ChartAreas As New ChartAreaCollection
        ''' <summary>
        ''' These legends are kept but never read. This stub draws its legend row for the enabled
        ''' series anyway, while the library's chart draws a legend only when one has been added
        ''' here.
        ''' </summary>
        Public ReadOnly Property Legends As New LegendCollection
        Public ReadOnly Property Series As New SeriesCollection
        ''' <summary>A DataSet; DataBind reads its first table.</summary>
        Public Property DataSource As Object

        Public Sub New()
            SetStyle(ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or
                     ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw, True)
            BackColor = Color.White
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

        ''' <summary>
        ''' Copies each series' points (x = row(XValueMember), y = row(YValueMembers)) from the first
        ''' table; a row with DBNull in either column gives no point. A series with no YValueMembers
        ''' gets no points.
        ''' </summary>
        Public Sub DataBind()
            If DataSource Is Nothing Then
                Return
            End If
            Dim table As DataTable = DirectCast(DataSource, DataSet).Tables(0)
            For Each s In Series.List
                s.PointCount = 0
                If s.YValueMembers = "" Then
                    Continue For
                End If
                Dim xColumn As DataColumn = table.Columns(s.XValueMember)
                Dim yColumn As DataColumn = table.Columns(s.YValueMembers)
                s.XValues = New Double(table.Rows.Count - 1) {}
                s.YValues = New Double(table.Rows.Count - 1) {}
                For Each row As DataRow In table.Rows
                    If Not (IsDBNull(row(xColumn)) OrElse IsDBNull(row(yColumn))) Then
                        s.XValues(s.PointCount) = CDbl(row(xColumn))
                        s.YValues(s.PointCount) = CDbl(row(yColumn))
                        s.PointCount += 1
                    End If
                Next
            Next
            Invalidate()
        End Sub

        Public Sub SaveImage(ByVal imageFileName As String, ByVal format As ChartImageFormat)
            Using picture As New Bitmap(Math.Max(Width, 1), Math.Max(Height, 1))
                Using g As Graphics = Graphics.FromImage(picture)
                    Draw(g, picture.Size)
                End Using
                Select Case format
                    Case ChartImageFormat.Bmp
                        picture.Save(imageFileName, ImageFormat.Bmp)
                    Case ChartImageFormat.Jpeg
                        picture.Save(imageFileName, ImageFormat.Jpeg)
                    Case ChartImageFormat.Gif
                        picture.Save(imageFileName, ImageFormat.Gif)
                    Case Else
                        picture.Save(imageFileName, ImageFormat.Png)
                End Select
            End Using
        End Sub

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            Draw(e.Graphics, ClientSize)
        End Sub

        ''' <summary>A value as placed on the axis: log10 on a logarithmic axis (NaN or -Infinity for values &lt;= 0).</summary>
        Private Shared Function Place(ByVal axis As Axis, ByVal value As Double) As Double
            If axis.IsLogarithmic Then
                Return Math.Log10(value)
            End If
            Return value
        End Function

        Private Shared Function IsFinite(ByVal value As Double) As Boolean
            Return Not (Double.IsNaN(value) OrElse Double.IsInfinity(value))
        End Function

        ''' <summary>
        ''' The placed axis ends: the set Minimum and Maximum, or where NaN (or unusable on a log axis)
        ''' the ends of the placed data.
        ''' </summary>
        Private Shared Function AxisEnds(ByVal axis As Axis, ByVal low As Double, ByVal high As Double) As Double()
            If Not IsFinite(low) Then
                low = 0
                high = 1
            End If
            If IsFinite(Place(axis, axis.Minimum)) Then
                low = Place(axis, axis.Minimum)
            End If
            If IsFinite(Place(axis, axis.Maximum)) Then
                high = Place(axis, axis.Maximum)
            End If
            If high < low Then
                Dim swap As Double = low
                low = high
                high = swap
            End If
            If high = low Then
                low -= 1
                high += 1
            End If
            Return {low, high}
        End Function

        Private Shared Function TickLabels(ByVal axis As Axis, ByVal ends() As Double) As String()
            Dim labels(TICKS) As String
            Dim format As String = If(axis.LabelStyle.Format = "", "G6", axis.LabelStyle.Format)
            For i As Integer = 0 To TICKS
                ' Labels stand at six evenly spaced places between the axis ends, whatever those
                ' values are, where the library's chart picks rounded intervals.
                Dim placed As Double = ends(0) + (ends(1) - ends(0)) * i / TICKS
                labels(i) = If(axis.IsLogarithmic, Math.Pow(10, placed), placed).ToString(format)
            Next
            Return labels
        End Function

        Private Shared Function LinePen(ByVal s As Series) As Pen
            Dim seriesPen As New Pen(s.Color, Math.Max(s.BorderWidth, 1))
            Select Case s.BorderDashStyle
                Case ChartDashStyle.Dash
                    seriesPen.DashStyle = DashStyle.Dash
                Case ChartDashStyle.DashDot
                    seriesPen.DashStyle = DashStyle.DashDot
                Case ChartDashStyle.DashDotDot
                    seriesPen.DashStyle = DashStyle.DashDotDot
                Case ChartDashStyle.Dot
                    seriesPen.DashStyle = DashStyle.Dot
            End Select
            Return seriesPen
        End Function

        ''' <summary>
        ''' Draws the first chart area: grid, tick labels, axis titles, the enabled series (NotSet dash
        ''' style draws no line) and the legend row. Points out of the axis range are clipped.
        ''' </summary>
        Private Sub Draw(ByVal g As Graphics, ByVal size As Size)
            g.Clear(BackColor)
            ' Only the first area is drawn, and every enabled series goes on it whatever its
            ' ChartArea says; the library's chart draws each area with the series assigned to it.
            If ChartAreas.Count = 0 Then
                Return
            End If
            Dim axisX As Axis = ChartAreas(0).AxisX
            Dim axisY As Axis = ChartAreas(0).AxisY

            ' Placed points of the enabled series, and their range.
            Dim shown As New List(Of Series)
            Dim placedX As New List(Of Double())
            Dim placedY As New List(Of Double())
            Dim xLow As Double = Double.PositiveInfinity, xHigh As Double = Double.NegativeInfinity
            Dim yLow As Double = Double.PositiveInfinity, yHigh As Double = Double.NegativeInfinity
            For Each s In Series.List
                If Not s.Enabled Then
                    Continue For
                End If
                Dim px(s.PointCount - 1) As Double
                Dim py(s.PointCount - 1) As Double
                Dim n As Integer = 0
                For i As Integer = 0 To s.PointCount - 1
                    px(n) = Place(axisX, s.XValues(i))
                    py(n) = Place(axisY, s.YValues(i))
                    ' On a logarithmic axis a value of zero or below places at NaN or -Infinity,
                    ' and the point is silently dropped here; the library's chart raises an error
                    ' for such data instead.
                    If IsFinite(px(n)) AndAlso IsFinite(py(n)) Then
                        xLow = Math.Min(xLow, px(n))
                        xHigh = Math.Max(xHigh, px(n))
                        yLow = Math.Min(yLow, py(n))
                        yHigh = Math.Max(yHigh, py(n))
                        n += 1
                    End If
                Next
                Array.Resize(px, n)
                Array.Resize(py, n)
                shown.Add(s)
                placedX.Add(px)
                placedY.Add(py)
            Next
            ' The ends are the exact extremes of the drawn data unless Minimum or Maximum is set.
            ' The library's automatic axes round them outward to whole intervals and by default
            ' start the Y axis from zero.
            Dim xEnds() As Double = AxisEnds(axisX, xLow, xHigh)
            Dim yEnds() As Double = AxisEnds(axisY, yLow, yHigh)
            Dim xLabels() As String = TickLabels(axisX, xEnds)
            Dim yLabels() As String = TickLabels(axisY, yEnds)

            ' Layout: Y title and labels on the left; X labels, X title and legend below.
            Dim legendTexts As New List(Of String)
            Dim legendHeight As Single = 0
            For Each s As Series In shown
                Dim text As String = If(s.LegendText = "", s.Name, s.LegendText).Replace("\n", vbLf)
                legendTexts.Add(text)
                legendHeight = Math.Max(legendHeight, g.MeasureString(text, Font).Height)
            Next
            Dim yLabelWidth As Single = 0
            For Each label As String In yLabels
                yLabelWidth = Math.Max(yLabelWidth, g.MeasureString(label, Font).Width)
            Next
            Dim titleHeight As Integer = Font.Height
            Dim left As Single = 8 + If(axisY.Title = "", 0, titleHeight) + yLabelWidth + 4
            Dim right As Single = size.Width - 8 - g.MeasureString(xLabels(TICKS), Font).Width / 2
            Dim top As Single = 8 + titleHeight / 2
            Dim bottom As Single = size.Height - 8 - legendHeight - If(axisX.Title = "", 0, titleHeight) - titleHeight - 4
            Dim plot As New RectangleF(left, top, right - left, bottom - top)
            If plot.Width < 10 OrElse plot.Height < 10 Then
                Return
            End If

            ' Grid and tick labels.
            Dim centred As New StringFormat With {.Alignment = StringAlignment.Center}
            Dim rightAligned As New StringFormat With {.Alignment = StringAlignment.Far, .LineAlignment = StringAlignment.Center}
            For i As Integer = 0 To TICKS
                Dim x As Single = plot.Left + plot.Width * i / TICKS
                Dim y As Single = plot.Bottom - plot.Height * i / TICKS
                g.DrawLine(Pens.LightGray, x, plot.Top, x, plot.Bottom)
                g.DrawLine(Pens.LightGray, plot.Left, y, plot.Right, y)
                g.DrawString(xLabels(i), Font, Brushes.Black, x, plot.Bottom + 4, centred)
                g.DrawString(yLabels(i), Font, Brushes.Black, plot.Left - 4, y, rightAligned)
            Next
            g.DrawRectangle(Pens.Black, plot.X, plot.Y, plot.Width, plot.Height)

            ' Axis titles.
            g.DrawString(axisX.Title, Font, Brushes.Black, plot.Left + plot.Width / 2, plot.Bottom + 4 + titleHeight, centred)
            g.TranslateTransform(8, plot.Top + plot.Height / 2)
            g.RotateTransform(-90)
            g.DrawString(axisY.Title, Font, Brushes.Black, 0, 0, centred)
            g.ResetTransform()

            ' Series: one pixel column keeps at most its first, lowest, highest and last point.
            g.SetClip(plot)
            For k As Integer = 0 To shown.Count - 1
                If shown(k).BorderDashStyle = ChartDashStyle.NotSet OrElse placedX(k).Length < 2 Then
                    Continue For
                End If
                Dim line As New List(Of PointF)
                Dim column As Integer = Integer.MinValue
                Dim first, low, high, last As PointF
                For i As Integer = 0 To placedX(k).Length - 1
                    Dim x As Double = plot.Left + (placedX(k)(i) - xEnds(0)) / (xEnds(1) - xEnds(0)) * plot.Width
                    Dim y As Double = plot.Bottom - (placedY(k)(i) - yEnds(0)) / (yEnds(1) - yEnds(0)) * plot.Height
                    ' Kept well inside the range the graphics library can draw.
                    Dim p As New PointF(CSng(Math.Max(-100000.0, Math.Min(100000.0, x))),
                                        CSng(Math.Max(-100000.0, Math.Min(100000.0, y))))
                    If CInt(Math.Floor(p.X)) <> column Then
                        If column <> Integer.MinValue Then
                            line.AddRange({first, low, high, last})
                        End If
                        column = CInt(Math.Floor(p.X))
                        first = p
                        low = p
                        high = p
                    ElseIf p.Y < low.Y Then
                        low = p
                    ElseIf p.Y > high.Y Then
                        high = p
                    End If
                    last = p
                Next
                line.AddRange({first, low, high, last})
                Using seriesPen As Pen = LinePen(shown(k))
                    g.DrawLines(seriesPen, line.ToArray())
                End Using
            Next
            g.ResetClip()

            ' Legend: one centred row of a line sample and the text per enabled series.
            Dim rowWidth As Single = 0
            For Each text As String In legendTexts
                rowWidth += SAMPLE_WIDTH + 4 + g.MeasureString(text, Font).Width + 12
            Next
            Dim itemLeft As Single = (size.Width - rowWidth) / 2
            Dim rowTop As Single = size.Height - 4 - legendHeight
            For k As Integer = 0 To shown.Count - 1
                Dim middle As Single = rowTop + legendHeight / 2
                If shown(k).BorderDashStyle <> ChartDashStyle.NotSet Then
                    Using seriesPen As Pen = LinePen(shown(k))
                        g.DrawLine(seriesPen, itemLeft, middle, itemLeft + SAMPLE_WIDTH, middle)
                    End Using
                End If
                g.DrawString(legendTexts(k), Font, Brushes.Black, itemLeft + SAMPLE_WIDTH + 4, rowTop)
                itemLeft += SAMPLE_WIDTH + 4 + g.MeasureString(legendTexts(k), Font).Width + 12
            Next
        End Sub

    End Class

End Namespace
