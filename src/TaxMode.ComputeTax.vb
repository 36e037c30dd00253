' Runs a federal tax computation for the year in TaxYear and shows the results. ButtonOK_Click
' reads the current input group's grid into the shared InputValue array, adds up the group total
' for its textbox, then calls ComputeTax and ResultWindow. ComputeTax picks the year routine. Each
' year routine resets the shared Line* arrays, then fills Line1040 (with a caption in Item1040) in
' form-line order, because later lines read the results left by the earlier Comps_ helpers.
Partial Public Class TaxMode
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Commits the grid for the current group. Grid row r holds item FirstItemInGroup + r, so the
    ''' loop runs over item indexes and converts each one back to a row index.
    ''' </summary>
    Private Sub ButtonOK_Click(sender As Object, e As EventArgs) Handles buttonOk.Click
        Dim P As Integer
        Dim SUM As Double
        For P = FirstItemInGroup To FirstItemInGroup + ItemsInGroup - 1
            A = DG.Rows(P - FirstItemInGroup).Cells(1).Value
            ' An empty cell counts as zero. Val reads the leading numeric part of the text, and
            ' CLng rounds it to a whole number before it is stored.
            If A = "" Then A = "0"
            InputValue(P) = CLng(Val(A))
            ' InputType -1 items always lower the group total, whatever sign was typed; type 0
            ' items are stored but left out of the total. For example, entries of 500 (type 1) and
            ' -200 (type -1) give SUM = 500 - 200 = 300.
            If InputType(P) = -1 Then
                SUM = SUM - Math.Abs(InputValue(P))
            ElseIf InputType(P) <> 0 Then
                SUM = SUM + InputValue(P)
            End If
            ' The cell is reset once its value has been copied into InputValue, so the grid is
            ' blank for the next group it shows.
            DG.Rows(P - FirstItemInGroup).Cells(1).Value = 0
        Next
        ' Each group's summary textbox is found by name, so a group number N needs a control named
        ' txtValueN on the form.
        TextBox1 = GetControlByName(Me, "txtValue" & CurrentGroup)

        ' A zero total blanks the textbox and clears the group's mode. Str puts a leading space
        ' before positive numbers, so 300 shows as " 300".
        If SUM <> 0 Then
            TextBox1.Text = Str(SUM)
            If Mode <> "Full" Then TextBox1.ForeColor = Color.Gray
            GroupMode(CurrentGroup) = "Full"
        Else
            TextBox1.Text = ""
            TextBox1.BackColor = Color.White
            GroupMode(CurrentGroup) = ""
        End If

        DG.Visible = False
        CountryFlag.Visible = True
        buttonOk.Visible = False
        buttonCancel.Visible = False
        ' The tax is recomputed before the results window is drawn. The grid rows are cleared only
        ' afterwards, and the main buttons are shown again.
        ComputeTax() : ResultWindow()
        DG.Rows.Clear()
        btnSettings.Visible = True
        btnOptions.Visible = True
        Button7.Visible = True
        txtValue7.Visible = True
    End Sub

    ''' <summary>
    ''' Item1040(0) is cleared before any year routine runs. Years after 2026 use the 2026 routine.
    ''' A TaxYear earlier than 2024 matches no branch, so nothing is recomputed.
    ''' </summary>
    Private Sub ComputeTax()
        Item1040(0) = ""
        If TaxYear >= 2026 Then
            ComputeTax_2026()
        ElseIf TaxYear = 2025 Then
            ComputeTax_2025()
        ElseIf TaxYear = 2024 Then
            ComputeTax_2024()
        End If
    End Sub

    ''' <summary>
    ''' Hides every result label and box first, so no figure from the previous run stays on show
    ''' while the new one is computed.
    ''' </summary>
    Private Sub ComputeTax_2026()
        lblAGI.Visible = False : TextAGI.Visible = False : lblDeds.Visible = False : lblQBID.Visible = False
        TextDeds.Visible = False : TextQBID.Visible = False : lblExemps.Visible = False : TextExemps.Visible = False : lblTI.Visible = False
        TextTI.Visible = False : lblRegTax.Visible = False : textRegTax.Visible = False : lblNIIT.Visible = False : TextNIIT.Visible = False
        lblMedicareTax.Visible = False : TextMedicareTax.Visible = False : lblAMT.Visible = False : textAMT.Visible = False : lblSETax.Visible = False
        TextSETax.Visible = False : lblLumpsum.Visible = False : TextLumpsum.Visible = False : lblTotFedTax.Visible = False : TextTotFedTax.Visible = False
        LblEIC.Visible = False : lblCTC.Visible = False : TextEIC.Visible = False : TextCTC.Visible = False : lblCredits.Visible = False
        TextCredits.Visible = False : textRefundOverpaid.Visible = False : lblRefundOverpaid.Visible = False : lblFICA.Visible = False
        textFICA.Visible = False : TextBracket.Visible = False : TaxBracketText.Visible = False

        ' The comparison copy must come before the ReDim below, which zeroes Line1040.
        ' Line61Comp0, Line73Comp0 and LIne76Comp0 are read from the previous run's Line1040
        ' values.
        If DynamicCompare Then
            textAGI0.Text = TextAGI.Text : TextDeds0.Text = TextDeds.Text : TextQBID0.Text = TextQBID.Text : TextExemps0.Text = TextExemps.Text
            TextTI0.Text = TextTI.Text : textFICA0.Text = textFICA.Text
            TextRegTax0.Text = textRegTax.Text : TextNIIT0.Text = TextNIIT.Text
            TextMedicareTax0.Text = TextMedicareTax.Text : TextSETax0.Text = TextSETax.Text : TextAMT0.Text = textAMT.Text : TextTotFedTax0.Text = TextTotFedTax.Text
            TotFedTax0 = TotFedTax
            TextEIC0.Text = TextEIC.Text : TextCTC0.Text = TextCTC.Text : TextLumpsum0.Text = TextLumpsum.Text : TextCredits0.Text = TextCredits.Text
            textRefundOverpaid0.Text = textRefundOverpaid.Text : RefundOverpaid0 = RefundOverpaid

            Line61Comp0 = Line1040(63) - Line1040(66) : Line73Comp0 = Line1040(75) : LIne76Comp0 = Line1040(78)
        End If

        ' ReDim without Preserve rebuilds these arrays with all elements zero. Each run therefore
        ' starts clean, and sums such as Line1040(32) below can rely on starting from zero.
        ReDim Line1040(99), Line1040S2(50), Line1040S3(40), Line4972(30), Line1040A(61), Line4952(18), Line1040D(30), Line6251(80), Line1040Dworksheet(50) _
    , LineQDCGTWorksheet(41), Line1040SET(16), Line1040SES(22), Line8960(20), Line8959(20), FICA(30), LineStudentLoan(10), LIne1040ES(61), Line8917(10), SSIWorksheetLine(20) _
    , CharityValue(21), EIC(30), LineEIC(40), ItemCTC(14), LineCTC(14), Line8812(61), Line8812Line5Worksheet(15), Line8812CreditLimitWorksheet(10), Line1040S1(40) _
    , Line1040S2(50), Line1040S3(40), LineQBID(30)
        ReDim Line8995A(45, 6), Entities(6)

        LumpsumDistTax = 0 : TaxCompUsing = ""
        TextSETax.Text = "" : TextNIIT.Text = "" : TextMedicareTax.Text = "" : textAMT.Text = "" : TextLumpsum.Text = "" : TextEIC.Text = ""
        TextCTC.Text = "" : textFICA.Text = "" : textRegTax.Text = "" : TextCredits.Text = "" : textRefundOverpaid.Text = ""

        Item1040(1) = "1. Wages, salaries etc."
        Line1040(1) = InputValue(11) + InputValue(16)
        Item1040(2) = "2b. Taxable interest"
        Line1040(2) = InputValue(21)
        Item1040(81) = "2a. Taxfree interest"
        Line1040(81) = InputValue(22)
        Item1040(3) = "3b.. Ordinary dividends"
        Line1040(3) = InputValue(23)
        Item1040(82) = "3a. Qualified dividends"
        Line1040(82) = InputValue(24)
        Item1040(4) = "4b. Taxable IRA"
        Line1040(4) = InputValue(31)

        Item1040(5) = "5b. Pensions & Annuities"
        Line1040(83) = InputValue(32) + InputValue(33)
        Line1040(5) = InputValue(32) + InputValue(33)

        ' Self-employment tax and Schedule D are computed before Schedule 1 and total income.
        ' Line1040(7) is not assigned in this method, so total income uses whatever these helpers
        ' left there, or zero.
        Comps_SETax_2026() : Comps_1040D_2026()

        Item1040(7) = " 7. Capital gain/loss"
        Comps_1040S1_Additions_2026() 'Schedule 1
        Item1040(8) = " 8. Other income"
        Line1040(85) = Line1040S1(10)
        Line1040(8) = Line1040S1(10)

        Comps_SocialSecurityTax_2026()

        Item1040(84) = " 6a.Social security benefits"
        Line1040(84) = SSIWorksheetLine(1)
        Item1040(6) = " 6b.Taxable social security"
        Line1040(6) = SSIWorksheetLine(18)

        Item1040(9) = " 9. Total income"
        Line1040(9) = Line1040(1) + Line1040(2) + Line1040(3) + Line1040(4) + Line1040(5) _
        + Line1040(6) + Line1040(7) + Line1040(8)

        Comps_1040S1_Adjustments_2026() 'Schedule 1
        Item1040(10) = "10. Income Adjustments"
        Line1040(10) = Line1040S1(26)

        Item1040(11) = "11. Adjusted gross income"
        Line1040(11) = Line1040(9) - Line1040(10)
        AGI = Line1040(11)

        ' MAGI starts from AGI. The term (SSIWorksheetLine(18) - SSIWorksheetLine(1)) adds back
        ' the untaxed part of the benefits: benefits of 20,000 with 17,000 taxable subtract
        ' -3,000, which raises MAGI by 3,000. Each PositiveOnly(-InputValue(n)) term works on the
        ' negated input.
        MAGI = AGI - InputValue(22) - (SSIWorksheetLine(18) - SSIWorksheetLine(1)) - LineStudentLoan(9) - PositiveOnly(-InputValue(35)) _
        - PositiveOnly(-InputValue(40)) - PositiveOnly(-InputValue(22)) - PositiveOnly(-InputValue(34)) - Line1040S1(20)

        Comps_1040A_2026()
        Item1040(12) = "12. Deductions applied"
        Line1040(12) = Line1040A(17)

        ' The taxable income before the QBI deduction is stored just before the QBI computation
        ' runs.
        TempTaxableIncome = AGI - Line1040(12)

        Comps_8995_2026()

        Item1040(13) = "13. Qual business inc deduction"
        Line1040(13) = LargerOf(Line8995(15), Line8995A(39, 0))
        QBIDformUsed = "8995"
        If Line8995A(39, 0) > 0 Then QBIDformUsed = "8995A"

        Item1040(14) = "14. Add Line 12 & 13"
        Line1040(14) = Line1040(12) + Line1040(13)

        Item1040(15) = "15. Taxable income"
        Line1040(15) = Line1040(11) - Line1040(14)

        Dim TaxableIncome, TaxableIncomeRounded As Double
        Dim P As Integer

        TaxableIncome = Line1040(15) : TaxableIncomeRounded = TaxableIncome

        ' Below 100,000 the tax is computed on the midpoint of a table band rather than on the
        ' exact amount. For example, 2,960 becomes Int(118.4)*25 + 12.5 = 2,962.5, and 57,430
        ' becomes 1148*50 + 25 = 57,425. Amounts of 100,000 and above are used exactly.
        If TaxableIncome < 100000 Then
            If TaxableIncome <= 5 Then TaxableIncomeRounded = 0 _
            Else If TaxableIncome <= 15 Then TaxableIncomeRounded = 10 _
            Else If TaxableIncome <= 25 Then TaxableIncomeRounded = 20 _
            Else If TaxableIncome <= 3000 Then TaxableIncomeRounded = Int(TaxableIncome / 25) * 25 + 12.5 _
            Else TaxableIncomeRounded = Int(TaxableIncome / 50) * 50 + 25
        End If

        Item1040(90) = "16. Tax"
        Line1040(90) = FedTax(TaxableIncomeRounded)
        TaxCompUsing = "USING TAX RATE SCHEDULE "

        ' Bracket is read after FedTax has run, so the rate shown matches the bracket that
        ' FedTax's computation leaves set.
        MainBracket = TaxRate(Bracket)
        TextBracket.Text = Str(MainBracket) + "% Bracket"

        If InputValue(24) > 0 Or (Line1040D(15) > 0 And Line1040D(16) > 0) Then
            Comps_QDCG_2026()
        ElseIf Line1040D(18) > 0 And Line1040D(19) > 0 Then
        End If

        ' In a single-line If, every statement after Then is conditional, so the caption text is
        ' appended only when the lump-sum routine actually ran.
        If InputValue(27) > 0 Or InputValue(44) > 0 Then Comps_LumpSumDist_2026() : TaxCompUsing += "LUMPSUM DIST FORM 4972 USED"

        ' The regular tax is displayed only after the QDCG and lump-sum steps, so the box shows
        ' whatever Line1040(90) holds once those calls return.
        textRegTax.Text = Str(Line1040(90))
        Item1040(87) = "12b. Add Sch2 ln3 to 12a"
        Line1040(87) = Line1040(90) + LumpsumDistTax
        Item1040(16) = "16. Total Tax"
        Line1040(16) = Line1040(87)

        Comps_AMT_2026() : Comps_8959_2026() : Comps_8960_2026()

        Comps_1040S2_2026()

        Comps_EIC_2026()
        Comps_1040S3_2026()

        Item1040(17) = "17. Line 3 1040 Sch 2"
        Line1040(17) = Line1040S2(3)

        Item1040(18) = "18. Add lines 16 & 17"
        Line1040(18) = Line1040(16) + Line1040(17)

        Comps_8812_2026()

        Item1040(19) = "19. Dependant & Child tax credits"
        Line1040(19) = Line8812(14)

        Item1040(20) = "20. Line 8 1040 Sch 3"
        Line1040(20) = Line1040S3(8)

        Item1040(21) = "21. Add lines 19 & 20"
        Line1040(21) = Line1040(19) + Line1040(20)
        ' This assigns the number directly, with no Str, so the text gets no leading space, unlike
        ' the other result boxes.
        TextCTC.Text = (Line1040(21))

        Item1040(22) = "22. Subtract 21 from 18"
        ' PositiveOnly stops nonrefundable credits from pushing the tax below zero.
        Line1040(22) = PositiveOnly(Line1040(18) - Line1040(21))

        Item1040(23) = "23. Other taxes"
        Line1040(23) = Line1040S2(21)

        Item1040(24) = "24. Total tax"
        Line1040(24) = Line1040(22) + Line1040(23)

        Item1040(25) = "25. Tax withheld"
        Line1040(25) = InputValue(120) + InputValue(123)

        Item1040(26) = "26. Estimated Tax & prior Overpmt"
        Line1040(26) = InputValue(121) + InputValue(122)

        Item1040(27) = "27. Earned income credit"
        Line1040(27) = LineEIC(26)

        Item1040(28) = "28. Add'l Child tax credit"
        Line1040(28) = Line8812(51)

        Item1040(29) = "29. American opportunity credit"
        Line1040(29) = InputValue(125)


        Item1040(31) = "31. Schedule 3 line 15"
        Line1040(31) = Line1040S3(15)

        Item1040(32) = "32. Other pmts & refundable credits"
        For P = 27 To 31
            Line1040(32) = Line1040(32) + Line1040(P)
        Next P

        Item1040(33) = "33. Total payments"
        Line1040(33) = Line1040(25) + Line1040(26) + Line1040(32)

        Item1040(34) = "34. Tax Overpaid"
        Line1040(34) = PositiveOnly(Line1040(33) - Line1040(24))

        Item1040(37) = "37. Tax Due"
        Line1040(37) = PositiveOnly(Line1040(24) - Line1040(33))

        ' These three run last because they read the finished Line1040 values. The summary step
        ' comes after FICA and estimated tax.
        Comps_FICA_2026() : Comps_1040ES_2026() : Comps_Summarize_2026()

    End Sub

    ''' <summary>
    ''' Follows the same sequence and Line1040 layout as ComputeTax_2026 but calls the _2025
    ''' helpers. A change to the order of steps in one routine has to be made in the other for the
    ''' two years to stay comparable.
    ''' </summary>
    Private Sub ComputeTax_2025()
        lblAGI.Visible = False : TextAGI.Visible = False : lblDeds.Visible = False : lblQBID.Visible = False
        TextDeds.Visible = False : TextQBID.Visible = False : lblExemps.Visible = False : TextExemps.Visible = False : lblTI.Visible = False
        TextTI.Visible = False : lblRegTax.Visible = False : textRegTax.Visible = False : lblNIIT.Visible = False : TextNIIT.Visible = False
        lblMedicareTax.Visible = False : TextMedicareTax.Visible = False : lblAMT.Visible = False : textAMT.Visible = False : lblSETax.Visible = False
        TextSETax.Visible = False : lblLumpsum.Visible = False : TextLumpsum.Visible = False : lblTotFedTax.Visible = False : TextTotFedTax.Visible = False
        LblEIC.Visible = False : lblCTC.Visible = False : TextEIC.Visible = False : TextCTC.Visible = False : lblCredits.Visible = False
        TextCredits.Visible = False : textRefundOverpaid.Visible = False : lblRefundOverpaid.Visible = False : lblFICA.Visible = False
        textFICA.Visible = False : TextBracket.Visible = False : TaxBracketText.Visible = False

        ' As in the 2026 routine, the previous results are copied into the comparison controls
        ' before the arrays are cleared below.
        If DynamicCompare Then
            textAGI0.Text = TextAGI.Text : TextDeds0.Text = TextDeds.Text : TextQBID0.Text = TextQBID.Text : TextExemps0.Text = TextExemps.Text
            TextTI0.Text = TextTI.Text : textFICA0.Text = textFICA.Text
            TextRegTax0.Text = textRegTax.Text : TextNIIT0.Text = TextNIIT.Text
            TextMedicareTax0.Text = TextMedicareTax.Text : TextSETax0.Text = TextSETax.Text : TextAMT0.Text = textAMT.Text : TextTotFedTax0.Text = TextTotFedTax.Text
            TotFedTax0 = TotFedTax
            TextEIC0.Text = TextEIC.Text : TextCTC0.Text = TextCTC.Text : TextLumpsum0.Text = TextLumpsum.Text : TextCredits0.Text = TextCredits.Text
            textRefundOverpaid0.Text = textRefundOverpaid.Text : RefundOverpaid0 = RefundOverpaid

            Line61Comp0 = Line1040(63) - Line1040(66) : Line73Comp0 = Line1040(75) : LIne76Comp0 = Line1040(78)
        End If

        ' Every run resets these arrays to zero, so the 2025 helpers never see values left over
        ' from an earlier 2026 computation.
        ReDim Line1040(99), Line1040S2(50), Line1040S3(40), Line4972(30), Line1040A(61), Line4952(18), Line1040D(30), Line6251(80), Line1040Dworksheet(50) _
    , LineQDCGTWorksheet(41), Line1040SET(16), Line1040SES(22), Line8960(20), Line8959(20), FICA(30), LineStudentLoan(10), LIne1040ES(61), Line8917(10), SSIWorksheetLine(20) _
    , CharityValue(21), EIC(30), LineEIC(40), ItemCTC(14), LineCTC(14), Line8812(61), Line8812Line5Worksheet(15), Line8812CreditLimitWorksheet(10), Line1040S1(40) _
    , Line1040S2(50), Line1040S3(40), LineQBID(30)
        ReDim Line8995A(45, 6), Entities(6)

        LumpsumDistTax = 0 : TaxCompUsing = ""
        TextSETax.Text = "" : TextNIIT.Text = "" : TextMedicareTax.Text = "" : textAMT.Text = "" : TextLumpsum.Text = "" : TextEIC.Text = ""
        TextCTC.Text = "" : textFICA.Text = "" : textRegTax.Text = "" : TextCredits.Text = "" : textRefundOverpaid.Text = ""

        Item1040(1) = "1. Wages, salaries etc."
        Line1040(1) = InputValue(11) + InputValue(16)
        Item1040(2) = "2b. Taxable interest"
        Line1040(2) = InputValue(21)
        Item1040(81) = "2a. Taxfree interest"
        Line1040(81) = InputValue(22)
        Item1040(3) = "3b.. Ordinary dividends"
        Line1040(3) = InputValue(23)
        Item1040(82) = "3a. Qualified dividends"
        Line1040(82) = InputValue(24)
        Item1040(4) = "4b. Taxable IRA"
        Line1040(4) = InputValue(31)

        Item1040(5) = "5b. Pensions & Annuities"
        Line1040(83) = InputValue(32) + InputValue(33)
        Line1040(5) = InputValue(32) + InputValue(33)

        Comps_SETax_2025() : Comps_1040D_2025()

        Item1040(7) = " 7. Capital gain/loss"
        Comps_1040S1_Additions_2025() 'Schedule 1
        Item1040(8) = " 8. Other income"
        Line1040(85) = Line1040S1(10)
        Line1040(8) = Line1040S1(10)

        Comps_SocialSecurityTax_2025()

        Item1040(84) = " 6a.Social security benefits"
        Line1040(84) = SSIWorksheetLine(1)
        Item1040(6) = " 6b.Taxable social security"
        Line1040(6) = SSIWorksheetLine(18)

        Item1040(9) = " 9. Total income"
        Line1040(9) = Line1040(1) + Line1040(2) + Line1040(3) + Line1040(4) + Line1040(5) _
        + Line1040(6) + Line1040(7) + Line1040(8)

        Comps_1040S1_Adjustments_2025() 'Schedule 1
        Item1040(10) = "10. Income Adjustments"
        Line1040(10) = Line1040S1(26)

        Item1040(11) = "11. Adjusted gross income"
        Line1040(11) = Line1040(9) - Line1040(10)
        AGI = Line1040(11)

        ' Uses the same MAGI formula as 2026, so it depends on the 2025 Schedule 1 and student
        ' loan lines filled in above.
        MAGI = AGI - InputValue(22) - (SSIWorksheetLine(18) - SSIWorksheetLine(1)) - LineStudentLoan(9) - PositiveOnly(-InputValue(35)) _
        - PositiveOnly(-InputValue(40)) - PositiveOnly(-InputValue(22)) - PositiveOnly(-InputValue(34)) - Line1040S1(20)

        Comps_1040A_2025()
        Item1040(12) = "12. Deductions applied"
        Line1040(12) = Line1040A(17)

        TempTaxableIncome = AGI - Line1040(12)

        Comps_8995_2025()

        Item1040(13) = "13. Qual business inc deduction"
        Line1040(13) = LargerOf(Line8995(15), Line8995A(39, 0))
        QBIDformUsed = "8995"
        If Line8995A(39, 0) > 0 Then QBIDformUsed = "8995A"

        Item1040(14) = "14. Add Line 12 & 13"
        Line1040(14) = Line1040(12) + Line1040(13)

        Item1040(15) = "15. Taxable income"
        Line1040(15) = Line1040(11) - Line1040(14)

        Dim TaxableIncome, TaxableIncomeRounded As Double
        Dim P As Integer

        TaxableIncome = Line1040(15) : TaxableIncomeRounded = TaxableIncome

        ' Uses the same band rounding: 18 becomes Int(18/25)... no, 18 falls in the <=25 case and
        ' becomes 20, while 3,001 becomes 60*50 + 25 = 3,025.
        If TaxableIncome < 100000 Then
            If TaxableIncome <= 5 Then TaxableIncomeRounded = 0 _
            Else If TaxableIncome <= 15 Then TaxableIncomeRounded = 10 _
            Else If TaxableIncome <= 25 Then TaxableIncomeRounded = 20 _
            Else If TaxableIncome <= 3000 Then TaxableIncomeRounded = Int(TaxableIncome / 25) * 25 + 12.5 _
            Else TaxableIncomeRounded = Int(TaxableIncome / 50) * 50 + 25
        End If

        Item1040(90) = "16. Tax"
        Line1040(90) = FedTax(TaxableIncomeRounded)
        TaxCompUsing = "USING TAX RATE SCHEDULE "

        MainBracket = TaxRate(Bracket)
        TextBracket.Text = Str(MainBracket) + "% Bracket"

        ' The empty ElseIf adds no step, so only the first condition triggers the QDCG computation
        ' for 2025.
        If InputValue(24) > 0 Or (Line1040D(15) > 0 And Line1040D(16) > 0) Then
            Comps_QDCG_2025()
        ElseIf Line1040D(18) > 0 And Line1040D(19) > 0 Then
        End If

        If InputValue(27) > 0 Or InputValue(44) > 0 Then Comps_LumpSumDist_2025() : TaxCompUsing += "LUMPSUM DIST FORM 4972 USED"

        textRegTax.Text = Str(Line1040(90))
        Item1040(87) = "12b. Add Sch2 ln3 to 12a"
        Line1040(87) = Line1040(90) + LumpsumDistTax
        Item1040(16) = "16. Total Tax"
        Line1040(16) = Line1040(87)

        Comps_AMT_2025() : Comps_8959_2025() : Comps_8960_2025()

        Comps_1040S2_2025()

        Comps_EIC_2025()
        Comps_1040S3_2025()

        Item1040(17) = "17. Line 3 1040 Sch 2"
        Line1040(17) = Line1040S2(3)

        Item1040(18) = "18. Add lines 16 & 17"
        Line1040(18) = Line1040(16) + Line1040(17)

        Comps_8812_2025()

        Item1040(19) = "19. Dependant & Child tax credits"
        Line1040(19) = Line8812(14)

        Item1040(20) = "20. Line 8 1040 Sch 3"
        Line1040(20) = Line1040S3(8)

        Item1040(21) = "21. Add lines 19 & 20"
        Line1040(21) = Line1040(19) + Line1040(20)
        TextCTC.Text = (Line1040(21))

        Item1040(22) = "22. Subtract 21 from 18"
        Line1040(22) = PositiveOnly(Line1040(18) - Line1040(21))

        Item1040(23) = "23. Other taxes"
        Line1040(23) = Line1040S2(21)

        Item1040(24) = "24. Total tax"
        Line1040(24) = Line1040(22) + Line1040(23)

        Item1040(25) = "25. Tax withheld"
        Line1040(25) = InputValue(120) + InputValue(123)

        Item1040(26) = "26. Estimated Tax & prior Overpmt"
        Line1040(26) = InputValue(121) + InputValue(122)

        Item1040(27) = "27. Earned income credit"
        Line1040(27) = LineEIC(26)

        Item1040(28) = "28. Add'l Child tax credit"
        Line1040(28) = Line8812(51)

        Item1040(29) = "29. American opportunity credit"
        Line1040(29) = InputValue(125)


        Item1040(31) = "31. Schedule 3 line 15"
        Line1040(31) = Line1040S3(15)

        Item1040(32) = "32. Other pmts & refundable credits"
        ' The running sum depends on Line1040(32) having been zeroed by the ReDim earlier in this
        ' method.
        For P = 27 To 31
            Line1040(32) = Line1040(32) + Line1040(P)
        Next P

        Item1040(33) = "33. Total payments"
        Line1040(33) = Line1040(25) + Line1040(26) + Line1040(32)

        Item1040(34) = "34. Tax Overpaid"
        Line1040(34) = PositiveOnly(Line1040(33) - Line1040(24))

        Item1040(37) = "37. Tax Due"
        Line1040(37) = PositiveOnly(Line1040(24) - Line1040(33))

        Comps_FICA_2025() : Comps_1040ES_2025() : Comps_Summarize_2025()

    End Sub
End Class
