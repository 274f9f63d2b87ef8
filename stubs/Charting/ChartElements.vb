' Stand-in for the chart control (Mono's System.Windows.Forms.DataVisualization is an empty shell):
' the chart's parts (areas, axes, legends, series, their collections and enums) as the chart window
' uses them. Chart.vb draws them.

Namespace System.Windows.Forms.DataVisualization.Charting

    Public Enum SeriesChartType
        Line
        FastLine
    End Enum

    Public Enum MarkerStyle
        None
        Square
        Circle
    End Enum

    Public Enum AxisType
        Primary
        Secondary
    End Enum

    Public Enum Docking
        Bottom
    End Enum

    Public Enum LegendStyle
        Row
    End Enum

    Public Enum ChartDashStyle
        NotSet
        Dash
        DashDot
        DashDotDot
        Dot
        Solid
    End Enum

    Public Enum ChartImageFormat
        Bmp
        Jpeg
        Gif
        Png
    End Enum

    Public Class LabelStyle
        Public Property Format As String = ""
    End Class

    ''' <summary>
    ''' Minimum and Maximum are Double.NaN for the range of the data.
    ''' </summary>
    Public Class Axis
        Public Property Title As String = ""
        Public Property IsLogarithmic As Boolean = False
        Public Property Minimum As Double = Double.NaN
        Public Property Maximum As Double = Double.NaN
        Public ReadOnly Property LabelStyle As New LabelStyle
    End Class

    Public Class ChartArea
        Public Property Name As String = ""
        Public ReadOnly Property AxisX As New Axis
        Public ReadOnly Property AxisY As New Axis
    End Class

    Public Class ChartAreaCollection
        Private ReadOnly areas As New List(Of ChartArea)

        Public Sub Add(ByVal area As ChartArea)
            areas.Add(area)
        End Sub

        Default Public ReadOnly Property Item(ByVal index As Integer) As ChartArea
            Get
                Return areas(index)
            End Get
        End Property

        Friend ReadOnly Property Count As Integer
            Get
                Return areas.Count
            End Get
        End Property
    End Class

    ''' <summary>
    ''' The chart always draws its legend as one row under the area.
    ''' </summary>
    Public Class Legend
        Public Property Name As String = ""
        Public Property Docking As Docking = Docking.Bottom
        Public Property LegendStyle As LegendStyle = LegendStyle.Row
        Public Property MaximumAutoSize As Single = 50
    End Class

    Public Class LegendCollection
        Private ReadOnly legends As New List(Of Legend)

        Public Sub Add(ByVal legend As Legend)
            legends.Add(legend)
        End Sub
    End Class

    ''' <summary>
    ''' Drawn as a line through its bound points; markers, chart type and axis type are kept but not
    ''' drawn. XValues and YValues hold PointCount points, filled by Chart.DataBind.
    ''' </summary>
    Public Class Series
        Public Property Name As String = ""
        Public Property ChartArea As String = ""
        Public Property Legend As String = ""
        Public Property ChartType As SeriesChartType = SeriesChartType.Line
        Public Property MarkerSize As Integer = 5
        Public Property MarkerStyle As MarkerStyle = MarkerStyle.None
        Public Property YValuesPerPoint As Integer = 1
        Public Property XAxisType As AxisType = AxisType.Primary
        Public Property YAxisType As AxisType = AxisType.Primary
        Public Property XValueMember As String = ""
        Public Property YValueMembers As String = ""
        Public Property Enabled As Boolean = True
        Public Property Color As Color = Color.Empty
        Public Property BorderWidth As Integer = 1
        Public Property BorderDashStyle As ChartDashStyle = ChartDashStyle.Solid
        Public Property LegendText As String = ""

        Friend XValues() As Double = {}
        Friend YValues() As Double = {}
        Friend PointCount As Integer = 0
    End Class

    Public Class SeriesCollection
        Friend ReadOnly List As New List(Of Series)

        Public Sub Add(ByVal item As Series)
            List.Add(item)
        End Sub

        Public Function Add(ByVal name As String) As Series
            Dim item As New Series
            item.Name = name
            List.Add(item)
            Return item
        End Function

        Public Sub Clear()
            List.Clear()
        End Sub

        Default Public ReadOnly Property Item(ByVal name As String) As Series
            Get
                For Each s As Series In List
                    If s.Name = name Then
                        Return s
                    End If
                Next
                Throw New ArgumentException("No series named '" & name & "' in the chart.")
            End Get
        End Property
    End Class

End Namespace
