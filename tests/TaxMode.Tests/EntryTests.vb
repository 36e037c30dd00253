''' <summary>
''' Jobs 1, 4, 6 and 8: the program starts, a typed amount is computed and shown, a wrong entry
''' gets its message, and the tax year switches.
''' </summary>
Public Class EntryTests
    <Fact>
    Public Sub TypedWageShowsItsTotalFederalTax()
        Dim form = StartForm()
        Assert.True(Find(Of Control)(form, "txtValue3").Visible)
        Assert.Equal("TAX YEAR 2025", Find(Of Label)(form, "lblTaxYear").Text)
        TypeInto(form, "txtValue3", "50000")
        ' 2025, single: 50,000 - 15,000 standard deduction = 35,000 taxable, taken at the middle
        ' of its 50-wide band, 35,025: 10% of 11,925 + 12% of 23,100 = 3,964.50.
        Assert.Equal(50000, Amount(form, "TextAGI"))
        Assert.Equal(35000, Amount(form, "TextTI"))
        Assert.Equal(3964.5, Amount(form, "TextTotFedTax"), 0)
    End Sub

    <Fact>
    Public Sub MoreThanAHundredDependentsIsRejected()
        Dim form = StartForm()
        TypeInto(form, "txtValue2", "101")
        Assert.True(Find(Of Panel)(form, "pnlMsgBox").Visible)
        Assert.Equal("Invalid entry. Only integers up to 100 allowed", Find(Of TextBox)(form, "txtMsgbox").Text)
        Assert.Equal("0", Find(Of TextBox)(form, "txtValue2").Text)
    End Sub

    <Fact>
    Public Sub F3SwitchesToTheNextYearAndComputesWithItsTables()
        Dim form = StartForm()
        TypeInto(form, "txtValue3", "50000")
        Dim tax2025 = Amount(form, "TextTotFedTax")
        Press(form, Keys.F3)
        Assert.Equal("TAX YEAR 2024", Find(Of Label)(form, "lblTaxYear").Text)
        Assert.NotEqual(tax2025, Amount(form, "TextTotFedTax"))
        Press(form, Keys.F3)
        Assert.Equal("TAX YEAR 2026", Find(Of Label)(form, "lblTaxYear").Text)
    End Sub
End Class
