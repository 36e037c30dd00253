' A stand-in for the .NET Framework's chart control (System.Windows.Forms.DataVisualization.Charting),
' which Mono does not implement. These are the parts of a chart that TaxMode sets: the series and
' its points, the chart area, the titles, and the two enumerations it names. Each part repaints
' the chart it belongs to when it changes.
Imports System.Collections.ObjectModel

Namespace System.Windows.Forms.DataVisualization.Charting

    ''' <summary>The kinds of chart this stand-in draws.</summary>
    Public Enum SeriesChartType
        Pie
        Doughnut
        Pyramid
    End Enum

    ''' <summary>The image formats SaveImage writes.</summary>
    Public Enum ChartImageFormat
        Jpeg
    End Enum

    ''' <summary>A part of a chart; it repaints the chart it has been added to when it changes.</summary>
    Public MustInherit Class ChartElement
        Friend Property Owner As Chart

        Friend Sub Changed()
            If Owner IsNot Nothing Then Owner.Invalidate()
        End Sub
    End Class

    ''' <summary>The chart's series, chart areas or titles, indexed from 0.</summary>
    Public Class ChartElementCollection(Of T As ChartElement)
        Inherits Collection(Of T)

        Private ReadOnly _owner As Chart

        Friend Sub New(owner As Chart)
            _owner = owner
        End Sub

        Protected Overrides Sub InsertItem(index As Integer, item As T)
            If item Is Nothing Then Throw New ArgumentNullException(NameOf(item))
            item.Owner = _owner
            MyBase.InsertItem(index, item)
            _owner.Invalidate()
        End Sub

        Protected Overrides Sub SetItem(index As Integer, item As T)
            If item Is Nothing Then Throw New ArgumentNullException(NameOf(item))
            Me(index).Owner = Nothing
            item.Owner = _owner
            MyBase.SetItem(index, item)
            _owner.Invalidate()
        End Sub

        Protected Overrides Sub RemoveItem(index As Integer)
            Me(index).Owner = Nothing
            MyBase.RemoveItem(index)
            _owner.Invalidate()
        End Sub

        Protected Overrides Sub ClearItems()
            For Each element As T In Me
                element.Owner = Nothing
            Next
            MyBase.ClearItems()
            _owner.Invalidate()
        End Sub
    End Class

    ''' <summary>One value of a series and the label drawn with it.</summary>
    Public Class DataPoint
        Public Sub New(axisLabel As String, yValue As Double)
            Me.AxisLabel = axisLabel
            Me.YValue = yValue
        End Sub

        Public ReadOnly Property AxisLabel As String
        Public ReadOnly Property YValue As Double
    End Class

    ''' <summary>The points of a series.</summary>
    Public Class DataPointCollection
        Inherits Collection(Of DataPoint)

        Private ReadOnly _series As Series

        Friend Sub New(series As Series)
            _series = series
        End Sub

        ''' <summary>
        ''' Replaces the points with one per pair of a label (from xValues) and a value (from
        ''' yValues), in the given order. Both must have the same number of items.
        ''' </summary>
        Public Sub DataBindXY(xValues As IEnumerable, yValues As IEnumerable)
            If xValues Is Nothing Then Throw New ArgumentNullException(NameOf(xValues))
            If yValues Is Nothing Then Throw New ArgumentNullException(NameOf(yValues))
            Dim labels As New List(Of String)
            For Each x As Object In xValues
                labels.Add(Convert.ToString(x))
            Next
            Dim values As New List(Of Double)
            For Each y As Object In yValues
                values.Add(Convert.ToDouble(y))
            Next
            If labels.Count <> values.Count Then
                Throw New ArgumentException("DataBindXY needs as many labels as values.")
            End If
            Clear()
            For i = 0 To labels.Count - 1
                Add(New DataPoint(labels(i), values(i)))
            Next
        End Sub

        Protected Overrides Sub InsertItem(index As Integer, item As DataPoint)
            If item Is Nothing Then Throw New ArgumentNullException(NameOf(item))
            MyBase.InsertItem(index, item)
            _series.Changed()
        End Sub

        Protected Overrides Sub SetItem(index As Integer, item As DataPoint)
            If item Is Nothing Then Throw New ArgumentNullException(NameOf(item))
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

    ''' <summary>A series of labelled values, drawn as a pie, a doughnut or a pyramid.</summary>
    Public Class Series
        Inherits ChartElement

        Private _chartType As SeriesChartType = SeriesChartType.Pie

        Public Sub New()
            Points = New DataPointCollection(Me)
        End Sub

        Public Property ChartType As SeriesChartType
            Get
                Return _chartType
            End Get
            Set(value As SeriesChartType)
                _chartType = value
                Changed()
            End Set
        End Property

        Public ReadOnly Property Points As DataPointCollection
    End Class

    ''' <summary>The area the series is drawn in: its background, and whether it is drawn in 3D.</summary>
    Public Class ChartArea
        Inherits ChartElement

        Private _backColor As Color = Color.Empty

        Public Sub New()
            Area3DStyle = New ChartArea3DStyle(Me)
        End Sub

        ''' <summary>The area's background; Color.Empty leaves the chart's BackColor showing.</summary>
        Public Property BackColor As Color
            Get
                Return _backColor
            End Get
            Set(value As Color)
                _backColor = value
                Changed()
            End Set
        End Property

        Public ReadOnly Property Area3DStyle As ChartArea3DStyle
    End Class

    ''' <summary>Whether a chart area is drawn in 3D: a pie or doughnut is then tilted and given depth.</summary>
    Public Class ChartArea3DStyle
        Private ReadOnly _area As ChartArea
        Private _enable3D As Boolean

        Friend Sub New(area As ChartArea)
            _area = area
        End Sub

        Public Property Enable3D As Boolean
            Get
                Return _enable3D
            End Get
            Set(value As Boolean)
                _enable3D = value
                _area.Changed()
            End Set
        End Property
    End Class

    ''' <summary>A line (or lines) of text stacked at the top of the chart.</summary>
    Public Class Title
        Inherits ChartElement

        Private _text As String = ""
        Private _foreColor As Color = Color.Black
        Private _backColor As Color = Color.Empty
        Private _visible As Boolean = True

        Public Sub New()
        End Sub

        Public Sub New(text As String)
            _text = If(text, "")
        End Sub

        Public Property Text As String
            Get
                Return _text
            End Get
            Set(value As String)
                _text = If(value, "")
                Changed()
            End Set
        End Property

        Public Property ForeColor As Color
            Get
                Return _foreColor
            End Get
            Set(value As Color)
                _foreColor = value
                Changed()
            End Set
        End Property

        ''' <summary>The title's background; Color.Empty leaves the chart's BackColor showing.</summary>
        Public Property BackColor As Color
            Get
                Return _backColor
            End Get
            Set(value As Color)
                _backColor = value
                Changed()
            End Set
        End Property

        Public Property Visible As Boolean
            Get
                Return _visible
            End Get
            Set(value As Boolean)
                _visible = value
                Changed()
            End Set
        End Property
    End Class

End Namespace
