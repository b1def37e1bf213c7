' A plain stand-in for the .NET Framework chart control (System.Windows.Forms.DataVisualization),
' which does not run under Mono: the series, points, chart areas and axes that AMn uses.
Namespace System.Windows.Forms.DataVisualization.Charting

    Public Enum SeriesChartType
        Line
        Spline
        SplineRange
    End Enum

    Public Enum ChartHatchStyle
        None
        Percent50
    End Enum

    Public Enum MarkerStyle
        None
        Diamond
    End Enum

    Public Class DataPoint
        Public Property AxisLabel As String = ""
        Public Property YValues As Double()

        Public Sub New(axisLabel As String, ParamArray yValues() As Double)
            Me.AxisLabel = axisLabel
            Me.YValues = yValues
        End Sub
    End Class

    Public Class DataPointCollection
        Inherits Collection(Of DataPoint)

        ' An X value given as text becomes the point's axis label; points are placed by position.
        Public Sub InsertXY(index As Integer, xValue As Object, ParamArray yValue() As Object)
            Dim values(yValue.Length - 1) As Double
            For k = 0 To yValue.Length - 1
                values(k) = Convert.ToDouble(yValue(k), CultureInfo.CurrentCulture)
            Next
            Insert(index, New DataPoint(If(TryCast(xValue, String), ""), values))
        End Sub
    End Class

    Public Class Series
        Public Property Name As String
        Public Property ChartType As SeriesChartType = SeriesChartType.Line
        Public Property Color As Color = Color.Blue
        Public Property BackHatchStyle As ChartHatchStyle = ChartHatchStyle.None
        ''' <summary>
        ''' The tool tip is only stored and never shown by this stub, unlike the library's chart,
        ''' which shows it when the pointer rests on a point.
        ''' </summary>
        Public Property ToolTip As String = ""
        Public Property BorderWidth As Integer = 1
        Public Property MarkerColor As Color = Color.Empty
        Public Property MarkerStyle As MarkerStyle = MarkerStyle.None
        Public ReadOnly Property Points As New DataPointCollection()

        Public Sub New(name As String)
            Me.Name = name
        End Sub

        Public Overrides Function ToString() As String
            Return Name
        End Function
    End Class

    Public Class SeriesCollection
        Inherits Collection(Of Series)

        Public Overloads Function Add(name As String) As Series
            Dim s As New Series(name)
            Add(s)
            Return s
        End Function

        Default Public Overloads ReadOnly Property Item(name As String) As Series
            Get
                ' A name that no series has throws InvalidOperationException from First here,
                ' where the library's collection throws an ArgumentException.
                Return Items.First(Function(s) s.Name = name)
            End Get
        End Property
    End Class

    Public Class Axis
        Private ReadOnly _area As ChartArea
        Private _minimum As Double = Double.NaN
        Private _isLogarithmic As Boolean

        Friend Sub New(area As ChartArea)
            _area = area
        End Sub

        Public Property Title As String = ""

        Public Property IsLogarithmic As Boolean
            Get
                Return _isLogarithmic
            End Get
            Set(value As Boolean)
                _isLogarithmic = value
                _area.Chart?.Invalidate()
            End Set
        End Property

        ' The value set, or when none was set, the lowest value that the Y axis shows now.
        Public Property Minimum As Double
            Get
                If Not Double.IsNaN(_minimum) OrElse _area.Chart Is Nothing Then Return _minimum
                Dim low, high As Double
                _area.Chart.YRange(low, high)
                Return low
            End Get
            Set(value As Double)
                _minimum = value
                _area.Chart?.Invalidate()
            End Set
        End Property
    End Class

    Public Class ChartArea
        Friend Chart As Chart

        Public Sub New()
            AxisX = New Axis(Me)
            AxisY = New Axis(Me)
        End Sub

        Public ReadOnly Property AxisX As Axis
        Public ReadOnly Property AxisY As Axis
    End Class

    Public Class ChartAreaCollection
        Inherits Collection(Of ChartArea)

        Private ReadOnly _chart As Chart

        Friend Sub New(chart As Chart)
            _chart = chart
        End Sub

        Protected Overrides Sub InsertItem(index As Integer, item As ChartArea)
            item.Chart = _chart
            MyBase.InsertItem(index, item)
        End Sub
    End Class

End Namespace
