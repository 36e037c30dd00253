Partial Public Class TaxMode
    Inherits Form


    ''' <summary>
    ''' Builds the taxpayer and spouse self-employment tax worksheets side by side, then writes
    ''' their combined tax to Line1040S2(4) and their combined deduction to Line1040S1(14).
    ''' Comps_8959_2024 later reads Line1040SET(6) and Line1040SES(6), so this routine has to run
    ''' before it.
    ''' </summary>
    Sub Comps_SETax_2024()
        ' When all six self-employment inputs sum to zero, the routine hides the tax display and
        ' returns before it writes any worksheet entry or total.
        If SumInput(12, 14) + SumInput(17, 19) = 0 Then
            TextSETax.Visible = False
            lblSETax.Visible = False
            Exit Sub
        End If
        'Self-employment tax for Taxpaper
        Item1040SET(1) = "1. Net farm income/loss"
        ' Index 5 of each worksheet is never filled here, so the numbering follows the form's line
        ' labels.
        Line1040SET(1) = InputValue(13)
        Item1040SET(2) = "2. Business/SE income (T) "
        Line1040SET(2) = InputValue(12) + InputValue(14)
        Item1040SET(3) = "3. Net inc s/t SE tax"
        ' The taxpayer's figure is farm plus business income minus Line1040(29), floored at zero.
        ' For example, 40,000 farm, 15,000 business and 5,000 from Line1040(29) gives 50,000.
        Line1040SET(3) = PositiveOnly(Line1040SET(1) + Line1040SET(2) - Line1040(29))
        Item1040SET(4) = "4c. SE tax base (92.35%)"
        ' 50,000 of net earnings gives a 46,175 base.
        Line1040SET(4) = Line1040SET(3) * 0.9235
        Item1040SET(6) = "6. Combined SE tax base"
        ' Index 6 holds the same 92.35% figure as index 4, and the threshold test and later
        ' routines read index 6.
        Line1040SET(6) = Line1040SET(3) * 0.9235
        ' Below a 400 base, the tax is zero and the branch writes nothing to indexes 7 through 11
        ' or 13.
        If Line1040SET(6) < 400 Then  '1040ES line 8 
            Line1040SET(12) = 0  '1040S2 line 4
        Else
            Item1040SET(7) = "7. Max amount s/t SS tax"
            ' The annual wage cap for the social security part comes from SEMaxIncome for the tax
            ' year.
            Line1040SET(7) = SEMaxIncome(TaxYear)
            Item1040SET(8) = "8d. Wages, tips, W2 income"
            Line1040SET(8) = InputValue(11)
            Item1040SET(9) = "9. Line 7 - Line 8d"
            ' W-2 wages in InputValue(11) use up the cap first. For example, a cap of 100,000 and
            ' wages of 60,000 leave 40,000 of room for SE income.
            Line1040SET(9) = PositiveOnly(Line1040SET(7) - Line1040SET(8))
            Item1040SET(10) = "10. " & SETaxRate(TaxYear) * 100 & "% on smaller of 6 or 9"
            ' Int(x + 0.499) rounds to whole dollars with an exact half going down: 1,234.50 gives
            ' 1,234 and 1,234.51 gives 1,235. Values here are never negative, so Int's flooring of
            ' negatives does not arise.
            Line1040SET(10) = Int(SmallerOf(Line1040SET(6), Line1040SET(9)) * SETaxRate(TaxYear) + 0.499)
            Item1040SET(11) = "11. 2.9% of Line 6"
            ' The 2.9% part uses the whole base with no cap. A 46,175 base gives Int(1,339.075 +
            ' 0.499) = 1,339.
            Line1040SET(11) = Int(Line1040SET(6) * 0.029 + 0.499)
            Item1040SET(12) = "12. Self employment tax (T)"
            ' The SE tax is the capped social security part plus the uncapped 2.9% part.
            Line1040SET(12) = Line1040SET(10) + Line1040SET(11)
            Item1040SET(13) = "13. SE tax deduction "
            ' Half the SE tax is not rounded, so a 7,065 tax gives a 3,532.50 deduction.
            Line1040SET(13) = Line1040SET(12) / 2
        End If
        'Set-employment tax for Spouse
        Item1040SES(1) = "1. Net farm income/loss"
        ' The spouse side uses InputValue(16) through (19). Unlike the taxpayer side, it subtracts
        ' nothing before flooring at zero.
        Line1040SES(1) = InputValue(18)
        Item1040SES(2) = "2. Business/SE income (S) "
        Line1040SES(2) = InputValue(17) + InputValue(19)
        Item1040SES(3) = "3. Net inc s/t SE tax"
        Line1040SES(3) = PositiveOnly(Line1040SES(1) + Line1040SES(2))
        Item1040SES(4) = "4c. SE tax base (92.35%)"
        Line1040SES(4) = Line1040SES(3) * 0.9235
        Item1040SES(6) = "6. Combined SE tax base"
        Line1040SES(6) = Line1040SES(3) * 0.9235
        If Line1040SES(6) < 400 Then  '1040ES line 8 
            Line1040SES(12) = 0  '1040S2 line 4
        Else
            Item1040SES(7) = "7. Max amount s/t SS tax"
            Line1040SES(7) = SEMaxIncome(TaxYear)
            Item1040SES(8) = "8d. Wages, tips, W2 income"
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
        ' The taxpayer and spouse results are combined here. A side whose base was under 400
        ' contributes a tax of zero.
        Line1040S2(4) = Line1040SET(12) + Line1040SES(12)
        Item1040S1(14) = "14. SE tax deduction "
        Line1040S1(14) = Line1040SET(13) + Line1040SES(13)
        ' Str puts a leading space before a positive number.
        TextSETax.Text = Str(Line1040S2(4))
        TextSETax.Visible = True
        lblSETax.Visible = True
    End Sub
    ''' <summary>
    ''' The body is empty, so a call changes no state.
    ''' </summary>
    Sub Comps_EIC_2024()
        'EIC is better handled by its own control.
        'See: CalcRefundableCredits_EIC2
        'A 12-line worksheet and another 11-line worksheet in multi-level text layout is not a good way to express logic without a programming language.
    End Sub

    Sub Comps_AMT_2024()
        Item6251(1) = "1. Taxable income"
        ' A positive taxable income is used as it stands. Otherwise the routine recomputes AGI
        ' minus deductions and QBI, which can go negative: 50,000 - 60,000 - 0 gives -10,000.
        If Line1040(15) > 0 Then Line6251(1) = Line1040(15) Else Line6251(1) = Line1040(11) - Line1040(12) - Line1040(13)
        ' When the deduction taken equals the standard deduction, the whole deduction is added
        ' back. Otherwise only the state and local tax amount in Line1040A(7) is added back.
        If Line1040(12) = StandardDeduction Then
            Item6251(61) = "2a. STandard Deductions"
            Line6251(61) = Line1040(12)
        Else
            Item6251(61) = "2a. State & local taxes"
            Line6251(61) = Line1040A(7)
        End If
        Item6251(62) = "2b. Tax refunds"
        Line6251(62) = -InputValue(39)
        ' Comps_4952S_2024 must run before Line4952S(8) is read. The adjustment is the AMT figure
        ' minus the regular figure in Line4952(8).
        Comps_4952S_2024()
        Item6251(63) = "2c. Inv int Reg & AMT comp"
        Line6251(63) = Line4952S(8) - Line4952(8)
        ' The NOL add-back applies only when Line1040S1(8) is negative, and it adds the absolute
        ' value.
        If Line1040S1(8) < 0 Then
            Item6251(64) = "2e. NOL deduction taken"
            Line6251(64) = Math.Abs(Line1040S1(8))
        End If
        Item6251(3) = "3. Other adjustments"
        Line6251(3) = InputValue(89)
        Item6251(4) = "4. AMT taxable income"
        Dim i As Integer
        Dim Sumline2 As Double
        For i = 61 To 64
            Sumline2 = Sumline2 + Line6251(i)
        Next
        Line6251(4) = Line6251(1) + Sumline2 + Line6251(3)

        Item6251(5) = "5. Exemption"
        ' The flat AMTExemptionAmount is used only when neither age box is checked and AMTI is at
        ' or below AMTExemptionThreshold. Every other case goes through AMTExemption_2024, which
        ' reads the Line6251(4) value just set.
        If chkAge18.Checked = False And chkAge24.Checked = False And Line6251(4) <= AMTExemptionThreshold Then
            Line6251(5) = AMTExemptionAmount
        Else
            Line6251(5) = AMTExemption_2024(TaxYear)
        End If

        Item6251(6) = "6. AMTI less exemption"
        Item6251(7) = "7. AMT line 7"

        Line6251(6) = Line6251(4) - Line6251(5)
        If Line6251(6) <= 0 Then
            Line6251(6) = 0
            Line6251(7) = 0
            Line6251(11) = 0
        Else
            If SumInput(25, 26) <= 0 And InputValue(24) <= 0 And Line1040D(15) <= 0 And Line1040D(16) <= 0 Then
                If Line6251(6) <= AMTlowerTaxThreshold Then
                    Line6251(7) = Line6251(6) * 0.26
                Else
                    Line6251(7) = Line6251(6) * 0.28 - AMTHighendTaxAdjustingAmount
                End If
            Else
                Item6251(12) = "12. Amount from Line 6"
                Line6251(12) = Line6251(6)
                Line6251(13) = LineQDCGTWorksheet(4)
                If Line6251(13) < Line1040Dworksheet(13) Then Line6251(13) = Line1040Dworksheet(13)
                Line6251(14) = Line1040D(19)
                ' The Line1040D(19) amount is added only when Line1040Dworksheet(1) is positive,
                ' and the sum is capped at Line1040Dworksheet(10).
                If Line1040Dworksheet(1) > 0 Then
                    Line6251(15) = SmallerOf(Line6251(13) + Line6251(14), Line1040Dworksheet(10))
                Else
                    Line6251(15) = Line6251(13)
                End If
                Line6251(16) = SmallerOf(Line6251(12), Line6251(15))
                ' The ordinary part is what the gains do not cover. For example, 200,000 with
                ' 50,000 of gains leaves 150,000.
                Line6251(17) = Line6251(12) - Line6251(16)
                If Line6251(17) < AMTlowerTaxThreshold Then
                    Line6251(18) = Line6251(17) * 0.26
                Else
                    Line6251(18) = Line6251(17) * 0.28 - AMTHighendTaxAdjustingAmount
                End If
                Line6251(19) = BaseOnFilingStatus(47025, 94050, 47025, 63000, 94050)
                If Item1040(0) = "QDCGW" Then
                    Line6251(20) = LineQDCGTWorksheet(5)
                Else
                    If Line1040Dworksheet(14) > 0 Then
                        Line6251(20) = Line1040Dworksheet(14)
                    Else
                        Line6251(20) = Line1040(15)
                    End If
                End If
                If Line6251(20) < 0 Then Line6251(20) = 0
                Line6251(21) = PositiveOnly(Line6251(19) - Line6251(20))
                Line6251(22) = SmallerOf(Line6251(12), Line6251(13))
                Line6251(23) = SmallerOf(Line6251(21), Line6251(22))
                Line6251(24) = Line6251(22) - Line6251(23)
                Line6251(25) = BaseOnFilingStatus(518900, 583750, 291850, 551350, 583750)
                Line6251(26) = Line6251(21)
                If Item1040(0) = "QDCGW" Then
                    Line6251(27) = LineQDCGTWorksheet(5)
                Else
                    Line6251(27) = Line1040Dworksheet(21)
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
            ' The regular tax for comparison is Line1040(16) less LumpsumDistTax, plus
            ' Line1040S2(2), less Line1040S3(1), floored at zero.
            Line6251(10) = Line1040(16) - LumpsumDistTax + Line1040S2(2) - Line1040S3(1)
            Line6251(10) = PositiveOnly(Line6251(10))
            Item6251(11) = "11. Alternative minimum tax"
            ' The AMT is only the excess of the tentative minimum tax over regular tax. For
            ' example, a tentative tax of 30,000 against a regular tax of 27,500 gives 2,500,
            ' which is then posted to Line1040S2(1).
            Line6251(11) = PositiveOnly(Line6251(9) - Line6251(10))
            Line1040S2(1) = Line6251(11)

        End If
        ' These labels are written on every call, including when the flat schedule or the zero
        ' branch ran.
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
    ''' <summary>
    ''' Reads Line6251(4), so AMTI must be computed first. At or above the high threshold the
    ''' exemption is zero. Otherwise it drops by 25% of AMTI above AMTphaseoutIncomeLevel, so 40,000
    ''' over that level cuts it by 10,000.
    ''' </summary>
    Function AMTExemption_2024(TaxYear As Integer) As Double
        ' The high threshold is chosen by filing status. AMTI at or above it returns zero without
        ' filling the Line6251Exemption worksheet.
        Dim AMTPhaseoutHighThreshold As Double = BaseOnFilingStatus(818000, 1505600, 752800, 818000, 1505600)
        Dim PhaseoutSlope As Double = 0.25
        If Line6251(4) >= AMTPhaseoutHighThreshold Then
            AMTExemption_2024 = 0
        Else
            'AMT exemption for <18 ot <24 students:
            Line6251Exemption(1) = AMTExemptionAmount
            Item6251Exemption(1) = "1. Based on filing status"
            Line6251Exemption(2) = Line6251(4)
            Item6251Exemption(2) = "2. AMT income"
            Line6251Exemption(3) = AMTphaseoutIncomeLevel
            Item6251Exemption(3) = "3. Treshold on filing status"
            ' Only AMTI above AMTphaseoutIncomeLevel counts. For example, AMTI 20,000 below the
            ' level gives 0, so there is no reduction.
            Line6251Exemption(4) = PositiveOnly(Line6251Exemption(2) - Line6251Exemption(3))
            Item6251Exemption(4) = "4. Line 2 - Line 3"
            Line6251Exemption(5) = Line6251Exemption(4) * PhaseoutSlope
            Item6251Exemption(5) = "5. 25% of Line 4"
            ' The result is floored at zero, so a large excess eliminates the exemption rather
            ' than making it negative.
            Line6251Exemption(6) = PositiveOnly(Line6251Exemption(1) - Line6251Exemption(5))
            Item6251Exemption(6) = "6. AMT exemption (L1-L5)"
            ' For the age cases the exemption is capped at 7,600 plus earned income, so 3,000 of
            ' earnings caps it at 10,600.
            If chkAge18.Checked Or chkAge24.Checked Then
                'Special handline for <24 dependent/student:
                Line6251Exemption(7) = 7600
                Item6251Exemption(7) = "7. Exemption for <24 age"
                ' Earned income here is the sum of InputValue(11) through (16), which covers both
                ' wage inputs and the self-employment inputs between them.
                Line6251Exemption(8) = SumInput(11, 16)
                Item6251Exemption(8) = "8. Earned income"
                Line6251Exemption(9) = Line6251Exemption(7) + Line6251Exemption(8)
                Item6251Exemption(9) = "9. Line 7 + Line 8"
                Line6251Exemption(10) = SmallerOf(Line6251Exemption(6), Line6251Exemption(9))
                Item6251Exemption(10) = "10. AMT exemption for <24"
                AMTExemption_2024 = Line6251Exemption(10)
            Else
                'Normal handling for those not <24:
                AMTExemption_2024 = Line6251Exemption(6)
            End If
        End If
    End Function

    ''' <summary>
    ''' Computes social security and Medicare withholding for each spouse from wages less excluded
    ''' pay. The total is stored in FICAtax and shown in textFICA.
    ''' </summary>
    Sub Comps_FICA_2024()
        FICAitem(1) = "Taxpayer's compensation"
        'For the taxpayer
        FICAitem(2) = "Excluded from FICA taxes"
        FICAitem(3) = "FICA Wage base limit"
        FICAitem(4) = "Amount subject to FICA"
        FICAitem(5) = "Social security tax ("
        FICAitem(6) = "Medicare tax (1.45%)"
        FICAitem(7) = "Sum of the above"
        FICA(1) = InputValue(11)
        FICA(2) = PositiveOnly(InputValue(117))
        FICA(3) = FICAlimit
        ' Social security applies to the smaller of the wage base limit and compensation less
        ' exclusions. For example, 200,000 compensation, 5,000 excluded and a 168,600 limit tax
        ' 168,600.
        FICA(4) = SmallerOf(FICA(3), FICA(1) - FICA(2))
        ' Int(x + 0.49) rounds to whole dollars with a half going down: 12,400.50 gives 12,400 and
        ' 12,400.51 gives 12,401.
        FICA(5) = Int(FICA(4) * SocSecTaxRate + 0.49)
        FICAitem(5) &= Trim(Str(SocSecTaxRate * 100)) & "%)"
        ' Medicare applies to all compensation less exclusions, with no limit.
        FICA(6) = Int((FICA(1) - FICA(2)) * MedicareTaxRate + 0.49)
        FICA(7) = FICA(5) + FICA(6)
        ' When all compensation is subject to social security tax, the limit line shows zero.
        If FICA(1) = FICA(4) Then FICA(3) = 0
        FICAitem(11) = "Spouse's compensation"
        'for the spouse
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
        FICA(15) = Int(FICA(14) * SocSecTaxRate + 0.49)
        FICA(16) = Int((FICA(11) - FICA(12)) * MedicareTaxRate + 0.49)
        FICA(17) = FICA(15) + FICA(16)
        ' As on the taxpayer side, the limit line shows zero when all of the spouse's pay falls
        ' under the limit.
        If FICA(11) = FICA(14) Then FICA(13) = 0
        FICAitem(18) = "FICA/Social Security taxes"
        FICA(18) = FICA(7) + FICA(17)
        ' FICAtax is floored at zero, while the text box shows the unfloored sum.
        FICAtax = PositiveOnly(FICA(18))
        textFICA.Text = Str(FICA(18))
    End Sub
    ''' <summary>
    ''' Figures the additional Medicare tax on wages and on self-employment income. It depends on
    ''' Comps_SETax_2024 having set index 6 of both SE worksheets.
    ''' </summary>
    Sub Comps_8959_2024()
        Item8959(1) = " 1. Medicare wages"
        Line8959(1) = InputValue(11) + InputValue(16)
        Item8959(4) = " 4. Add Lines 1 to 3"
        Line8959(4) = InputValue(11) + InputValue(16)
        Item8959(5) = " 5. Medicare threshold"
        Line8959(5) = MedicareThreshold
        Item8959(6) = " 6. Line 4 - Line 5"
        Line8959(6) = PositiveOnly(Line8959(4) - Line8959(5))
        Item8959(7) = " 7. Adt'l Wage Tax (0.9%)"
        ' Only wages over the threshold are taxed. For example, 250,000 of wages against a 200,000
        ' threshold leaves 50,000, which gives 450 at 0.9%.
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
        Item1040(62) = "62a. Additional Medicare Tax"
        ' The total is posted to Line1040(62) and shown in TextMedicareTax.
        Line1040(62) = Line8959(18)
        TextMedicareTax.Text = Str(Line8959(18))
    End Sub
    ''' <summary>
    ''' Figures the net investment income tax from income and deduction lines filled by other
    ''' routines. The result goes to Line1040S2(12) and TextNIIT.
    ''' </summary>
    Sub Comps_8960_2024()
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
        ' State tax is prorated by the investment share of Line1040(22), capped at 100%. 20,000
        ' over 100,000 takes 20% of the state tax, and this is applied only when Line1040(22) is
        ' positive.
        Dim prorate As Double = (Line4952(11) + InputValue(25) + InputValue(26)) / Line1040(22)
        If prorate > 1 Then prorate = 1
        If Line1040(22) > 0 Then Line8960(10) = Line1040A(5) * prorate
        Item8960(11) = "11. Total deductions"
        Line8960(11) = Line8960(9) + Line8960(10)
        Item8960(12) = "12. Net investment inc"
        Line8960(12) = PositiveOnly(Line8960(8) - Line8960(11))
        Item8960(13) = "13. Modified AGI"
        ' Modified AGI is Line1040(11) less InputValue(15) and InputValue(20).
        Line8960(13) = Line1040(11) - InputValue(15) - InputValue(20)
        Item8960(14) = "14. NIIT threshold"
        Line8960(14) = NIITthreshold
        Item8960(15) = "15. Line 13 - Line 14"
        Line8960(15) = PositiveOnly(Line8960(13) - Line8960(14))
        Item8960(16) = "16. Smaller of ln 12,15"
        ' The tax base is the smaller of net investment income and the MAGI excess. For example,
        ' 30,000 of NII with MAGI 10,000 over the threshold taxes 10,000.
        Line8960(16) = SmallerOf(Line8960(12), Line8960(15))
        Item8960(17) = "17. Net inv inc tax (3.8%)"
        ' The 3.8% result is not rounded.
        Line8960(17) = Line8960(16) * NIITaxRate
        Line1040S2(12) = Line8960(17)
        TextNIIT.Text = Str(Line8960(17))
    End Sub
    ''' <summary>
    ''' Builds the estimated-tax worksheet and a second summary block from totals computed
    ''' elsewhere, then decides whether quarterly payments are due. It reads Line8959(18) and
    ''' Line8960(17), so those routines must run first.
    ''' </summary>
    Sub Comps_1040ES_2024()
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
        Item1040ES(4) = "4. Regular tax(" & TextBracket.Text.Trim & ")"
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
        Dim OtherTaxes As Double = 0 'other tax is not incl above
        ' Other taxes are the sum of InputValue(110) through (116).
        For i As Integer = 110 To 116
            OtherTaxes += InputValue(i)
        Next
        LIne1040ES(10) = OtherTaxes
        Item1040ES(54) = "11a. Tot inc tax"
        LIne1040ES(54) = LIne1040ES(8) + LIne1040ES(9) + LIne1040ES(10)
        Item1040ES(55) = "11b. Tax Credits"
        ' Refundable credits are Line1040S3(14) less Line1040S3(8), plus the EIC amount in
        ' LineEIC(26).
        LIne1040ES(55) = Line1040S3(14) - Line1040S3(8) + LineEIC(26)

        Item1040ES(11) = "11c. " & TaxYear & " Estimated tax"

        LIne1040ES(11) = LIne1040ES(54) - LIne1040ES(55)
        Item1040ES(12) = "12a.  90% of line 11c"
        LIne1040ES(12) = LIne1040ES(11) * 0.9
        Item1040ES(13) = "13.  Tax Withheld+Estimate Tx Pd"
        ' Payments are withholding, prior-year refund applied, estimates paid and other
        ' withholding, held in InputValue(120) through (123).
        LIne1040ES(13) = InputValue(120) + InputValue(121) + InputValue(122) + InputValue(123)
        Item1040ES(14) = "14. Subtract Line13 from 12a"
        LIne1040ES(14) = LIne1040ES(12) - LIne1040ES(13)

        ' Nothing is due when payments already cover 90% of the estimated tax.
        If LIne1040ES(12) - LIne1040ES(13) <= 0 Then
            Item1040ES(15) = "No Tax Payment Required"
            LIne1040ES(15) = 0.00001  'keep this so the proration routine won't kick in.
        ElseIf LIne1040ES(11) - LIne1040ES(13) < 1000 Then
            Item1040ES(14) = "14. Subtract Line13 from 11c"
            LIne1040ES(14) = LIne1040ES(11) - LIne1040ES(13)
            Item1040ES(15) = "No Tax Payment Required"
            LIne1040ES(15) = 0.00001  'keep this so the proration routine won't kick in.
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
        If Item1040(0) = "QDCGW" Then
            Item1040ES(25) = "Tax using QDCG Worksheet"
        Else
            Item1040ES(25) = "Regular Tax (" & TextBracket.Text & "%)"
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
        ' Any refundable credit of at least 1 relabels the nonrefundable line.
        If LIne1040ES(55) >= 1 Then Item1040ES(31) = "Other Tax Credits"
        LIne1040ES(31) = LIne1040ES(7)
        Item1040ES(32) = TaxYear & " Estimated Tax"
        LIne1040ES(32) = LIne1040ES(11)
        Item1040ES(33) = "90% of Estimated Tax"
        LIne1040ES(33) = LIne1040ES(11) * 0.9
        Item1040ES(34) = "- W2 Amount Withheld"
        LIne1040ES(34) = InputValue(120)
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
    Sub Comps_CTC_2024()
        'in 2021, parent has until Jan 1, 2022 to change the filing status for the child
        'the credit amount can change depending on these changes. 
        'see comps_8812_2021 for information processing.
    End Sub

    ''' <summary>
    ''' Figures the child tax credit by phasing down the dependent amounts by income and then
    ''' capping the result by the credit limit worksheet, which is refreshed first on the next line.
    ''' </summary>
    Sub Comps_8812_2024() '-----------------------------------Child Tax Credit
        Comps_8812CreditLimitWorksheet_2024()
        Item8812(1) = "1. Adjusted Gross Income"
        Line8812(1) = Line1040(11)
        Item8812(3) = "3. Add lines 1 & 2d"
        ' Line8812(2) is added to AGI but is not set by this routine.
        Line8812(3) = Line8812(1) + Line8812(2)
        Item8812(4) = "4. Qual children under 17"
        Line8812(4) = InputValue(8)
        Item8812(5) = "5. Line 4 x 2000"
        ' Each qualifying child is worth 2,000 and each other dependent 500.
        Line8812(5) = Line8812(4) * 2000
        Item8812(6) = "6. Other dependents"
        Line8812(6) = InputValue(131)
        Item8812(7) = "7. Line 6 x 500"
        Line8812(7) = Line8812(6) * 500
        Item8812(8) = "8. Add lines 5 & 7"
        Line8812(8) = Line8812(5) + Line8812(7)
        Item8812(9) = "9. Based on filing status"
        ' The phase-out starts at 400,000 for the second filing status and at 200,000 for the
        ' others.
        Line8812(9) = BaseOnFilingStatus(200000, 400000, 200000, 200000, 200000)
        Item8812(10) = "10. Subtract line 9 from 3"
        Line8812(10) = PositiveOnly(Line8812(3) - Line8812(9))
        ' Converting to Integer can round rather than truncate, so the comparison below only
        ' detects a remainder. Any excess is then raised to the next whole 1,000: 1,001 becomes
        ' 2,000 and cuts the credit by 100, while an exact 3,000 stays and cuts 150.
        Dim Thousands As Integer = Line8812(10) / 1000
        If Line8812(10) > 0 And Line8812(10) / 1000 <> Thousands Then 'it has a remainder 
            Thousands = Int(Line8812(10) / 1000)
            Line8812(10) = 1000 * (Thousands + 1)
        End If
        Item8812(11) = "11. Multiply line 10 by 5%"
        ' The reduction is 5% of the rounded excess. For example, AGI 410,000 at the 400,000 level
        ' gives 10,000 and 500, so two children drop from 4,000 to 3,500.
        Line8812(11) = Line8812(10) * 0.05
        Item8812(12) = "12. Subtract line 11 from 8"
        Line8812(12) = PositiveOnly(Line8812(8) - Line8812(11))
        Item8812(13) = "13. Credit Limit Wksht amount"
        Line8812(13) = Line8812CreditLimitWorksheet(5)
        Item8812(14) = "14. Smaller of 12 or 13 CTC"
        Line8812(14) = SmallerOf(Line8812(12), Line8812(13))
    End Sub

    Sub Comps_8812CreditLimitWorksheet_2024()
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


End Class
