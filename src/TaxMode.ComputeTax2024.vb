' Builds a 2024 federal return from the InputValue array into Line1040 and the related form
' arrays, then fills the form's result boxes by way of the Comps_ helpers. ComputeTax_2024 first
' hides the result controls. When DynamicCompare is set it copies the current results into the "0"
' comparison fields, then reallocates every work array and walks the 1040 lines in order. Each
' helper is called just before the lines that read its array, so the call order must be kept.
' SetFilingStatus and GetFilingStatus convert between the status strings and the codes 0–4 held in
' InputValue(1).
Partial Public Class TaxMode
  Inherits System.Windows.Forms.Form

  Public Shared TempTaxableIncome As Double

  Private Sub ComputeTax_2024()
    lblAGI.Visible = False : TextAGI.Visible = False : lblDeds.Visible = False : lblQBID.Visible = False
    TextDeds.Visible = False : TextQBID.Visible = False : lblExemps.Visible = False : TextExemps.Visible = False
    lblTI.Visible = False : TextTI.Visible = False : lblRegTax.Visible = False : textRegTax.Visible = False
    lblNIIT.Visible = False : TextNIIT.Visible = False : lblMedicareTax.Visible = False : TextMedicareTax.Visible = False
    lblAMT.Visible = False : textAMT.Visible = False : lblSETax.Visible = False : TextSETax.Visible = False
    lblLumpsum.Visible = False : TextLumpsum.Visible = False : lblTotFedTax.Visible = False : TextTotFedTax.Visible = False
    LblEIC.Visible = False : lblCTC.Visible = False : TextEIC.Visible = False : TextCTC.Visible = False
    lblCredits.Visible = False : TextCredits.Visible = False : textRefundOverpaid.Visible = False
    lblRefundOverpaid.Visible = False : lblFICA.Visible = False : textFICA.Visible = False
    TextBracket.Visible = False : TaxBracketText.Visible = False

    ' The snapshot has to come before the ReDim below, because ReDim without Preserve zeroes
    ' Line1040; the text boxes and Line1040 entries read here still hold the previous run's
    ' results.
    If DynamicCompare = True Then
      textAGI0.Text = TextAGI.Text : TextDeds0.Text = TextDeds.Text : TextQBID0.Text = TextQBID.Text : TextExemps0.Text = TextExemps.Text
      TextTI0.Text = TextTI.Text : textFICA0.Text = textFICA.Text : TextRegTax0.Text = textRegTax.Text : TextNIIT0.Text = TextNIIT.Text
      TextMedicareTax0.Text = TextMedicareTax.Text : TextSETax0.Text = TextSETax.Text : TextAMT0.Text = textAMT.Text
      TextTotFedTax0.Text = TextTotFedTax.Text : TotFedTax0 = TotFedTax : TextEIC0.Text = TextEIC.Text
      TextCTC0.Text = TextCTC.Text : TextLumpsum0.Text = TextLumpsum.Text : TextCredits0.Text = TextCredits.Text
      textRefundOverpaid0.Text = textRefundOverpaid.Text : RefundOverpaid0 = RefundOverpaid
      Line61Comp0 = Line1040(63) - Line1040(66) : Line73Comp0 = Line1040(75) : LIne76Comp0 = Line1040(78)
    End If

    ' Reallocating without Preserve restarts every array at zero, so repeated runs don't pile up
    ' totals; the accumulation into Line1040(32) further down depends on that zero start.
    ReDim Line1040(99), Line1040S2(50), Line1040S3(40), Line4972(30), Line1040A(61), Line4952(18), Line1040D(30), Line6251(80),
      Line1040Dworksheet(50), LineQDCGTWorksheet(41), Line1040SET(16), Line1040SES(22), Line8960(20), Line8959(20), FICA(30),
      LineStudentLoan(10), LIne1040ES(61), Line8917(10), SSIWorksheetLine(20), CharityValue(21),
      EIC(30), LineEIC(40), ItemCTC(14), LineCTC(14), Line8812(61), Line8812Line5Worksheet(15),
      Line8812CreditLimitWorksheet(10), Line1040S1(40), Line1040S2(50), Line1040S3(40), LineQBID(30)
    ReDim Line8995A(45, 6) : ReDim Entities(6)

    LumpsumDistTax = 0 : TaxCompUsing = ""
    TextSETax.text = "" : TextNIIT.text = "" : TextMedicareTax.text = "" : textAMT.text = "" : TextLumpsum.text = ""
    TextEIC.text = "" : TextCTC.text = "" : textFICA.text = "" : textRegTax.text = "" : TextCredits.text = ""
    textRefundOverpaid.text = ""
    Item1040(1) = "1. Wages, salaries etc." : Line1040(1) = InputValue(11) + InputValue(16)
    Item1040(2) = "2b. Taxable interest" : Line1040(2) = InputValue(21)
    Item1040(81) = "2a. Taxfree interest" : Line1040(81) = InputValue(22)
    Item1040(3) = "3b.. Ordinary dividends" : Line1040(3) = InputValue(23)
    Item1040(82) = "3a. Qualified dividends" : Line1040(82) = InputValue(24)
    Item1040(4) = "4b. Taxable IRA" : Line1040(4) = InputValue(31)
    Item1040(5) = "5b. Pensions & Annuities" : Line1040(83) = InputValue(32) + InputValue(33) : Line1040(5) = InputValue(32) + InputValue(33)
    Comps_SETax_2024() : Comps_1040D_2024()
    Item1040(7) = " 7. Capital gain/loss" : Comps_1040S1_Additions_2024()
    Item1040(8) = " 8. Other income" : Line1040(85) = Line1040S1(10) : Line1040(8) = Line1040S1(10)
    Comps_SocialSecurityTax_2024()
    Item1040(84) = " 6a.Social security benefits" : Line1040(84) = SSIWorksheetLine(1)
    Item1040(6) = " 6b.Taxable social security" : Line1040(6) = SSIWorksheetLine(18)
    Item1040(9) = " 9. Total income" : Line1040(9) = Line1040(1) + Line1040(2) + Line1040(3) + Line1040(4) + Line1040(5) _
    + Line1040(6) + Line1040(7) + Line1040(8)
    Comps_1040S1_Adjustments_2024()
    Item1040(10) = "10. Income Adjustments" : Line1040(10) = Line1040S1(26)
    Item1040(11) = "11. Adjusted gross income" : Line1040(11) = Line1040(9) - Line1040(10) : AGI = Line1040(11)
    Comps_1040A_2024()
    Item1040(12) = "12. Deductions applied" : Line1040(12) = Line1040A(17) ' (TaxDeds)
    TempTaxableIncome = (AGI - Line1040(12))
    Comps_8995_2024() 'Line8995A()
    Item1040(13) = "13. Qual business inc deduction" : Line1040(13) = LargerOf(Line8995(15), Line8995A(39, 0))
    QBIDformUsed = "8995" : If Line8995A(39, 0) > 0 Then QBIDformUsed = "8995A"
    Item1040(14) = "14. Add Line 12 & 13" : Line1040(14) = Line1040(12) + Line1040(13) ' TotalDeducts
    Item1040(15) = "15. Taxable income" : Line1040(15) = Line1040(11) - Line1040(14) ' (TaxableIncome)
    Dim TaxableIncome As Double = Line1040(15) : Dim TaxableIncomeRounded As Double = TaxableIncome
    ' Below 100,000 the income is moved to the midpoint of a table row before the tax is looked
    ' up; at 100,000 or more the exact amount is used. For example, 2,730 gives Int(109.2)=109,
    ' and 109×25+12.5 = 2,737.5; 45,020 gives 900×50+25 = 45,025; anything at or below 5,
    ' negatives included, becomes 0.
    If TaxableIncome < 100000 Then
      If TaxableIncome <= 5 Then
        TaxableIncomeRounded = 0
      ElseIf TaxableIncome <= 15 Then
        TaxableIncomeRounded = 10
      ElseIf TaxableIncome <= 25 Then
        TaxableIncomeRounded = 20
      ElseIf TaxableIncome <= 3000 Then
        TaxableIncomeRounded = Int((TaxableIncome / 25)) * 25 + (25 / 2)
      Else
        TaxableIncomeRounded = Int((TaxableIncome / 50)) * 50 + (50 / 2)
      End If
    End If
    ' Bracket is read straight after FedTax, so the percentage shown is whatever value Bracket
    ' holds once that call returns.
    Item1040(90) = "16. Tax" : Line1040(90) = FedTax(TaxableIncomeRounded) : TaxCompUsing = "USING TAX RATE SCHEDULE "
    MainBracket = TaxRate(Bracket)
    TextBracket.Text = Str(MainBracket) + "% Bracket"
    If InputValue(24) > 0 Or Line1040D(15) > 0 And Line1040D(16) > 0 Then Comps_QDCG_2024()
    ' In a single-line If, every statement after Then, colon-separated ones included, runs only
    ' when the condition holds, so the Form 4972 note is appended only then.
    If InputValue(27) > 0 Or InputValue(44) > 0 Then Comps_LumpSumDist_2024() : TaxCompUsing = TaxCompUsing + "LUMPSUM DIST FORM 4972 USED"
    textRegTax.Text = Str(Line1040(90)) : Item1040(87) = "12b. Add Sch2 ln3 to 12a" : Line1040(87) = Line1040(90) + LumpsumDistTax
    Item1040(16) = "16. Total Tax" : Line1040(16) = Line1040(87)
    Comps_AMT_2024() 'Line6251()
    Comps_8959_2024() 'Line8959()
    Comps_8960_2024() 'Line8960()
    Comps_1040S2_2024() 'Line1040S2()
    Comps_EIC_2024() : Comps_1040S3_2024()
    Item1040(17) = "17. Line 3 1040 Sch 2" : Line1040(17) = Line1040S2(3)
    Item1040(18) = "18. Add lines 16 & 17" : Line1040(18) = Line1040(16) + Line1040(17)
    Comps_8812_2024() 'Line8812()
    Item1040(19) = "19. Dependant & Child tax credits" : Line1040(19) = Line8812(14)
    Item1040(20) = "20. Line 8 1040 Sch 3" : Line1040(20) = Line1040S3(8)
    ' The Double total is assigned straight to Text and converted to a string implicitly.
    Item1040(21) = "21. Add lines 19 & 20" : Line1040(21) = Line1040(19) + Line1040(20) : TextCTC.Text = Line1040(21)
    Item1040(22) = "22. Subtract 21 from 18" : Line1040(22) = PositiveOnly(Line1040(18) - Line1040(21))
    Item1040(23) = "23. Other taxes" : Line1040(23) = Line1040S2(21)
    Item1040(24) = "24. Total tax" : Line1040(24) = Line1040(22) + Line1040(23)
    Item1040(25) = "25. Tax withheld" : Line1040(25) = InputValue(120) + InputValue(123)
    Item1040(26) = "26. Estimated Tax & prior Overpmt" : Line1040(26) = InputValue(121) + InputValue(122)
    Item1040(27) = "27. Earned income credit" : Line1040(27) = LineEIC(26)
    Item1040(28) = "28. Add'l Child tax credit" : Line1040(28) = Line8812(51)
    Item1040(29) = "29. American opportunity credit" : Line1040(29) = InputValue(125)
    Item1040(31) = "31. Schedule 3 line 15" : Line1040(31) = Line1040S3(15)
    Item1040(32) = "32. Other pmts & refundable credits"
    For LineNo As Integer = 27 To 31 : Line1040(32) = Line1040(32) + Line1040(LineNo) : Next
    Item1040(33) = "33. Total payments" : Line1040(33) = Line1040(25) + Line1040(26) + Line1040(32)
    ' Overpaid and due take the same difference in opposite directions, each through PositiveOnly.
    Item1040(34) = "34. Tax Overpaid" : Line1040(34) = PositiveOnly(Line1040(33) - Line1040(24))
    Item1040(37) = "37. Tax Due" : Line1040(37) = PositiveOnly(Line1040(24) - Line1040(33))
    Comps_FICA_2024() : Comps_1040ES_2024() ' Needed for summarization
    Comps_Summarize_2024()

  End Sub

  ''' <summary>
  ''' Hides the grid and its OK button and empties the grid's rows.
  ''' </summary>
  Private Sub HideDG()
    DG.Visible = False : buttonOk.Visible = False : DG.Rows.Clear()
  End Sub

  Public Sub SetFilingStatus(status As String)
    ' An empty status counts as Single; any string not listed leaves InputValue(1) as it was.
    If status = "" Then status = "Single"
    If status = "Single" Then
      InputValue(1) = 0
    ElseIf status = "Joint" Then
      InputValue(1) = 1
    ElseIf status = "Separate" Then
      InputValue(1) = 2
    ElseIf status = "HeadOfHous" Then
      InputValue(1) = 3
    ElseIf status = "QualWidow" Then
      InputValue(1) = 4
    End If
  End Sub

  ''' <summary>
  ''' Codes 0–3 map to their names and every other value falls to QualWidow; the result is then
  ''' shown in txtValue1.
  ''' </summary>
  Public Sub GetFilingStatus()
    If InputValue(1) = 0 Then
      FilingStatus = "Single"
    ElseIf InputValue(1) = 1 Then
      FilingStatus = "Joint"
    ElseIf InputValue(1) = 2 Then
      FilingStatus = "Separate"
    ElseIf InputValue(1) = 3 Then
      FilingStatus = "HeadOfHous"
    Else
      FilingStatus = "QualWidow"
    End If
    txtValue1.Text = FilingStatus
  End Sub

End Class
