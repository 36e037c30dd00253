' Computes the schedule figures for one tax year: each routine fills a pair of parallel form-level
' arrays, Item arrays for display labels and Line arrays for values. The values come from
' InputValue entries and from results of other forms' routines, so callers must respect an order.
' Schedule D must precede Form 4952, which reads Line1040D(13). The SE tax arrays must precede
' Schedules 1 and 2. Schedule A writes Line1040(12), which the QBI routine reads, and the Social
' Security worksheet reads the Schedule 1 adjustments total. Several totals are built by adding
' onto the slot's existing value, so the arrays must be zeroed before a fresh run.
Imports System.Math

Partial Public Class TaxMode
    Inherits System.Windows.Forms.Form


#Region "Calculate Liability Section"

#Region "Declare Comp Arrays"

#End Region


#End Region

#Region " PREPARE FOR CALCULATIONS "

    ''' <summary>
    ''' Sends a click on the tax-year label into the settings screen: it clears the message panel,
    ''' raises InSettings and then runs the settings button's handler with Nothing for both sender
    ''' and event args.
    ''' </summary>
    Private Sub lblTaxYear_Click(sender As Object, e As EventArgs) Handles lblTaxYear.Click

        pnlMessage.Visible = False

        ' The flag is raised before the handler call so that handler already sees the form in
        ' settings mode; the handler must accept null sender and event args.
        InSettings = True

        btnSettings_ClickButtonArea(Nothing, Nothing)
    End Sub


#End Region

#Region "SETTINGS"

#End Region


#Region "Form Skeleton options"

#End Region '---------- Menu Strip 


    Private Sub TextTotFedTax0_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles TextTotFedTax0.TextChanged
    End Sub

    Private Sub TextAMT0_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles TextAMT0.TextChanged
    End Sub

    Private Sub TextLumpsum0_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles TextLumpsum0.TextChanged
    End Sub

    Private Sub btnSettingsOK_ClickButtonArea(ByVal Sender As Object, ByVal e As MouseEventArgs) Handles btnSettingsOK.ClickButtonArea

    End Sub


    Private Sub btnOptions_ClickButtonArea(ByVal Sender As Object, ByVal e As MouseEventArgs) Handles btnOptions.ClickButtonArea
    End Sub

    Private Sub btnAboutTaxMode_ClickButtonArea(ByVal Sender As Object, ByVal e As MouseEventArgs) Handles btnAboutTaxMode.ClickButtonArea
    End Sub

    Sub Comps_1040S1_Additions_2026()
        'Additional Income Schedule (1040 Sch. 1, Part I)

        Item1040S1(1) = "1. Txbl refunds, credits & SALT offset"
        Line1040S1(1) = InputValue(39)

        Item1040S1(2) = "2. Alimony received"
        Line1040S1(2) = InputValue(38)

        Item1040S1(3) = "3. Business income"
        ' Business income joins input ranges 12 to 14 and 17 to 19 through SumInput.
        Line1040S1(3) = SumInput(12, 14) + SumInput(17, 19)

        Item1040S1(4) = "4. Other Gain or loss"

        Item1040S1(5) = "5. Rent,royalty,ptshp,SubS"
        Line1040S1(5) = InputValue(34) + InputValue(40) + InputValue(41)

        Item1040S1(6) = "6. Farm income/loss"
        Line1040S1(6) = InputValue(35)

        Item1040S1(7) = "7. Unemployment comp"
        Line1040S1(7) = InputValue(36)

        Item1040S1(8) = "8. Other income"
        Line1040S1(8) = InputValue(15) + InputValue(20) + InputValue(42) + InputValue(43) + InputValue(44)

        Item1040S1(30) = "8d. " & InputItem(15)
        Line1040S1(30) = InputValue(15)

        Item1040S1(31) = "8d. " & InputItem(20)
        Line1040S1(31) = InputValue(20)

        Item1040S1(32) = "8z. " & InputItem(42)
        Line1040S1(32) = InputValue(42)
        Item1040S1(33) = "8z. " & InputItem(44)
        Line1040S1(33) = InputValue(44)
        Item1040S1(34) = "8z. " & InputItem(43)
        Line1040S1(34) = InputValue(43)

        Item1040S1(9) = "9. Total Other income"
        Line1040S1(9) = InputValue(15) + InputValue(20) + InputValue(42) + InputValue(43) + InputValue(44)

        Item1040S1(10) = "10. Combined Additional inc"
        For i As Integer = 1 To 7
            Line1040S1(10) = Line1040S1(10) + Line1040S1(i)
        Next
        Line1040S1(10) = Line1040S1(10) + Line1040S1(9)
    End Sub

    Sub Comps_1040S1_Adjustments_2026()

        Item1040S1(11) = "11. Educator expenses"
        Line1040S1(11) = InputValue(61)

        Item1040S1(12) = "12. Business expenses"
        Line1040S1(12) = InputValue(62)

        Item1040S1(13) = "13. Health savings accounts"
        Line1040S1(13) = InputValue(63)

        Item1040S1(14) = "14. Moving expenses"
        Line1040S1(14) = InputValue(64)

        Item1040S1(15) = "15. Self-emp tax deduction"
        Line1040S1(15) = Line1040SET(13) + Line1040SES(13)

        Item1040S1(16) = "16. SEP, SIMPLE plans "
        Line1040S1(16) = InputValue(55)

        Item1040S1(17) = "17. SE health insurance"
        Line1040S1(17) = InputValue(56)

        Item1040S1(18) = "18. Early wthdrawl penalty"
        Line1040S1(18) = InputValue(57)

        Item1040S1(19) = "19. Alimony paid"
        Line1040S1(19) = InputValue(58)

        Item1040S1(20) = "20. IRA deduction"
        Line1040S1(20) = InputValue(59)

        Item1040S1(21) = "21. Student loan int"
        Comps_StudentLoanDeduction_2026()
        Line1040S1(21) = LineStudentLoan(9)

        Item1040S1(26) = "26. Total income adjustments"
        ' Accumulates slots 11 through 24 onto slot 26's existing value, so slot 26 must start at
        ' zero.
        For i As Integer = 11 To 24
            Line1040S1(26) = Line1040S1(26) + Line1040S1(i)
        Next
    End Sub

    ''' <summary>
    ''' Builds Schedule 2 from results of the AMT (6251), 8959 and 8960 arrays, the SE tax arrays
    ''' and direct inputs.
    ''' </summary>
    Sub Comps_1040S2_2026()

        Item1040S2(1) = " 1. Alternative Minimum Tax"
        Line1040S2(1) = Line6251(11)

        Item1040S2(3) = " 3. Additional Taxes"
        Line1040S2(3) = Line1040S2(1) + Line1040S2(2)

        Item1040S2(4) = " 4. Self-employment Tax"
        Line1040S2(4) = Line1040SET(12) + Line1040SES(12)

        Item1040S2(5) = " 5. Unreported SS & Medicare Tax"
        Line1040S2(5) = InputValue(110) + InputValue(111)

        Item1040S2(7) = " 7. Uncollected/Unreported ss+Medicare"
        Line1040S2(7) = Line1040S2(5) + Line1040S2(6)

        Item1040S2(8) = " 8. IRA & tax-favored accounts"
        Line1040S2(8) = InputValue(112) + InputValue(113)

        Item1040S2(9) = " 9. Household emp tax"
        Line1040S2(9) = InputValue(115)

        Item1040S2(10) = " 10. Repay 1st-time home credit"
        Line1040S2(10) = InputValue(116)

        Item1040S2(11) = " 11. Add'l Medicare Taxes (8959)"
        Line1040S2(11) = Line8959(18)

        Item1040S2(12) = " 12. NIIT Tax (8960)"
        Line1040S2(12) = Line8960(17)

        Item1040S2(17) = " 17. Other Taxes"
        Line1040S2(17) = InputValue(114)

        Item1040S2(18) = " 18. Total Additional Taxes"
        Line1040S2(18) = InputValue(114)

        Item1040S2(21) = " 18. Total Other Taxes"
        Line1040S2(21) = Line1040S2(4)
        For i As Integer = 7 To 16
            Line1040S2(21) = Line1040S2(21) + Line1040S2(i)
        Next
        Line1040S2(21) = Line1040S2(21) + Line1040S2(18) + Line1040S2(19)

    End Sub

    ''' <summary>
    ''' Builds Schedule 3: nonrefundable credits in slots 1 to 8, with 6a and 6z kept in slots 21
    ''' and 22, and payments and refundable credits in slots 10 to 15.
    ''' </summary>
    Sub Comps_1040S3_2026()

        Item1040S3(1) = " 1. Foreign tax credit (1116)"
        Line1040S3(1) = InputValue(101)

        Item1040S3(2) = " 2. Child/Day care credit (2441)"
        Line1040S3(2) = InputValue(102)

        Item1040S3(3) = " 3. Education credit (8863)"
        Line1040S3(3) = InputValue(103)

        Item1040S3(4) = " 4. Ret savings credit (8880)"
        Line1040S3(4) = InputValue(104)

        Item1040S3(5) = " 5. Res energy credit (5695)"
        Line1040S3(5) = InputValue(106)

        Item1040S3(21) = " 6a. Business Credit (3800) (5695)"
        Line1040S3(21) = InputValue(107)

        Item1040S3(22) = " 6z. Othr nonrefundable credits"
        Line1040S3(22) = InputValue(108)

        Item1040S3(7) = " 7. Tot other nonrefundable credit"
        Line1040S3(7) = InputValue(107) + InputValue(108)

        Item1040S3(8) = "Nonrefundable Credits"
        ' Adds onto slot 8's existing value, so that slot must be zero before the call.
        For i As Integer = 1 To 7
            Line1040S3(8) = Line1040S3(8) + Line1040S3(i)
        Next

        Item1040S3(10) = " 10. Paid with extension request"
        Line1040S3(10) = InputValue(127)

        Item1040S3(11) = " 11. Excess SS/RRTA withheld"
        Line1040S3(11) = InputValue(128)

        Item1040S3(12) = " 12. Fed fuel tax cr(4136)"
        Line1040S3(12) = InputValue(129)

        Item1040S3(13) = " 13. Other pmt/refudbl crd"
        Line1040S3(13) = InputValue(130)

        Item1040S3(14) = " 14. Other pmt refundable cr"
        Line1040S3(14) = InputValue(130)

        Item1040S3(15) = " 15. Total pmt refundable cr"
        For i As Integer = 9 To 13
            Line1040S3(15) = Line1040S3(15) + Line1040S3(i)
        Next

    End Sub

    Sub Comps_1040D_2026()

        'capital gain or loss on investment property
        Item1040D(1) = "1. Short term cap gain/loss"
        Line1040D(1) = InputValue(25)     'input item 25

        '    short term loss carryover
        Item1040D(6) = "6. ST loss carryover"
        ' Abs makes the carryover count as a loss whether it was entered positive or negative.
        Line1040D(6) = Abs(InputValue(29))  'input item 29

        '    net total of this year and carryover
        Item1040D(7) = "7. Net ST gain/loss"
        Line1040D(7) = InputValue(25) - Line1040D(6)

        '---LONG TERM

        Item1040D(8) = "8. Long term cap gain/loss"
        Line1040D(8) = InputValue(26)

        Item1040D(14) = "14. Net LT loss carryover"
        Line1040D(14) = Abs(InputValue(30))
        '15. long term gain/loss net of carryover
        Item1040D(15) = "15. Net LT gain/loss"
        Line1040D(15) = InputValue(26) - Line1040D(14)

        Item1040D(16) = "16. Combine 7 and 15"
        Line1040D(16) = Line1040D(7) + Line1040D(15)

        '17... Answer Yes or No
        'if 16 combined is a gain and
        '   line 15 Longterm gains is a GAIN then Yes

        Item1040(13) = "13. Net capital gain"
        '21. loss up to 3000 to the maximum allowed
        'the $1500 or $3000 limitation: for MFS it is 1500
        Item1040D(17) = "17. Are Line 15,16 both gains? NO"
        Item1040D(18) = "18. Line 7 of 28% rate wksht"
        Item1040D(19) = "19. Ln 18 uncaptd 1250 gain"
        Item1040D(20) = "20. Line 20 of 1040D"
        Item1040D(21) = "21. Max loss allowed"

        If InputValue(24) > 0 Then
            Item1040D(22) = "22. Have qualified divs? YES"
        Else
            Item1040D(22) = "22. Have qualified divs? NO"
        End If

        If Line1040D(16) > 0 Then
            Line1040(7) = Line1040D(16)
            If Line1040D(15) > 0 And Line1040D(16) > 0 Then
                Item1040D(17) = "17. Are Line 15 & 16 both gains? YES"
                If Line1040D(18) >= 0 Then
                    Item1040D(0) = "QDCGW"
                Else
                    Item1040D(0) = "1040D worksheet"
                End If
            Else
                Item1040D(17) = "Are Line 15 & 16 both gains? NO"
                If InputValue(24) > 0 Then
                    Item1040D(22) = "22. Have qualified divs? YES"
                    Item1040D(0) = "Qual Div & gain worksheet"
                Else
                    Item1040D(22) = "22. Have qualified divs? NO"
                    Item1040D(0) = ""
                End If
            End If
        ElseIf Line1040D(16) < 0 Then
            If FilingStatus = "Separate" Then
                Line1040(7) = -SmallerOf(Abs(Line1040D(16)), 1500)
                Line1040D(21) = Line1040(7)
            Else
                Line1040(7) = -SmallerOf(Abs(Line1040D(16)), 3000)
                Line1040D(21) = Line1040(7)
            End If
        Else
            Line1040(7) = 0
        End If
    End Sub

    Sub Comps_SocialSecurityTax_2026()

        SSIWorksheetItem(1) = " 1. Social Security income"
        SSIWorksheetLine(1) = InputValue(37)

        SSIWorksheetItem(2) = " 2. Half of Line 1"
        SSIWorksheetLine(2) = SSIWorksheetLine(1) / 2

        SSIWorksheetItem(3) = " 3. Other income"
        ' Accumulates onto slot 3's existing value, so it must start at zero. It adds Line1040
        ' slots 1 to 5 and then 7 and 8, so the Schedule D result in Line1040(7) must already be
        ' set.
        For i As Integer = 1 To 5
            SSIWorksheetLine(3) = SSIWorksheetLine(3) + Line1040(i)
        Next
        SSIWorksheetLine(3) = SSIWorksheetLine(3) + Line1040(7) + Line1040(8)

        SSIWorksheetItem(4) = " 4. Tax-free interest"
        SSIWorksheetLine(4) = InputValue(22)

        SSIWorksheetItem(5) = " 5. Add Lines 2 thru 4"
        SSIWorksheetLine(5) = SSIWorksheetLine(2) + SSIWorksheetLine(3) + SSIWorksheetLine(4)

        SSIWorksheetItem(6) = " 6. Income adjustments"
        SSIWorksheetLine(6) = Line1040S1(26)
        ' When income plus half the benefits does not exceed the adjustments, nothing is taxable.
        ' The 5b label is changed only if there are benefits, so a return without them shows no
        ' note.
        If SSIWorksheetLine(5) <= SSIWorksheetLine(6) Then
            SSIWorksheetItem(7) = "~ 7. Soc Sec not taxable"
            If SSIWorksheetLine(1) > 0 Then
                Item1040(5) = "~ 5b. None taxable"
            End If
            Exit Sub
        End If

        SSIWorksheetItem(7) = " 7. Line 5-line 6"
        SSIWorksheetLine(7) = SSIWorksheetLine(5) - SSIWorksheetLine(6)

        SSIWorksheetItem(8) = " 8. Threshold"
        SSIWorksheetLine(8) = SSIThreshold()

        SSIWorksheetItem(9) = " 9. Line 7 - Line 8"
        SSIWorksheetLine(9) = PositiveOnly(Abs(SSIWorksheetLine(7)) - Abs(SSIWorksheetLine(8)))
        If SSIWorksheetLine(9) = 0 Then
            SSIWorksheetItem(9) = "~ 9. Soc Sec not taxable"
            If SSIWorksheetLine(1) > 0 Then
                Item1040(5) = "~ 5b. None taxable"
            End If
            Exit Sub
        End If

        SSIWorksheetItem(9) = " 9. Line 7-line 8"
        SSIWorksheetLine(9) = SSIWorksheetLine(7) - SSIWorksheetLine(8)

        SSIWorksheetItem(10) = "10. Exclusion"
        SSIWorksheetLine(10) = SSIexclusion()

        SSIWorksheetItem(11) = "11. Line 9-Line 10"
        SSIWorksheetLine(11) = PositiveOnly(SSIWorksheetLine(9) - SSIWorksheetLine(10))

        SSIWorksheetItem(12) = "12. Smaller of 9 or 10"
        SSIWorksheetLine(12) = SmallerOf(SSIWorksheetLine(9), SSIWorksheetLine(10))

        SSIWorksheetItem(13) = "13. Half of Line 12"
        SSIWorksheetLine(13) = SSIWorksheetLine(12) / 2

        SSIWorksheetItem(14) = "14. Smaller of 2 or 13"
        SSIWorksheetLine(14) = SmallerOf(SSIWorksheetLine(2), SSIWorksheetLine(13))

        SSIWorksheetItem(15) = "15. 85% of Line 11"
        SSIWorksheetLine(15) = SSIWorksheetLine(11) * 0.85

        SSIWorksheetItem(16) = "16. Add Lines 14 & 15"
        SSIWorksheetLine(16) = SSIWorksheetLine(14) + SSIWorksheetLine(15)

        SSIWorksheetItem(17) = "17. 85% of Line 1"
        SSIWorksheetLine(17) = SSIWorksheetLine(1) * 0.85

        SSIWorksheetItem(18) = "18. Taxable social security"
        SSIWorksheetLine(18) = SmallerOf(SSIWorksheetLine(16), SSIWorksheetLine(17))

    End Sub

    ''' <summary>
    ''' Computes the deductible student loan interest: the interest is capped at 2500 and then
    ''' reduced in proportion to how far income minus adjustments exceeds STudentLoanPhaseoutBegin.
    ''' </summary>
    Sub Comps_StudentLoanDeduction_2026()

        ' On zero or negative interest it returns before touching any worksheet line, leaving
        ' earlier values in place.
        If InputValue(60) <= 0 Then Exit Sub

        ItemStudentLoan(1) = "1. Qlfd student loan int"
        LineStudentLoan(1) = InputValue(60)

        If LineStudentLoan(1) > 2500 Then LineStudentLoan(1) = 2500
        ItemStudentLoan(2) = "2. Total income"
        LineStudentLoan(2) = Line1040(9)

        ItemStudentLoan(3) = "3. Income adjustments"
        ' Line 26 is summed after this routine, so lines 11 to 20 are added here.
        LineStudentLoan(3) = Line1040S1(11) + Line1040S1(12) + Line1040S1(13) + Line1040S1(14) + Line1040S1(15) _
        + Line1040S1(16) + Line1040S1(17) + Line1040S1(18) + Line1040S1(19) + Line1040S1(20)

        ItemStudentLoan(4) = "4. Line 2 - Line 3"
        LineStudentLoan(4) = LineStudentLoan(2) - LineStudentLoan(3)

        ItemStudentLoan(5) = "5. Amt based on filg status"
        LineStudentLoan(5) = STudentLoanPhaseoutBegin

        If LineStudentLoan(4) <= LineStudentLoan(5) Then
            ItemStudentLoan(9) = "9. Interest deduction"
            LineStudentLoan(9) = LineStudentLoan(1)
            Line1040S1(21) = LineStudentLoan(9)
            Exit Sub
        End If

        ItemStudentLoan(6) = "6. Deductions-threshold"
        LineStudentLoan(6) = LineStudentLoan(4) - LineStudentLoan(5)

        ' The width of the phaseout band depends on filing status through BaseOnFilingStatus.
        Dim divisor As Double = BaseOnFilingStatus(15000, 30000, 15000, 15000, 15000)

        ' Example: income over the start by 6000 with a 15000 divisor gives a ratio of 0.4. On
        ' 2500 of interest, 1000 is removed and 1500 is allowed. Capping the ratio at 1 keeps the
        ' deduction from going below zero.
        LineStudentLoan(7) = LineStudentLoan(6) / divisor
        ItemStudentLoan(7) = "7. Ratio for Line 6"
        If LineStudentLoan(7) > 1 Then LineStudentLoan(7) = 1
        LineStudentLoan(8) = LineStudentLoan(1) * LineStudentLoan(7)
        ItemStudentLoan(8) = "8. Multiply Line 1 by line 7"

        LineStudentLoan(9) = LineStudentLoan(1) - LineStudentLoan(8)
        ItemStudentLoan(9) = "9. Interest deduction"


    End Sub

    ''' <summary>
    ''' Computes Schedule A, including the SALT limit, charity limits, the Form 4952 investment
    ''' interest and the seniors' add-on to the standard deduction. It then stores the larger of
    ''' itemized and standard deductions in Line1040(12), unless itemizing is forced.
    ''' </summary>
    Sub Comps_1040A_2026()

        '		***   Compute Schedule A deduction items
        '		***   Line 1 - 4 Medical deduction:  
        Item1040A(1) = "1. Medical & Dental expense"
        Line1040A(1) = InputValue(71)

        Item1040A(2) = "2. AGI from 1040"
        Line1040A(2) = Line1040(11)

        Item1040A(3) = "3. 7.5% of AGI"
        ' Example: AGI 80000 gives a floor of 6000, so 9000 of medical expenses yields 3000 and
        ' 5000 yields 0.
        Line1040A(3) = Line1040A(2) * 0.075

        Item1040A(4) = "4. Med exp over 7.5%"
        Line1040A(4) = PositiveOnly(Line1040A(1) - Line1040A(3))

        '    Line 5 - SALT Summary
        '        Ln5a - State & local taxes
        Item1040A(31) = "5a. State & Local taxes"
        Line1040A(31) = InputValue(72)   '   income taxes or general sales taxes, whichever is larger

        If InputValue(73) > InputValue(72) Then
            Line1040A(31) = InputValue(73)
            Item1040A(31) = "5a. General sales taxes"
        End If

        '        Ln5b - real estate property taxes
        Item1040A(32) = "5b. Real estate taxes"
        Line1040A(32) = InputValue(74)

        '        Ln5d - total deductible A taxes
        Item1040A(33) = "5d. Total deductible taxes"
        Line1040A(33) = Line1040A(31) + Line1040A(32)

        '    5d1 MAGI limitation adjustment
        Item1040A(34) = "    Gross Deduction limit"
        ' The net limit starts at SALTlimit. It is replaced only when MAGI passes the
        ' filing-status start or end points below.
        Line1040A(34) = SALTlimit

        Item1040A(39) = "   Net SALT Limit"
        Line1040A(39) = Line1040A(34)

        Item1040A(35) = "5d1. MAGI"
        Line1040A(35) = MAGI

        Dim SALTPhaseDownEnd As Double = BaseOnFilingStatus(600000, 600000, 300000, 600000, 600000)
        Dim SALTPhaseDownStart As Double = BaseOnFilingStatus(500000, 500000, 250000, 500000, 500000)

        Item1040A(36) = "   SALT Limit"
        ' Above the end point, the limit is a flat 10000, or 5000 when FilingStatus is "Separate".
        If MAGI > SALTPhaseDownEnd Then
            Line1040A(38) = 10000
            If FilingStatus = "Separate" Then Line1040A(38) = 5000
            Item1040A(39) = "   Net SALT Limit"
            Line1040A(39) = Line1040A(38)
        ElseIf MAGI > SALTPhaseDownStart Then
            Item1040A(37) = "   SALT Excess"
            ' Between the two points, the limit drops by 30% of the excess. Example: MAGI 40000
            ' over the start gives a reduction of 12000, so the net limit is SALTlimit minus
            ' 12000.
            Line1040A(37) = MAGI - SALTPhaseDownStart

            Item1040A(38) = "   SALT Reduction"
            Line1040A(38) = (MAGI - SALTPhaseDownStart) * 0.3

            Item1040A(39) = "   Net SALT Limit"
            Line1040A(39) = Line1040A(34) - ((MAGI - SALTPhaseDownStart) * 0.3)
        End If

        '    Ln 5e - total of limited taxes
        Item1040A(40) = "5e. Deductible amount"
        ' The deductible SALT is the smaller of the taxes paid and the net limit.
        Line1040A(40) = SmallerOf(Line1040A(33), Line1040A(39))

        '        Ln6 - other taxes
        Item1040A(6) = "6. Other taxes"
        Line1040A(6) = InputValue(75)

        '        Ln7 - Total taxes deductible
        Item1040A(7) = "7. Sum 5e and 6"
        Line1040A(7) = Line1040A(40) + Line1040A(6)

        '    Lines 8 & 9 Interest Summary
        '        Ln 8 home mortgage interest
        Item1040A(41) = "8a. Home mortgage int (1098)"
        Line1040A(41) = InputValue(76)

        Item1040A(42) = "8b. Add'i home mortgage int"
        Line1040A(42) = InputValue(77)

        Item1040A(8) = "8e. Total mortgage interest"
        Line1040A(8) = Line1040A(41) + Line1040A(42)

        '    Line 9 INVESTMENT INTEREST from form 4952
        Comps_4952_2026()

        Item1040A(9) = "9. Investment interest exp"

        Item1040A(10) = "10. Deductible int amount"
        Line1040A(10) = Line1040A(8) + Line1040A(9)

        '    Lines 11-14
        '        CASH GIFTS  -  three types available
        '        Ln 11 - Cash Gift input item 79
        Item1040A(11) = "11. Cash gifts over $250"

        '        Ln12 - non cash gift input item 80
        Item1040A(12) = "12. Non cash gifts > $250"

        '        Ln13 carryover from last year input item 81
        Item1040A(13) = "13. Carryover amountr"

        '        CASH CHARITY - 60% of AGI

        CharityItem(1) = "a. Donation amount"
        ' Every gift entered, of any size, enters the limit chain.
        If InputValue(79) > 0 Then CharityValue(1) = InputValue(79)

        CharityItem(2) = "b. 60% of AGI"
        CharityValue(2) = AGI * 0.6

        ' The three gift categories share one budget of 60% of AGI. Cash uses it first, then
        ' non-cash within 30% of AGI, then the 20% category from whatever remains.
        CharityItem(3) = "c. Smaller of Line a & b"
        CharityValue(3) = SmallerOf(CharityValue(1), CharityValue(2))

        CharityItem(4) = "d. Cash gift deduction"
        CharityValue(4) = CharityValue(3)

        '        NON CASH CHARITY
        '        LIMITED To 30% of AGI

        CharityItem(5) = "e. Donation amount"
        If InputValue(80) > 0 Then CharityValue(5) = InputValue(80)

        CharityItem(6) = " 30% of AGI"
        CharityValue(6) = AGI * 0.3

        CharityItem(7) = "g. Remaining limit: b-c"
        CharityValue(7) = CharityValue(2) - CharityValue(3)

        CharityItem(8) = "h. Smaller of Line f & g"
        CharityValue(8) = SmallerOf(CharityValue(6), CharityValue(7))

        CharityItem(9) = "i. Non cash gift deduction"
        ' Example: AGI 100000 and 50000 cash leave 10000 of the 60000 budget. Of 20000 of non-cash
        ' gifts, 10000 is allowed, the smaller of the 30000 limit and that 10000.
        CharityValue(9) = SmallerOf(CharityValue(5), CharityValue(8))

        '        20% of AGI limit

        CharityItem(10) = "j. Donation amount"
        If InputValue(81) > 0 Then CharityValue(10) = InputValue(81)

        CharityItem(11) = "k. 20% of AGI"
        CharityValue(11) = AGI * 0.2

        CharityItem(12) = "l. Remaining limit: b-c-i"
        ' Continuing the example, the remaining room is 60000 - 50000 - 10000 = 0, so none of the
        ' 20% category is allowed.
        CharityValue(12) = CharityValue(2) - CharityValue(3) - CharityValue(9)

        CharityItem(13) = "m. Smaller of Line k & l"
        CharityValue(13) = SmallerOf(CharityValue(11), CharityValue(12))

        CharityItem(14) = "n. Allowed 20% charity"
        CharityValue(14) = SmallerOf(InputValue(81), CharityValue(13))
        ' smaller of contribution amount and limit on this line

        CharityItem(15) = "o. Sum of Lines d,i & n"
        CharityValue(15) = CharityValue(4) + CharityValue(9) + CharityValue(14)

        CharityItem(16) = "p. Sum of conributions"
        CharityValue(16) = InputValue(79) + InputValue(80) + InputValue(81)

        CharityItem(17) = "q. Carryover to year " & TaxYear + 1
        ' The carryover is everything contributed minus everything allowed. In the example, 5000
        ' in the 20% category gives 75000 - 60000 = 15000.
        CharityValue(17) = CharityValue(16) - CharityValue(15)

        '        Ln14 Total charitable contributions deduction
        Item1040A(14) = "14. Allowed charity deductions"
        Line1040A(14) = CharityValue(15)

        '        ln 15 casualty and theft loss over 10% of AGI
        Item1040A(15) = "15. Casualty/Theft loss"
        ' Only the loss above 10% of AGI counts. Example: AGI 50000 and a 7000 loss give 2000,
        ' while a 4000 loss gives 0.
        Line1040A(15) = PositiveOnly(InputValue(82) - AGI * 0.1)

        '        ln 16 other deductions
        Item1040A(16) = "16. Other deductions"
        Line1040A(16) = InputValue(87)

        '        job search and other expenses over 2% of AGI

        If InputValue(84) > AGI * 0.02 Then

            Item1040A(16) = "16. Job srch & other deds"
            ' Only the part of input 84 above 2% of AGI is added on top of the other deductions.
            Line1040A(16) = Line1040A(16) + InputValue(84) - (AGI * 0.02)
        End If

        Item1040A(44) = "   Sum of Deductions"
        Line1040A(44) = Line1040A(4) + Line1040A(7) + Line1040A(10) + Line1040A(14) + Line1040A(15) + Line1040A(16)

        Item1040A(17) = "17. Tot deductions claimed"
        Line1040A(17) = Line1040A(44)

        Item1040A(43) = "    Standard deds available"
        ' Removes the seniors' amount added on a previous run and zeroes it, so repeated runs do
        ' not stack the add-on onto StandardDeduction.
        StandardDeduction = StandardDeduction - SeniorsDeduction : SeniorsDeduction = 0
        Line1040A(43) = StandardDeduction

        ' seniors additional deduction
        If ExtraDeduction > 0 Then
            ' if first seniors age passes
            Item1040A(45) = "Taxpayer Seniors Ded"
            ' Each qualifying person adds ExtraDeduction, and the two are totalled in slot 47.
            ' With neither input positive, slot 47 keeps its prior value.
            If InputValue(3) > 0 Then
                Line1040A(45) = ExtraDeduction
                Line1040A(47) = Line1040A(45)
            End If

            ' if second seniors age passes
            Item1040A(46) = "Spouse Seniors Ded"
            If InputValue(6) > 0 Then
                Line1040A(46) = ExtraDeduction
                Line1040A(47) = Line1040A(46)
            End If

            If InputValue(3) > 0 Or InputValue(6) > 0 Then
                Item1040A(47) = "Total Seniors Ded"
                Line1040A(47) = Line1040A(45) + Line1040A(46)
            End If


            Item1040A(48) = "Deduction Threshold"
            Line1040A(48) = SeniorsDeductionThreshold
            Item1040A(49) = "Qualifying AGI"
            Line1040A(49) = AGI

            ' Above SeniorsDeductionThreshold, the total is cut by 6% of the excess and clamped at
            ' zero. Example: a 12000 total with AGI 50000 over the threshold loses 3000, leaving
            ' about 9000.
            If AGI > SeniorsDeductionThreshold Then
                Item1040A(50) = "Income Exceeded By"
                Line1040A(50) = PositiveOnly(AGI - SeniorsDeductionThreshold)
                Line1040A(51) = PositiveOnly((Line1040A(47) - (Line1040A(50) * 0.06))) + 0.0001
            Else
                Line1040A(51) = Line1040A(47)
            End If
            Item1040A(51) = "Seniors Ded Applied"
            Item1040A(43) = "    Standard Deduction"
            ' The applied amount is remembered in SeniorsDeduction so the next run can subtract it
            ' at the top.
            StandardDeduction = StandardDeduction + Line1040A(51) : SeniorsDeduction = Line1040A(51)

        End If

        Line1040A(43) = StandardDeduction
        If chkMustItemize.Checked Then
            'do nothing and don't adjust line 17 
        ElseIf Line1040A(17) < StandardDeduction Then
            Line1040A(17) = StandardDeduction

        End If

        Line1040(12) = Line1040A(17)

        '       ***   End of schedule A items

    End Sub

    Sub Comps_4952_2026()

        '***Investment Interest Expense Deduction 4952	
        Item4952(1) = "1. Investment interest"
        Line4952(1) = InputValue(78)

        Item4952(2) = "2. Carryover from last year"
        Line4952(2) = InputValue(88)

        Item4952(3) = "3. Tot inv interest expense"
        Line4952(3) = InputValue(78) + InputValue(88)

        '   Gross Investment Income
        Line4952(11) = InputValue(21) + InputValue(23) +
            SumInput(33, 34) + Abs(InputValue(40)) + InputValue(42)

        Item4952(11) = "4a. Gross investment income"

        Item4952(12) = "4b. Qualified dividends"

        Line4952(12) = InputValue(24)

        Item4952(13) = "4c. Line 4a less 4b"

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
        ' Net investment income is floored at zero, so expenses above income cannot create a
        ' negative limit.
        Line4952(6) = PositiveOnly(Line4952(16) - Line4952(5))

        Item4952(7) = "7. Disallowed inv interest"
        ' Example: 5000 of total interest against 3000 of net investment income allows 3000, and
        ' 2000 is disallowed.
        Line4952(7) = PositiveOnly(Line4952(3) - Line4952(6))

        Item4952(8) = "8. Allowed inv int deduction"
        Line4952(8) = SmallerOf(Line4952(3), Line4952(6))

        Item1040A(9) = "9. Investment interest"
        Line1040A(9) = Line4952(8)

    End Sub

    Sub Comps_4952S_2026()

        Line4952S(1) = InputValue(78) + InputValue(22)
        Line4952S(2) = InputValue(88)
        Line4952S(3) = InputValue(78) + InputValue(88)

        Line4952S(11) = InputValue(21) + InputValue(23) +
            SumInput(33, 34) + Abs(InputValue(40)) + InputValue(42)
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

    ''' <summary>
    ''' Computes the simplified QBI deduction. It hands off to the 8995A routine when either taxable
    ''' income before the deduction or the sum of qualified business inputs exceeds
    ''' QBIthresholdStart. Schedule A must already have set Line1040(12).
    ''' </summary>
    Sub Comps_8995_2026()

        '   ABOVE THE THRESHOLD (TAXABLE INCOME) USE 8995A
        If Line1040(11) - Line1040(12) > QBIthresholdStart Then
            Comps_8995A_2026()
            Exit Sub
        End If

        '   sum of all qualified business income
        Dim SumALLqualified As Double = InputValue(12) + InputValue(13) + InputValue(17) + InputValue(18) + InputValue(41)
        If SumALLqualified > QBIthresholdStart Then
            Comps_8995A_2026()
            Exit Sub
        End If

        Item8995(2) = " 2. Qualified Business income"
        Line8995(2) = SumALLqualified

        Item8995(3) = " 3. QB net loss carryover"
        Line8995(3) = 0

        Item8995(4) = " 4. Total QB income"
        Line8995(4) = Line8995(2) - Line8995(3)

        'trade or business net profit TIMES 20% OR .2
        Item8995(5) = " 5. QB income component"
        Line8995(5) = Line8995(4) * 0.2

        Item8995(8) = " 6. Total REIT & PTP income"
        Line8995(8) = InputValue(53) + InputValue(54)

        'this must be positive
        Item8995(9) = " 9. REIT & PTP component"
        Line8995(9) = PositiveOnly(Line8995(8) * 0.2)

        Item8995(10) = "10. QB ded before limitations"
        Line8995(10) = Line8995(5) + Line8995(9)

        Item8995(11) = "11. Taxable inc before QB ded"
        Line8995(11) = Line1040(11) - Line1040(12)

        Item8995(12) = "12. Net capital gain"
        ' Net capital gain adds Line1040(82) to the Schedule D result, counting that result only
        ' when it is a gain.
        Line8995(12) = Line1040(82) + PositiveOnly(Line1040(7))

        Item8995(13) = "13. Subtract 12 from 11"
        Line8995(13) = PositiveOnly(Line8995(11) - Line8995(12))

        Item8995(14) = "14. Income limitation (20%)"
        Line8995(14) = Line8995(13) * 0.2

        Item8995(15) = "15. QBI deduction"
        ' Example: QBI 50000 gives a component of 10000. Taxable income of 80000 less a 5000 net
        ' gain leaves 75000, whose 20% is 15000, so the deduction is 10000.
        Line8995(15) = SmallerOf(Line8995(10), Line8995(14))

    End Sub


End Class
