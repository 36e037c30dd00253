''' <summary>
''' Jobs 3, 7, 8, 10 and 12: the texts of the explanations, the main report, the input list and the
''' Form 1040 lines, from amounts typed on the keypad (2025, Single unless said).
''' </summary>
Public Class ExplanationTests
    ''' <summary>
    ''' Explanations and reports are all written into TxtSupport. Each call reads it anew, so it
    ''' reflects the latest click or key.
    ''' </summary>
    Private Function Support(form As Form) As String
        Return Find(Of TextBox)(form, "TxtSupport").Text
    End Function

    <Fact>
    Public Sub TheTaxableIncomeExplanationNamesTheStandardDeductionAndTheYearsForm()
        Dim form = StartForm()
        TypeInto(form, "txtValue3", "50000")
        ' With nothing itemized, the taxable-income explanation names only the standard deduction.
        Click(form, "lblTI")
        Assert.Contains("Lines from IRS Form 1040 (2025)", Support(form))
        Assert.Contains("Standard Deductions", Support(form))
        Assert.DoesNotContain("Itemized deductions", Support(form))
    End Sub

    <Fact>
    Public Sub TheRefundExplanationCaptionsTotalPayments()
        Dim form = StartForm()
        TypeInto(form, "txtValue3", "50000")
        ' The 8,000 typed in txtValue0 exceeds the 3,965 tax on 50,000, so there is an overpayment
        ' to explain.
        TypeInto(form, "txtValue0", "8000")
        Click(form, "lblRefundOverpaid")
        Assert.Contains("33. Total payments", Support(form))
        ' The total-payments caption must appear, and the dependents caption must not appear in
        ' its place.
        Assert.DoesNotContain("19. Dependant", Support(form))
    End Sub

    <Fact>
    Public Sub TheChildCreditExplanationKeepsForm8812BesideOtherCredits()
        Dim form = StartForm()
        TypeInto(form, "txtValue3", "80000")
        Click(form, "Button2")
        ' Setting the dropdown's Text and then OK gives two children under 18. The 500 in
        ' txtValue9 is a credit, so both the Form 8812 and the other-credits sections are written.
        Find(Of ComboBox)(form, "dropdownChildrenUnder18").Text = "2"
        Click(form, "btnOkExemptions")
        TypeInto(form, "txtValue9", "500")
        Click(form, "lblCTC")
        Assert.Contains("IRS FORM 8812 ( 2025)", Support(form))
        Assert.Contains("OTHER TAX CREDITS", Support(form))
    End Sub

    <Fact>
    Public Sub TheSeniorsDeductionShowsOnlyForASeniorAndOnce()
        Dim form = StartForm()
        TypeInto(form, "txtValue3", "50000")
        ' This report is drawn before the over-65 box is ticked, so no seniors section is
        ' expected.
        Press(form, Keys.F8)
        Assert.DoesNotContain("SENIORS DEDUCTION", Support(form))
        TickExemptions(form, "chkTOver65")
        Click(form, "lblDeds")
        ' Assert.Single on the regex matches requires that the seniors deduction appear exactly
        ' once, even though ticking the box recomputes.
        Assert.Single(Text.RegularExpressions.Regex.Matches(Support(form), "Seniors Ded Applied"))
        Press(form, Keys.F8)
        Assert.Contains("SENIORS DEDUCTION", Support(form))
        ' F3 redraws the open report for 2024, and the seniors section must be gone from the
        ' redrawn text.
        Press(form, Keys.F3)
        Assert.DoesNotContain("SENIORS DEDUCTION", Support(form))
    End Sub

    <Fact>
    Public Sub TheMainReportPrintsTheItemizedTotal()
        Dim form = StartForm()
        TypeInto(form, "txtValue3", "100000")
        TypeInto(form, "txtValue8", "20000")
        Press(form, Keys.F8)
        ' The 20,000 typed in txtValue8 is the only other itemized deduction. The pattern matches
        ' the heading, a dashed line, and then a line ending in 20,000, all with \r\n breaks.
        Assert.Matches("OTHER ITEMIMED DEDUCTIONS\r\n-+\r\n[^\r]+20,000", Support(form))
        ' 20,000 exceeds the 15,000 standard deduction, so the report's deduction line is the
        ' itemized total.
        Assert.Matches("Itemized Deductions +20,000", Support(form))
    End Sub

    <Fact>
    Public Sub TheForm1040ViewCountsTheDependentsAndShowsTheDeductionLines()
        Dim form = StartForm()
        TypeInto(form, "txtValue3", "50000")
        TypeInto(form, "txtValue5", "10000")
        Click(form, "Button2")
        Find(Of ComboBox)(form, "dropdownChildrenUnder18").Text = "2"
        ' chkTaxpayer is ticked beside the two children, yet the view must count 2 dependents.
        Find(Of CheckBox)(form, "chkTaxpayer").Checked = True
        Click(form, "btnOkExemptions")
        Click(form, "btnForm1040")
        Assert.Contains("Dependents:  2", Support(form))
        Assert.Contains("12. Deductions applied", Support(form))
        Assert.Contains("15. Taxable income", Support(form))
        ' The 10,000 in txtValue5 brings in the Schedule D line, captioned with the tax year.
        Assert.Contains("schedule D (2025)", Support(form))
    End Sub

    <Fact>
    Public Sub TheInputListNamesEachExemptionBoxAndForgetsAnUntickedOne()
        Dim form = StartForm()
        ' TickExemptions flips each named box, so naming chkMustItemize again unticks it.
        TickExemptions(form, "chkMustItemize", "chkAge24", "chkStudent")
        Click(form, "btnInputDataList")
        Assert.Contains("MUST take Itemized Deductions", Support(form))
        Assert.Contains("Taxpayer is under the age of 24", Support(form))
        Assert.Contains("Taxpayer is a student", Support(form))
        TickExemptions(form, "chkMustItemize")
        ' The input list is rebuilt on each click, so the unticked box's line disappears.
        Click(form, "btnInputDataList")
        Assert.DoesNotContain("MUST take Itemized Deductions", Support(form))
    End Sub

    <Fact>
    Public Sub F3RedrawsTheOpenExplanationForTheNewYear()
        Dim form = StartForm()
        TypeInto(form, "txtValue3", "50000")
        Click(form, "lblFICA")
        ' The two spaces in "Tax Year  2025" are part of the expected text.
        Assert.Contains("Tax Year  2025", Support(form))
        Press(form, Keys.F3)
        Assert.Contains("Tax Year  2024", Support(form))
        Click(form, "lblRefundOverpaid")
        ' With the refund explanation open, F3 goes from 2024 to 2026 and redraws it. The redrawn
        ' text has no earned income credit section at this single 50,000 wage.
        Press(form, Keys.F3)
        Assert.DoesNotContain("EARNED INCOME CREDIT", Support(form))
    End Sub

    <Fact>
    Public Sub TheEstimatedTaxReportAsksForTheShortfallItComputed()
        Dim form = StartForm()
        ' Two F3 presses from 2025 land on 2026.
        Press(form, Keys.F3) : Press(form, Keys.F3)
        TypeInto(form, "txtValue3", "80000")
        TypeInto(form, "txtValue0", "7500")
        Click(form, "btnEstimatedTaxReport")
        ' 2026 tax 8,765: 90% is 7,888, 388 over the 7,500 paid; 8,765 - 7,500 = 1,265 is past the 1,000 floor.
        Assert.Matches("Add'l Estimated Tax Due +388", Support(form))
        ' A shortfall of 388 must give the due line, never the no-payment line.
        Assert.DoesNotContain("No Estimated Tax Payment Required", Support(form))
        ' 2025 (90% of the tax is 788 over the 7,500) and 2024 (997 over) ask for it too.
        Press(form, Keys.F3)
        ' After F3 the report is asked for again, so it is built with 2025's tax.
        Click(form, "btnEstimatedTaxReport")
        Assert.DoesNotContain("No Estimated Tax Payment Required", Support(form))
        Press(form, Keys.F3)
        ' The same steps repeat for 2024.
        Click(form, "btnEstimatedTaxReport")
        Assert.DoesNotContain("No Estimated Tax Payment Required", Support(form))
    End Sub
End Class
