' Stand-in for System.Windows.Forms.DataVisualization.Charting, which Mono cannot run (its
' Chart.BeginInit throws NotImplementedException). Written for this program: it holds only the
' members the program uses. This file has the enums, the chart elements and their collections;
' Chart.vb has the control, which lays out and draws them.

Namespace System.Windows.Forms.DataVisualization.Charting

    ''' <summary>
    ''' Holds only three of the library's chart types. Line and StepLine have different numeric
    ''' values from the library enum, where FastPoint and Bubble come before Line.
    ''' </summary>
    Public Enum SeriesChartType
        Point
        Line
        StepLine
    End Enum

    Public Enum MarkerStyle
        None
        Square
        Circle
        Diamond
        Triangle
        Cross
        Star4
        Star5
        Star6
        Star10
    End Enum

    ''' <summary>
    ''' Holds only the three kinds this stub's HitTest returns. The library's enum has many more,
    ''' such as axes, grid lines, axis labels and legend items, with other numeric values.
    ''' </summary>
    Public Enum ChartElementType
        [Nothing]
        DataPoint
        PlottingArea
    End Enum

    ''' <summary>
    ''' Carries only the element type and Object. The library's HitTestResult also gives the Series,
    ''' PointIndex, ChartArea and Axis that were hit.
    ''' </summary>
    Public Class HitTestResult
        Private ReadOnly _type As ChartElementType
        Private ReadOnly _obj As Object

        Friend Sub New(type As ChartElementType, obj As Object)
            _type = type : _obj = obj
        End Sub

        Public ReadOnly Property ChartElementType As ChartElementType
            Get
                Return _type
            End Get
        End Property

        ' The DataPoint or ChartArea that was hit; Nothing when nothing was hit.
        Public ReadOnly Property [Object] As Object
            Get
                Return _obj
            End Get
        End Property
    End Class

    Public Class Legend
        Public Property Name As String = ""
    End Class

    ' A part of an axis that can be turned off: its labels or its tick marks.
    Public Class AxisPart
        Friend Owner As Axis
        Private _enabled As Boolean = True
        Public Property Enabled As Boolean
            Get
                Return _enabled
            End Get
            Set(value As Boolean)
                _enabled = value : Owner.Changed()
            End Set
        End Property
    End Class

    Public Class LabelStyle
        Inherits AxisPart
    End Class

    Public Class TickMark
        Inherits AxisPart
    End Class

    ' Position of a chart area, in percent of the chart's client size.
    Public Class ElementPosition
        Friend Owner As ChartArea
        Private _auto As Boolean = True
        Private _x, _y, _w, _h As Single

        Public Property Auto As Boolean
            Get
                Return _auto
            End Get
            Set(value As Boolean)
                _auto = value : Owner.Changed()
            End Set
        End Property
        Public Property X As Single
            Get
                Return _x
            End Get
            Set(value As Single)
                _x = value : Owner.Changed()
            End Set
        End Property
        Public Property Y As Single
            Get
                Return _y
            End Get
            Set(value As Single)
                _y = value : Owner.Changed()
            End Set
        End Property
        Public Property Width As Single
            Get
                Return _w
            End Get
            Set(value As Single)
                _w = value : Owner.Changed()
            End Set
        End Property
        Public Property Height As Single
            Get
                Return _h
            End Get
            Set(value As Single)
                _h = value : Owner.Changed()
            End Set
        End Property
    End Class

    Public Class Axis
        Friend Area As ChartArea
        Friend IsX As Boolean
        Private _min As Double = Double.NaN
        Private _max As Double = Double.NaN
        ''' <summary>
        ''' Unset, Interval reads as Double.NaN here, while the library's Interval reads as 0.
        ''' GridStep gives an automatic step for both NaN and 0.
        ''' </summary>
        Private _interval As Double = Double.NaN
        Private _fromZero As Boolean = True
        Private _title As String = ""
        Private ReadOnly _labels As New LabelStyle()
        Private ReadOnly _ticks As New TickMark()

        Friend Sub New(area As ChartArea, isX As Boolean)
            Me.Area = area : Me.IsX = isX
            _labels.Owner = Me : _ticks.Owner = Me
        End Sub

        Friend Sub Changed()
            Area.Changed()
        End Sub

        ' Reading gives the value in use: the one set, or the automatic one from the data.
        Public Property Minimum As Double
            Get
                Dim mn, mx As Double
                GetRange(mn, mx)
                Return mn
            End Get
            Set(value As Double)
                _min = value : Changed()
            End Set
        End Property

        Public Property Maximum As Double
            Get
                Dim mn, mx As Double
                GetRange(mn, mx)
                Return mx
            End Get
            Set(value As Double)
                _max = value : Changed()
            End Set
        End Property

        ' Double.NaN means automatic (about five divisions).
        Public Property Interval As Double
            Get
                Return _interval
            End Get
            Set(value As Double)
                _interval = value : Changed()
            End Set
        End Property

        Public Property IsStartedFromZero As Boolean
            Get
                Return _fromZero
            End Get
            Set(value As Boolean)
                _fromZero = value : Changed()
            End Set
        End Property

        Public Property Title As String
            Get
                Return _title
            End Get
            Set(value As String)
                _title = If(value, "") : Changed()
            End Set
        End Property

        Public ReadOnly Property LabelStyle As LabelStyle
            Get
                Return _labels
            End Get
        End Property

        Public ReadOnly Property MajorTickMark As TickMark
            Get
                Return _ticks
            End Get
        End Property

        ' Pixel of the Chart control (x for AxisX, y for AxisY) to axis value.
        Public Function PixelPositionToValue(position As Double) As Double
            If Area.Chart Is Nothing Then Return Double.NaN
            Area.Chart.ComputeLayout()
            Dim r As RectangleF = Area.PlotRect
            Dim mn, mx As Double
            GetRange(mn, mx)
            If IsX Then Return mn + (position - r.Left) / r.Width * (mx - mn)
            Return mn + (r.Bottom - position) / r.Height * (mx - mn)
        End Function

        ' Axis value to pixel, for a range already fetched with GetRange.
        Friend Function ToPixel(v As Double, mn As Double, mx As Double) As Single
            Dim r As RectangleF = Area.PlotRect
            Dim f As Double = (v - mn) / (mx - mn)
            Dim p As Double = If(IsX, r.Left + f * r.Width, r.Bottom - f * r.Height)
            Return CSng(Math.Max(-100000.0, Math.Min(100000.0, p)))
        End Function

        ' The range in use: the set Minimum/Maximum, with automatic ends taken from the data of
        ' the series in this area (including 0 when IsStartedFromZero), rounded to a round step.
        Friend Sub GetRange(ByRef mn As Double, ByRef mx As Double)
            mn = _min : mx = _max
            If Not Double.IsNaN(mn) AndAlso Not Double.IsNaN(mx) AndAlso mx > mn Then Return
            Dim lo As Double = Double.PositiveInfinity, hi As Double = Double.NegativeInfinity
            Dim chart As Chart = Area.Chart
            If chart IsNot Nothing Then
                For Each s As Series In chart.Series
                    If chart.AreaOf(s) IsNot Area Then Continue For
                    For Each p As DataPoint In s.Points
                        Dim v As Double = If(IsX, p.XValue, p.YValue)
                        If Double.IsNaN(v) OrElse Double.IsInfinity(v) Then Continue For
                        If v < lo Then lo = v
                        If v > hi Then hi = v
                    Next
                Next
            End If
            If lo > hi Then lo = 0 : hi = 1
            If _fromZero Then lo = Math.Min(lo, 0) : hi = Math.Max(hi, 0)
            If lo = hi Then lo -= 1 : hi += 1
            Dim st As Double = NiceStep((hi - lo) / 5)
            lo = Math.Floor(lo / st) * st : hi = Math.Ceiling(hi / st) * st
            If Double.IsNaN(mn) Then mn = lo
            If Double.IsNaN(mx) Then mx = hi
            If mx <= mn Then
                If Double.IsNaN(_max) Then mx = mn + st Else mn = mx - st
            End If
        End Sub

        ' Grid step: the Interval if set, else a round step giving about five divisions.
        Friend Function GridStep(mn As Double, mx As Double, ByRef first As Double) As Double
            Dim st As Double = _interval
            If Not Double.IsNaN(st) AndAlso st > 0 AndAlso (mx - mn) / st <= 100 Then
                first = mn
                Return st
            End If
            st = NiceStep((mx - mn) / 5)
            first = Math.Ceiling(mn / st - 0.000000001) * st
            Return st
        End Function

        Friend Shared Function NiceStep(raw As Double) As Double
            If Not (raw > 0) OrElse Double.IsInfinity(raw) Then Return 1
            Dim e As Double = Math.Pow(10, Math.Floor(Math.Log10(raw)))
            Dim f As Double = raw / e
            If f <= 1 Then Return e
            If f <= 2 Then Return 2 * e
            If f <= 5 Then Return 5 * e
            Return 10 * e
        End Function
    End Class

    Public Class ChartArea
        Friend Chart As Chart
        Friend AreaRect, PlotRect As RectangleF
        Private ReadOnly _axisX, _axisY As Axis
        Private ReadOnly _position As New ElementPosition()
        Private _borderColor As Color = Color.Empty
        ''' <summary>
        ''' Width 1 makes DrawArea outline every plot area in grey unless it is set to 0. The
        ''' library draws no area border until BorderDashStyle is set, and this stub has no such
        ''' property.
        ''' </summary>
        Private _borderWidth As Integer = 1

        Public Sub New()
            _axisX = New Axis(Me, True)
            _axisY = New Axis(Me, False)
            _position.Owner = Me
        End Sub

        Friend Sub Changed()
            If Chart IsNot Nothing Then Chart.Invalidate()
        End Sub

        Public Property Name As String = ""
        ' Another area's name: this area's plot then takes that area's left and right edges.
        Public Property AlignWithChartArea As String = ""

        Public ReadOnly Property AxisX As Axis
            Get
                Return _axisX
            End Get
        End Property
        Public ReadOnly Property AxisY As Axis
            Get
                Return _axisY
            End Get
        End Property
        Public ReadOnly Property Position As ElementPosition
            Get
                Return _position
            End Get
        End Property

        ' Border of the plot rectangle; Color.Empty draws grey, width 0 draws none.
        Public Property BorderColor As Color
            Get
                Return _borderColor
            End Get
            Set(value As Color)
                _borderColor = value : Changed()
            End Set
        End Property
        Public Property BorderWidth As Integer
            Get
                Return _borderWidth
            End Get
            Set(value As Integer)
                _borderWidth = value : Changed()
            End Set
        End Property
    End Class

    Public Class DataPoint
        Friend Owner As Series
        ''' <summary>
        ''' XValue, YValue and the constructor are Friend here. The library's DataPoint has public
        ''' constructors, a public XValue property and a YValues array, so program code can neither
        ''' read a point's values nor create a point except through Points.AddXY.
        ''' </summary>
        Friend XValue, YValue As Double
        Private _color As Color = Color.Empty
        Private _borderWidth As Integer? = Nothing
        Private _markerStyle As MarkerStyle = MarkerStyle.None
        Private _markerColor As Color = Color.Empty
        Private _markerSize As Integer = 5
        Private _label As String = ""
        Private _showValue As Boolean

        Friend Sub New(x As Double, y As Double)
            XValue = x : YValue = y
        End Sub

        Private Sub Changed()
            If Owner IsNot Nothing Then Owner.Changed()
        End Sub

        ' Colour of the line segment leading to this point (and of its marker by default).
        ' Color.Empty means the series' colour.
        Public Property Color As Color
            Get
                Return _color
            End Get
            Set(value As Color)
                _color = value : Changed()
            End Set
        End Property

        ' Width of the line segment leading to this point; 0 hides it. Unset: the series' width.
        Public Property BorderWidth As Integer
            Get
                If _borderWidth.HasValue Then Return _borderWidth.Value
                Return If(Owner Is Nothing, 1, Owner.BorderWidth)
            End Get
            Set(value As Integer)
                _borderWidth = value : Changed()
            End Set
        End Property

        Public Property MarkerStyle As MarkerStyle
            Get
                Return _markerStyle
            End Get
            Set(value As MarkerStyle)
                _markerStyle = value : Changed()
            End Set
        End Property
        Public Property MarkerColor As Color
            Get
                Return _markerColor
            End Get
            Set(value As Color)
                _markerColor = value : Changed()
            End Set
        End Property
        Public Property MarkerSize As Integer
            Get
                Return _markerSize
            End Get
            Set(value As Integer)
                _markerSize = value : Changed()
            End Set
        End Property

        ' Text drawn beside the point when not empty.
        Public Property Label As String
            Get
                Return _label
            End Get
            Set(value As String)
                _label = If(value, "") : Changed()
            End Set
        End Property

        ' Draws the Y value beside the point (when Label is empty).
        Public Property IsValueShownAsLabel As Boolean
            Get
                Return _showValue
            End Get
            Set(value As Boolean)
                _showValue = value : Changed()
            End Set
        End Property

        ' Shown by the chart when the mouse rests on the point.
        Public Property ToolTip As String = ""
        Public Property Tag As Object
    End Class

    Public Class Series
        Friend Chart As Chart
        Private ReadOnly _points As DataPointCollection
        Private _chartArea As String = ""
        ''' <summary>
        ''' A new series draws as a line here. The library's Series defaults to
        ''' SeriesChartType.Column, which this stub lacks.
        ''' </summary>
        Private _chartType As SeriesChartType = SeriesChartType.Line
        Private _color As Color = Color.Empty
        Private _borderWidth As Integer = 1

        Public Sub New(name As String)
            Me.Name = name
            _points = New DataPointCollection(Me)
        End Sub

        Friend Sub Changed()
            If Chart IsNot Nothing Then Chart.Invalidate()
        End Sub

        Public Property Name As String

        Public ReadOnly Property Points As DataPointCollection
            Get
                Return _points
            End Get
        End Property

        ' Name of the area to draw in; empty means the chart's first area.
        Public Property ChartArea As String
            Get
                Return _chartArea
            End Get
            Set(value As String)
                _chartArea = If(value, "") : Changed()
            End Set
        End Property
        Public Property ChartType As SeriesChartType
            Get
                Return _chartType
            End Get
            Set(value As SeriesChartType)
                _chartType = value : Changed()
            End Set
        End Property
        ' Color.Empty means a colour chosen from the series' place in the chart.
        Public Property Color As Color
            Get
                Return _color
            End Get
            Set(value As Color)
                _color = value : Changed()
            End Set
        End Property
        Public Property BorderWidth As Integer
            Get
                Return _borderWidth
            End Get
            Set(value As Integer)
                _borderWidth = value : Changed()
            End Set
        End Property
    End Class

    Public Class DataPointCollection
        Inherits Global.System.Collections.ObjectModel.Collection(Of DataPoint)
        Private ReadOnly _series As Series

        Friend Sub New(series As Series)
            _series = series
        End Sub

        ' Adds a point and returns its index.
        Public Function AddXY(xValue As Double, yValue As Double) As Integer
            Add(New DataPoint(xValue, yValue))
            Return Count - 1
        End Function

        Protected Overrides Sub InsertItem(index As Integer, item As DataPoint)
            item.Owner = _series
            MyBase.InsertItem(index, item)
            _series.Changed()
        End Sub
        Protected Overrides Sub SetItem(index As Integer, item As DataPoint)
            item.Owner = _series
            MyBase.SetItem(index, item)
            _series.Changed()
        End Sub
        Protected Overrides Sub RemoveItem(index As Integer)
            MyBase.RemoveItem(index)
            _series.Changed()
        End Sub
        Protected Overrides Sub ClearItems()
            MyBase.ClearItems()
            _series.Changed()
        End Sub
    End Class

    ' The chart's named elements (series, areas, legends), found by index or by name; adding or
    ' removing one redraws the chart.
    Public Class NamedCollection(Of T As Class)
        Inherits Global.System.Collections.ObjectModel.Collection(Of T)
        Private ReadOnly _chart As Chart
        Private ReadOnly _getName As Func(Of T, String)
        Private ReadOnly _attach As Action(Of T, Chart)

        Friend Sub New(chart As Chart, getName As Func(Of T, String), Optional attach As Action(Of T, Chart) = Nothing)
            _chart = chart : _getName = getName : _attach = attach
        End Sub

        Default Public Overloads ReadOnly Property Item(name As String) As T
            Get
                Dim found As T = Find(name)
                If found Is Nothing Then Throw New ArgumentException("No chart element named '" & name & "'.")
                Return found
            End Get
        End Property

        Friend Function Find(name As String) As T
            For Each element As T In Me
                If _getName(element) = name Then Return element
            Next
            Return Nothing
        End Function

        Private Sub Attach(element As T, chart As Chart)
            If _attach IsNot Nothing Then _attach(element, chart)
        End Sub

        ''' <summary>
        ''' Adding does not check names. The library's collections throw ArgumentException when an
        ''' element with the same name already exists, while here Find returns the first match.
        ''' </summary>
        Protected Overrides Sub InsertItem(index As Integer, item As T)
            Attach(item, _chart)
            MyBase.InsertItem(index, item)
            _chart.Invalidate()
        End Sub
        Protected Overrides Sub SetItem(index As Integer, item As T)
            Attach(item, _chart)
            MyBase.SetItem(index, item)
            _chart.Invalidate()
        End Sub
        Protected Overrides Sub RemoveItem(index As Integer)
            Attach(Me.Item(index), Nothing)
            MyBase.RemoveItem(index)
            _chart.Invalidate()
        End Sub
        Protected Overrides Sub ClearItems()
            For Each element As T In Me
                Attach(element, Nothing)
            Next
            MyBase.ClearItems()
            _chart.Invalidate()
        End Sub
    End Class

    Public Class SeriesCollection
        Inherits NamedCollection(Of Series)

        Friend Sub New(chart As Chart)
            MyBase.New(chart, Function(s) s.Name, Sub(s, c) s.Chart = c)
        End Sub

        ' Adds a new, empty series and returns it.
        Public Overloads Function Add(name As String) As Series
            Dim s As New Series(name)
            Add(s)
            Return s
        End Function
    End Class

    Public Class ChartAreaCollection
        Inherits NamedCollection(Of ChartArea)

        Friend Sub New(chart As Chart)
            MyBase.New(chart, Function(a) a.Name, Sub(a, c) a.Chart = c)
        End Sub
    End Class

    Public Class LegendCollection
        Inherits NamedCollection(Of Legend)

        Friend Sub New(chart As Chart)
            MyBase.New(chart, Function(l) l.Name)
        End Sub
    End Class

End Namespace
