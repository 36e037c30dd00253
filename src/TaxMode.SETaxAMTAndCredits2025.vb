' Computes a set of 2025 federal tax worksheets for the form. Each worksheet is stored as paired
' arrays: an Item array holds the label text and the matching Line array holds the amount at the
' same index. The routines cover self-employment tax, the 6251 minimum tax with its exemption
' worksheet, FICA, the 8959 and 8960 surtaxes, the 1040ES estimate and the 8812 credit. They read
' form inputs through InputValue and SumInput along with the Line1040 and schedule arrays, and
' write results back into those arrays and into text boxes. Because they share that state,
' Comps_SETax_2025 must run before Comps_8959_2025, and the SE tax, minimum tax, 8959 and 8960
' routines must all run before Comps_1040ES_2025 for it to see current values.
Option Strict Off
Option Explicit On
Partial Public Class TaxMode
    Inherits System.Windows.Forms.Form
    Sub Comps_SETax_2025()
        If SumInput(12, 14) + SumInput(17, 19) = 0 Then
            TextSETax.Visible = False
            lblSETax.Visible = False
        Else
            Item1040SET(1) = "1. Net farm income/loss"
            Line1040SET(1) = InputValue(13)
            Item1040SET(2) = "2. Business/SE income (T) "
            Line1040SET(2) = InputValue(12) + InputValue(14)
            Item1040SET(3) = "3. Net inc s/t SE tax"
            Line1040SET(3) = PositiveOnly(Line1040SET(1) + Line1040SET(2) - Line1040(29))
            Item1040SET(4) = "4c. SE tax base (92.35%)"
            Line1040SET(4) = Line1040SET(3) * 0.9235
            Item1040SET(6) = "6. Combined SE tax base"
            Line1040SET(6) = Line1040SET(3) * 0.9235
            If Line1040SET(6) < 400 Then
                Line1040SET(12) = 0
            Else
                Item1040SET(7) = "7. Max amount s/t SS tax"
                Line1040SET(7) = SEMaxIncome(TaxYear)
                Item1040SET(8) = "8d. Wages, tips, W2 income"
                Line1040SET(8) = InputValue(11)
                Item1040SET(9) = "9. Line 7 - Line 8d"
                Line1040SET(9) = PositiveOnly(Line1040SET(7) - Line1040SET(8))
                Item1040SET(10) = "10. " & SETaxRate(TaxYear) * 100 & "% on smaller of 6 or 9"
                Line1040SET(10) = Int(SmallerOf(Line1040SET(6), Line1040SET(9)) * SETaxRate(TaxYear) + 0.499)
                Item1040SET(11) = "11. 2.9% of Line 6"
                Line1040SET(11) = Int(Line1040SET(6) * 0.029 + 0.499)
                Item1040SET(12) = "12. Self employment tax (T)"
                Line1040SET(12) = Line1040SET(10) + Line1040SET(11)
                Item1040SET(13) = "13. SE tax deduction "
                Line1040SET(13) = Line1040SET(12) / 2
            End If

            Item1040SES(1) = "1. Net farm income/loss"
            Line1040SES(1) = InputValue(18)
            Item1040SES(2) = "2. Business/SE income (S) "
            Line1040SES(2) = InputValue(17) + InputValue(19)
            Item1040SES(3) = "3. Net inc s/t SE tax"
            ' Mirrors the taxpayer side, but with no Line1040(29) subtraction.
            Line1040SES(3) = PositiveOnly(Line1040SES(1) + Line1040SES(2))
            Item1040SES(4) = "4c. SE tax base (92.35%)"
            Line1040SES(4) = Line1040SES(3) * 0.9235
            Item1040SES(6) = "6. Combined SE tax base"
            Line1040SES(6) = Line1040SES(3) * 0.9235
            If Line1040SES(6) < 400 Then
                Line1040SES(12) = 0
            Else
                Item1040SES(7) = "7. Max amount s/t SS tax"
                Line1040SES(7) = SEMaxIncome(TaxYear)
                Item1040SES(8) = "8d. Wages, tips, W2 income"
                ' Spouse wages come from InputValue(16) and taxpayer wages from InputValue(11),
                ' the same inputs that FICA and 8959 use.
                Line1040SES(8) = InputValue(16)
                Item1040SES(9) = "9. Line 7 - Line 8d"
                Line1040SES(9) = PositiveOnly(Line1040SES(7) - Line1040SES(8))
                Item1040SES(10) = "10." & SETaxRate(TaxYear) * 100 & "% on smaller of 6 or 9"
                Line1040SES(10) = Int(SmallerOf(Line1040SES(6), Line1040SES(9)) * SETaxRate(TaxYear) + 0.499)
                Item1040SES(11) = "11. 2.9% of Line 6"
                Line1040SES(11) = Int(Line1040SES(6) * 0.029 + 0.499)
                Item1040SES(12) = "12. Self employment tax (S)"
                Line1040SES(12) = Line1040SES(10) + Line1040SES(11)
                Item1040SES(13) = "13. SE tax deduction "
                Line1040SES(13) = Line1040SES(12) / 2
            End If

            Item1040S2(4) = "Self-employment tax"
            ' Comps_1040ES_2025 later reads Line1040S2(4) as its SE tax line.
            Line1040S2(4) = Line1040SET(12) + Line1040SES(12)
            Item1040S1(14) = "14. SE tax deduction "
            Line1040S1(14) = Line1040SET(13) + Line1040SES(13)
            ' Str keeps a leading space for non-negative values, so the text box shows it.
            TextSETax.Text = Str(Line1040S2(4))  'Sch2, Pg2
            TextSETax.Visible = True
            lblSETax.Visible = True
        End If
    End Sub
    Sub Comps_EIC_2025()
    End Sub
    Sub Comps_AMT_2025()
        Item6251(1) = "1. Taxable income"
        If Line1040(15) > 0 Then 'itemized deductions
            Line6251(1) = Line1040(15)
        Else        'Standard deduction
            Line6251(1) = Line1040(11) - Line1040(12) - Line1040(13)
        End If
        ' Standard deduction is added back only when it is the deduction taken, Line1040(12).
        ' Otherwise state and local taxes from Line1040A(7) are added back.
        If Line1040(12) = StandardDeduction Then
            Item6251(61) = "2a. STandard Deductions"
            Line6251(61) = Line1040(12)
        Else
            Item6251(61) = "2a. State & local taxes"
            Line6251(61) = Line1040A(7)
        End If
        Item6251(62) = "2b. Tax refunds"
        ' Refunds are stored as negative so that summing indices 61-64 subtracts them.
        Line6251(62) = -InputValue(39)
        Call Comps_4952S_2025()
        Item6251(63) = "2c. Inv int Reg & AMT comp"
        Line6251(63) = Line4952S(8) - Line4952(8)
        If Line1040S1(8) < 0 Then
            Item6251(64) = "2e. NOL deduction taken"
            Line6251(64) = Math.Abs(Line1040S1(8))
        End If

        Item6251(3) = "3. Other adjustments"
        Line6251(3) = InputValue(89)

        Item6251(4) = "4. AMT taxable income"
        Dim i As Integer, ItemSum As Double
        For i = 61 To 64
            ItemSum = ItemSum + Line6251(i)
        Next i
        Line6251(4) = Line6251(1) + ItemSum + Line6251(3)

        Item6251(5) = "5. Exemption"
        ' The full AMTExemptionAmount applies only when neither age box is checked and AMTI is at
        ' or below AMTExemptionThreshold. Otherwise AMTExemption_2025 computes a phased or
        ' age-limited amount.
        If chkAge18.Checked = False And chkAge24.Checked = False And Line6251(4) <= AMTExemptionThreshold Then
            Line6251(5) = AMTExemptionAmount
        Else
            Line6251(5) = AMTExemption_2025(TaxYear)
        End If

        Item6251(6) = "6. AMTI less exemption"
        Item6251(7) = "7. AMT line 7"
        Line6251(6) = Line6251(4) - Line6251(5)
        If Line6251(6) <= 0 Then
            Line6251(6) = 0
            Line6251(7) = 0 : Line6251(11) = 0
        Else
            If SumInput(25, 26) <= 0 And InputValue(24) <= 0 And (Line1040D(15) <= 0 And Line1040D(16) <= 0) Then
                If Line6251(6) <= AMTlowerTaxThreshold Then
                    Line6251(7) = Line6251(6) * 0.26
                Else
                    Line6251(7) = Line6251(6) * 0.28 - AMTHighendTaxAdjustingAmount
                End If
            Else
                Item6251(12) = "12. Amount from Line 6" : Line6251(12) = Line6251(6)
                Line6251(13) = LineQDCGTWorksheet(4)
                If Line6251(13) < Line1040Dworksheet(13) Then Line6251(13) = Line1040Dworksheet(13)
                Line6251(14) = Line1040D(19)
                If Line1040Dworksheet(1) > 0 Then
                    Line6251(15) = SmallerOf(Line6251(13) + Line6251(14), Line1040Dworksheet(10))
                Else
                    Line6251(15) = Line6251(13)
                End If
                Line6251(16) = SmallerOf(Line6251(12), Line6251(15))
                Line6251(17) = Line6251(12) - Line6251(16)
                If Line6251(17) < AMTlowerTaxThreshold Then
                    Line6251(18) = Line6251(17) * 0.26
                Else
                    Line6251(18) = Line6251(17) * 0.28 - AMTHighendTaxAdjustingAmount
                End If
                Line6251(19) = BaseOnFilingStatus(48350, 96700, 48350, 64750, 96700)
                If Item1040(0) = "QDCGW" Then 'QDCG worksheet capitial gain
                    Line6251(20) = LineQDCGTWorksheet(5)
                ElseIf Line1040Dworksheet(14) > 0 Then 'Schedule D worksheet capitial gain
                    Line6251(20) = Line1040Dworksheet(14)    'Schedule D capitial gain

                Else
                    Line6251(20) = Line1040(15)
                End If
                If Line6251(20) < 0 Then Line6251(20) = 0
                Line6251(21) = PositiveOnly(Line6251(19) - Line6251(20))
                Line6251(22) = SmallerOf(Line6251(12), Line6251(13))
                Line6251(23) = SmallerOf(Line6251(21), Line6251(22)) 'definitely right for LineAMT(23)
                Line6251(24) = Line6251(22) - Line6251(23)   'definitely right for LineAMT(24)
                Line6251(25) = BaseOnFilingStatus(533400, 600050, 300000, 566700, 600050)
                Line6251(26) = Line6251(21)
                If Item1040(0) = "QDCGW" Then 'QDCG worksheet capitial gain
                    Line6251(27) = LineQDCGTWorksheet(5)
                Else
                    Line6251(27) = Line1040Dworksheet(21) 'schedule D gain
                End If
                If Line6251(27) < 0 Then Line6251(27) = 0
                Line6251(28) = Line6251(26) + Line6251(27)
                Line6251(29) = PositiveOnly(Line6251(25) - Line6251(28))
                Line6251(30) = SmallerOf(Line6251(24), Line6251(29))
                Line6251(31) = Line6251(30) * 0.15
                Line6251(32) = Line6251(23) + Line6251(30)
                If Line6251(32) <> Line6251(12) Then
                    Line6251(33) = Line6251(22) - Line6251(32)
                    Line6251(34) = Line6251(33) * 0.2
                    If Line6251(14) <> 0 Then
                        Line6251(35) = Line6251(17) + Line6251(32) + Line6251(33)
                        Line6251(36) = Line6251(12) - Line6251(35)
                        Line6251(37) = Line6251(36) * 0.25
                    End If
                End If
                Line6251(38) = Line6251(18) + Line6251(31) + Line6251(34) + Line6251(37)
                If Line6251(12) <= AMTlowerTaxThreshold Then
                    Line6251(39) = Line6251(12) * 0.26
                Else
                    Line6251(39) = Line6251(12) * 0.28 - AMTHighendTaxAdjustingAmount
                End If
                Line6251(40) = SmallerOf(Line6251(38), Line6251(39))
                Line6251(7) = Line6251(40)
            End If
            Item6251(7) = "7. Min tax before AMT cr"
            Line6251(9) = Line6251(7) - Line6251(8)
            Item6251(8) = "8. AMT foreign tax credit"
            Item6251(9) = "9. Tentative AMT"
            Item6251(10) = "10. Regular tax"
            Line6251(10) = Line1040(16) - LumpsumDistTax + Line1040S2(2) - Line1040S3(1)
            Line6251(10) = PositiveOnly(Line6251(10))
            Item6251(11) = "11. Alternative minimum tax"
            ' Only the excess over regular tax counts. Example: tentative 30,000 against regular
            ' 25,000 gives 5,000, while regular 32,000 gives 0.
            Line6251(11) = PositiveOnly(Line6251(9) - Line6251(10))
            Line1040S2(1) = Line6251(11)  'Pg2, Sch2
        End If
        Item6251(12) = "12. Amount from Line 6"
        Item6251(13) = "13. Ln 4 QDCG Wrksht"
        Item6251(14) = "14. Line 19 of 1040D"
        Item6251(15) = "15. Line 13+14"
        Item6251(16) = "16. Smaller of 12 or 15"
        Item6251(17) = "17. Line 12 - Line 16"
        Item6251(18) = "18. 26% or 28% of ln 17"
        Item6251(19) = "19. Based on Filing status"
        Item6251(20) = "20. L5 of QDCG or 14 of D"
        Item6251(21) = "21. Line 19 - Line 20"
        Item6251(22) = "22. Smaller of 12,13"
        Item6251(23) = "23. Smaller of 21,22"
        Item6251(24) = "24. Line 22 - Line 23"
        Item6251(25) = "25. Based on Filing status"
        Item6251(26) = "26. Line 21 amount"
        Item6251(27) = "27. L5 QDCG or L19 Dwrksht"
        Item6251(28) = "28. Line 26 + Line 27"
        Item6251(29) = "29. Line 25 - Line 28"
        Item6251(30) = "30. Smaller of 24,29"
        Item6251(31) = "31. 15% of Line 30"
        Item6251(32) = "32. Line 23 + Line 30"
        Item6251(33) = "33. Line 22 - Line 32"
        Item6251(34) = "34. 20% of Line 33"
        Item6251(35) = "35. Line 17+32+33"
        Item6251(36) = "36. Line 12 - Line 35"
        Item6251(37) = "37. 25% of Line 36"
        Item6251(38) = "38. Line 18+31+34+37"
        Item6251(39) = "39. 26%/28% of Line 12"
        Item6251(40) = "40. Smaller of 38,39"
        Item1040S2(1) = "1. Alternative minimum tax"
    End Sub
    Function AMTExemption_2025(TaxYear As Integer) As Double
        Dim exemptionFinalLimit As Double
        exemptionFinalLimit = BaseOnFilingStatus(818000, 1505600, 752800, 818000, 1505600) 'computed here to avoid repeatedly computing
        If Line6251(4) >= exemptionFinalLimit Then Return 0
        Line6251Exemption(1) = AMTExemptionAmount : Item6251Exemption(1) = "1. Based on filing status"
        Line6251Exemption(2) = Line6251(4) : Item6251Exemption(2) = "2. AMT income"
        Line6251Exemption(3) = AMTphaseoutIncomeLevel : Item6251Exemption(3) = "3. Treshold on filing status"
        Line6251Exemption(4) = PositiveOnly(Line6251Exemption(2) - Line6251Exemption(3)) : Item6251Exemption(4) = "4. Line 2 - Line 3"
        Line6251Exemption(5) = Line6251Exemption(4) * 0.25 : Item6251Exemption(5) = "5. 25% of Line 4"
        Line6251Exemption(6) = PositiveOnly(Line6251Exemption(1) - Line6251Exemption(5)) : Item6251Exemption(6) = "6. AMT exemption (L1-L5)"
        If chkAge18.Checked = False And chkAge24.Checked = False Then Return Line6251Exemption(6)
        Line6251Exemption(7) = 7600 : Item6251Exemption(7) = "7. Exemption for <24 age"  'For the year 2018+.
        Line6251Exemption(8) = SumInput(11, 16) : Item6251Exemption(8) = "8. Earned income" 'from line 12 of EIC worksheet A; approximately equal to the sum of (11,16)
        Line6251Exemption(9) = Line6251Exemption(7) + Line6251Exemption(8) : Item6251Exemption(9) = "9. Line 7 + Line 8"
        Line6251Exemption(10) = SmallerOf(Line6251Exemption(6), Line6251Exemption(9)) : Item6251Exemption(10) = "10. AMT exemption for <24"
        Return Line6251Exemption(10)
    End Function
    ''' <summary>
    ''' Computes employee Social Security and Medicare for the taxpayer (indices 1-7) and the spouse
    ''' (11-17), then totals both at 18. Social Security applies to compensation less the exclusion,
    ''' capped at FICAlimit; Medicare applies to the same difference without a cap. Example: wages
    ''' of 100,000 with 10,000 excluded give a 90,000 base for both when under the limit.
    ''' </summary>
    Sub Comps_FICA_2025()   'For 401k employee contribution forhr emp
        'A fixed tax limit of $7886 ($7418 in 2013) for employees only. The current FICA tax rate year 2022=6.2%+1.45%=7.65%
        FICAitem(1) = "Taxpayer's compensation"
        FICAitem(2) = "Excluded from FICA taxes"      '2018
        FICAitem(3) = "FICA Wage base limit"
        FICAitem(4) = "Amount subject to FICA"         'Box 14 does not show this number
        FICAitem(5) = "Social security tax ("
        FICAitem(6) = "Medicare tax (1.45%)"
        FICAitem(7) = "Sum of the above"
        FICA(1) = InputValue(11)
        FICA(2) = PositiveOnly(InputValue(117)) 'deferred comp contributions per W2; safe guarded against -input
        FICA(3) = FICAlimit           'note ifthe amount IS AMONG INPUT add conditional logic to drive it from the input.
        FICA(4) = SmallerOf(FICA(3), FICA(1) - FICA(2))
        ' Adding 0.49 before Int rounds to whole dollars: cents of .51 or more round up, and .50
        ' rounds down.
        FICA(5) = Int(FICA(4) * SocSecTaxRate + 0.49)
        FICAitem(5) = FICAitem(5) & Trim(Str(SocSecTaxRate * 100)) & "%)"
        FICA(6) = Int((FICA(1) - FICA(2)) * MedicareTaxRate + 0.49)
        FICA(7) = FICA(5) + FICA(6)
        ' This holds only when the capped base equals full compensation, meaning nothing is
        ' excluded and wages are at or under the limit. With 10,000 excluded, the limit line
        ' stays.
        If FICA(1) = FICA(4) Then FICA(3) = 0   'Clears limit sent as warning, not needed
        FICAitem(11) = "Spouse's compensation"
        ' The spouse labels copy the taxpayer's, including the Social Security label completed
        ' with the rate above, so that step must run first.
        FICAitem(12) = FICAitem(2) : FICAitem(13) = FICAitem(3)
        FICAitem(14) = FICAitem(4) : FICAitem(15) = FICAitem(5)
        FICAitem(16) = FICAitem(6) : FICAitem(17) = FICAitem(7)
        FICA(11) = InputValue(16)
        FICA(12) = PositiveOnly(InputValue(118))
        FICA(13) = FICAlimit           'note ifthe amount IS AMONG INPUT add conditional logic to drive it from the input.
        FICA(14) = SmallerOf(FICA(13), FICA(11) - FICA(12))
        FICA(15) = Int(FICA(14) * SocSecTaxRate + 0.49)
        FICA(16) = Int((FICA(11) - FICA(12)) * MedicareTaxRate + 0.49)
        FICA(17) = FICA(15) + FICA(16)
        If FICA(11) = FICA(14) Then FICA(13) = 0
        FICAitem(18) = "FICA/Social Security taxes"
        FICA(18) = FICA(7) + FICA(17)
        ' FICAtax is floored at zero, but the text box shows the unfloored sum.
        FICAtax = PositiveOnly(FICA(18))
        textFICA.Text = Str(FICA(18))
    End Sub
    Sub Comps_8959_2025()
        Item8959(1) = " 1. Medicare wages"
        Line8959(1) = InputValue(11) + InputValue(16)
        Item8959(4) = " 4. Add Lines 1 to 3" : Line8959(4) = InputValue(11) + InputValue(16)
        Item8959(5) = " 5. Medicare threshold"
        Line8959(5) = MedicareThreshold
        Item8959(6) = " 6. Line 4 - Line 5" : Line8959(6) = PositiveOnly(Line8959(4) - Line8959(5))
        Item8959(7) = " 7. Adt'l Wage Tax (0.9%)"
        Line8959(7) = Int(Line8959(6) * MedicareSurchargeRate + 0.49)
        Item8959(8) = " 8. Medicare SE Income"
        Line8959(8) = Line1040SET(6) + Line1040SES(6)
        Item8959(9) = " 9. Medicare threshold"
        Line8959(9) = MedicareThreshold
        Item8959(10) = "10. Amount from Line 4"
        Line8959(10) = Line8959(4)
        Item8959(11) = "11. Line 9 - Line 10"
        Line8959(11) = PositiveOnly(Line8959(9) - Line8959(10))
        Item8959(12) = "12. Line 8 - Line 11"
        Line8959(12) = PositiveOnly(Line8959(8) - Line8959(11))
        Item8959(13) = "13. Adt'l SE Tax (0.9%)"
        Line8959(13) = Int(Line8959(12) * MedicareSurchargeRate + 0.49)
        Item8959(18) = "18. Tot Adt'l Medicare Tax"
        Line8959(18) = Line8959(7) + Line8959(13)
        Item1040(62) = "62a. Additional Medicare Tax"  'Incorp 05_02_20
        Line1040(62) = Line8959(18)
        TextMedicareTax.Text = Str(Line8959(18))        'Part of Pg4 selected at analysis page. Select case
    End Sub
    Sub Comps_8960_2025()
        Item8960(1) = "1. Taxable interest"
        Line8960(1) = Line1040(2)
        Item8960(2) = "2. Ordinary Dividends"
        Line8960(2) = Line1040(3)
        Item8960(3) = "3. Annuities"
        Line8960(3) = InputValue(33)
        Item8960(4) = "4c. RE,Royalty,Ptshp,SubS"
        Line8960(4) = Line1040S1(5)   ' From Pg1 of Sch 1 (1040)
        Item8960(5) = "5d. Net capital gain/loss"
        Line8960(5) = Line1040(7)          ' Total capital gain before using carryover loss
        Item8960(8) = "8. Tot investment inc"
        Line8960(8) = Line8960(1) + Line8960(2) + Line8960(3) + Line8960(4) + Line8960(5) + Line8960(6) + Line8960(7)
        Item8960(9) = "9a. Inv interest from 1040A"
        Line8960(9) = Line4952(8)  'investment interest expense. Inputvalue(100) Not Accepted for Screen 67,68,69
        Item8960(10) = "9b. State Tax (Prorated)"
        Dim PropAdjuster As Double  'Prorates lump-sum tax according to prorated state deductible taxes.
        PropAdjuster = (Line4952(11) + InputValue(25) + InputValue(26)) / Line1040(22)
        If PropAdjuster > 1 Then PropAdjuster = 1
        If Line1040(22) > 0 Then Line8960(10) = Line1040A(5) * PropAdjuster 'Pg12, line 9b
        Item8960(11) = "11. Total deductions"   'includes lump-sum portion for disallowed ITEMIZED deduction
        Line8960(11) = Line8960(9) + Line8960(10)
        Item8960(12) = "12. Net investment inc"
        Line8960(12) = PositiveOnly(Line8960(8) - Line8960(11))
        Item8960(13) = "13. Modified AGI"
        Line8960(13) = Line1040(11) - InputValue(15) - InputValue(20)  '15=Foreign earned inc
        Item8960(14) = "14. NIIT threshold"
        Line8960(14) = NIITthreshold
        Item8960(15) = "15. Line 13 - Line 14"
        Line8960(15) = PositiveOnly(Line8960(13) - Line8960(14))
        Item8960(16) = "16. Smaller of ln 12,15"
        ' Example: net investment income of 30,000 with MAGI 10,000 over the threshold taxes
        ' 10,000.
        Line8960(16) = SmallerOf(Line8960(12), Line8960(15))
        Item8960(17) = "17. Net inv inc tax (3.8%)"
        Line8960(17) = Line8960(16) * NIITaxRate  '3.6% in 2010  '3.8% in 2013  '4.0% in 2017
        Line1040S2(12) = Line8960(17)  '7_2020  Pg2,Sch2, L12 Or other taxes
        TextNIIT.Text = Str(Line8960(17))
    End Sub
    Sub Comps_1040ES_2025() 'Prropagate corrections to RefundDue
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
        Item1040ES(4) = "4. Regular tax(" & TextBracket.Text.Trim() & ")"
        LIne1040ES(4) = Line1040(90)
        Item1040ES(5) = "5. Alt Min Tax"
        LIne1040ES(5) = Line1040S2(1)
        Item1040ES(6) = "6. Income tax"
        LIne1040ES(6) = Line1040(24)
        Item1040ES(7) = "7. Credits"
        LIne1040ES(7) = Line1040(88) + Line1040S3(7)
        Item1040ES(8) = "8. Net of credits"
        LIne1040ES(8) = PositiveOnly(LIne1040ES(6) - LIne1040ES(7))
        Item1040ES(9) = "9. Self-Emp tax"
        LIne1040ES(9) = Line1040S2(4)
        Item1040ES(10) = "10. Other Taxes"
        Dim i As Integer, OtherTaxes As Double
        For i = 110 To 116
            OtherTaxes = OtherTaxes + InputValue(i)
        Next i
        LIne1040ES(10) = OtherTaxes
        Item1040ES(54) = "11a. Tot inc tax"
        LIne1040ES(54) = LIne1040ES(8) + LIne1040ES(9) + LIne1040ES(10) 'Needed for Form 2210
        Item1040ES(55) = "11b. Tax Credits"  'Prepaid tax credit only
        LIne1040ES(55) = Line1040S3(14) - Line1040S3(8) + LineEIC(26)
        Item1040ES(11) = "11c. " & TaxYear & " Estimated tax"
        LIne1040ES(11) = LIne1040ES(54) - LIne1040ES(55)
        Item1040ES(12) = "12a.  90% of line 11c"
        LIne1040ES(12) = LIne1040ES(11) * 0.90
        Item1040ES(13) = "13.  Tax Withheld+Estimate Tx Pd"
        LIne1040ES(13) = InputValue(120) + InputValue(121) + InputValue(122) + InputValue(123)
        Item1040ES(14) = "14. Subtract Line13 from 12a"
        LIne1040ES(14) = LIne1040ES(12) - LIne1040ES(13)
        If LIne1040ES(12) - LIne1040ES(13) <= 0 Then
            Item1040ES(15) = "No Tax Payment Required"
            LIne1040ES(15) = 0.00001
        ElseIf LIne1040ES(11) - LIne1040ES(13) < 1000 Then
            Item1040ES(14) = "14. Subtract Line13 from 11c"
            LIne1040ES(14) = LIne1040ES(11) - LIne1040ES(13)
            Item1040ES(15) = "No Tax Payment Required"
            LIne1040ES(15) = 0.00001
        Else
            Item1040ES(19) = "Add'l Estimated Tax Due"
            LIne1040ES(19) = LIne1040ES(14)
            Item1040ES(20) = "Quarterly 1040ES payments"
            LIne1040ES(20) = LIne1040ES(14) / 4
            Item1040ES(41) = "Add'l Estimated Tax Due"
            LIne1040ES(41) = LIne1040ES(14)
            Item1040ES(42) = " Payment if"
            LIne1040ES(42) = LIne1040ES(14) / 4
            Item1040ES(43) = " Payment if"
            LIne1040ES(43) = LIne1040ES(14) / 3
            Item1040ES(44) = " Payment if"
            LIne1040ES(44) = LIne1040ES(14) / 2
            Item1040ES(45) = " Payment if"
            LIne1040ES(45) = LIne1040ES(14)
        End If
        '07_04_20
        Item1040ES(21) = "Adjusted gross income"
        LIne1040ES(21) = LIne1040ES(1)
        ' The label reads Itemized only when the deduction strictly exceeds StandardDeduction; an
        ' equal amount is labelled standard.
        If Line1040(12) > StandardDeduction Then
            Item1040ES(22) = "Itemized Deductions"
        Else : Item1040ES(22) = "Standard Deductions"
        End If
        LIne1040ES(22) = LIne1040ES(51)
        Item1040ES(23) = "Qual Bus PassThru Ded"
        LIne1040ES(23) = LIne1040ES(52)
        Item1040ES(24) = "Taxable Income"
        LIne1040ES(24) = LIne1040ES(3)
        If Item1040(0) = "QDCGW" Then   'Adjust alternative minmum tax line 31 "Average" and line 25 "Regular" 03_08_20
            Item1040ES(25) = "Tax using QDCG Worksheet"
        Else : Item1040ES(25) = "Regular Tax (" & TextBracket.Text & "%)"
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
        If LIne1040ES(55) >= 1 Then
            Item1040ES(31) = "Other Tax Credits"   'to avoid having both refundable and non-refudable as signles 04_05_20
        End If
        LIne1040ES(31) = LIne1040ES(7)
        Item1040ES(32) = TaxYear & " Estimated Tax"
        LIne1040ES(32) = LIne1040ES(11)
        Item1040ES(33) = "90% of Estimated Tax"
        LIne1040ES(33) = LIne1040ES(11) * 0.90
        Item1040ES(34) = "- W2 Amount Withheld"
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
        If LIne1040ES(33) - LIne1040ES(40) <= 0 Or LIne1040ES(32) - LIne1040ES(40) < 1000 Then
            Item1040ES(41) = "*No Estimated Tax Payment Required*"
            LIne1040ES(41) = 0
            Item1040ES(42) = " "
            LIne1040ES(42) = 0
        End If
    End Sub
    Sub Comps_CTC_2025()
    End Sub
    Sub Comps_8812_2025()
        Comps_8812CreditLimitWorksheet_2025()
        Item8812(1) = "1. Adjusted Gross Income"
        Line8812(1) = Line1040(11) '7_2020 AGI
        Item8812(3) = "3. Add lines 1 & 2d"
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
        'Illustraton:If line 10 is $ 7001 to less than $ 7,500, change
        'the amount on line 10 from $ 7,500 to $ 8,000
        Dim Thousands As Integer
        Thousands = Line8812(10) / 1000      'Get thousands
        If Line8812(10) > 0 And (Line8812(10) / 1000 <> Thousands) Then
            Thousands = Int(Line8812(10) / 1000)      'Get thousands
            Line8812(10) = 1000 * (Thousands + 1)        'Round up to next $ 1000
        End If
        Item8812(11) = "11. Multiply line 10 by 5%"
        Line8812(11) = Line8812(10) * 0.05
        Item8812(12) = "12. Subtract line 11 from 8"
        Line8812(12) = PositiveOnly(Line8812(8) - Line8812(11))
        Item8812(13) = "13. Credit Limit Wksht amount"
        Line8812(13) = Line8812CreditLimitWorksheet(5)
        Item8812(14) = "14. Smaller of 12 or 13 CTC"
        Line8812(14) = SmallerOf(Line8812(12), Line8812(13))
    End Sub
    Sub Comps_8812CreditLimitWorksheet_2025()
        Item8812CreditLimitWorksheet(1) = "1. Form 1040 line 18"
        Line8812CreditLimitWorksheet(1) = Line1040(18)
        Item8812CreditLimitWorksheet(2) = "2. Schedule 3 credits"
        Line8812CreditLimitWorksheet(2) = Line1040S3(1) + Line1040S3(2) + Line1040S3(3) + Line1040S3(4) + Line1040S3(5)
        Item8812CreditLimitWorksheet(3) = "3. Subtract line 2 from 1"
        Line8812CreditLimitWorksheet(3) = PositiveOnly(Line8812CreditLimitWorksheet(1) - Line8812CreditLimitWorksheet(2))
        Item8812CreditLimitWorksheet(4) = "4. No Worksheet B"
        Line8812CreditLimitWorksheet(4) = 0 'No Worksheet B
        Item8812CreditLimitWorksheet(5) = "5. Subtract line 4 from 3"
        Line8812CreditLimitWorksheet(5) = PositiveOnly(Line8812CreditLimitWorksheet(3) - Line8812CreditLimitWorksheet(4))
    End Sub
End Class
