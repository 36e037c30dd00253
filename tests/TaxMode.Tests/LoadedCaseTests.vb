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
    Public Sub AStateTaxRefundIsTakenOutOfAMTIncome()
        Dim form = StartForm()
        TypeInto(form, "txtValue5", "1000000")
        Dim items As Double() = Member(form, "InputValue")
        items(39) = 5000
        Recompute(form)
        ' 2025: taxable income 990,000, all gain: 72,757.50 + 20% of 456,600 = 164,077.50. AMTI
        ' 990,000 + 15,000 - 5,000 refund = 1,000,000, tentative tax 166,077.50: AMT 2,000.
        Assert.Equal(2000, Amount(form, "textAMT"))
        ' 2024: 990,400 taxed 165,081.25; tentative 167,001.25 on the same 1,000,000 AMTI.
        Press(form, Keys.F3)
        Assert.Equal(1920, Amount(form, "textAMT"))
        ' 2026: 988,900 taxed 163,087.50; tentative 165,307.50.
        Press(form, Keys.F3)
        Assert.Equal(2220, Amount(form, "textAMT"))
    End Sub

    <Fact>
    Public Sub ACapitalLossDoesNotRaiseTheQBIIncomeLimit()
        Dim form = StartForm()
        Dim items As Double() = Member(form, "InputValue")
        items(41) = 40000
        items(26) = -10000
        Recompute(form)
        ' 2025, Form 8995: 40,000 - 3,000 loss - 15,000 = 22,000 taxable; the net capital gain is
        ' 0, not -3,000, so the limit is 20% of 22,000 = 4,400 (under the 8,000 component).
        Assert.Equal(4400, Amount(form, "TextQBID"))
        ' Form 8995-A (income over 191,950): 200,000 - 3,000 - 15,000 = 182,000, 20% = 36,400.
        items(41) = 200000
        Recompute(form)
        Assert.Equal(36400, Amount(form, "TextQBID"))
        ' 2024 (deduction 14,600): 20% of 182,400; 2026 (16,100): 20% of 180,900.
        Press(form, Keys.F3)
        Assert.Equal(36480, Amount(form, "TextQBID"))
        Press(form, Keys.F3)
        Assert.Equal(36180, Amount(form, "TextQBID"))
        items(41) = 40000
        Recompute(form)
        Assert.Equal(4180, Amount(form, "TextQBID"))
    End Sub

    <Fact>
    Public Sub StudentLoanPhaseOutIsTestedOnIncomeLessTheOtherAdjustments()
        Dim form = StartForm()
        TypeInto(form, "txtValue3", "90000")
        Dim items As Double() = Member(form, "InputValue")
        items(59) = 7000
        items(60) = 2000
        Recompute(form)
        ' 2025: 90,000 less the 7,000 IRA is 83,000, under 85,000: all 2,000 deducted.
        Assert.Equal(81000, Amount(form, "TextAGI"))
        ' 2024: 3,000 over 80,000 is 1/5 of 15,000, so 1,600 is deducted.
        Press(form, Keys.F3)
        Assert.Equal(81400, Amount(form, "TextAGI"))
        ' 2026: the threshold is 85,000 again.
        Press(form, Keys.F3)
        Assert.Equal(81000, Amount(form, "TextAGI"))
    End Sub

    <Fact>
    Public Sub ALumpSumAboveSeventyThousandIsTaxedWhole()
        Dim form = StartForm()
        Dim items As Double() = Member(form, "InputValue")
        items(44) = 100000
        Recompute(form)
        ' No allowance above 70,000: a tenth, 10,000, at the lump-sum rates is 1,445.10; times 10.
        Assert.Equal(14451, Amount(form, "TextLumpsum"))
        Press(form, Keys.F3) : Press(form, Keys.F3)
        Assert.Equal(14451, Amount(form, "TextLumpsum"))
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
