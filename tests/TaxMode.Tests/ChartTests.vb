Imports System.Windows.Forms.DataVisualization.Charting

''' <summary>Job 11: the charts drawn from the computed results.</summary>
Public Class ChartTests
    ''' <summary>
    ''' Each F6 goes through the form's own KeyDown. The test keeps one reference to Chart1, so the
    ''' second F6 must hide that same control rather than replace it.
    ''' </summary>
    <Fact>
    Public Sub F6ShowsThePieOfTheComputedSharesAndF6AgainHidesIt()
        Dim form = StartForm()
        TypeInto(form, "txtValue3", "100000")
        Press(form, Keys.F6)
        Dim chart = Find(Of Chart)(form, "Chart1")
        Assert.True(chart.Visible)
        Assert.Equal(SeriesChartType.Pie, chart.Series(0).ChartType)
        Dim points = chart.Series(0).Points
        ' There are nine slices, but only slices 0, 1, 6 and 8 are checked in these tests. Slice 8
        ' is net income.
        Assert.Equal(9, points.Count)
        ' Each tax's share of the income shown, rounded up to a whole percent: the regular tax,
        ' 13,620 of 100,000, gives 14 and FICA, 7,650, gives 8.
        Dim income = Amount(form, "TextAGI")
        ' The expected percents are read back from the boxes the form filled, so no tax table is
        ' written into the test. Dividing by the 100,000 shown in TextAGI and rounding up gives
        ' the tax divided by 1,000, rounded up.
        Assert.Equal(Math.Ceiling(100 * Amount(form, "textRegTax") / income), points(0).YValue)
        Assert.Equal(Math.Ceiling(100 * Amount(form, "textFICA") / income), points(1).YValue)
        ' At 100,000 the net income outweighs every tax, so its slice must equal the largest
        ' point.
        Assert.Equal(points.Max(Function(p) p.YValue), points(8).YValue)
        Assert.StartsWith("Net Inc", points(8).AxisLabel)
        Press(form, Keys.F6)
        Assert.False(chart.Visible)
    End Sub

    <Fact>
    Public Sub TheReportsPanelDrawsTheDoughnut()
        Dim form = StartForm()
        TypeInto(form, "txtValue3", "50000")
        Dim chart = Find(Of Chart)(form, "Chart1")
        ' The doughnut is drawn from the button alone, with no F6 beforehand, and it uses the same
        ' Chart1 control as the pie.
        Click(form, "btnDoughnutChart")
        Assert.True(chart.Visible)
        Assert.Equal(SeriesChartType.Doughnut, chart.Series(0).ChartType)
        Assert.Equal("Net Income and Taxes", chart.Titles(0).Text)
    End Sub

    <Fact>
    Public Sub F7IsNotAvailableInTheFreeEdition()
        Dim form = StartForm()
        TypeInto(form, "txtValue3", "50000")
        ' In the free edition F7 only opens the message panel. The chart stays hidden.
        Press(form, Keys.F7)
        Assert.True(Find(Of Panel)(form, "pnlMsgBox").Visible)
        Assert.Equal("Not avaiable in free version", Find(Of TextBox)(form, "txtMsgbox").Text)
        Assert.False(Find(Of Chart)(form, "Chart1").Visible)
    End Sub

    <Fact>
    Public Sub AChartAskedForOverAReportIsInFront()
        Dim form = StartForm()
        TypeInto(form, "txtValue3", "50000")
        Press(form, Keys.F8)
        Press(form, Keys.F6)
        Dim chart = Find(Of Chart)(form, "Chart1")
        Dim support = Find(Of TextBox)(form, "TxtSupport")
        Assert.True(chart.Visible And support.Visible)
        ' In WinForms z-order a lower child index is drawn on top. The chart, asked for after F8's
        ' report, must come before the support box.
        Assert.True(form.Controls.GetChildIndex(chart) < form.Controls.GetChildIndex(support))
    End Sub

    <Fact>
    Public Sub ACreditLowersTheRegularTaxSliceAndIsNoOtherTax()
        Dim form = StartForm()
        TypeInto(form, "txtValue3", "100000")
        TypeInto(form, "txtValue9", "2000")
        Press(form, Keys.F6)
        Dim chart = Find(Of Chart)(form, "Chart1")
        Dim regTax = Amount(form, "textRegTax")
        Dim points = chart.Series(0).Points
        ' The 2,000 typed in txtValue9 comes off the regular tax before its percent is taken. At
        ' 100,000 of income, 100 × x / 100,000 is x / 1,000.
        Assert.Equal(Math.Ceiling((regTax - 2000) / 1000), points(0).YValue)
        ' Slice 6 stays 0, so the credit is not drawn as a separate tax.
        Assert.Equal(0, points(6).YValue)
        ' The title takes the unrounded tax, the boxes show it rounded: they agree to a dollar.
        Dim net = 100000 - (regTax - 2000) - Amount(form, "textFICA")
        ' The last word of Titles(2), with its commas removed, is the net income. Val reads it as
        ' a number.
        Assert.InRange(Val(chart.Titles(2).Text.Split(" "c).Last().Replace(",", "")), net - 1, net + 1)
    End Sub
End Class
