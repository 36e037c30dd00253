''' <summary>
''' Jobs 5, 6, 7, 9 and 10 on items set as the detail grid or a loaded case sets them: the
''' program's own recompute or loader gives the amounts and texts the code's rules give.
''' </summary>
Public Class LoadedCaseTests
    <Fact>
    Public Sub StudentLoanInterestIn2024IsDeductedBesideTheIRA()
        Dim form = StartForm()
        TypeInto(form, "txtValue3", "50000")
        Press(form, Keys.F3)
        Dim items As Double() = Member(form, "InputValue")
        items(59) = 3000
        items(60) = 2000
        Recompute(form)
        Assert.Equal(45000, Amount(form, "TextAGI"))
    End Sub

    <Fact>
    Public Sub RentsAreNetInvestmentIncomeInEachYear()
        Dim form = StartForm()
        TypeInto(form, "txtValue3", "250000")
        Dim items As Double() = Member(form, "InputValue")
        items(34) = 50000
        Recompute(form)
        ' 3.8% of the smaller of the 50,000 of rents and the 100,000 of MAGI over 200,000.
        Assert.Equal(1900, Amount(form, "TextNIIT"))
        Press(form, Keys.F3)
        Assert.Equal(1900, Amount(form, "TextNIIT"))
        Press(form, Keys.F3)
        Assert.Equal(1900, Amount(form, "TextNIIT"))
    End Sub

    <Fact>
    Public Sub StateAndLocalTaxesAboveTheUpperIncomeThresholdAreCappedAtTenThousand()
        Dim form = StartForm()
        TypeInto(form, "txtValue3", "700000")
        Dim items As Double() = Member(form, "InputValue")
        items(72) = 50000
        items(76) = 30000
        Recompute(form)
        ' 30,000 of mortgage interest and 10,000 of the 50,000 of state and local taxes.
        Assert.Equal(40000, Amount(form, "TextDeds"))
        Press(form, Keys.F3) : Press(form, Keys.F3)
        Assert.Equal(40000, Amount(form, "TextDeds"))
    End Sub

    <Fact>
    Public Sub TheLumpSumExplanationAndReportShowTheDistribution()
        Dim form = StartForm()
        Dim items As Double() = Member(form, "InputValue")
        items(44) = 20000
        Recompute(form)
        Click(form, "TextLumpsum")
        Dim support = Find(Of TextBox)(form, "TxtSupport")
        Assert.Contains("12. Adjusted taxable amount", support.Text)
        Click(form, "btnFullReport")
        Assert.Contains("12. Adjusted taxable amount", support.Text)
    End Sub

    <Fact>
    Public Sub ALoadedCaseKeepsItsChildrenThroughTheDependentsPanel()
        Dim form = StartForm()
        Click(form, "Button1")
        Dim list = Find(Of ListBox)(form, "lstStatus")
        list.SelectedItem = list.Items(1)
        TypeInto(form, "txtValue3", "60000")
        Click(form, "Button2")
        Find(Of ComboBox)(form, "dropdownChildrenUnder18").Text = "2"
        Click(form, "btnOkExemptions")
        Dim credit = Amount(form, "TextCTC")
        Dim saved = CType(Member(form, "InputValue"), Double()).Clone()
        ' A new program loads the saved items as ReadFile does, then the Dependents panel is OKed.
        form = StartForm()
        Run(form, "StartNewPlan")
        saved.CopyTo(Member(form, "InputValue"), 0)
        Run(form, "GetFilingStatus")
        Run(form, "LoadExemptions")
        Click(form, "Button2")
        Click(form, "btnOkExemptions")
        Assert.Equal(credit, Amount(form, "TextCTC"))
    End Sub

    <Fact>
    Public Sub CashGiftsOf250OrLessAreDeductedInEachYear()
        Dim form = StartForm()
        TypeInto(form, "txtValue3", "100000")
        Dim items As Double() = Member(form, "InputValue")
        items(87) = 30000
        items(79) = 200
        Recompute(form)
        ' 30,000 of other deductions and the 200 cash gift, well under 60% of the 100,000 AGI.
        Assert.Equal(30200, Amount(form, "TextDeds"))
        Press(form, Keys.F3)
        Assert.Equal(30200, Amount(form, "TextDeds"))
        Press(form, Keys.F3)
        Assert.Equal(30200, Amount(form, "TextDeds"))
    End Sub
End Class
