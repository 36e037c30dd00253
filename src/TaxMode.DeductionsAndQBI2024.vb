Partial Public Class TaxMode
    Inherits System.Windows.Forms.Form

#Region "DEDUCTIONS"
    '****************************************************************
    '****************************************************************
    '                           DEDUCTIONS
    '****************************************************************
    '****************************************************************

#Region "Studetn LOAN DED - SCHEDULE 1"

    Sub Comps_StudentLoanDeduction_2024()
        If InputValue(60) > 0 Then
            '1: Qualified student loan interest
            ItemStudentLoan(1) = "1. Qlfd student loan int"
            LineStudentLoan(1) = InputValue(60)

            ' Qualified interest is capped at 2500 before the phase-out is applied.
            If LineStudentLoan(1) > 2500 Then LineStudentLoan(1) = 2500

            '2: Total income
            ItemStudentLoan(2) = "2. Total income"
            ' Line1040(9) is read as total income, so it has to be computed before this routine.
            LineStudentLoan(2) = Line1040(9)

            '3: Total income adjustments
            ItemStudentLoan(3) = "3. Income adjustments"
            ' Line 26 is summed after this routine, so lines 11 to 20 are added here.
            LineStudentLoan(3) = Line1040S1(11) + Line1040S1(12) + Line1040S1(13) + Line1040S1(14) + Line1040S1(15) _
            + Line1040S1(16) + Line1040S1(17) + Line1040S1(18) + Line1040S1(19) + Line1040S1(20)

            '4: Line 2 - Line 3
            ItemStudentLoan(4) = "4. Line 2 - Line 3"
            ' Income net of the adjustments is what gets measured against the threshold. For
            ' example, total income 95000 with 5000 of adjustments gives 90000.
            LineStudentLoan(4) = LineStudentLoan(2) - LineStudentLoan(3)


            '5: Amount based on filing status
            ItemStudentLoan(5) = "5. Amt based on filg status"
            ' One amount per filing status. Only the second argument is higher, at 165000, and
            ' every other status uses 80000.
            LineStudentLoan(5) = BaseOnFilingStatus(80000, 165000, 80000, 80000, 80000)

            If LineStudentLoan(4) <= LineStudentLoan(5) Then
                ItemStudentLoan(9) = "9. Interest deduction"
                LineStudentLoan(9) = LineStudentLoan(1)
                Line1040S1(21) = LineStudentLoan(9)
                Exit Sub
            End If

            '6: Line 4 - Line 5
            ItemStudentLoan(6) = "6. Deductions-threshold"
            ' The excess over the threshold drives the reduction. Income of 90000 against 80000
            ' gives 10000.
            LineStudentLoan(6) = LineStudentLoan(4) - LineStudentLoan(5)

            '7: Allowed ratio for line 6
            Dim divisor = BaseOnFilingStatus(15000, 30000, 15000, 15000, 15000)
            ' The excess is divided by the phase-out width. With a divisor of 15000, an excess of
            ' 10000 gives 0.6667.
            LineStudentLoan(7) = LineStudentLoan(6) / divisor
            '8: 7 x 1
            ItemStudentLoan(7) = "7. Ratio for Line 6"
            ' Clamping at 1 means any excess equal to or larger than the divisor removes all the
            ' interest.
            If LineStudentLoan(7) > 1 Then LineStudentLoan(7) = 1
            LineStudentLoan(8) = LineStudentLoan(1) * LineStudentLoan(7)
            ItemStudentLoan(8) = "8. Multiply Line 1 by line 7"

            '9: DED AMOUNT
            LineStudentLoan(9) = LineStudentLoan(1) - LineStudentLoan(8)
            ItemStudentLoan(9) = "9. Interest deduction"
        End If
    End Sub


#End Region
#Region "SCH A ITEMIZED DEDS"

    ''' <summary>
    ''' Builds Schedule A in order: medical, taxes, interest, charity, casualty and other
    ''' deductions. It then sums them and, unless itemizing is forced, keeps the larger of that sum
    ''' and StandardDeduction. It reads both Line1040(11) and AGI, so both must be set. It calls
    ''' Comps_4952_2024 for investment interest. It ends by writing Line1040(12).
    ''' </summary>
    Sub Comps_1040A_2024()
        '1: MED EXPENSE
        Item1040A(1) = "1. Medical & Dental expense"
        Line1040A(1) = InputValue(71)

        '2: AGI
        Item1040A(2) = "2. AGI from 1040"
        ' Line1040(11) feeds only the medical floor. Every later percentage limit in this routine
        ' uses AGI.
        Line1040A(2) = Line1040(11)

        '3: 7.5% of AGI
        Item1040A(3) = "3. 7.5% of AGI"
        ' The medical floor is 7.5% of AGI. AGI of 80000 gives 6000.
        Line1040A(3) = Line1040A(2) * 0.075

        '4: 1 - 3
        Item1040A(4) = "4. Med exp over 7.5%"
        ' Expenses of 5000 against a 6000 floor become 0, not a negative amount.
        Line1040A(4) = PositiveOnly(Line1040A(1) - Line1040A(3))

        '5a: STATE & LOCAL TAXES
        Item1040A(31) = "5a. State & Local taxes"
        Line1040A(31) = InputValue(72)
        ' The larger of state income tax and sales tax is used, and the label follows the choice.
        If InputValue(73) > InputValue(72) Then Line1040A(31) = InputValue(73) : Item1040A(31) = "5a. General sales taxes"

        '5b: REAL ESTATE TAXES
        Item1040A(32) = "5b. Real estate taxes"
        Line1040A(32) = InputValue(74)

        '5d: Total deductible taxes
        Item1040A(33) = "5d. Total deductible taxes"
        ' State or sales tax plus real estate tax, before the cap is applied.
        Line1040A(33) = Line1040A(31) + Line1040A(32)

        '5e: Apply CAP
        Item1040A(34) = "    Deduction limit"
        ' The third argument, 5000, is the only filing status with a cap other than 10000.
        Line1040A(34) = BaseOnFilingStatus(10000, 10000, 5000, 10000, 10000)

        Item1040A(35) = "5e. Deductible amount"
        ' Taxes of 12000 against a 10000 cap give 10000. Taxes of 7000 give 7000.
        Line1040A(35) = SmallerOf(Line1040A(33), Line1040A(34))

        '6: OTHER TAXES
        Item1040A(6) = "6. Other taxes"
        Line1040A(6) = InputValue(75)

        '7: Sum 5e and 6
        Item1040A(7) = "7. Sum 5e and 6"
        Line1040A(7) = Line1040A(35) + Line1040A(6)

        '8a: MOTG INTEREST
        Item1040A(41) = "8a. Home mortgage int (1098)"
        Line1040A(41) = InputValue(76)

        Item1040A(42) = "8b. Add'i home mortgage int"
        Line1040A(42) = InputValue(77)

        Item1040A(8) = "8e. Total mortgage interest"
        Line1040A(8) = Line1040A(41) + Line1040A(42)

        Comps_4952_2024()

        '9: INVESTMENT INTEREST
        Item1040A(9) = "9. Investment interest exp"

        Item1040A(10) = "10. Deductible int amount"
        Line1040A(10) = Line1040A(8) + Line1040A(9)

        '11-14: CHARITY
        Item1040A(11) = "11. Cash gifts over $250"
        Item1040A(12) = "12. Non cash gifts > $250"
        Item1040A(13) = "13. Carryover amountr"

        CharityItem(1) = "a. Donation amount"
        ' Only a positive input is assigned. Otherwise CharityValue(1) is not set here and keeps
        ' whatever it held.
        If InputValue(79) > 0 Then CharityValue(1) = InputValue(79)

        CharityItem(2) = "b. 60% of AGI"
        ' The 60% of AGI limit is the ceiling that all three charity classes share. AGI of 100000
        ' gives 60000.
        CharityValue(2) = AGI * 0.6

        CharityItem(3) = "c. Smaller of Line a & b"
        ' The cash deduction is the smaller of the cash gifts and the 60% limit.
        CharityValue(3) = SmallerOf(CharityValue(1), CharityValue(2))

        CharityItem(4) = "d. Cash gift deduction"
        CharityValue(4) = CharityValue(3)

        CharityItem(5) = "e. Donation amount"
        If InputValue(80) > 0 Then CharityValue(5) = InputValue(80)

        CharityItem(6) = " 30% of AGI"
        CharityValue(6) = AGI * 0.3

        CharityItem(7) = "g. Remaining limit: b-c"
        ' Line g is what remains of the 60% limit after the cash deduction.
        CharityValue(7) = CharityValue(2) - CharityValue(3)

        CharityItem(8) = "h. Smaller of Line f & g"
        ' The 30% class is limited by what the cash gifts left of the 60% limit. Example: AGI
        ' 100000, cash 50000, non-cash 20000 gives g = 10000 and i = 10000, leaving a 10000
        ' carryover.
        CharityValue(8) = SmallerOf(CharityValue(6), CharityValue(7))

        CharityItem(9) = "i. Non cash gift deduction"
        CharityValue(9) = SmallerOf(CharityValue(5), CharityValue(8))

        CharityItem(10) = "j. Donation amount"
        If InputValue(81) > 0 Then CharityValue(10) = InputValue(81)

        CharityItem(11) = "k. 20% of AGI"
        ' Line k is 20% of AGI. AGI of 100000 gives 20000.
        CharityValue(11) = AGI * 0.2

        CharityItem(12) = "l. Remaining limit: b-c-i"
        ' The 20% class may use only what remains after both the cash and 30% deductions.
        CharityValue(12) = CharityValue(2) - CharityValue(3) - CharityValue(9)

        CharityItem(13) = "m. Smaller of Line k & l"
        CharityValue(13) = SmallerOf(CharityValue(11), CharityValue(12))

        CharityItem(14) = "n. Allowed 20% charity"
        ' Line n compares the raw InputValue(81) with line m, rather than CharityValue(10).
        CharityValue(14) = SmallerOf(InputValue(81), CharityValue(13))

        CharityItem(15) = "o. Sum of Lines d,i & n"
        CharityValue(15) = CharityValue(4) + CharityValue(9) + CharityValue(14)

        CharityItem(16) = "p. Sum of conributions"
        ' Line p sums the raw inputs. It does not use the CharityValue slots, so slots that were
        ' not assigned above do not affect the total.
        CharityValue(16) = InputValue(79) + InputValue(80) + InputValue(81)

        ' TaxYear + 1 is concatenated with & to name the carryover year in the label.
        CharityItem(17) = "q. Carryover to year " & TaxYear + 1
        ' AGI 50000 with 40000 in cash gifts gives c = 30000. If no other gifts are entered, p =
        ' 40000, so the carryover is 10000.
        CharityValue(17) = CharityValue(16) - CharityValue(15)

        '14
        Item1040A(14) = "14. Allowed charity deductions"
        Line1040A(14) = CharityValue(15)

        '15: Casualty/Theft loss
        Item1040A(15) = "15. Casualty/Theft loss"
        ' Only losses above 10% of AGI count.
        Line1040A(15) = PositiveOnly(InputValue(82) - AGI * 0.1)

        '16: Other deductions
        Item1040A(16) = "16. Other deductions"
        ' InputValue(87) is taken in full, with no AGI floor.
        Line1040A(16) = InputValue(87)
        ' With AGI 100000 the floor is 2000. An input of 3000 adds 1000, and an input of 1500 adds
        ' nothing.
        If InputValue(84) > AGI * 0.02 Then
            Item1040A(16) = "16. Job srch & other deds"
            ' Only the portion above 2% of AGI is added.
            Line1040A(16) = Line1040A(16) + InputValue(84) - AGI * 0.02
        End If

        '17
        Item1040A(44) = "   Sum of Deductions"
        Line1040A(44) = Line1040A(4) + Line1040A(7) + Line1040A(10) + Line1040A(14) + Line1040A(15) + Line1040A(16)
        Item1040A(17) = "17. Tot deductions claimed"
        Line1040A(17) = Line1040A(44)

        Item1040A(43) = "    Standard deds available"
        ' StandardDeduction must be set before this routine runs, because it is both displayed and
        ' compared here.
        Line1040A(43) = StandardDeduction

        ' The Then branch is empty on purpose. When the box is checked, the itemized total stands
        ' even if it is below the standard deduction.
        If chkMustItemize.Checked = True Then
        Else
            ' Unless itemizing is forced, Line1040(12) receives the larger of itemized and
            ' standard deductions.
            If Line1040A(17) < StandardDeduction Then Line1040A(17) = StandardDeduction
        End If

        ' Comps_8995_2024 subtracts Line1040(12) from Line1040(11), so this routine has to finish
        ' first.
        Line1040(12) = Line1040A(17)
    End Sub

#End Region

#Region "ITEMIZED DED WORKSHEETS"
    ''' <summary>
    ''' Applies the investment interest limit. The interest expense, including any carryover, is
    ''' allowed only up to net investment income, and the rest is disallowed. Gross income comes
    ''' from several inputs, less qualified dividends, plus investment gain net of Line1040D(13).
    ''' The allowed amount is copied to Line1040A(9) for Schedule A.
    ''' </summary>
    Sub Comps_4952_2024()
        '1: Investment Interest; this comp is for Sched A
        Item4952(1) = "1. Investment interest"
        Line4952(1) = InputValue(78)
        '2: CF
        Item4952(2) = "2. Carryover from last year"
        Line4952(2) = InputValue(88)
        '3: 1 + 2
        Item4952(3) = "3. Tot inv interest expense"
        Line4952(3) = InputValue(78) + InputValue(88)

        ''''''''''PART II

        Line4952(11) = InputValue(21) + InputValue(23) + SumInput(33, 34) + Math.Abs(InputValue(40)) + InputValue(42)
        Item4952(11) = "4a. Gross investment income"
        '4B
        Item4952(12) = "4b. Qualified dividends"
        Line4952(12) = InputValue(24)
        '4c: 4 - 4b
        Item4952(13) = "4c. Line 4a less 4b"
        ' Qualified dividends are taken out of the investment income. A gross of 5000 with 2000 in
        ' qualified dividends gives 3000.
        Line4952(13) = Line4952(11) - Line4952(12)
        '4d: lt gain div
        Item4952(14) = "4d. Net gain - inv property"
        Line4952(14) = InputValue(28)

        '4e: LOSS CF
        Item4952(15) = "4e. Net of loss carryover"
        ' Line1040D must be computed before this runs.
        Line4952(15) = SmallerOf(Line4952(14), Line1040D(13))

        '4f: 4d-4e
        Item4952(16) = "4f. Line 4d less 4e"
        Line4952(16) = Line4952(14) - Line4952(15)
        '4h: TOT INVST INCOME
        Item4952(16) = "4h. Investment income"
        ' Slot 16 holds 4f only until this line. It is then overwritten with 4h, which is 4c plus
        ' 4f, and its label was already changed to 4h. After this, the 4f figure is not kept
        ' anywhere.
        Line4952(16) = Line4952(13) + Line4952(16)

        '5
        Item4952(5) = "5. Investment expenses"
        Line4952(5) = InputValue(85)
        '6
        Item4952(6) = "6. Net investment income"
        ' Net investment income is floored at zero, so large expenses cannot make it negative.
        Line4952(6) = PositiveOnly(Line4952(16) - Line4952(5))
        '7: FINAL STEP
        Item4952(7) = "7. Disallowed inv interest"
        Line4952(7) = PositiveOnly(Line4952(3) - Line4952(6))
        Item4952(8) = "8. Allowed inv int deduction"
        Line4952(8) = SmallerOf(Line4952(3), Line4952(6))

        Item1040A(9) = "9. Investment interest"
        Line1040A(9) = Line4952(8)
    End Sub

    Sub Comps_4952S_2024()
        '1
        Line4952S(1) = InputValue(78) + InputValue(22)
        '2: CF
        Line4952S(2) = InputValue(88)
        '3: 1 + 2
        Line4952S(3) = InputValue(78) + InputValue(88)
        ''''''''''PART II
        Line4952S(11) = InputValue(21) + InputValue(23) + SumInput(33, 34) + Math.Abs(InputValue(40)) + InputValue(42)
        '4B
        Line4952S(12) = InputValue(24)
        '4c: 4 - 4b
        Line4952S(13) = Line4952S(11) - Line4952S(12)
        '4d: lt gain div
        Line4952S(14) = InputValue(28)

        '4e: LOSS CF
        Line4952S(15) = SmallerOf(Line4952S(14), Line1040D(13))

        '4f: 4d-4e
        Line4952S(16) = Line4952S(14) - Line4952S(15)
        '4h: TOT INVST INCOME
        Line4952S(16) = Line4952S(13) + Line4952S(16)

        '5
        Line4952S(5) = InputValue(85)
        '6
        Line4952S(6) = PositiveOnly(Line4952S(16) - Line4952S(5))
        ' The disallowed amount is floored at zero.
        Line4952S(7) = PositiveOnly(Line4952S(3) - Line4952S(6))

        ' The allowed amount stays in Line4952S(8), and no Schedule A line is set from it.
        Line4952S(8) = SmallerOf(Line4952S(3), Line4952S(6))

    End Sub

#End Region
#End Region


#Region "Section 199 DED - Passthrough ENTITY"
    ''' <summary>
    ''' Computes the simplified QBI deduction: 20% of business income plus 20% of REIT and PTP
    ''' income, capped at 20% of taxable income net of capital gain. The work is handed to
    ''' Comps_8995A_2024 instead when taxable income before the deduction, or the combined business
    ''' inputs, exceed QBIthresholdStart. The result is left in Line8995(15).
    ''' </summary>
    Sub Comps_8995_2024()
        ' Line1040(12) must already hold the deduction from Comps_1040A_2024. Otherwise taxable
        ' income is overstated and the form choice can flip.
        If Line1040(11) - Line1040(12) > QBIthresholdStart Then
            ' The routine returns right after the long form. Line8995 stays as Comps_8995A_2024
            ' leaves it after its ReDim.
            Comps_8995A_2024()
            Exit Sub
        End If

        Dim QBI As Double
        ' All five inputs are added as they are, so a negative input lowers the total.
        ' Comps_8995A_2024 counts only the positive ones.
        QBI = InputValue(12) + InputValue(13) + InputValue(17) + InputValue(18) + InputValue(41)
        ' Combined QBI alone above the threshold start also forces the full 8995-A computation.
        If QBI > QBIthresholdStart Then
            Comps_8995A_2024()
            Exit Sub
        End If



        '2
        Item8995(2) = " 2. Qualified Business income"
        Line8995(2) = QBI

        '3
        Item8995(3) = " 3. QB net loss carryover"
        Line8995(3) = 0

        '4
        Item8995(4) = " 4. Total QB income"
        Line8995(4) = Line8995(2) - Line8995(3)

        '5
        Item8995(5) = " 5. QB income component"
        Line8995(5) = Line8995(4) * 0.2

        '6
        Item8995(8) = " 6. Total REIT & PTP income"
        Line8995(8) = InputValue(53) + InputValue(54)

        '9
        Item8995(9) = " 9. REIT & PTP component"
        Line8995(9) = PositiveOnly(Line8995(8) * 0.2)
        '10
        Item8995(10) = "10. QB ded before limitations"
        Line8995(10) = Line8995(5) + Line8995(9)

        '11
        Item8995(11) = "11. Taxable inc before QB ded"
        ' This is the same quantity the first threshold test used.
        Line8995(11) = Line1040(11) - Line1040(12)

        '12
        Item8995(12) = "12. Net capital gain"
        ' Net capital gain is Line1040(82) plus the positive part of Line1040(7). A capital loss
        ' on Line1040(7) counts as zero.
        Line8995(12) = Line1040(82) + PositiveOnly(Line1040(7))

        '13
        Item8995(13) = "13. Subtract 12 from 11"
        Line8995(13) = PositiveOnly(Line8995(11) - Line8995(12))

        '14
        Item8995(14) = "14. Income limitation (20%)"
        ' Example: taxable income 80000 less net capital gain 10000 gives 70000, capping the
        ' deduction at 14000.
        Line8995(14) = Line8995(13) * 0.2

        '15
        Item8995(15) = "15. QBI deduction"
        Line8995(15) = SmallerOf(Line8995(10), Line8995(14))


    End Sub
    ''' <summary>
    ''' Computes the long-form QBI deduction with up to five entities. Each positive business input
    ''' takes a slot and a 0/1 flag. Each entity gets 20% of its QBI. Above QBIthresholdStart, wage
    ''' and property limits apply, and flag-1 entities are phased down. The components are summed,
    ''' REIT and PTP income is added, and the total is capped by taxable income. It reads
    ''' TempTaxableIncome, which must be set before the call.
    ''' </summary>
    Sub Comps_8995A_2024()
        ' ReDim without Preserve zeroes every simplified-form line, so a previous Comps_8995_2024
        ' run leaves nothing behind.
        ReDim Line8995(20)
        ' All of these are Integer. A QBIInput slot of 0 means free. Slot 0 is never filled, so the
        ' arrays are used from index 1.
        Dim i, Entity, QBIInput(6), W2WagesInput(6), BasisInput(6) As Integer
        ' Both are reset for each entity in the first loop, and Phase_Percentage is set again in
        ' the phase-in loop.
        Dim Phase_Percentage, PercentPhase As Double

        ' Entities(0) counts the positive QBI inputs, and Entities(1..n) holds a 0/1 flag per
        ' entity. QBIInput gets its next free slot in the same pass, so QBIInput(i), W2WagesInput(i) and
        ' BasisInput(i) always belong to Entities(i), in input order 12, 13, 17, 18, 41.
        Entities(0) = 0

        ' Inputs 12 and 17 get flag 1, and inputs 13, 18 and 41 get flag 0. The flag chooses which
        ' phase-in branch is taken for that entity below.
        If InputValue(12) > 0 Then
            Entities(0) = Entities(0) + 1
            Entities(Entities(0)) = 1
            ' Slots fill in order, so with k entities already counted the first free slot is k +
            ' 1, the same index as Entities(0).
            For i = 1 To 5
                If QBIInput(i) = 0 Then
                    QBIInput(i) = 12
                    BasisInput(i) = 45
                    W2WagesInput(i) = 46
                    Exit For
                End If
            Next
        End If

        If InputValue(13) > 0 Then
            Entities(0) = Entities(0) + 1
            Entities(Entities(0)) = 0
            For i = 1 To 5
                If QBIInput(i) = 0 Then
                    QBIInput(i) = 13
                    BasisInput(i) = 47
                    W2WagesInput(i) = 48
                    Exit For
                End If
            Next
        End If

        If InputValue(17) > 0 Then
            Entities(0) = Entities(0) + 1
            Entities(Entities(0)) = 1
            For i = 1 To 5
                If QBIInput(i) = 0 Then
                    QBIInput(i) = 17
                    BasisInput(i) = 49
                    W2WagesInput(i) = 50
                    Exit For
                End If
            Next
        End If

        If InputValue(18) > 0 Then
            Entities(0) = Entities(0) + 1
            Entities(Entities(0)) = 0
            For i = 1 To 5
                If QBIInput(i) = 0 Then
                    QBIInput(i) = 18
                    BasisInput(i) = 51
                    W2WagesInput(i) = 52
                    Exit For
                End If
            Next
        End If

        ' Input 41 gets no basis or W-2 index, so its BasisInput and W2WagesInput stay 0.
        If InputValue(41) > 0 Then
            Entities(0) = Entities(0) + 1
            Entities(Entities(0)) = 0
            For i = 1 To 5
                If QBIInput(i) = 0 Then
                    QBIInput(i) = 41
                    Exit For
                End If
            Next
        End If

        Item8995A(2) = "2. QBI trade, business, aggrgtn"
        Line8995A(2, 1) = InputValue(QBIInput(1))
        Line8995A(2, 2) = InputValue(QBIInput(2))
        Line8995A(2, 3) = InputValue(QBIInput(3))
        Line8995A(2, 4) = InputValue(QBIInput(4))
        Line8995A(2, 5) = InputValue(QBIInput(5))
        '3
        Item8995A(3) = "3. 20% of line 2"
        Item8995A(13) = "13. QBI deduction for Entity"
        For Entity = 1 To Entities(0)
            ' This is 20% of each entity's QBI, before any phase-in.
            Line8995A(3, Entity) = Line8995A(2, Entity) * 0.2
            Phase_Percentage = 0
            PercentPhase = 0
            If TempTaxableIncome > QBIthresholdStart Then
                If TempTaxableIncome - QBIthresholdStart <= QBIthresholdEnd - QBIthresholdStart Then

                    If Entities(Entity) = 0 Then
                        Phase_Percentage = 1
                    Else
                        ' QBIthresholdEnd must exceed QBIthresholdStart, or this Double division
                        ' yields Infinity or NaN.
                        PercentPhase = (TempTaxableIncome - QBIthresholdStart) / (QBIthresholdEnd - QBIthresholdStart)

                        Phase_Percentage = 1 - PercentPhase
                        Line8995A(3, Entity) = Line8995A(3, Entity) * Phase_Percentage
                        Line8995A(2, Entity) = Line8995A(2, Entity) * Phase_Percentage
                        Item8995A(2) = "2. QBI with phase-in adj"
                    End If
                End If
            End If

        Next

        For Entity = 1 To Entities(0)
            If TempTaxableIncome <= QBIthresholdStart Then Line8995A(13, Entity) = Line8995A(3, Entity)
        Next

        '4
        Item8995A(4) = "4. Allocable W-2 wages"
        If TempTaxableIncome > QBIthresholdStart Then
            ' Only slots 1 to 4 are read here. Line8995A(4, 5) is not assigned, and neither is
            ' Line8995A(7, 5) below.
            Line8995A(4, 1) = InputValue(W2WagesInput(1))
            Line8995A(4, 2) = InputValue(W2WagesInput(2))
            Line8995A(4, 3) = InputValue(W2WagesInput(3))
            Line8995A(4, 4) = InputValue(W2WagesInput(4))

            '5
            Item8995A(5) = "5. Multiply line 4 by 50%"
            '6
            Item8995A(6) = "6. Multiply line 4 by 25%"
            For Entity = 1 To Entities(0)
                ' An entity whose QBI is zero after phase-in gets no wage allowance.
                If Line8995A(2, Entity) = 0 Then
                    Line8995A(4, Entity) = 0
                End If
                Line8995A(5, Entity) = Line8995A(4, Entity) * 0.5
                Line8995A(6, Entity) = Line8995A(4, Entity) * 0.25
            Next
            '7
            Item8995A(7) = "7. Basis of qualified property"
            Line8995A(7, 1) = InputValue(BasisInput(1))
            Line8995A(7, 2) = InputValue(BasisInput(2))
            Line8995A(7, 3) = InputValue(BasisInput(3))
            Line8995A(7, 4) = InputValue(BasisInput(4))

            '8
            Item8995A(8) = "8. Multiply line 4 by 2.5%"
            For Entity = 1 To Entities(0)
                Line8995A(8, Entity) = Line8995A(7, Entity) * 0.025
            Next
            '9
            Item8995A(9) = "9. Add lines 6 & 8"
            For Entity = 1 To Entities(0)
                Line8995A(9, Entity) = Line8995A(6, Entity) + Line8995A(8, Entity)
            Next
            '10
            Item8995A(10) = "10. Greater of line 5 & 8"
            For Entity = 1 To Entities(0)
                Line8995A(10, Entity) = LargerOf(Line8995A(5, Entity), Line8995A(9, Entity))
            Next
            '11
            Item8995A(11) = "11. Smaller of line 3 & 10"
            For Entity = 1 To Entities(0)
                ' The wage and property amount can only lower the 20% figure.
                Line8995A(11, Entity) = SmallerOf(Line8995A(3, Entity), Line8995A(10, Entity))

            Next

            If TempTaxableIncome > QBIthresholdStart And TempTaxableIncome <= QBIthresholdEnd Then
                Item8995A(17) = "17. Amounts from line 3"
                Item8995A(18) = "18. Amounts from line 10"
                Item8995A(19) = "19. Line 17 - line 18"
                For Entity = 1 To Entities(0)
                    If Entities(Entity) = 0 Then
                        Line8995A(17, Entity) = Line8995A(3, Entity)
                        Line8995A(18, Entity) = Line8995A(10, Entity)
                        Line8995A(19, Entity) = Line8995A(17, Entity) - Line8995A(18, Entity)
                    End If
                Next

                Item8995A(20) = "20. Taxable inc before QBD"
                Line8995A(20, 0) = TempTaxableIncome
                Item8995A(21) = "21. Threshold"
                Line8995A(21, 0) = QBIthresholdStart
                Item8995A(22) = "22. Subtract 21 from 20"
                Line8995A(22, 0) = Line8995A(20, 0) - QBIthresholdStart
                Item8995A(23) = "23. Phase-in range"
                Line8995A(23, 0) = QBIthresholdEnd - QBIthresholdStart
                Item8995A(24) = "24. Phase-in percentage"
                ' The fraction of the range already crossed. An excess of 20000 over a range of
                ' 50000 gives 0.4.
                Line8995A(24, 0) = (Line8995A(22, 0)) / (Line8995A(23, 0))
                Item8995A(25) = "25. Phase-in reduction"
                Item8995A(26) = "26. QBI after phase-in"
                Item8995A(12) = "12. Phased-in reduction"
                For Entity = 1 To Entities(0)
                    Line8995A(25, Entity) = Line8995A(19, Entity) * Line8995A(24, 0)
                    Line8995A(26, Entity) = Line8995A(17, Entity) - Line8995A(25, Entity)
                    Line8995A(12, Entity) = Line8995A(26, Entity)
                    If Entities(Entity) = 0 Then
                        Phase_Percentage = 1
                    Else
                        Phase_Percentage = 1 - Line8995A(24, 0)
                        Line8995A(25, Entity) = Line8995A(2, Entity) * Line8995A(24, 0)
                        Line8995A(26, Entity) = Line8995A(3, Entity) * Phase_Percentage

                        Line8995A(12, Entity) = Line8995A(26, Entity)
                    End If
                Next
                ' The fraction becomes a percentage, 0.4 to 40, after its last use in the
                ' arithmetic. Any later read of this cell sees the percent.
                Line8995A(24, 0) = Line8995A(24, 0) * 100

            End If
            For Entity = 1 To Entities(0)
                ' The entity's deduction is the larger of the fully limited amount and the
                ' phased-in amount.
                Line8995A(13, Entity) = LargerOf(Line8995A(11, Entity), Line8995A(12, Entity))
            Next
        End If
        '15
        Item8995A(15) = "15. QBI component for Entity"
        For Entity = 1 To Entities(0)
            Line8995A(15, Entity) = Line8995A(13, Entity) - Line8995A(14, Entity)
        Next

        Item8995A(16) = "16. Total QBI component"
        For Entity = 1 To Entities(0)
            ' This accumulates into Line8995A(16, 0). The array is Shared and not ReDim'd here, so
            ' that cell must be zero on entry.
            Line8995A(16, 0) = Line8995A(16, 0) + Line8995A(15, Entity)
        Next
        '27
        Item8995A(27) = "27. Sum of QBI components"
        Line8995A(27, 0) = Line8995A(16, 0)

        '28
        Item8995A(28) = "28. Qual REIT & PTP income"
        ' These are the same REIT and PTP inputs the simplified form uses.
        Line8995A(28, 0) = InputValue(53) + InputValue(54)

        '30
        Item8995A(30) = "30. Total REIT & PTP income"
        Line8995A(30, 0) = Line8995A(28, 0) - Line8995A(29, 0)

        '31
        Item8995A(31) = "31. REIT & PTP component"
        Line8995A(31, 0) = Line8995A(30, 0) * 0.2

        '32
        Item8995A(32) = "32. QBID before income limitation"
        Line8995A(32, 0) = Line8995A(27, 0) + Line8995A(31, 0)

        '33
        Item8995A(33) = "33. Taxable inc before QBID"
        Line8995A(33, 0) = TempTaxableIncome


        '34
        Item8995A(34) = "34. Net capital gain"
        Line8995A(34, 0) = PositiveOnly(Line1040(7)) + Line1040(82)


        '35
        Item8995A(35) = "35. Subtract 34 from 33"
        ' Income after removing capital gain is floored at zero, so the income limit cannot go
        ' negative.
        Line8995A(35, 0) = PositiveOnly(Line8995A(33, 0) - Line8995A(34, 0))


        '36
        Item8995A(36) = "36. Income limitation"
        Line8995A(36, 0) = Line8995A(35, 0) * 0.2

        '37
        Item8995A(37) = "37. QBID before DPAD"
        ' The QBI and REIT total is capped at 20% of income net of capital gain.
        Line8995A(37, 0) = SmallerOf(Line8995A(32, 0), Line8995A(36, 0))

        '39
        Item8995A(39) = "39. Total QBI Deduction"
        Line8995A(39, 0) = Line8995A(37, 0) + Line8995A(38, 0)
    End Sub

#End Region
#Region "QUALIFIED DIVIDEND/CAPITAL GAIN TAX WORKSHEET"
    ''' <summary>
    ''' Taxes qualified dividends and capital gain at 0%, 15% and 20% by filling the worksheet
    ''' ranges. It compares that result with regular tax on all taxable income and keeps the
    ''' smaller. It reads Line1040(15), Line1040(82), Line1040(7) and Line1040D(15) and (16), which
    ''' must already be computed. It writes Line1040(90), Line1040(16), TaxCompUsing and
    ''' Item1040(0). It may also change MainBracket and TextBracket.
    ''' </summary>
    Sub Comps_QDCG_2024()

        ' With SumInput(24, 26) at zero, the worksheet is skipped and Line1040(16) and (90) keep
        ' whatever was set elsewhere.
        If SumInput(24, 26) = 0 Then Exit Sub

        '1:
        LineQDCGTWorksheet(1) = Line1040(15)
        ItemQDCGTWorksheet(1) = " 1.  Taxable income"

        '2:
        LineQDCGTWorksheet(2) = Line1040(82)
        ItemQDCGTWorksheet(2) = " 2.  Qualified dividends"

        If Line1040(7) <> 0 Then

            '3
            LineQDCGTWorksheet(3) = PositiveOnly(SmallerOf(Line1040D(15), Line1040D(16)))
            If Line1040D(15) = 0 Or Line1040D(16) = 0 Then LineQDCGTWorksheet(3) = 0

        Else
            LineQDCGTWorksheet(3) = 0
        End If
        ItemQDCGTWorksheet(3) = " 3.  Smaller:LTCG/NCG/L13"

        '4
        ItemQDCGTWorksheet(4) = " 4.  Line 2 + Line 3"
        LineQDCGTWorksheet(4) = LineQDCGTWorksheet(2) + LineQDCGTWorksheet(3)

        '5: MAIN STEP
        ItemQDCGTWorksheet(5) = " 5.  Line 1 - Line 4"
        LineQDCGTWorksheet(5) = PositiveOnly(LineQDCGTWorksheet(1) - LineQDCGTWorksheet(4))

        '6: BASED ON FILING STATUS
        ItemQDCGTWorksheet(6) = " 6.  Based on Filing status"
        ' The five amounts follow the argument order of BaseOnFilingStatus. Keep them in the same
        ' order as the other calls.
        LineQDCGTWorksheet(6) = BaseOnFilingStatus(47025, 94050, 47025, 63000, 94050)

        '7: SMALLER OF 1 OR 6
        LineQDCGTWorksheet(7) = SmallerOf(LineQDCGTWorksheet(1), LineQDCGTWorksheet(6))

        '8;
        ItemQDCGTWorksheet(8) = " 8.  Smaller: Line 5 or 7"
        LineQDCGTWorksheet(8) = SmallerOf(LineQDCGTWorksheet(5), LineQDCGTWorksheet(7))

        '9; TO SEE WHAT %
        ItemQDCGTWorksheet(9) = " 9.  Line 7 - line 8 (0%)"
        LineQDCGTWorksheet(9) = LineQDCGTWorksheet(7) - LineQDCGTWorksheet(8)

        '10;
        ItemQDCGTWorksheet(10) = "10.  Smaller: Line 1 or 4"
        LineQDCGTWorksheet(10) = SmallerOf(LineQDCGTWorksheet(1), LineQDCGTWorksheet(4))

        '11: THIS IS THE BREAK TO THE ALT TAX RATE
        ItemQDCGTWorksheet(11) = "11.  Amount from line 9"
        LineQDCGTWorksheet(11) = LineQDCGTWorksheet(9)


        '12:
        ItemQDCGTWorksheet(12) = "12.  Line 10 - line 11"
        LineQDCGTWorksheet(12) = LineQDCGTWorksheet(10) - LineQDCGTWorksheet(11)

        '13;
        ItemQDCGTWorksheet(13) = "13.  Based on Filing status"
        LineQDCGTWorksheet(13) = BaseOnFilingStatus(518900, 583750, 291850, 551350, 583750)

        '14: Smaller of 1 or 13, the main way we get the amount at the lower of 15%
        ItemQDCGTWorksheet(14) = "14.  Smaller: Line 1, 13"
        LineQDCGTWorksheet(14) = SmallerOf(LineQDCGTWorksheet(1), LineQDCGTWorksheet(13))

        '15
        ItemQDCGTWorksheet(15) = "15.  Add lines 5 & 9"
        LineQDCGTWorksheet(15) = LineQDCGTWorksheet(5) + LineQDCGTWorksheet(9)

        '16:
        ItemQDCGTWorksheet(16) = "16.  Line 14 - line 15"
        LineQDCGTWorksheet(16) = PositiveOnly(LineQDCGTWorksheet(14) - LineQDCGTWorksheet(15))

        '17;
        ItemQDCGTWorksheet(17) = "17.  Smaller: Line 12 & 16"
        LineQDCGTWorksheet(17) = SmallerOf(LineQDCGTWorksheet(12), LineQDCGTWorksheet(16))


        '18
        ItemQDCGTWorksheet(18) = "18.  15% of line 17"
        ' In the example, 12975 at 15% gives 1946.25.
        LineQDCGTWorksheet(18) = LineQDCGTWorksheet(17) * 0.15

        '19
        ItemQDCGTWorksheet(19) = "19.  Add lines 9 & 17"
        ' In the example, 17025 plus 12975 gives 30000.
        LineQDCGTWorksheet(19) = LineQDCGTWorksheet(9) + LineQDCGTWorksheet(17)

        '20:
        ItemQDCGTWorksheet(20) = "20.  Line 10 - line 19"
        LineQDCGTWorksheet(20) = LineQDCGTWorksheet(10) - LineQDCGTWorksheet(19)

        '21
        ItemQDCGTWorksheet(21) = "21.  20% of line 20"
        LineQDCGTWorksheet(21) = LineQDCGTWorksheet(20) * 0.2

        '22
        ItemQDCGTWorksheet(22) = "22.  Tax on line 5"
        LineQDCGTWorksheet(22) = FedTax(LineQDCGTWorksheet(5))

        Dim TempBracket As Double

        TempBracket = TaxRate(Bracket)



        '23
        ItemQDCGTWorksheet(23) = "23.  Add lines 18, 21 & 22"
        LineQDCGTWorksheet(23) = LineQDCGTWorksheet(18) + LineQDCGTWorksheet(21) + LineQDCGTWorksheet(22)

        '24
        ItemQDCGTWorksheet(24) = "24.  Tax on line 1"
        LineQDCGTWorksheet(24) = FedTax(LineQDCGTWorksheet(1))


        '25
        ItemQDCGTWorksheet(25) = "25.  Tax on all taxable inc"
        ' The worksheet result is used only when it beats regular tax on all taxable income.
        LineQDCGTWorksheet(25) = SmallerOf(LineQDCGTWorksheet(23), LineQDCGTWorksheet(24))

        ' Line1040(90) and Line1040(16) both receive the same worksheet result.
        Line1040(90) = LineQDCGTWorksheet(25)
        Line1040(16) = LineQDCGTWorksheet(25)

        ' Assignment replaces any earlier TaxCompUsing text rather than appending.
        TaxCompUsing = "QDCG WORKSHEET USED" & vbLf
        ' This marker records that the worksheet produced the tax.
        Item1040(0) = "QDCGW"
        ' Str puts a leading space before a positive number.
        If LineQDCGTWorksheet(23) < LineQDCGTWorksheet(24) Then MainBracket = TempBracket : TextBracket.Text = Str(MainBracket) + "% Bracket"

    End Sub

#End Region
End Class
