Option Strict Off
Option Explicit On
Imports System.Math
Imports Microsoft.VisualBasic.DateAndTime

Partial Public Class TaxMode
  Inherits System.Windows.Forms.Form

  ' This SUB is used for tax year 2026
  Public Sub Comps_FICA_2026()
    'This sub computes FICA tax for employees
    FICAitem(1) = "Taxpayer's compensation"
    FICAitem(2) = "Excluded from FICA taxes"
    FICAitem(3) = "FICA Wage base limit"
    FICAitem(4) = "Amount subject to FICA"
    FICAitem(5) = "Social security tax ("
    FICAitem(6) = "Medicare tax (1.45%)"
    FICAitem(7) = "Sum of the above"
    FICA(1) = InputValue(11)
    FICA(2) = PositiveOnly(InputValue(117))
    FICA(3) = FICAlimit
    ' Only the social security part is capped at the wage base. Medicare below is charged on the
    ' full compensation net of exclusions.
    FICA(4) = SmallerOf(FICA(3), FICA(1) - FICA(2))
    ' Int(x + 0.49) rounds to whole dollars, with cents of .51 and above rounding up. For example,
    ' 100.50 gives Int(100.99) = 100, and 100.51 gives 101.
    FICA(5) = Int(FICA(4) * SocSecTaxRate + 0.49)
    ' The rate suffix is added after the rate is known. A rate of 0.062 makes the label "Social
    ' security tax (6.2%)".
    FICAitem(5) = FICAitem(5) + Trim(Str(SocSecTaxRate * 100)) + "%)"
    FICA(6) = Int((FICA(1) - FICA(2)) * MedicareTaxRate + 0.49)
    FICA(7) = FICA(5) + FICA(6)
    ' This runs after FICA(4) has been taken, so clearing the limit only changes what is shown,
    ' not the tax. The limit displays as zero when all compensation was taxed.
    If FICA(1) = FICA(4) Then FICA(3) = 0
    FICAitem(11) = "Spouse's compensation"                    'spouse's data
    ' The spouse labels copy the taxpayer labels, including the rate suffix added above, so they
    ' must come after that step.
    FICAitem(12) = FICAitem(2)
    FICAitem(13) = FICAitem(3)
    FICAitem(14) = FICAitem(4)
    FICAitem(15) = FICAitem(5)
    FICAitem(16) = FICAitem(6)
    FICAitem(17) = FICAitem(7)
    FICA(11) = InputValue(16)
    FICA(12) = PositiveOnly(InputValue(118))
    FICA(13) = FICAlimit
    FICA(14) = SmallerOf(FICA(13), FICA(11) - FICA(12))
    FICA(15) = Int(FICA(14) * SocSecTaxRate + 0.49)                 'compute fica on spouse's comp
    FICA(16) = Int((FICA(11) - FICA(12)) * MedicareTaxRate + 0.49)
    FICA(17) = FICA(15) + FICA(16)
    If FICA(11) = FICA(14) Then FICA(13) = 0
    FICAitem(18) = "FICA/Social Security taxes"
    FICA(18) = FICA(7) + FICA(17)
    ' The shared total is clamped at zero, but the text box shows the unclamped sum.
    FICAtax = PositiveOnly(FICA(18))
    ' Str puts a leading space before non-negative numbers.
    textFICA.Text = Str(FICA(18))
  End Sub

  Public Sub Comps_8959_2026()
    Item8959(1) = " 1. Medicare wages"
    Line8959(1) = InputValue(11) + InputValue(16)          'enter wages in lines 1-3 for 8959 so we don't mess up 8959 code
    Item8959(4) = " 4. Add Lines 1 to 3"
    Line8959(4) = InputValue(11) + InputValue(16)
    Item8959(5) = " 5. Medicare threshold"
    Line8959(5) = MedicareThreshold
    Item8959(6) = " 6. Line 4 - Line 5"
    Line8959(6) = PositiveOnly(Line8959(4) - Line8959(5))
    Item8959(7) = " 7. Adt'l Wage Tax (0.9%)"
    Line8959(7) = Int(Line8959(6) * MedicareSurchargeRate + 0.49)
    Item8959(8) = " 8. Medicare SE Income"
    Line8959(8) = Line1040SET(6) + Line1040SES(6)
    Item8959(9) = " 9. Medicare threshold"
    Line8959(9) = MedicareThreshold
    Item8959(10) = "10. Amount from Line 4"
    Line8959(10) = Line8959(4)
    Item8959(11) = "11. Line 9 - Line 10"
    ' Wages use up the threshold before self-employment income is taxed. With a 200000 threshold,
    ' 150000 in wages and 80000 of SE income, 50000 of threshold remains and 30000 is taxed.
    Line8959(11) = PositiveOnly(Line8959(9) - Line8959(10))
    Item8959(12) = "12. Line 8 - Line 11"
    Line8959(12) = PositiveOnly(Line8959(8) - Line8959(11))
    Item8959(13) = "13. Adt'l SE Tax (0.9%)"
    Line8959(13) = Int(Line8959(12) * MedicareSurchargeRate + 0.49)
    Item8959(18) = "18. Tot Adt'l Medicare Tax"
    Line8959(18) = Line8959(7) + Line8959(13)
    Item1040(62) = "62a. Additional Medicare Tax"
    Line1040(62) = Line8959(18)
    TextMedicareTax.Text = Str(Line8959(18))
  End Sub

  Public Sub Comps_8960_2026()
    'ComputeNIIT calculates the Net Investment Income Tax - 3.8%
    ' Need to have state tax computed before here line9a
    Item8960(1) = "1. Taxable interest"
    Line8960(1) = Line1040(2)

    Item8960(2) = "2. Ordinary Dividends"
    Line8960(2) = Line1040(3)

    Item8960(3) = "3. Annuities"
    Line8960(3) = InputValue(33)

    Item8960(4) = "4c. RE,Royalty,Ptshp,SubS"
    Line8960(4) = Line1040S1(5)

    Item8960(5) = "5d. Net capital gain/loss"
    Line8960(5) = Line1040(7)

    Item8960(8) = "8. Tot investment inc"
    Line8960(8) = Line8960(1) + Line8960(2) + Line8960(3) + Line8960(4) + Line8960(5) + Line8960(6) + Line8960(7)

    Item8960(9) = "9a. Inv interest from 1040A"
    Line8960(9) = Line4952(8)

    Item8960(10) = "9b. State Tax (Prorated)"
    Dim prorate As Double
    ' Dividing by a zero Line1040(22) gives Infinity or NaN in Double arithmetic rather than an
    ' error. The guard two lines down keeps that value from being used.
    prorate = (Line4952(11) + InputValue(25) + InputValue(26)) / Line1040(22)                 ' is undefined when both are zero
    ' The ratio is capped at 1, so at most the whole of Line1040A(5) is prorated.
    If prorate > 1 Then prorate = 1
    If Line1040(22) > 0 Then Line8960(10) = Line1040A(5) * prorate
    Item8960(11) = "11. Total deductions"
    Line8960(11) = Line8960(9) + Line8960(10)
    Item8960(12) = "12. Net investment inc"
    Line8960(12) = PositiveOnly(Line8960(8) - Line8960(11))
    Item8960(13) = "13. Modified AGI"
    Line8960(13) = Line1040(11) - InputValue(15) - InputValue(20)
    Item8960(14) = "14. NIIT threshold"
    Line8960(14) = NIITthreshold
    Item8960(15) = "15. Line 13 - Line 14"
    Line8960(15) = PositiveOnly(Line8960(13) - Line8960(14))
    Item8960(16) = "16. Smaller of ln 12,15"
    ' The tax base is the smaller of net investment income and income over the threshold. For
    ' example, NII of 30000 and an excess of 10000 gives a base of 10000.
    Line8960(16) = SmallerOf(Line8960(12), Line8960(15))
    Item8960(17) = "17. Net inv inc tax (3.8%)"
    Line8960(17) = Line8960(16) * NIITaxRate
    Line1040S2(12) = Line8960(17)
    TextNIIT.Text = Str(Line8960(17))
  End Sub

  Public Sub Comps_1040ES_2026()
    ' The 2019 form has had a major reorganization  
    ' 1040ES line 1 is Line 11 on the face of 1040 ONLY it is called estimate in 2019
    ' 2019 1040ES lines 2a 2b 2c are 1040 lines 12 and 13 and lines 2a-2c
    ' The 2019 1040ES Line 1040 ONLY line 3 is Line 15 Taxable Income Cproperly handling negative incomes was added in 2019
    ' The 2019 1040ES line 4, regular tax is called the estimated tax from the QDCG Worksheet.
    ' the 1040ES lines 5 is Form 1040 Line 24 
    ' 1040ES lines 6-9? I think are largely just Line 24 on the 1040, just being broken up for clarity
    ' 1040ES lines 18abc are disused this way in 2019
    ' I have not reporduced the sums(line I7) for 1040ES Line 18 because it is basically shifting things 
    ' from the estimated tax(line8) to the taxes withheld(line 22)

    ' Line 1040ES line 1 AGI
    Item1040ES(1) = "1. Adjusted gross income"
    LIne1040ES(1) = Line1040(11)
    Item1040ES(51) = "2a. Deductions"
    LIne1040ES(51) = Line1040(12)
    Item1040ES(52) = "2b. QBI Deduction"
    LIne1040ES(52) = Line1040(13)
    Item1040ES(2) = "2c. Line 2a + 2b"
    LIne1040ES(2) = LIne1040ES(51) + LIne1040ES(52)
    Item1040ES(3) = "3. Taxable Income"
    LIne1040ES(3) = Line1040(15)

    Item1040ES(4) = "4. Regular tax(" + TextBracket.Text.Trim() + ")"
    LIne1040ES(4) = Line1040(90)
    Item1040ES(5) = "5. Alt Min Tax"
    LIne1040ES(5) = Line1040S2(1)
    Item1040ES(6) = "6. Income tax"
    LIne1040ES(6) = Line1040(24) ' It is what we are estimating 
    Item1040ES(7) = "7. Credits"
    LIne1040ES(7) = Line1040(88) + Line1040S3(7) ' (Line18 + Line19 + Line 20 )
    Item1040ES(8) = "8. Net of credits"                    ' The old form 8 estimated tax.
    LIne1040ES(8) = PositiveOnly(LIne1040ES(6) - LIne1040ES(7))
    Item1040ES(9) = "9. Self-Emp tax"
    LIne1040ES(9) = Line1040S2(4)
    Item1040ES(10) = "10. Other Taxes"
    ' lines 6 7 & 8 in Form 1040 which will be taxes withheld
    Dim i As Integer
    Dim sum As Double
    sum = 0
    ' This adds seven inputs, 110 to 116 inclusive.
    For i = 110 To 116                                    ' Changed in 2019 Until 2024 116
      sum = sum + InputValue(i)
    Next
    LIne1040ES(10) = sum

    Item1040ES(54) = "11a. Tot inc tax"
    LIne1040ES(54) = LIne1040ES(8) + LIne1040ES(9) + LIne1040ES(10)
    Item1040ES(55) = "11b. Tax Credits"
    LIne1040ES(55) = Line1040S3(14) - Line1040S3(8) + LineEIC(26)
    Item1040ES(11) = "11c. " + CStr(TaxYear) + " Estimated tax"    '  changed from 2018 "8. Estimated tax"
    LIne1040ES(11) = LIne1040ES(54) - LIne1040ES(55)
    Item1040ES(12) = "12a.  90% of line 11c"              ' Next the amount prior years estimated tax must exceed ( originally changed to 92% for 2018 changed back to 90% for 2019
    LIne1040ES(12) = LIne1040ES(11) * 0.9
    Item1040ES(13) = "13.  Tax Withheld+Estimate Tx Pd"
    LIne1040ES(13) = InputValue(120) + InputValue(121) + InputValue(122) + InputValue(123)
    Item1040ES(14) = "14. Subtract Line13 from 12a"   'Next the amount prior years estimated tax must exceed
    LIne1040ES(14) = LIne1040ES(12) - LIne1040ES(13)

    If LIne1040ES(12) - LIne1040ES(13) <= 0 Then          ' Is there a payment required
      Item1040ES(15) = "No Tax Payment Required"
      ' A tiny non-zero value is stored instead of 0 so that the line still prints with its
      ' message.
      LIne1040ES(15) = 0.00001 ' put something in this field so it will print ' No Tax Payment Required"
    ElseIf LIne1040ES(11) - LIne1040ES(13) < 1000 Then    'The other safe harbor amount
      Item1040ES(14) = "14. Subtract Line13 from 11c"
      LIne1040ES(14) = LIne1040ES(11) - LIne1040ES(13)

      Item1040ES(15) = "No Tax Payment Required"
      LIne1040ES(15) = 0.00001 ' put something in this field to print ' No Tax Payment Required"
    Else ' The original threshhold needs to be adjusted to the proper current year value.
      Item1040ES(19) = "Add'l Estimated Tax Due"
      LIne1040ES(19) = LIne1040ES(14)
      Item1040ES(20) = "Quarterly 1040ES payments"
      LIne1040ES(20) = LIne1040ES(14) / 4
      Item1040ES(41) = "Add'l Estimated Tax Due"
      LIne1040ES(41) = LIne1040ES(14)
      Item1040ES(42) = " Payment if"
      ' These split the amount due over the payments left. For example, 1200 due gives 300, 400,
      ' 600 or 1200 for four, three, two or one remaining payments.
      LIne1040ES(42) = LIne1040ES(14) / 4
      Item1040ES(43) = " Payment if"
      LIne1040ES(43) = LIne1040ES(14) / 3
      Item1040ES(44) = " Payment if"
      LIne1040ES(44) = LIne1040ES(14) / 2
      Item1040ES(45) = " Payment if"
      LIne1040ES(45) = LIne1040ES(14)
    End If

    ' Rather look for the line number routine, use Brute force to put item descriptions in
    Item1040ES(21) = "Adjusted gross income"
    LIne1040ES(21) = LIne1040ES(1)
    If Line1040(12) > StandardDeduction Then
      Item1040ES(22) = "Itemized Deductions"
    Else
      Item1040ES(22) = "Standard Deductions"
    End If
    LIne1040ES(22) = LIne1040ES(51)
    Item1040ES(23) = "Qual Bus PassThru Ded"
    LIne1040ES(23) = LIne1040ES(52)
    Item1040ES(24) = "Taxable Income"
    LIne1040ES(24) = LIne1040ES(3)

    ' The "QDCGW" flag in Item1040(0) is set by the regular tax step, which must run first.
    If Item1040(0) = "QDCGW" Then
      Item1040ES(25) = "Tax using QDCG Worksheet"
    Else
      Item1040ES(25) = "Regular Tax (" + TextBracket.Text + "%)"
    End If
    LIne1040ES(25) = LIne1040ES(4)
    Item1040ES(26) = "Alternative Minimum Tax"
    LIne1040ES(26) = LIne1040ES(5)
    Item1040ES(27) = "Self-employment Tax"
    LIne1040ES(27) = LIne1040ES(9)
    Item1040ES(28) = "NIIT + Add'l Medicare"
    LIne1040ES(28) = Line8959(18) + Line8960(17)
    Item1040ES(29) = "Other Taxes"
    LIne1040ES(29) = LIne1040ES(10)
    Item1040ES(30) = "Refundable Tax Credit"
    LIne1040ES(30) = LIne1040ES(55)
    Item1040ES(31) = "Tax Credits"
    If LIne1040ES(55) >= 1 Then Item1040ES(31) = "Other Tax Credits"
    LIne1040ES(31) = LIne1040ES(7)
    Item1040ES(32) = CStr(TaxYear) + " Estimated Tax"           '  changed from 2018 "8. Estimated tax"
    LIne1040ES(32) = LIne1040ES(11)
    Item1040ES(33) = "90% of Estimated Tax"               ' Next the amount prior years estimated tax must exceed ( originally changed to 92% for 2018 changed back to 90% for 2019
    LIne1040ES(33) = LIne1040ES(11) * 0.9
    Item1040ES(34) = "- W2 Amount Withheld"                 ' Shift lines down to accomdate everything
    LIne1040ES(34) = InputValue(120)
    If LIne1040ES(34) = 0 Then
    End If
    Item1040ES(37) = "- Prior Year Refund"
    LIne1040ES(37) = InputValue(121)
    Item1040ES(38) = "- Estimated Tax Payments"
    LIne1040ES(38) = InputValue(122)
    Item1040ES(39) = "- Other Withheld"
    LIne1040ES(39) = InputValue(123)
    Item1040ES(40) = "Total Tax Withheld"
    LIne1040ES(40) = LIne1040ES(34) + LIne1040ES(35) + LIne1040ES(36) + LIne1040ES(37) + LIne1040ES(38) + LIne1040ES(39)

    If LIne1040ES(33) - LIne1040ES(40) <= 0 Or LIne1040ES(32) - LIne1040ES(40) < 1000 Then        '  Change estimated tax threshold to current year values and values from lines 19 and 20
      Item1040ES(41) = "*No Estimated Tax Payment Required*"
      LIne1040ES(41) = 0
      Item1040ES(42) = " "
      LIne1040ES(42) = 0
    End If ' Next done with lines 22 to 41 and a few more
  End Sub

  Public Sub Comps_CTC_2026()
  End Sub

  Public Sub Comps_8812_2026()                  ' Computes line 2a, 2b, 2c?, 2d ,CTC and ACTC
    ' CTC Calculate Overall CTC  for this purpose disregard ACTC
    'Computes new 8812 Credit form
    Comps_8812CreditLimitWorksheet_2026()
    Item8812(1) = "1. Adjusted Gross Income"                 'Must use AGI before any FEIE, if present
    Line8812(1) = Line1040(11)

    Item8812(3) = "3. Add lines 1 & 2d"
    ' Line8812(2) is not set here, so it adds whatever value it already holds.
    Line8812(3) = Line8812(1) + Line8812(2)
    Item8812(4) = "4. Qual children under 17"
    Line8812(4) = InputValue(8)
    Item8812(5) = "5. Line 4 x 2200"
    Line8812(5) = Line8812(4) * 2200
    Item8812(6) = "6. Other dependents"
    Line8812(6) = InputValue(131)
    Item8812(7) = "7. Line 6 x 500"
    Line8812(7) = Line8812(6) * 500

    Item8812(8) = "8. Add lines 5 & 7"
    Line8812(8) = Line8812(5) + Line8812(7)
    Item8812(9) = "9. Based on filing status"
    Line8812(9) = BaseOnFilingStatus(200000, 400000, 200000, 200000, 200000)
    Item8812(10) = "10. Subtract line 9 from 3"
    Line8812(10) = PositiveOnly(Line8812(3) - Line8812(9))
    Dim Thousands As Integer
    ' This rounds any excess up to the next 1000, and exact multiples stay as they are. For
    ' example, 12345 becomes 13000 while 12000 stays 12000. CInt rounds to the nearest value, so
    ' Int is used to take the floor.
    Thousands = CInt(Line8812(10) / 1000)
    If (Line8812(10) > 0) And (Line8812(10) / 1000 <> Thousands) Then
      Thousands = Int(Line8812(10) / 1000)
      Line8812(10) = 1000 * (Thousands + 1)
    End If
    Item8812(11) = "11. Multiply line 10 by 5%"
    ' For example, an excess of 13000 reduces the credit by 650.
    Line8812(11) = Line8812(10) * 0.05
    Item8812(12) = "12. Subtract line 11 from 8"
    Line8812(12) = PositiveOnly(Line8812(8) - Line8812(11))
    Item8812(13) = "13. Credit Limit Wksht amount"
    Line8812(13) = Line8812CreditLimitWorksheet(5)
    Item8812(14) = "14. Smaller of 12 or 13 CTC"
    Line8812(14) = SmallerOf(Line8812(12), Line8812(13))

    ' Part II earned income portion
    ' The old worksheet is not copied here at this time
  End Sub

  ' This is the 2026 routine for the worksheet for form 8812
  Public Sub Comps_8812CreditLimitWorksheet_2026()
    Item8812CreditLimitWorksheet(1) = "1. Form 1040 line 18"
    Line8812CreditLimitWorksheet(1) = Line1040(18)

    Item8812CreditLimitWorksheet(2) = "2. Schedule 3 credits"
    Line8812CreditLimitWorksheet(2) = Line1040S3(1) + Line1040S3(2) + Line1040S3(3) + Line1040S3(4) + Line1040S3(5)

    Item8812CreditLimitWorksheet(3) = "3. Subtract line 2 from 1"
    Line8812CreditLimitWorksheet(3) = PositiveOnly(Line8812CreditLimitWorksheet(1) - Line8812CreditLimitWorksheet(2))
    Item8812CreditLimitWorksheet(4) = "4. No Worksheet B"
    Line8812CreditLimitWorksheet(4) = 0
    Item8812CreditLimitWorksheet(5) = "5. Subtract line 4 from 3"
    Line8812CreditLimitWorksheet(5) = PositiveOnly(Line8812CreditLimitWorksheet(3) - Line8812CreditLimitWorksheet(4))
  End Sub

  'Lumpsum calculates the tax on a lump sum pension payout, Form 4972, 10 year averaging
  ' Capital gain portion is added
  Public Sub Comps_LumpSumDist_2026()
    'worksheet numbers follow form 4972
    Item4972(6) = "6. Capital gain part"
    Line4972(6) = InputValue(27)
    Item4972(7) = "7. 20% of Line 6"

    Line4972(7) = Line4972(6) * 0.2
    Item4972(8) = "8. Ordinary income part"
    Line4972(8) = InputValue(44)
    Item4972(10) = "10. Taxable amount"
    Line4972(10) = InputValue(44)
    Item4972(11) = "11. Current actuarial value"
    Line4972(11) = 0.0000000000000001
    Item4972(12) = "12. Adjusted taxable amount"
    Line4972(12) = InputValue(44)

    If Line4972(12) > 70000 Then
      'see http://www.irs.gov/pub/irs-pdf/f4972.pdf
      Line4972(16) = 0           ' no minimum distribution allowance above 70,000
    Else
      Item4972(13) = "13. 50% of Line 12"
      ' The allowance is half the amount, up to 10000, less 20% of the amount over 20000. For
      ' example, 30000 gives 10000 - 2000 = 8000.
      Line4972(13) = SmallerOf(Line4972(12) * 0.5, 10000)
      Item4972(14) = "Line 13 less 20,000"
      Line4972(14) = PositiveOnly(Line4972(12) - 20000)
      Item4972(15) = "15. 20% of Line 14"
      Line4972(15) = Line4972(14) * 0.2
      Line4972(16) = Line4972(13) - Line4972(15)
    End If ' Calculate lumpsum adjustment
    Item4972(16) = "16. Minimum dist allowance"
    Item4972(17) = "17. Line 12 minus Line 16"
    Line4972(17) = Line4972(12) - Line4972(16)
    Item4972(19) = "19. Line 17 - 18"
    Line4972(19) = Line4972(17)

    ' This value is always replaced by the If that follows.
    Line4972(20) = Line4972(11) / Line4972(17)
    Item4972(20) = "20. Line11/Line 12"
    If Line4972(11) + Line1040(17) < 1 Then
      Line4972(20) = 0.00000000001
    Else
      Line4972(20) = Line4972(11) / Line4972(12)
    End If

    Item4972(21) = "21. Line 16 * Line 20"
    Line4972(21) = Line4972(16) * Line4972(20)
    Item4972(22) = "22. Line 11 - Line 21"
    Line4972(22) = Line4972(11) - Line4972(21)
    Item4972(23) = "23. 10% of Line 19"
    ' The tax is worked out on one tenth of the amount and then multiplied by ten. For example,
    ' 50000 is taxed as 5000 and that tax is multiplied by 10.
    Line4972(23) = Line4972(19) * 0.1
    ComputeLumpsumTax(Line4972(23))
    ' ComputeLumpsumTax leaves its result in LumpsumTax, which is read right after the call.
    Line4972(24) = LumpsumTax
    Item4972(24) = "24. Tax on Line 23"
    Line4972(25) = Line4972(24) * 10
    Item4972(25) = "25. Line 24 * 10"

    ' Line4972(26)-Line4972(28) are for the minimum tax computation but this calulator doesn't support
    Line4972(29) = Line4972(25)
    Item4972(29) = "29. Line 25 - Line 28"
    Line4972(30) = Line4972(7) + Line4972(29)
    Item4972(30) = "30. Lumpsum tax, l7+l29"
    LumpsumDistTax = Line4972(30)

    '  We don't show this worksheet separately if there is no lumpsum distributions tax
    If LumpsumDistTax > 0 Then
      lblLumpsum.Visible = True
      ' Assigning a Double to Text depends on Option Strict Off for the implicit conversion.
      TextLumpsum.Text = LumpsumDistTax
      TextLumpsum.Visible = True
    End If
  End Sub

End Class ' TaxMode
