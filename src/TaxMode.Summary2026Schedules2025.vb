Imports Microsoft.Win32
Imports System.Drawing.Printing
Imports System.Drawing
Imports System.Security.Cryptography
Imports System.Math
Imports System.Runtime.InteropServices
Partial Public Class TaxMode
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds the summary boxes from the Form 1040 lines already computed. Str puts a leading space
    ''' before non-negative numbers, which Val ignores, so the checks below still read them as
    ''' numbers.
    ''' </summary>
    Sub Comps_Summarize_2026()
        TextAGI.Text = Str(Line1040(11))
        TextDeds.Text = Str(Line1040(12))
        TextQBID.Text = Str(Line1040(13))
        TextTI.Text = Str(Line1040(15))
        TextTotFedTax.Text = Str(Line1040(24))
        textAMT.Text = Str(Line1040S2(1))
        ' Example: an AGI of -2,000 leaves the box empty, and Val reads an empty box as 0 in the
        ' tests that follow.
        If Val(TextAGI.Text) <= 0 Then
            TextAGI.Text = ""
        End If
        If Not CompareOn Then
            If Val(TextAGI.Text) <= 0 Then
                TextAGI.Text = ""
            End If
            ExtraTab = 0
            CompareOffTab = 30
            ' AGI below 1,000,000 sets the offsets to 40 and 10; otherwise they stay at 30 and 0.
            ' This only happens when comparison is off.
            If Val(TextAGI.Text) < 1000000 Then
                CompareOffTab = 40
                ExtraTab = 10
            End If
        End If
        ' Both boxes still hold raw numbers here, so the deduction shown is capped at AGI. For
        ' example, AGI 12,000 with deductions 15,000 shows 12,000.
        If Val(TextDeds.Text) > Val(TextAGI.Text) Then
            TextDeds.Text = TextAGI.Text
        End If
        ' Taxable income of zero or below is blanked, so Formatted receives 0 for it below.
        If Val(TextTI.Text) <= 0 Then
            TextTI.Text = ""
        End If
        ' AGI, RegTax, SETax, AMT, TotFedTax, EICredit and Lumpsum are each read before their box
        ' is reformatted, so the stored number comes from the raw value and not from the display
        ' text.
        AGI = Val(TextAGI.Text)
        TextAGI.Text = Formatted(Val(TextAGI.Text))
        TextDeds.Text = Formatted(Val(TextDeds.Text))
        TextQBID.Text = Formatted(Val(TextQBID.Text))
        TextExemps.Text = Formatted(Val(TextExemps.Text))
        TextTI.Text = Formatted(Val(TextTI.Text))
        textFICA.Text = Formatted(Val(textFICA.Text))
        RegTax = Val(textRegTax.Text)
        textRegTax.Text = Formatted(Val(textRegTax.Text))
        SETax = Val(TextSETax.Text)
        TextSETax.Text = Formatted(Val(TextSETax.Text))
        AMT = Val(textAMT.Text)
        textAMT.Text = Formatted(Val(textAMT.Text))
        TextNIIT.Text = Formatted(Val(TextNIIT.Text))
        TextMedicareTax.Text = Formatted(Val(TextMedicareTax.Text))
        TotFedTax = Val(TextTotFedTax.Text)
        TextTotFedTax.Text = Formatted(TotFedTax)
        EICredit = Val(TextEIC.Text)
        TextEIC.Text = Formatted(Val(TextEIC.Text))
        TextCTC.Text = Formatted(Val(TextCTC.Text))
        ' The refund box is reformatted from its own previous text here; the branches below may
        ' then overwrite it.
        textRefundOverpaid.Text = Formatted(Val(textRefundOverpaid.Text))
        ' Credits come straight from Line1040(33), not from the box text.
        TextCredits.Text = Formatted(Line1040(33))
        If Val(TextAGI.Text) > 0 And TextTotFedTax.Text = "" Then
            TextTotFedTax.Text = "0"
        End If
        Lumpsum = Val(TextLumpsum.Text)
        TextLumpsum.Text = Formatted(Val(TextLumpsum.Text))
        ' Only the TAX OVERPAID branch sets RefundOverpaid again, so every other outcome leaves it
        ' at 0 for the baseline copy below.
        RefundOverpaid = 0
        If Line1040(33) > 0 Or SumInput(120, 123) > 0 Then
            If Line1040(34) > 0 Then
                lblRefundOverpaid.Text = "TAX OVERPAID"
                textRefundOverpaid.Text = Formatted(Line1040(34))
                RefundOverpaid = Line1040(34)
            ElseIf Line1040(37) > 0 Then
                lblRefundOverpaid.Text = "INC TAX DUE"
                textRefundOverpaid.Text = Formatted(Line1040(37))
            ElseIf Line1040(24) > 0 Then
                If Line1040(34) > 0 Then
                    lblRefundOverpaid.Text = "TAX REFUND"
                    textRefundOverpaid.Text = Formatted(Line1040(34))
                ElseIf Line1040(37) > 0 Then
                    lblRefundOverpaid.Text = "TAX DUE"
                    textRefundOverpaid.Text = Formatted(Line1040(37))
                End If
            Else
                ' The comparison below tests for this empty box when it decides to compare plain
                ' tax figures.
                textRefundOverpaid.Text = ""
            End If
        Else
            ' Zero width hides the label when there is nothing to report; its text keeps what it
            ' had.
            lblRefundOverpaid.Width = 0
        End If


        ComparedTax = 0
        ComparedTaxDue = 0
        ComparedTaxRefund = 0
        If CompareOn Then
            ' HideDots runs first, then the difference label is placed across the full form width.
            ' Of the two Location settings, the later one at 250 stays in effect.
            HideDots()
            lblDifference.Location = New Point(0 * SizeFactor, 280 * SizeFactor)
            lblDifference.Location = New Point(0 * SizeFactor, 250 * SizeFactor)
            lblDifference.Visible = True
            lblDifference.BringToFront()
            lblDifference.Size = New Size(Me.Width - 0 * SizeFactor, 18 * SizeFactor)
            ComparedTax = Line1040(24) - Line1040(27)
            ComparedTaxDue = PositiveOnly(Line1040(24) - Line1040(33))
            ComparedTaxRefund = PositiveOnly(Line1040(33) - Line1040(24))
            ' When neither scenario shows a refund or an amount due, the tax figures themselves
            ' are compared. For example, a baseline of 5,000 against 4,200 now shows "Tax
            ' decreased by 800".
            If textRefundOverpaid.Text = "" And textRefundOverpaid0.Text = "" Then
                If ComparedTax < ComparedTax0 Then
                    lblDifference.Text = "Tax decreased by " + Formatted(Abs(ComparedTax0 - ComparedTax))
                    lblDifference.BackColor = Color.Green
                    lblDifference.ForeColor = Color.White
                    lblDifference.BringToFront()
                ElseIf ComparedTax > ComparedTax0 Then
                    lblDifference.BackColor = Color.Red
                    lblDifference.Text = "Tax increased by " + Formatted(Abs(ComparedTax - ComparedTax0))
                    lblDifference.BackColor = Color.Red
                    lblDifference.ForeColor = Color.White
                Else
                    ' A zero width hides the difference label when nothing changed.
                    lblDifference.Width = 0
                End If
            ElseIf ComparedTaxRefund0 > 0 Then
                ' Both runs show a refund: 1,000 before and 1,500 now reads "Refund increased by
                ' 500"; equal refunds leave the label at zero width.
                If ComparedTaxRefund > 0 Then
                    If ComparedTaxRefund > ComparedTaxRefund0 Then
                        lblDifference.Text = "Refund increased by " + Formatted(ComparedTaxRefund - ComparedTaxRefund0)
                        lblDifference.BackColor = Color.Green
                        lblDifference.ForeColor = Color.White
                    ElseIf ComparedTaxRefund = ComparedTaxRefund0 Then
                        lblDifference.Text = "* No change in tax *"
                        lblDifference.BackColor = Color.Yellow
                        lblDifference.ForeColor = Color.Black
                        lblDifference.Width = 0
                    ElseIf ComparedTaxRefund < ComparedTaxRefund0 Then
                        lblDifference.Text = "Refund decreased by " + Formatted(Abs(ComparedTaxRefund - ComparedTaxRefund0))
                        lblDifference.BackColor = Color.Green
                        lblDifference.ForeColor = Color.Yellow
                    End If
                ElseIf ComparedTaxDue > 0 Then
                    lblDifference.Text = "Refund turned into Tax Due of " + Formatted(ComparedTaxDue + ComparedTaxDue0)
                    lblDifference.BackColor = Color.Red
                    lblDifference.ForeColor = Color.White
                Else
                    lblDifference.Text = "* Refund reduced to Zero *"
                    lblDifference.BackColor = Color.Yellow
                    lblDifference.ForeColor = Color.Black
                End If
            ElseIf ComparedTaxDue0 > 0 Then
                ' Both runs owe tax: 2,000 before and 2,500 now reads "Tax due increased by 500"
                ' in red, and a smaller due turns the label green.
                If ComparedTaxDue > 0 Then
                    If ComparedTaxDue > ComparedTaxDue0 Then
                        lblDifference.Text = "Tax due increased by " + Formatted(ComparedTaxDue - ComparedTaxDue0)
                        lblDifference.BackColor = Color.Red
                        lblDifference.ForeColor = Color.White
                    ElseIf ComparedTaxDue = ComparedTaxDue0 Then
                        lblDifference.Text = "* No change in tax *"
                        lblDifference.BackColor = Color.Yellow
                        lblDifference.ForeColor = Color.Black
                        lblDifference.Width = 0
                    ElseIf ComparedTaxDue < ComparedTaxDue0 Then
                        lblDifference.Text = "Tax due decreased by " + Formatted(Abs(ComparedTaxDue - ComparedTaxDue0))
                        lblDifference.BackColor = Color.Green
                        lblDifference.ForeColor = Color.White
                    End If
                ElseIf ComparedTaxRefund > 0 Then
                    lblDifference.Text = "Tax due tuned into refund of " + Formatted(ComparedTaxRefund)
                    lblDifference.BackColor = Color.Green
                    lblDifference.ForeColor = Color.White
                Else
                    lblDifference.Text = "Tax due reduced to Zero "
                    lblDifference.BackColor = Color.Yellow
                    lblDifference.ForeColor = Color.Black
                    lblDifference.BringToFront()
                End If
            ElseIf ComparedTaxDue > 0 Then
                lblDifference.Text = "Tax due " + Formatted(ComparedTaxDue - ComparedTaxDue0)
                lblDifference.BackColor = Color.Red
                lblDifference.ForeColor = Color.White
            ElseIf ComparedTaxRefund > 0 Then
                lblDifference.Text = "Tax due tuned into refund of " + Formatted(ComparedTaxRefund)
                lblDifference.BackColor = Color.Green
                lblDifference.ForeColor = Color.White
            Else
                ' Neither run owes tax or gets a refund, so the label text is set but its width is
                ' cut to zero.
                lblDifference.Text = "* No tax due *"
                lblDifference.ForeColor = Color.Black
                lblDifference.BackColor = Color.Yellow
                lblDifference.Width = 0
            End If
        End If

        ' The baseline (the "0" fields) is captured only when neither comparison mode is on, so
        ' later runs with comparison on are measured against the last run made with it off.
        If Not CompareOn And Not DynamicCompare Then
            ' The baseline boxes copy display text taken after formatting, not raw numbers.
            textAGI0.Text = TextAGI.Text
            TextDeds0.Text = TextDeds.Text
            TextQBID0.Text = TextQBID.Text
            TextExemps0.Text = TextExemps.Text
            TextTI0.Text = TextTI.Text
            textFICA0.Text = textFICA.Text
            TextRegTax0.Text = textRegTax.Text
            TextNIIT0.Text = TextNIIT.Text
            TextMedicareTax0.Text = TextMedicareTax.Text
            TextSETax0.Text = TextSETax.Text
            TextAMT0.Text = textAMT.Text
            TextTotFedTax0.Text = TextTotFedTax.Text
            TotFedTax0 = TotFedTax
            TextEIC0.Text = TextEIC.Text
            TextCTC0.Text = TextCTC.Text
            ' This acts on the current total box after its baseline copy was taken, so
            ' TextTotFedTax0 keeps the earlier text.
            If Val(TextAGI.Text) > 0 And TextTotFedTax.Text = "" Then
                TextTotFedTax.Text = "0"
            End If
            TextLumpsum0.Text = TextLumpsum.Text
            TextCredits0.Text = TextCredits.Text
            textRefundOverpaid0.Text = textRefundOverpaid.Text
            RefundOverpaid0 = RefundOverpaid
            ComparedTax0 = Line1040(24) - Line1040(27)
            ComparedTaxRefund0 = Line1040(34)
            ComparedTaxDue0 = Line1040(37)
        End If

        ' NoData depends only on the sum of input rows 11–140, so inputs that add up to zero also
        ' count as no data.
        If SumInput(11, 140) = 0 Then
            NoData = True
        Else
            NoData = False
        End If
    End Sub
    ''' <summary>
    ''' The totals below add onto whatever the line arrays already hold, so these arrays must be
    ''' zero before each run.
    ''' </summary>
    Sub Comps_1040S1_Additions_2025()
        Item1040S1(1) = "1. Txbl refunds, credits & SALT offset"
        Line1040S1(1) = InputValue(39)
        Item1040S1(2) = "2. Alimony received"
        Line1040S1(2) = InputValue(38)
        Item1040S1(3) = "3. Business income"
        ' Business income adds inputs 12 to 14 and 17 to 19. Inputs 15 and 16 are not part of it,
        ' and input 15 appears under other income instead.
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
        For i = 1 To 7
            Line1040S1(10) = Line1040S1(10) + Line1040S1(i)
        Next i
        Line1040S1(10) = Line1040S1(10) + Line1040S1(9)
    End Sub
    Sub Comps_1040S1_Adjustments_2025()
        Item1040S1(11) = "11. Educator expenses"
        Line1040S1(11) = InputValue(61)
        Item1040S1(12) = "12. Business expenses"
        Line1040S1(12) = InputValue(62)
        Item1040S1(13) = "13. Health savings accounts"
        Line1040S1(13) = InputValue(63)
        Item1040S1(14) = "14. Moving expenses"
        Line1040S1(14) = InputValue(64)
        Item1040S1(15) = "15. Self-emp tax deduction"
        ' This needs the self-employment schedules (Line1040SET and Line1040SES) computed first.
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
        ' The routine also reads Line1040(9), so total income must be computed before this call.
        Comps_StudentLoanDeduction_2025()
        Line1040S1(21) = LineStudentLoan(9)
        Item1040S1(26) = "26. Total income adjustments"
        ' Rows 22–24 are not set here but are still added in.
        For i = 11 To 24
            Line1040S1(26) = Line1040S1(26) + Line1040S1(i)
        Next i
    End Sub
    Sub Comps_1040S2_2025()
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
        For i = 7 To 16
            Line1040S2(21) = Line1040S2(21) + Line1040S2(i)
        Next i
        Line1040S2(21) = Line1040S2(21) + Line1040S2(18) + Line1040S2(19)
    End Sub
    Sub Comps_1040S3_2025()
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
        For i = 1 To 7
            Line1040S3(8) = Line1040S3(8) + Line1040S3(i)
        Next i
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
        For i = 9 To 13
            Line1040S3(15) = Line1040S3(15) + Line1040S3(i)
        Next i
    End Sub
    ''' <summary>
    ''' Works Schedule D and sets Line1040(7). A positive net gives the full gain, a net loss gives
    ''' a limited negative figure, and zero gives 0. For gains it also picks the worksheet name held
    ''' in Item1040D(0).
    ''' </summary>
    Sub Comps_1040D_2025()
        Item1040D(1) = "1. Short term cap gain/loss"
        Line1040D(1) = InputValue(25)
        Item1040D(6) = "6. ST loss carryover"
        ' Abs on carryover inputs 29 and 30 means either sign reduces the gain; -1,500 and 1,500
        ' both subtract 1,500.
        Line1040D(6) = Abs(InputValue(29))
        Item1040D(7) = "7. Net ST gain/loss"
        Line1040D(7) = InputValue(25) - Line1040D(6)
        Item1040D(8) = "8. Long term cap gain/loss"
        Line1040D(8) = InputValue(26)
        Item1040D(14) = "14. Net LT loss carryover"
        Line1040D(14) = Abs(InputValue(30))
        Item1040D(15) = "15. Net LT gain/loss"
        Line1040D(15) = InputValue(26) - Line1040D(14)
        Item1040D(16) = "16. Combine 7 and 15"
        Line1040D(16) = Line1040D(7) + Line1040D(15)
        Item1040(13) = "13. Net capital gain"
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
    Sub Comps_SocialSecurityTax_2025()
        SSIWorksheetItem(1) = " 1. Social Security income"
        SSIWorksheetLine(1) = InputValue(37)
        SSIWorksheetItem(2) = " 2. Half of Line 1"
        SSIWorksheetLine(2) = SSIWorksheetLine(1) / 2
        SSIWorksheetItem(3) = " 3. Other income"
        For i = 1 To 5
            SSIWorksheetLine(3) = SSIWorksheetLine(3) + Line1040(i)
        Next
        SSIWorksheetLine(3) = SSIWorksheetLine(3) + Line1040(7) + Line1040(8)
        SSIWorksheetItem(4) = " 4. Tax-free interest"
        SSIWorksheetLine(4) = InputValue(22)
        SSIWorksheetItem(5) = " 5. Add Lines 2 thru 4"
        SSIWorksheetLine(5) = SSIWorksheetLine(2) + SSIWorksheetLine(3) + SSIWorksheetLine(4)
        SSIWorksheetItem(6) = " 6. Income adjustments"
        SSIWorksheetLine(6) = Line1040S1(26)
        If SSIWorksheetLine(5) <= SSIWorksheetLine(6) Then
            SSIWorksheetItem(7) = "~ 7. Soc Sec not taxable"
            If SSIWorksheetLine(1) > 0 Then
                Item1040(5) = "~ 5b. None taxable"
            End If
        Else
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
            Else
                SSIWorksheetItem(9) = " 9. Line 7-line 8"
                ' Once the difference is known to be positive, it is recomputed from the signed
                ' lines without Abs.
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

            End If
        End If
    End Sub
    Sub Comps_StudentLoanDeduction_2025()
        ' With no positive interest input, nothing is written, and LineStudentLoan(9) keeps its
        ' earlier value for the caller to read.
        If InputValue(60) > 0 Then
            ItemStudentLoan(1) = "1. Qlfd student loan int"
            LineStudentLoan(1) = InputValue(60)
            ' Qualified interest is capped at 2,500 before the phase-out is applied.
            If LineStudentLoan(1) > 2500 Then
                LineStudentLoan(1) = 2500
            End If
            ItemStudentLoan(2) = "2. Total income"
            ' Total income comes from Line1040(9), so that line must be set before this routine
            ' runs.
            LineStudentLoan(2) = Line1040(9)
            ItemStudentLoan(3) = "3. Income adjustments"
            ' Line 26 is summed after this routine, so lines 11 to 20 are added here.
            LineStudentLoan(3) = Line1040S1(11) + Line1040S1(12) + Line1040S1(13) + Line1040S1(14) + Line1040S1(15) _
            + Line1040S1(16) + Line1040S1(17) + Line1040S1(18) + Line1040S1(19) + Line1040S1(20)
            ItemStudentLoan(4) = "4. Line 2 - Line 3"
            LineStudentLoan(4) = LineStudentLoan(2) - LineStudentLoan(3)
            ItemStudentLoan(5) = "5. Amt based on filg status"
            ' The year's table gives the threshold. The second filing-status slot gets a phase-out
            ' range of 30,000, every other slot 15,000.
            LineStudentLoan(5) = STudentLoanPhaseoutBegin
            If LineStudentLoan(4) <= LineStudentLoan(5) Then
                ItemStudentLoan(9) = "9. Interest deduction"
                LineStudentLoan(9) = LineStudentLoan(1)
                Line1040S1(21) = LineStudentLoan(9)
            Else
                ItemStudentLoan(6) = "6. Deductions-threshold"
                LineStudentLoan(6) = LineStudentLoan(4) - LineStudentLoan(5)
                Dim AmountBase As Double = BaseOnFilingStatus(15000, 30000, 15000, 15000, 15000)
                ' Example: income of 92,500 against a threshold of 85,000 leaves 7,500. Divided by
                ' 15,000 that gives a ratio of 0.5, so 2,500 interest is reduced by 1,250 to a
                ' deduction of 1,250.
                LineStudentLoan(7) = LineStudentLoan(6) / AmountBase
                ItemStudentLoan(7) = "7. Ratio for Line 6"
                ' Capping the ratio at 1 keeps the deduction from going below zero.
                If LineStudentLoan(7) > 1 Then
                    LineStudentLoan(7) = 1
                End If
                LineStudentLoan(8) = LineStudentLoan(1) * LineStudentLoan(7)
                ItemStudentLoan(8) = "8. Multiply Line 1 by line 7"
                LineStudentLoan(9) = LineStudentLoan(1) - LineStudentLoan(8)
                ItemStudentLoan(9) = "9. Interest deduction"
            End If
        End If
    End Sub
End Class
