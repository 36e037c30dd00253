' Works through four federal tax worksheets for the TaxMode form: itemized deductions with the
' SALT cap, charity limits and a seniors deduction, the investment-interest limit, the qualified
' business income deduction, and the qualified dividend and capital gain tax worksheet. Each step
' fills paired shared arrays: an ItemX(n) label for display and a LineX(n) value, indexed by the
' form line. The steps hand off through shared values. Comps_1040A_2025 calls Comps_4952_2025 and
' reads its Line1040A(9), then sets Line1040(12). Comps_8995_2025 reads Line1040(12) and passes to
' Comps_8995A_2025 above the threshold. Comps_QDCG_2025 reads Line1040(15) and writes the tax to
' Line1040(16).
Imports System.Math
Imports System.Windows.Forms.DataVisualization.Charting
Partial Public Class TaxMode
    Inherits System.Windows.Forms.Form

    'Declare: Variables, Arrays & Counters (& Types)

    '========================================================================================================================================

    Public Sub Comps_1040A_2025() '====Itemized Deduction Calculation================= TWO PARTS SEPARATED BY A BLANK LINE

        Item1040A(1) = "1. Medical & Dental expense"
        Line1040A(1) = InputValue(71)
        Item1040A(2) = "2. AGI from 1040"
        Line1040A(2) = Line1040(11)
        Item1040A(3) = "3. 7.5% of AGI"
        Line1040A(3) = Line1040A(2) * 0.075
        Item1040A(4) = "4. Med exp over 7.5%"
        Line1040A(4) = PositiveOnly(Line1040A(1) - Line1040A(3))

        Item1040A(31) = "5a. State & Local taxes"
        Line1040A(31) = InputValue(72)
        ' Only one of the two is used, whichever is larger. The label changes to match, so the
        ' printed line names the source actually taken.
        If InputValue(73) > InputValue(72) Then Line1040A(31) = InputValue(73) : Item1040A(31) = "5a. General sales taxes"

        Item1040A(32) = "5b. Real estate taxes"
        Line1040A(32) = InputValue(74)

        Item1040A(33) = "5d. Total deductible taxes"
        Line1040A(33) = Line1040A(31) + Line1040A(32)

        ' Slot 34 holds the full limit, and slot 39 starts equal to it. Below the phase-down
        ' start, neither branch runs and slot 39 stays at the full limit.
        Line1040A(34) = SALTlimit
        Item1040A(39) = "   Net SALT Limit"
        Line1040A(39) = Line1040A(34)
        Item1040A(35) = "5d1. MAGI"
        Line1040A(35) = MAGI
        ' Both bounds come from BaseOnFilingStatus, so the separate filer gets its own pair of
        ' values.
        Dim SALTPhaseDownEnd As Double = BaseOnFilingStatus(600000, 600000, 300000, 600000, 600000)
        Dim SALTPhaseDownStart As Double = BaseOnFilingStatus(500000, 500000, 250000, 500000, 500000)
        Item1040A(36) = "   SALT Limit"
        ' Above the end bound, the limit drops to a flat floor, halved for a separate return.
        ' Between the bounds, it shrinks by 30% of the excess. For example, MAGI 550,000 on a
        ' non-separate return gives an excess of 50,000 and a reduction of 15,000 taken off
        ' SALTlimit.
        If MAGI > SALTPhaseDownEnd Then
            Line1040A(38) = 10000
            If FilingStatus = "Separate" Then Line1040A(38) = 5000
            Item1040A(39) = "   Net SALT Limit"
            Line1040A(39) = Line1040A(38)
        ElseIf MAGI > SALTPhaseDownStart Then 'Comp line 6 = line 36*30%
            Item1040A(37) = "   SALT Excess"
            Line1040A(37) = MAGI - SALTPhaseDownStart
            Item1040A(38) = "   SALT Reduction"
            Line1040A(38) = (MAGI - SALTPhaseDownStart) * 0.3
            Item1040A(39) = "   Net SALT Limit"
            Line1040A(39) = Line1040A(34) - ((MAGI - SALTPhaseDownStart) * 0.3)
        End If

        Item1040A(40) = "5e. Deductible amount"
        ' The deductible SALT is the total taxes capped by whichever net limit the branches above
        ' left in slot 39.
        Line1040A(40) = SmallerOf(Line1040A(33), Line1040A(39))

        Item1040A(6) = "6. Other taxes"
        Line1040A(6) = InputValue(75)

        Item1040A(7) = "7. Sum 5e and 6"
        Line1040A(7) = Line1040A(40) + Line1040A(6)

        Item1040A(41) = "8a. Home mortgage int (1098)"
        Line1040A(41) = InputValue(76)
        Item1040A(42) = "8b. Add'i home mortgage int"
        Line1040A(42) = InputValue(77)
        Item1040A(8) = "8e. Total mortgage interest"
        Line1040A(8) = Line1040A(41) + Line1040A(42)

        Comps_4952_2025()

        Item1040A(9) = "9. Investment interest exp"

        Item1040A(10) = "10. Deductible int amount"
        Line1040A(10) = Line1040A(8) + Line1040A(9)

        Item1040A(11) = "11. Cash gifts over $250"
        Item1040A(12) = "12. Non cash gifts > $250"
        Item1040A(13) = "13. Carryover amountr"

        CharityItem(1) = "a. Donation amount"
        ' Every gift entered is assigned to the donation slot, as the carryover total on line p
        ' adds the same inputs.
        If InputValue(79) > 0 Then CharityValue(1) = InputValue(79)
        CharityItem(2) = "b. 60% of AGI"
        CharityValue(2) = AGI * 0.6
        CharityItem(3) = "c. Smaller of Line a & b"
        ' Cash gifts are capped at 60% of AGI. For example, AGI 100,000 and 70,000 of cash gives a
        ' cap of 60,000 and a deduction of 60,000.
        CharityValue(3) = SmallerOf(CharityValue(1), CharityValue(2))

        CharityItem(4) = "d. Cash gift deduction"
        CharityValue(4) = CharityValue(3)

        CharityItem(5) = "e. Donation amount"
        If InputValue(80) > 0 Then CharityValue(5) = InputValue(80)
        CharityItem(6) = " 30% of AGI"
        CharityValue(6) = AGI * 0.3
        CharityItem(7) = "g. Remaining limit: b-c"
        ' Non-cash gifts may use only the part of the 60% cap that cash gifts left unused, and no
        ' more than 30% of AGI. In the example above, line g is 0, so no non-cash gift is allowed.
        CharityValue(7) = CharityValue(2) - CharityValue(3)
        CharityItem(8) = "h. Smaller of Line f & g"
        CharityValue(8) = SmallerOf(CharityValue(6), CharityValue(7))
        CharityItem(9) = "i. Non cash gift deduction"
        CharityValue(9) = SmallerOf(CharityValue(5), CharityValue(8))

        CharityItem(10) = "j. Donation amount"
        If InputValue(81) > 0 Then CharityValue(10) = InputValue(81)
        CharityItem(11) = "k. 20% of AGI"
        CharityValue(11) = AGI * 0.2
        CharityItem(12) = "l. Remaining limit: b-c-i"
        ' The 20% tier gets whatever of the 60% cap remains after lines c and i, further capped at
        ' 20% of AGI.
        CharityValue(12) = CharityValue(2) - CharityValue(3) - CharityValue(9)
        CharityItem(13) = "m. Smaller of Line k & l"
        CharityValue(13) = SmallerOf(CharityValue(11), CharityValue(12))

        CharityItem(14) = "n. Allowed 20% charity"
        CharityValue(14) = SmallerOf(InputValue(81), CharityValue(13))
        CharityItem(15) = "o. Sum of Lines d,i & n"
        CharityValue(15) = CharityValue(4) + CharityValue(9) + CharityValue(14)
        CharityItem(16) = "p. Sum of conributions"
        CharityValue(16) = InputValue(79) + InputValue(80) + InputValue(81)
        CharityItem(17) = "q. Carryover to year " & TaxYear + 1
        ' The carryover is every gift entered minus what was allowed. In the example, 80,000
        ' entered with 60,000 allowed leaves 20,000 to carry to the next year.
        CharityValue(17) = CharityValue(16) - CharityValue(15)

        Item1040A(14) = "14. Allowed charity deductions"
        Line1040A(14) = CharityValue(15)

        Item1040A(15) = "15. Casualty/Theft loss"
        ' Only the part of the loss above 10% of AGI counts, and never below zero.
        Line1040A(15) = PositiveOnly(InputValue(82) - (AGI * 0.1))

        Item1040A(16) = "16. Other deductions"
        Line1040A(16) = InputValue(87)
        ' Input 84 is added only for the amount over 2% of AGI. For example, 3,000 with AGI
        ' 100,000 adds 1,000 to input 87.
        If InputValue(84) > (AGI * 0.02) Then Item1040A(16) = "16. Job srch & other deds" : Line1040A(16) = Line1040A(16) + InputValue(84) - (AGI * 0.02)

        Item1040A(44) = "   Sum of Deductions"
        Line1040A(44) = Line1040A(4) + Line1040A(7) + Line1040A(10) + Line1040A(14) + Line1040A(15) + Line1040A(16)

        Item1040A(17) = "17. Tot deductions claimed"
        Line1040A(17) = Line1040A(44)

        Item1040A(43) = "    Standard deds available"
        ' Any seniors amount folded into StandardDeduction by an earlier run is removed first. The
        ' seniors block below then adds it back fresh, so repeated runs do not stack it.
        StandardDeduction = StandardDeduction - SeniorsDeduction : SeniorsDeduction = 0
        Line1040A(43) = StandardDeduction
        If chkMustItemize.Checked Then
        Else
            If Line1040A(17) < StandardDeduction Then Line1040A(17) = StandardDeduction
        End If


        'Note BaseOnFilingStatus sub: J,O,S,M and W 
        If ExtraDeduction > 0 Then '||================QUICK CALC 65+ EXTRA DEDUCTION ON TOTAL SO FAR BEFORE USING THIS COMPLEX FORMULA
            Item1040A(45) = "Taxpayer Seniors Ded"
            If InputValue(3) > 0 Then Line1040A(45) = ExtraDeduction : Line1040A(47) = Line1040A(45)
            Item1040A(46) = "Spouse Seniors Ded"
            If InputValue(6) > 0 Then Line1040A(46) = ExtraDeduction : Line1040A(47) = Line1040A(46)
            If InputValue(3) > 0 Or InputValue(6) > 0 Then Item1040A(47) = "Total Seniors Ded" : Line1040A(47) = Line1040A(45) + Line1040A(46)

            Item1040A(48) = "Deduction Threshold"

            Line1040A(48) = SeniorsDeductionThreshold
            Item1040A(49) = "Qualifying AGI"
            Line1040A(49) = AGI

            ' The seniors amount phases out by 6% of AGI above the threshold. For example, a total
            ' of 10,000 with AGI 20,000 over the threshold gives 10,000 − 1,200 = 8,800.0001.
            If AGI > SeniorsDeductionThreshold Then
                Item1040A(50) = "Income Exceeded By"
                Line1040A(50) = PositiveOnly(AGI - SeniorsDeductionThreshold)
                ' Adding 0.0001 after the zero floor keeps the applied amount slightly above zero
                ' even when it is fully phased out.
                Line1040A(51) = PositiveOnly(Line1040A(47) - (Line1040A(50) * 0.06)) + 0.0001
            Else
                Line1040A(51) = Line1040A(47)
            End If

            Item1040A(51) = "Seniors Ded Applied"

            Item1040A(43) = "    Standard Deduction"
            StandardDeduction = StandardDeduction + Line1040A(51) : SeniorsDeduction = Line1040A(51)
        End If

        Line1040A(43) = StandardDeduction
        If chkMustItemize.Checked Then
        Else
            If Line1040A(17) < StandardDeduction Then Line1040A(17) = StandardDeduction
        End If
        Line1040(12) = Line1040A(17)

    End Sub

    '=================================================================================================================
    Public Sub Comps_4952_2025() '==Comp Investment Interest Deduction=== TWO PARTS SEPARATED BY A BLANK LINE

        Item4952(1) = "1. Investment interest"
        ' The carryover from last year joins the current year's interest, and both are limited
        ' against net investment income below.
        Line4952(1) = InputValue(78)  'current year only
        Item4952(2) = "2. Carryover from last year"
        Line4952(2) = InputValue(88) 'From last year
        Item4952(3) = "3. Tot inv interest expense"
        Line4952(3) = InputValue(78) + InputValue(88)

        ' Gross investment income adds inputs 21, 23, the range 33 to 34, input 42, and input 40
        ' taken as a positive value whatever its sign.
        Line4952(11) = InputValue(21) + InputValue(23) + SumInput(33, 34) + Abs(InputValue(40)) + InputValue(42)
        Item4952(11) = "4a. Gross investment income"
        Item4952(12) = "4b. Qualified dividends"
        Line4952(12) = InputValue(24)
        Item4952(13) = "4c. Line 4a less 4b" 'Not used in Form 4952
        Line4952(13) = Line4952(11) - Line4952(12)

        Item4952(14) = "4d. Net gain - inv property"
        Line4952(14) = InputValue(28)
        Item4952(15) = "4e. Net of loss carryover"
        Line4952(15) = SmallerOf(Line4952(14), Line1040D(13))
        Item4952(16) = "4f. Line 4d less 4e"
        Line4952(16) = Line4952(14) - Line4952(15)

        Item4952(16) = "4h. Investment income"
        Line4952(16) = Line4952(13) + Line4952(16)

        Item4952(5) = "5. Investment expenses"
        Line4952(5) = InputValue(85)
        Item4952(6) = "6. Net investment income"
        Line4952(6) = PositiveOnly(Line4952(16) - Line4952(5))

        Item4952(7) = "7. Disallowed inv interest"
        Line4952(7) = PositiveOnly(Line4952(3) - Line4952(6))
        Item4952(8) = "8. Allowed inv int deduction"
        ' The allowed deduction is the smaller of total interest and net investment income, and
        ' the excess shows as disallowed. For example, 6,000 of interest against 4,000 of income
        ' allows 4,000 and disallows 2,000.
        Line4952(8) = SmallerOf(Line4952(3), Line4952(6))
        Item1040A(9) = "9. Investment interest"
        Line1040A(9) = Line4952(8)

    End Sub

    '=================================================================================================================
    Public Sub Comps_4952S_2025() '== Like comp 4952 but has line 22=11 (stock only) NO ITEMS NEEDED

        Line4952S(1) = InputValue(78) + InputValue(22)  'current year only
        Line4952S(2) = InputValue(88) 'From last year
        Line4952S(3) = InputValue(78) + InputValue(88)

        Line4952S(11) = InputValue(21) + InputValue(23) + SumInput(33, 34) + Abs(InputValue(40)) + InputValue(42)
        Line4952S(12) = InputValue(24)
        Line4952S(13) = Line4952S(11) - Line4952S(12)

        Line4952S(14) = InputValue(28)
        Line4952S(15) = SmallerOf(Line4952S(14), Line1040D(13))
        Line4952S(16) = Line4952S(14) - Line4952S(15)

        Line4952S(16) = Line4952S(13) + Line4952S(16)

        Line4952S(5) = InputValue(85)
        Line4952S(6) = PositiveOnly(Line4952S(16) - Line4952S(5))

        Line4952S(7) = PositiveOnly(Line4952S(3) - Line4952S(6))
        Line4952S(8) = SmallerOf(Line4952S(3), Line4952S(6))

    End Sub

    '========================================================================================================================================
    Public Sub Comps_8995_2025() '8995 SIMPLIFIED for INCOME BELOW THRESHOLD (One Page)================BAR, BUSINESS, ACCOUNTING, MEDICAL...
        '================================SIMPLIFIED ONE PAGE OPTION
        Dim TotalQBshort As Double

        If (Line1040(11) - Line1040(12)) > QBIthresholdStart Then Comps_8995A_2025() : Exit Sub 'OVER THRESHOLD
        'If the sum of the business income inputs is over the threshold then USE 8995A instead
        TotalQBshort = InputValue(12) + InputValue(13) + InputValue(17) + InputValue(18) + InputValue(41)
        ' A large business-income total also sends the work to the complex version, even when
        ' taxable income is under the threshold.
        If TotalQBshort > QBIthresholdStart Then Comps_8995A_2025() : Exit Sub

        Item8995(2) = " 2. Qualified Business income"
        '= Input 12 + 13 + 17 + 18 + 41
        Line8995(2) = TotalQBshort
        Item8995(3) = " 3. QB net loss carryover"
        Line8995(3) = 0
        Item8995(4) = " 4. Total QB income"
        Line8995(4) = Line8995(2) - Line8995(3)
        Item8995(5) = " 5. QB income component"
        ' Both components are 20% of their income, and the REIT/PTP part is floored at zero.
        Line8995(5) = Line8995(4) * 0.2
        Item8995(8) = " 6. Total REIT & PTP income"
        Line8995(8) = InputValue(53) + InputValue(54)
        Item8995(9) = " 9. REIT & PTP component"
        Line8995(9) = PositiveOnly(Line8995(8) * 0.2)

        Item8995(10) = "10. QB ded before limitations"
        Line8995(10) = Line8995(5) + Line8995(9)
        Item8995(11) = "11. Taxable inc before QB ded"
        Line8995(11) = Line1040(11) - Line1040(12)
        Item8995(12) = "12. Net capital gain"
        Line8995(12) = Line1040(82) + PositiveOnly(Line1040(7))
        Item8995(13) = "13. Subtract 12 from 11"
        '11-12
        Line8995(13) = PositiveOnly(Line8995(11) - Line8995(12))
        'Line 13 * 20% = Line 14 = Limitation
        Item8995(14) = "14. Income limitation (20%)"
        Line8995(14) = Line8995(13) * 0.2
        Item8995(15) = "15. QBI deduction"
        ' The deduction is the smaller of the combined components and 20% of income less net
        ' capital gain. For example, QBI of 50,000 gives 10,000, and income of 80,000 less 5,000
        ' of gains gives a limit of 15,000, so 10,000 is deducted.
        Line8995(15) = SmallerOf(Line8995(10), Line8995(14))

    End Sub


    Public Sub Comps_8995A_2025() '8995A COMPLEX
        ' ReDim without Preserve zeroes the simple form's array, so no figures from
        ' Comps_8995_2025 remain alongside the complex form.
        ReDim Line8995(20)
        ' These local arrays start at zero. Each slot stores an input index (QBI, property basis,
        ' W-2 wages) for one entity, and zero marks a free slot.
        Dim QBIInput(6) As Integer, BasisInput(6) As Integer, W2WagesInput(6) As Integer
        Dim loop1 As Integer, PercentPhase As Double
        Dim Phase_Percentage As Double

        ' Entities(0) counts the entities, and Entities(1..5) holds each one's 0 or 1 flag in the
        ' same slot order as QBIInput.
        Entities(0) = 0
        If InputValue(12) > 0 Then
            Entities(0) = Entities(0) + 1
            Entities(Entities(0)) = 1 'Entities out of 5 if 1 = W-2 wage entity
            For loop1 = 1 To 5
                ' The loop finds the first free slot. Setting loop1 to 5 ends the For after Next
                ' steps it to 6, so each input takes one slot, in the order 12, 13, 17, 18, 41.
                If QBIInput(loop1) = 0 Then QBIInput(loop1) = 12 : BasisInput(loop1) = 45 : W2WagesInput(loop1) = 46 : loop1 = 5
            Next loop1
        End If
        If InputValue(13) > 0 Then
            Entities(0) = Entities(0) + 1
            Entities(Entities(0)) = 0
            For loop1 = 1 To 5
                If QBIInput(loop1) = 0 Then QBIInput(loop1) = 13 : BasisInput(loop1) = 47 : W2WagesInput(loop1) = 48 : loop1 = 5
            Next loop1
        End If
        If InputValue(17) > 0 Then
            Entities(0) = Entities(0) + 1
            Entities(Entities(0)) = 1
            For loop1 = 1 To 5
                If QBIInput(loop1) = 0 Then QBIInput(loop1) = 17 : BasisInput(loop1) = 49 : W2WagesInput(loop1) = 50 : loop1 = 5
            Next loop1
        End If
        If InputValue(18) > 0 Then
            Entities(0) = Entities(0) + 1
            Entities(Entities(0)) = 0
            For loop1 = 1 To 5
                If QBIInput(loop1) = 0 Then QBIInput(loop1) = 18 : BasisInput(loop1) = 51 : W2WagesInput(loop1) = 52 : loop1 = 5
            Next loop1
        End If
        If InputValue(41) > 0 Then
            Entities(0) = Entities(0) + 1
            Entities(Entities(0)) = 0
            For loop1 = 1 To 5
                ' Input 41 gets no basis or wage index, so its slots stay 0 and later reads for it
                ' use InputValue(0).
                If QBIInput(loop1) = 0 Then QBIInput(loop1) = 41 : loop1 = 5  'Line 32 does not have quals property (only wages)
            Next loop1
        End If

        Item8995A(2) = "2. QBI trade, business, aggrgtn"
        ' Column 0 of Line8995A holds single totals. Columns 1 to 5 hold one entity each, in the
        ' slot order set above.
        Line8995A(2, 1) = InputValue(QBIInput(1))
        Line8995A(2, 2) = InputValue(QBIInput(2))
        Line8995A(2, 3) = InputValue(QBIInput(3))
        Line8995A(2, 4) = InputValue(QBIInput(4))
        Line8995A(2, 5) = InputValue(QBIInput(5))

        Item8995A(3) = "3. 20% of line 2"
        Item8995A(13) = "13. QBI deduction for Entity"
        For loop1 = 1 To Entities(0)
            Line8995A(3, loop1) = Line8995A(2, loop1) * 0.2
            Phase_Percentage = 0

            PercentPhase = 0
            If TempTaxableIncome > QBIthresholdStart Then
                If (TempTaxableIncome - QBIthresholdStart) <= (QBIthresholdEnd - QBIthresholdStart) Then
                    'If entity 0 then no adjustment
                    If Entities(loop1) = 0 Then
                        Phase_Percentage = 1
                    Else
                        PercentPhase = (TempTaxableIncome - QBIthresholdStart) / (QBIthresholdEnd - QBIthresholdStart)  'phase_in_percent
                        Phase_Percentage = 1 - PercentPhase
                        Line8995A(3, loop1) = Line8995A(3, loop1) * Phase_Percentage
                        Line8995A(2, loop1) = Line8995A(2, loop1) * Phase_Percentage
                        Item8995A(2) = "2. QBI with phase-in adj"
                    End If
                End If
            End If
        Next loop1

        For loop1 = 1 To Entities(0) 'Each entity is tested (if <= threshold, Line 13 is BASED ON LINE 3

            '                                             '13.Qual Bus income, wage & capital
            If TempTaxableIncome <= QBIthresholdStart Then
                Line8995A(13, loop1) = Line8995A(3, loop1)
            End If

        Next loop1

        Item8995A(4) = "4. Allocable W-2 wages"

        If TempTaxableIncome > QBIthresholdStart Then
            Line8995A(4, 1) = InputValue(W2WagesInput(1))
            Line8995A(4, 2) = InputValue(W2WagesInput(2))
            Line8995A(4, 3) = InputValue(W2WagesInput(3))
            Line8995A(4, 4) = InputValue(W2WagesInput(4))
            Item8995A(5) = "5. Multiply line 4 by 50%"
            Item8995A(6) = "6. Multiply line 4 by 25%"
            For loop1 = 1 To Entities(0)
                If Line8995A(2, loop1) = 0 Then Line8995A(4, loop1) = 0 'Keep on form but will not be on the output
                '5.  Multiply line 4 by 50%
                Line8995A(5, loop1) = Line8995A(4, loop1) * 0.5
                '6.  Multiply line 4 by 25%
                Line8995A(6, loop1) = Line8995A(4, loop1) * 0.25
            Next loop1

            Item8995A(7) = "7. Basis of qualified property"
            Line8995A(7, 1) = InputValue(BasisInput(1))
            Line8995A(7, 2) = InputValue(BasisInput(2))
            Line8995A(7, 3) = InputValue(BasisInput(3))
            Line8995A(7, 4) = InputValue(BasisInput(4))
            Item8995A(8) = "8. Multiply line 4 by 2.5%"
            For loop1 = 1 To Entities(0)
                Line8995A(8, loop1) = Line8995A(7, loop1) * 0.025
            Next loop1

            Item8995A(9) = "9. Add lines 6 & 8"
            For loop1 = 1 To Entities(0)
                Line8995A(9, loop1) = Line8995A(6, loop1) + Line8995A(8, loop1)
            Next loop1

            Item8995A(10) = "10. Greater of line 5 & 8"
            For loop1 = 1 To Entities(0)
                ' The wage-and-property limit is the larger of 50% of wages and 25% of wages plus
                ' 2.5% of basis. For example, wages 20,000 and basis 100,000 give 10,000 against
                ' 7,500, so the limit is 10,000.
                Line8995A(10, loop1) = LargerOf(Line8995A(5, loop1), Line8995A(9, loop1))
            Next loop1
            Item8995A(11) = "11. Smaller of line 3 & 10"
            For loop1 = 1 To Entities(0)
                Line8995A(11, loop1) = SmallerOf(Line8995A(3, loop1), Line8995A(10, loop1))
            Next loop1


            If TempTaxableIncome > QBIthresholdStart And TempTaxableIncome <= QBIthresholdEnd Then
                Item8995A(17) = "17. Amounts from line 3"
                Item8995A(18) = "18. Amounts from line 10"
                Item8995A(19) = "19. Line 17 - line 18"

                For loop1 = 1 To Entities(0)
                    If Entities(loop1) = 0 Then
                        Line8995A(17, loop1) = Line8995A(3, loop1)
                        Line8995A(18, loop1) = Line8995A(10, loop1)
                        Line8995A(19, loop1) = Line8995A(17, loop1) - Line8995A(18, loop1)
                    End If
                Next loop1
                '20. Enter taxable income before QBID (1040 line 11 minus line 12)
                Item8995A(20) = "20. Taxable inc before QBD"
                Line8995A(20, 0) = TempTaxableIncome
                Item8995A(21) = "21. Threshold"
                Line8995A(21, 0) = QBIthresholdStart
                Item8995A(22) = "22. Subtract 21 from 20"
                Line8995A(22, 0) = Line8995A(20, 0) - QBIthresholdStart
                Item8995A(23) = "23. Phase-in range"
                Line8995A(23, 0) = QBIthresholdEnd - QBIthresholdStart
                Item8995A(24) = "24. Phase-in percentage"
                Line8995A(24, 0) = Line8995A(22, 0) / Line8995A(23, 0)
                Item8995A(25) = "25. Phase-in reduction"
                Item8995A(26) = "26. QBI after phase-in"

                Item8995A(12) = "12. Phased-in reduction"
                For loop1 = 1 To Entities(0)
                    '25.  Phase-in reduction.  Multiply line 19 by line 24.
                    Line8995A(25, loop1) = Line8995A(19, loop1) * Line8995A(24, 0)
                    '26.  Subtract line 25 from line 17
                    Line8995A(26, loop1) = Line8995A(17, loop1) - Line8995A(25, loop1)
                    '12.  Phased-in reduction
                    Line8995A(12, loop1) = Line8995A(26, loop1)
                    If Entities(loop1) = 0 Then
                        Phase_Percentage = 1
                    Else
                        Phase_Percentage = 1 - Line8995A(24, 0)
                        Line8995A(25, loop1) = Line8995A(2, loop1) * Line8995A(24, 0)
                        Line8995A(26, loop1) = Line8995A(3, loop1) * Phase_Percentage
                        Line8995A(12, loop1) = Line8995A(26, loop1)
                    End If

                Next loop1
                ' The fraction becomes a percentage for display only after the loop, which needs
                ' it as a value between 0 and 1.
                Line8995A(24, 0) = Line8995A(24, 0) * 100
            End If
            For loop1 = 1 To Entities(0)
                Line8995A(13, loop1) = LargerOf(Line8995A(11, loop1), Line8995A(12, loop1))
            Next loop1
        End If 'limit cutoff for section starting at line 4
        '                                          '15.   QBI component for entity (13-14)
        Item8995A(15) = "15. QBI component for Entity"
        For loop1 = 1 To Entities(0)
            Line8995A(15, loop1) = Line8995A(13, loop1) - Line8995A(14, loop1)
        Next loop1
        '                                          '16.  Aggregate QBI components
        Item8995A(16) = "16. Total QBI component"
        For loop1 = 1 To Entities(0)
            ' The entity components are added into column 0 for the whole return.
            Line8995A(16, 0) = Line8995A(16, 0) + Line8995A(15, loop1)
        Next loop1
        Item8995A(27) = "27. Sum of QBI components"
        Line8995A(27, 0) = Line8995A(16, 0)

        Item8995A(28) = "28. Qual REIT & PTP income"
        Line8995A(28, 0) = InputValue(53) + InputValue(54)
        Item8995A(30) = "30. Total REIT & PTP income"
        Line8995A(30, 0) = Line8995A(28, 0) - Line8995A(29, 0)
        Item8995A(31) = "31. REIT & PTP component"
        Line8995A(31, 0) = Line8995A(30, 0) * 0.2
        Item8995A(32) = "32. QBID before income limitation"
        Line8995A(32, 0) = Line8995A(27, 0) + Line8995A(31, 0)

        Item8995A(33) = "33. Taxable inc before QBID"
        Line8995A(33, 0) = TempTaxableIncome
        Item8995A(34) = "34. Net capital gain"
        Line8995A(34, 0) = PositiveOnly(Line1040(7)) + Line1040(82)

        Item8995A(35) = "35. Subtract 34 from 33"
        Line8995A(35, 0) = PositiveOnly(Line8995A(33, 0) - Line8995A(34, 0))
        Item8995A(36) = "36. Income limitation"
        Line8995A(36, 0) = Line8995A(35, 0) * 0.2
        Item8995A(37) = "37. QBID before DPAD"
        ' The deduction is capped at 20% of taxable income before QBID less net capital gain,
        ' figured the same way as on the simple form.
        Line8995A(37, 0) = SmallerOf(Line8995A(32, 0), Line8995A(36, 0))

        Item8995A(39) = "39. Total QBI Deduction"
        Line8995A(39, 0) = Line8995A(37, 0) + Line8995A(38, 0)
    End Sub


    '=================QDCG - QUALIFIED DIVIDEND & CAPITAL GAIN COMP====================================================================================================

    Public Sub Comps_QDCG_2025()
        If SumInput(24, 26) = 0 Then '*** CHECKS SPACE AVAIL ON SCHEDULE D
        Else
            '========QDCG Capital gain/qualified dividend worksheet===Schedule D and sheet Simple
            '1.  Taxable income.
            LineQDCGTWorksheet(1) = Line1040(15)
            ItemQDCGTWorksheet(1) = " 1.  Taxable income"
            '2.  Qualified dividends included in taxable income.
            LineQDCGTWorksheet(2) = Line1040(82)
            ' This amount may include any qualified dividends from a qualified
            ' cooperative. See Form 1099-DIV. (Sch D line 13)
            ItemQDCGTWorksheet(2) = " 2.  Qualified dividends"
            '3.  Capital gain distributions included in income.
            If Line1040(7) = 0 Then
                LineQDCGTWorksheet(3) = 0
            Else
                LineQDCGTWorksheet(3) = PositiveOnly(SmallerOf(Line1040D(15), Line1040D(16)))
                'Check conditions to prevent errors if some others in the 2 line capital gains not filled in.
                If Line1040D(15) = 0 Or Line1040D(16) = 0 Then LineQDCGTWorksheet(3) = 0
            End If
            'BECAUSE THIS IS FOR THE 15% & 20% IN THIS CALCULATION WORK SHEET
            ItemQDCGTWorksheet(3) = " 3.  Smaller:LTCG/NCG/L13"
            '4.  Add lines 2 and 3.  This is the amount of qualified dividends
            'and capital gains that may be eligible for the 0% or 15% rate
            ItemQDCGTWorksheet(4) = " 4.  Line 2 + Line 3"
            LineQDCGTWorksheet(4) = LineQDCGTWorksheet(2) + LineQDCGTWorksheet(3)
            '5.  Subtract line 4 from line 1.  If zero or less, enter -0-.
            ItemQDCGTWorksheet(5) = " 5.  Line 1 - Line 4"
            LineQDCGTWorksheet(5) = PositiveOnly(LineQDCGTWorksheet(1) - LineQDCGTWorksheet(4))
            '6. Amount based on filing status.
            ItemQDCGTWorksheet(6) = " 6.  Based on Filing status"
            LineQDCGTWorksheet(6) = BaseOnFilingStatus(48350, 96700, 48350, 64750, 96700)
            LineQDCGTWorksheet(7) = SmallerOf(LineQDCGTWorksheet(1), LineQDCGTWorksheet(6))
            '8.  Of the amount on line 1, the smaller of line 5 or line 7.
            ItemQDCGTWorksheet(8) = " 8.  Smaller: Line 5 or 7"
            LineQDCGTWorksheet(8) = SmallerOf(LineQDCGTWorksheet(5), LineQDCGTWorksheet(7))
            '9.  Subtract line 8 from line 7.  This amount is taxed at 0%.
            ItemQDCGTWorksheet(9) = " 9.  Line 7 - line 8 (0%)"
            LineQDCGTWorksheet(9) = LineQDCGTWorksheet(7) - LineQDCGTWorksheet(8)
            '10. Enter the smaller of line 1 or line 4.
            ItemQDCGTWorksheet(10) = "10.  Smaller: Line 1 or 4"
            LineQDCGTWorksheet(10) = SmallerOf(LineQDCGTWorksheet(1), LineQDCGTWorksheet(4))
            '11. Enter the amount from line 9.
            ItemQDCGTWorksheet(11) = "11.  Amount from line 9"
            LineQDCGTWorksheet(11) = LineQDCGTWorksheet(9)
            '12. Subtract line 11 from line 10.
            ItemQDCGTWorksheet(12) = "12.  Line 10 - line 11"
            LineQDCGTWorksheet(12) = LineQDCGTWorksheet(10) - LineQDCGTWorksheet(11)
            '13. Amount based on filing status.
            ItemQDCGTWorksheet(13) = "13.  Based on Filing status"
            LineQDCGTWorksheet(13) = BaseOnFilingStatus(533400, 600050, 300000, 566700, 600050)
            '14. Enter the smaller of line 1 or line 13.
            ItemQDCGTWorksheet(14) = "14.  Smaller: Line 1, 13"
            LineQDCGTWorksheet(14) = SmallerOf(LineQDCGTWorksheet(1), LineQDCGTWorksheet(13))
            '15. Add lines 5 and 9.
            ItemQDCGTWorksheet(15) = "15.  Add lines 5 & 9"
            LineQDCGTWorksheet(15) = LineQDCGTWorksheet(5) + LineQDCGTWorksheet(9)
            '16. Subtract line 15 from line 14. If zero or less, enter -0-
            ItemQDCGTWorksheet(16) = "16.  Line 14 - line 15"
            LineQDCGTWorksheet(16) = PositiveOnly(LineQDCGTWorksheet(14) - LineQDCGTWorksheet(15))
            '17. Enter the smaller of line 12 or line 16. This amount is subject to 15%.
            ItemQDCGTWorksheet(17) = "17.  Smaller: Line 12 & 16"
            LineQDCGTWorksheet(17) = SmallerOf(LineQDCGTWorksheet(12), LineQDCGTWorksheet(16))
            '18.  Multiply line 17 by 15% (.15)
            ItemQDCGTWorksheet(18) = "18.  15% of line 17"
            LineQDCGTWorksheet(18) = LineQDCGTWorksheet(17) * 0.15
            '19.  Add lines 9 and 17
            ItemQDCGTWorksheet(19) = "19.  Add lines 9 & 17"
            LineQDCGTWorksheet(19) = LineQDCGTWorksheet(9) + LineQDCGTWorksheet(17)
            '20.  Subtract line 19 from line 10. This amount is subject to 20%.
            ItemQDCGTWorksheet(20) = "20.  Line 10 - line 19"
            LineQDCGTWorksheet(20) = LineQDCGTWorksheet(10) - LineQDCGTWorksheet(19)
            '21.  Multiply line 20 by 20% (.20)
            ItemQDCGTWorksheet(21) = "21.  20% of line 20"
            LineQDCGTWorksheet(21) = LineQDCGTWorksheet(20) * 0.2
            '22.  Figure the tax on the amount on line 5.
            ItemQDCGTWorksheet(22) = "22.  Tax on line 5"
            LineQDCGTWorksheet(22) = FedTax(LineQDCGTWorksheet(5))
            Dim TempBracket As Double = TaxRate(Bracket)

            ItemQDCGTWorksheet(23) = "23.  Add lines 18, 21 & 22"
            LineQDCGTWorksheet(23) = LineQDCGTWorksheet(18) + LineQDCGTWorksheet(21) + LineQDCGTWorksheet(22)
            '24.  Figure the tax on the amount on line 1.
            ItemQDCGTWorksheet(24) = "24.  Tax on line 1"
            LineQDCGTWorksheet(24) = FedTax(LineQDCGTWorksheet(1))
            '25. Tax on all taxable income. Enter the smaller of line 23 or line 24.
            ItemQDCGTWorksheet(25) = "25.  Tax on all taxable inc"
            ' The result is the smaller of the split-rate tax and the regular tax on all taxable
            ' income, so the worksheet can only lower the tax.
            LineQDCGTWorksheet(25) = SmallerOf(LineQDCGTWorksheet(23), LineQDCGTWorksheet(24))
            Line1040(90) = LineQDCGTWorksheet(25)
            Line1040(16) = LineQDCGTWorksheet(25)

            TaxCompUsing = "QDCG WORKSHEET USED" & vbLf
            Item1040(0) = "QDCGW"
            If LineQDCGTWorksheet(23) < LineQDCGTWorksheet(24) Then MainBracket = TempBracket : TextBracket.Text = Str(MainBracket) & "% Bracket" 'RESET BASE RATE
        End If
    End Sub
End Class
