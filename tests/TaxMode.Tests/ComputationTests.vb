''' <summary>
''' Job 4 with 2, 3 and 8: amounts typed in the keypad boxes give the amounts the year's tables
''' and the code's rules give, however often the tax is computed again.
''' </summary>
Public Class ComputationTests
    <Fact>
    Public Sub TheSeniorsDeductionCountsOnceAtEachEntry()
        Dim form = StartForm()
        TickExemptions(form, "chkTOver65")
        ' 2025 single, 65 or over: 15,000 + 2,000 add-on + 6,000 seniors amount, at each entry.
        TypeInto(form, "txtValue3", "50000")
        Assert.Equal(23000, Amount(form, "TextDeds"))
        TypeInto(form, "txtValue3", "50000")
        Assert.Equal(23000, Amount(form, "TextDeds"))
        ' AGI 25,000 over 75,000 takes 6% of it off the seniors amount: 17,000 + 4,500.
        TypeInto(form, "txtValue3", "100000")
        Assert.Equal(21500, Amount(form, "TextDeds"))
        ' 2026: 16,100 + 2,050 + 6,000.
        Press(form, Keys.F3) : Press(form, Keys.F3)
        TypeInto(form, "txtValue3", "50000")
        Assert.Equal(24150, Amount(form, "TextDeds"))
    End Sub

    <Fact>
    Public Sub SeparateSeniorIn2026GetsThatYearsAddOn()
        Dim form = StartForm()
        Click(form, "Button1")
        Dim list = Find(Of ListBox)(form, "lstStatus")
        list.SelectedItem = list.Items(2)
        TickExemptions(form, "chkTOver65")
        Press(form, Keys.F3) : Press(form, Keys.F3)
        TypeInto(form, "txtValue3", "50000")
        ' 16,100 + 1,650 add-on + 6,000 seniors amount.
        Assert.Equal(23750, Amount(form, "TextDeds"))
    End Sub

    <Fact>
    Public Sub CapitalGainIn2026IsTakenAtThatYearsBands()
        Dim form = StartForm()
        Press(form, Keys.F3) : Press(form, Keys.F3)
        TypeInto(form, "txtValue3", "60000")
        TypeInto(form, "txtValue5", "10000")
        ' Taxable 53,900, of which 43,900 ordinary: 1,240 + 12% of 31,500 = 5,020. The gain fills
        ' the 0% band to 49,450 (5,550) and the rest, 4,450, is taken at 15%: 667.50.
        Assert.Equal(5688, Amount(form, "textRegTax"))
    End Sub

    <Fact>
    Public Sub AMillionOfCapitalGainOwesTheAMTOfTheAddedBackDeduction()
        Dim form = StartForm()
        TypeInto(form, "txtValue5", "1000000")
        ' Single, standard deduction; AMTI 1,000,000 is past 818,000, so no exemption (line 5 0).
        ' 2025, regular tax on 985,000: 0% to 48,350, 15% of 485,050 = 72,757.50, 20% of 451,600
        ' = 90,320: 163,077.50. Form 6251: line 1 985,000 + 2a 15,000 = lines 4 and 6 1,000,000;
        ' 12, 13, 15, 16 1,000,000, 17 and 18 0; 19 48,350, 20 0, 21 and 23 48,350, 24 951,650;
        ' 25 533,400, 28 48,350, 29 and 30 485,050, 31 72,757.50; 32 533,400, 33 466,600, 34
        ' 93,320; 38 and 40 166,077.50 (39: 28% less 3,998 = 276,002); 11 = 166,077.50 -
        ' 163,077.50 = 3,000, the added-back 15,000 at 20%.
        Assert.Equal(3000, Amount(form, "textAMT"))
        ' 2024 (bands 47,025 and 518,900, deduction 14,600): 167,001.25 - 164,081.25.
        Press(form, Keys.F3)
        Assert.Equal(2920, Amount(form, "textAMT"))
        ' 2026 (bands 49,450 and 545,500, deduction 16,100): 165,307.50 - 162,087.50.
        Press(form, Keys.F3)
        Assert.Equal(3220, Amount(form, "textAMT"))
    End Sub

    <Fact>
    Public Sub NetInvestmentIncomeTaxIsOwedWithoutTaxableIncome()
        Dim form = StartForm()
        TypeInto(form, "txtValue4", "250000")
        TypeInto(form, "txtValue8", "300000")
        ' 3.8% of the 50,000 of MAGI over 200,000; the deductions leave no taxable income.
        Assert.Equal(0, Amount(form, "TextTI"))
        Assert.Equal(1900, Amount(form, "TextTotFedTax"))
        Press(form, Keys.F3) : Press(form, Keys.F3)
        Assert.Equal(1900, Amount(form, "TextTotFedTax"))
    End Sub

    <Fact>
    Public Sub SingleAMTIn2025HasTheHeadOfHouseholdExemption()
        Dim form = StartForm()
        TypeInto(form, "txtValue5", "817000")
        ' Exemption 88,100 less 25% of 293,400 over 523,600 = 14,750; AMTI after it, all gain, is
        ' 802,250, 250 above the taxable 802,000, so 20% of 250 more than the regular tax.
        Assert.Equal(50, Amount(form, "textAMT"))
    End Sub
End Class
