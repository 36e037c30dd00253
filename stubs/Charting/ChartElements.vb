' Stand-in for the chart control's parts that TaxMode sets: the series and its points, the chart area and the titles.
Namespace System.Windows.Forms.DataVisualization.Charting

    Public Enum SeriesChartType
        Pie
        Doughnut
        Pyramid
    End Enum

    Public Enum ChartImageFormat
        Jpeg
    End Enum

    Public Class Series
        Public Property ChartType As SeriesChartType
        Public ReadOnly Property Points As New DataPointCollection
    End Class

    Public Class DataPointCollection
        Inherits List(Of DataPoint)

        ''' <summary>Replaces the points with one per label, each with the value at the same index.</summary>
        Public Sub DataBindXY(xValues As String(), yValues As Double())
            Clear()
            For i = 0 To xValues.Length - 1
                Add(New DataPoint With {.AxisLabel = xValues(i), .YValue = yValues(i)})
            Next
        End Sub
    End Class

    Public Class DataPoint
        Public Property AxisLabel As String
        Public Property YValue As Double
    End Class

    ' TaxMode sets these two as well; the drawing is flat, on the chart's own BackColor.
    Public Class ChartArea
        Public Property BackColor As Color
        Public ReadOnly Property Area3DStyle As New ChartArea3DStyle
    End Class

    Public Class ChartArea3DStyle
        Public Property Enable3D As Boolean
    End Class

    ''' <summary>A line (or lines) of text stacked at the top of the chart.</summary>
    Public Class Title
        Public Sub New(Optional text As String = "")
            Me.Text = text
        End Sub

        Public Property Text As String
        Public Property ForeColor As Color = Color.Black
        Public Property BackColor As Color
        Public Property Visible As Boolean = True
    End Class

End Namespace
