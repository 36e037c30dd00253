''' <summary>
''' Jobs 1, 4, 5, 6 and 8: the program starts, a typed amount is computed and shown, a wrong entry
''' gets its message, a category opens its items in the grid, and the tax year switches.
''' </summary>
Public Class EntryTests
    <Fact>
    Public Sub TypedWageShowsItsTotalFederalTax()
        ' StartForm deletes the saved .ini files and resets the shared InputValue, so every test
        ' starts in 2025 as Single.
        Dim form = StartForm()
        Assert.True(Find(Of Control)(form, "txtValue3").Visible)
        Assert.Equal("TAX YEAR 2025", Find(Of Label)(form, "lblTaxYear").Text)
        TypeInto(form, "txtValue3", "50000")
        ' 2025, single: 50,000 - 15,000 standard deduction = 35,000 taxable, taken at the middle
        ' of its 50-wide band, 35,025: 10% of 11,925 + 12% of 23,100 = 3,964.50, shown as 3,965.
        Assert.Equal(50000, Amount(form, "TextAGI"))
        Assert.Equal(35000, Amount(form, "TextTI"))
        Assert.Equal(3965, Amount(form, "TextTotFedTax"))
    End Sub

    <Fact>
    Public Sub MoreThanAHundredDependentsIsRejected()
        Dim form = StartForm()
        ' The dependents box takes whole numbers up to 100. 101 opens the message panel, and the
        ' box falls back to "0".
        TypeInto(form, "txtValue2", "101")
        Assert.True(Find(Of Panel)(form, "pnlMsgBox").Visible)
        Assert.Equal("Invalid entry. Only integers up to 100 allowed", Find(Of TextBox)(form, "txtMsgbox").Text)
        Assert.Equal("0", Find(Of TextBox)(form, "txtValue2").Text)
    End Sub

    <Fact>
    Public Sub EnterInABoxMovesOnAndComputes()
        Dim form = StartForm()
        ' Setting Text directly raises no Validating event. Only the Enter handled in the box's
        ' KeyDown moves the focus and computes, as the AGI of 60,000 shows.
        Find(Of TextBox)(form, "txtValue3").Text = "60000"
        PressIn(form, "txtValue3", Keys.Enter)
        Assert.NotEqual("txtValue3", form.ActiveControl.Name)
        Assert.Equal(60000, Amount(form, "TextAGI"))
    End Sub

    <Fact>
    Public Sub ShiftInABoxIsIgnored()
        Dim form = StartForm()
        Find(Of TextBox)(form, "txtValue3").Text = "60"
        ' ShiftKey combined with the Shift modifier is what a real Shift press reports. The box
        ' must suppress it and leave "60" as typed.
        Dim e = PressIn(form, "txtValue3", Keys.ShiftKey Or Keys.Shift)
        Assert.True(e.SuppressKeyPress)
        Assert.Equal("60", Find(Of TextBox)(form, "txtValue3").Text)
    End Sub

    <Fact>
    Public Sub F3SwitchesToTheNextYearAndComputesWithItsTables()
        Dim form = StartForm()
        TypeInto(form, "txtValue3", "50000")
        ' F3 recomputes the 50,000 already entered with the 2024 tables, so nothing is typed
        ' again.
        Press(form, Keys.F3)
        ' 2024: 50,000 - 14,600 = 35,400, taken as 35,425: 1,160 + 12% of 23,825 = 4,019.
        Assert.Equal("TAX YEAR 2024", Find(Of Label)(form, "lblTaxYear").Text)
        Assert.Equal(4019, Amount(form, "TextTotFedTax"))
        ' A second F3 goes from 2024 on to 2026, not back to 2025.
        Press(form, Keys.F3)
        ' 2026: 50,000 - 16,100 = 33,900, taken as 33,925: 1,240 + 12% of 21,525 = 3,823.
        Assert.Equal("TAX YEAR 2026", Find(Of Label)(form, "lblTaxYear").Text)
        Assert.Equal(3823, Amount(form, "TextTotFedTax"))
    End Sub

    <Fact>
    Public Sub ACategoryOpensItsItemsAndAClickInTheGridOffersTheUpgrade()
        Dim form = StartForm()
        TypeInto(form, "txtValue3", "50000")
        Click(form, "Button3")
        Dim grid = Find(Of DataGridView)(form, "DG")
        Assert.True(grid.Visible)
        Assert.Equal("Salary & Other W-2 Income-T", grid.Rows(0).Cells(0).Value)
        Assert.Equal(50000.0, grid.Rows(0).Cells(1).Value)
        grid.CurrentCell = grid.Rows(0).Cells(1)
        ' OnCellClick is protected, so it is called through reflection. Its arguments are column 1
        ' and row 0, the amount cell made current just above.
        GetType(DataGridView).GetMethod("OnCellClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(grid, {New DataGridViewCellEventArgs(1, 0)})
        Assert.True(Find(Of Panel)(form, "pnlMessage").Visible)
        Assert.Contains("not available in the free version", Find(Of Label)(form, "lblBodyMessage").Text)
        ' Cancel closes both the message and the grid. The tax stays at the 3,965 that 50,000
        ' gives in the first test.
        Click(form, "buttonCancel")
        Assert.False(grid.Visible)
        Assert.Equal(3965, Amount(form, "TextTotFedTax"))
    End Sub
End Class
