' Builds the text reports shown in TxtSupport, switches the result window in and out of compare
' mode, and writes settings and the last case to disk on exit. ReportDisplay, RefreshComps and
' SupportDisplay first reload the year's tables (TaxTables, TCWTaxTable, LumpsumTaxRates) and then
' call ComputeTax, so the figures they show match the current TaxYear. The report builders call
' SetUpReportScreen, set FormDisplayed, and build lines with vPrint. EstimatedTaxDisplay,
' SupportDisplay and InputDataList share the form-level string t, and the AddToReportOnly flag
' makes EstimatedTaxDisplay and InputDataList add to t instead of resetting it and writing
' TxtSupport. NormalExit calls SaveSettings first, because SaveSettings sets FilePath and creates
' the folder that LastCase.ini is then written into.
Imports System.IO
Imports System.Drawing.Printing
Partial Public Class TaxMode
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Toggles CompareOn. Turning compare on freezes the current result boxes into the parallel "0"
    ''' boxes, and turning it off hides and clears them again. When NoData is set it returns before
    ''' touching CompareOn, so the mode does not change.
    ''' </summary>
    Public Sub CompareSwitch()
        If NoData Then
            Exit Sub
        End If
        ' CompareOffTab and ExtraTItab are assigned before ResultWindow and ShowTaxYear run, so
        ' those calls see the values for the new mode (30/0 when leaving compare, 6/5 when
        ' entering).
        If CompareOn Then
            CompareOffTab = 30
            ExtraTItab = 0
            CompareOn = False
            ResultWindow()
            ShowTaxYear()
            lblComparePoint.Visible = False
            lblCurrentPoint.Visible = False
            lblCompare.ForeColor = Color.DarkKhaki
            textAGI0.Visible = False
            TextDeds0.Visible = False
            TextQBID0.Visible = False
            TextExemps0.Visible = False
            TextTI0.Visible = False
            textFICA0.Visible = False
            TextRegTax0.Visible = False
            TextSETax0.Visible = False
            TextAMT0.Visible = False
            TextNIIT0.Visible = False
            TextMedicareTax0.Visible = False
            TextTotFedTax0.Visible = False
            TextEIC0.Visible = False
            TextCTC0.Visible = False
            TextLumpsum0.Visible = False
            TextCredits0.Visible = False
            textRefundOverpaid0.Visible = False
            TextBracket.Visible = True
            TaxBracketText.Visible = True
            ' Clearing the texts matters because the entering branch below shows a snapshot box
            ' only when its text is non-empty, so stale text from an earlier compare would
            ' otherwise show again.
            textAGI0.Text = ""
            TextDeds0.Text = ""
            TextQBID0.Text = ""
            TextExemps0.Text = ""
            TextTI0.Text = ""
            textFICA0.Text = ""
            TextRegTax0.Text = ""
            TextSETax0.Text = ""
            TextAMT0.Text = ""
            TextNIIT0.Text = ""
            TextMedicareTax0.Text = ""
            TextEIC0.Text = ""
            TextCTC0.Text = ""
            TextTotFedTax0.Text = ""
            TextLumpsum0.Text = ""
            TextCredits0.Text = ""
            textRefundOverpaid0.Text = ""
            ' The numeric snapshot values are reset alongside the boxes so no figures from the
            ' previous compare point remain.
            RefundOverpaid0 = 0
            TextDifference.Visible = False
            lblDifference.Visible = False
            Line61Comp0 = 0
            Line73Comp0 = 0
            LIne76Comp0 = 0
        Else
            ' ExtraTab is reset only when entering compare mode; the leaving branch does not touch
            ' it.
            CompareOn = True
            CompareOffTab = 6
            ExtraTItab = 5
            ExtraTab = 0
            ResultWindow()
            ShowTaxYear()
            lblComparePoint.Visible = True
            ' Both branches copy the same boxes and the same TotFedTax0 and RefundOverpaid0
            ' values. They differ only in the label text and colour and in which Line1040 entries
            ' are captured: a fixed compare point reads entries 63, 66, 75 and 78, while a dynamic
            ' compare reads 61, 64, 73 and 76.
            If Not DynamicCompare Then
                lblComparePoint.Text = "Compare point"
                lblCompare.ForeColor = Color.Green
                textAGI0.Text = TextAGI.Text
                TextDeds0.Text = TextDeds.Text
                TextQBID0.Text = TextQBID.Text
                TextExemps0.Text = TextExemps.Text
                TextTI0.Text = TextTI.Text
                textFICA0.Text = textFICA.Text
                TextRegTax0.Text = textRegTax.Text
                TextSETax0.Text = TextSETax.Text
                TextAMT0.Text = textAMT.Text
                TextNIIT0.Text = TextNIIT.Text
                TextMedicareTax0.Text = TextMedicareTax.Text
                TextTotFedTax0.Text = TextTotFedTax.Text
                TotFedTax0 = TotFedTax
                TextEIC0.Text = TextEIC.Text
                TextCTC0.Text = TextCTC.Text
                TextCredits0.Text = TextCredits.Text
                TextLumpsum0.Text = TextLumpsum.Text
                textRefundOverpaid0.Text = textRefundOverpaid.Text
                RefundOverpaid0 = RefundOverpaid
                ' Stored as a difference: if Line1040(63) is 5000 and Line1040(66) is 1200,
                ' Line61Comp0 becomes 3800.
                Line61Comp0 = Line1040(63) - Line1040(66)
                Line73Comp0 = Line1040(75)
                LIne76Comp0 = Line1040(78)
            Else
                textAGI0.Text = TextAGI.Text
                TextDeds0.Text = TextDeds.Text
                TextQBID0.Text = TextQBID.Text
                TextExemps0.Text = TextExemps.Text
                TextTI0.Text = TextTI.Text
                textFICA0.Text = textFICA.Text
                TextRegTax0.Text = textRegTax.Text
                TextSETax0.Text = TextSETax.Text
                TextAMT0.Text = textAMT.Text
                TextNIIT0.Text = TextNIIT.Text
                TextMedicareTax0.Text = TextMedicareTax.Text
                TextTotFedTax0.Text = TextTotFedTax.Text
                TotFedTax0 = TotFedTax
                TextEIC0.Text = TextEIC.Text
                TextCTC0.Text = TextCTC.Text
                TextLumpsum0.Text = TextLumpsum.Text
                TextCredits0.Text = TextCredits.Text
                textRefundOverpaid0.Text = textRefundOverpaid.Text
                RefundOverpaid0 = RefundOverpaid
                ' The dynamic branch takes the same difference from entries two lower, for example
                ' Line1040(61) = 5000 and Line1040(64) = 1200 give 3800.
                Line61Comp0 = Line1040(61) - Line1040(64)
                Line73Comp0 = Line1040(73)
                LIne76Comp0 = Line1040(76)
                lblComparePoint.Text = "Dynamic compare"
                lblCompare.ForeColor = Color.DarkGoldenrod
            End If
            ' A snapshot box is shown only if the matching current box had text. Empty results
            ' therefore leave their compare column hidden rather than showing a blank box.
            If textAGI0.Text <> "" Then
                textAGI0.Visible = True
            End If
            If TextDeds0.Text <> "" Then
                TextDeds0.Visible = True
            End If
            If TextQBID0.Text <> "" Then
                TextQBID0.Visible = True
            End If
            If TextExemps0.Text <> "" Then
                TextExemps0.Visible = True
            End If
            If TextTI0.Text <> "" Then
                TextTI0.Visible = True
            End If
            If textFICA0.Text <> "" Then
                textFICA0.Visible = True
            End If
            If TextRegTax0.Text <> "" Then
                TextRegTax0.Visible = True
            End If
            If TextSETax0.Text <> "" Then
                TextSETax0.Visible = True
            End If
            If TextAMT0.Text <> "" Then
                TextAMT0.Visible = True
            End If
            If TextNIIT0.Text <> "" Then
                TextNIIT0.Visible = True
            End If
            If TextMedicareTax0.Text <> "" Then
                TextMedicareTax0.Visible = True
            End If
            If TextTotFedTax0.Text <> "" Then
                TextTotFedTax0.Visible = True
            End If
            If TextEIC0.Text <> "" Then
                TextEIC0.Visible = True
            End If
            If TextCTC0.Text <> "" Then
                TextCTC0.Visible = True
            End If
            If TextLumpsum0.Text <> "" Then
                TextLumpsum0.Visible = True
            End If
            If TextCredits0.Text <> "" Then
                TextCredits0.Visible = True
            End If
            If textRefundOverpaid0.Text <> "" Then
                textRefundOverpaid0.Visible = True
            End If
            ' The tax bracket display is hidden while compare mode is on and shown again by the
            ' leaving branch.
            TextBracket.Visible = False
            TaxBracketText.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Recomputes and redraws without building a report. The table loads come before ComputeTax so
    ''' the computation uses the rates for TaxYear.
    ''' </summary>
    Public Sub RefreshComps()
        TaxTables(TaxYear)
        TCWTaxTable(TaxYear)
        LumpsumTaxRates(TaxYear)
        ComputeTax()
        ResultWindow()
    End Sub

    ''' <summary>
    ''' Builds the short income and tax summary into a local string and places it in TxtSupport.
    ''' Most lines are added only when their amount is positive, and section headings appear only
    ''' when their section has content.
    ''' </summary>
    Public Sub ReportDisplay()
        TaxTables(TaxYear)
        TCWTaxTable(TaxYear)
        LumpsumTaxRates(TaxYear)
        ComputeTax()
        Dim crlf As String
        Dim i, dataCount As Integer
        Dim report As String = ""
        i = 0
        crlf = vbCrLf
        SetUpReportScreen()
        FormDisplayed = "main"
        report = "  " & crlf
        report = report & "    INCOME AND TAX COMPUTATIONS " & crlf
        report = report & "              " & Str(TaxYear) & crlf
        ' dataCount is 1 before any test, so the dataCount > 0 guards below reduce to their other
        ' condition.
        dataCount = 0
        dataCount = dataCount + 1
        report = report & "  " & crlf
        report = report & "INCOME" & crlf
        report = report & "------" & crlf
        report &= vPrint(1, LineNumberStripped(Item1040(1)), Line1040(1))
        report &= vPrint(1, LineNumberStripped(Item1040(81)), Line1040(81))
        report &= vPrint(1, LineNumberStripped(Item1040(2)), Line1040(2))
        report &= vPrint(1, LineNumberStripped(Item1040(82)), Line1040(82))
        report &= vPrint(1, LineNumberStripped(Item1040(3)), Line1040(3))
        report &= vPrint(1, LineNumberStripped(Item1040(4)), Line1040(4))
        report &= vPrint(1, LineNumberStripped(Item1040(5)), Line1040(5))
        report &= vPrint(1, LineNumberStripped(Item1040(84)), Line1040(84))
        report &= vPrint(1, LineNumberStripped(Item1040(6)), Line1040(6))
        report &= vPrint(1, LineNumberStripped(Item1040(7)), Line1040(7))
        If Line1040S1(10) > 0 Then
            report = report & "OTHER INCOME" & crlf
            report = report & "------------" & crlf
            For i = 1 To 10
                report &= vPrint(1, LineNumberStripped(Item1040S1(i)), Line1040S1(i))
            Next
        End If
        For i = 11 To 34
            ' In VB, Not binds more loosely than =, so this reads as (value <> 0) And (value <>
            ' 1).
            If Not Line1040S1(i) = 0 And Not Line1040S1(i) = 1 Then
                report &= vPrint(1, LineNumberStripped(Item1040S1(i)), Line1040S1(i))
            End If
        Next
        If Line1040(11) > 0 Then
            report = report & "  " & crlf
            ' The first vPrint argument here is whatever i the loop left behind, which is 35 after
            ' For 11 To 34. The same carried-over i is passed in many of the calls below.
            report &= vPrint(i, "Adjusted Gross Income", Line1040(11))
        End If
        ' The itemized section appears only when input items 71–88 sum to non-zero. Otherwise a
        ' single Standard Deduction line is shown.
        If SumInput(71, 88) <> 0 Then
            dataCount = dataCount + 1
            report = report & "  " & crlf
            report = report & "ITEMIMED DEDUCTIONS" & crlf
            report = report & "-------------------" & crlf
            ' Each group of itemized detail lines is printed only when its subtotal entry (7, 10,
            ' 14, 15 or 16) is positive. Within a group, zero-valued lines are skipped.
            If Line1040A(7) > 0 Then
                For i = 31 To 35
                    If Line1040A(i) <> 0 Then
                        report &= vPrint(i, LineNumberStripped(Item1040A(i)), Line1040A(i))
                    End If
                Next
            End If
            If Line1040A(10) > 0 Then
                For i = 41 To 42
                    If Line1040A(i) <> 0 Then
                        report &= vPrint(i, LineNumberStripped(Item1040A(i)), Line1040A(i))
                    End If
                Next
                For i = 8 To 10
                    If Line1040A(i) <> 0 Then
                        report &= vPrint(i, LineNumberStripped(Item1040A(i)), Line1040A(i))
                    End If
                Next
            End If
            If Line1040A(14) > 0 Then
                For i = 11 To 14
                    If Line1040A(i) <> 0 Then
                        report &= vPrint(i, LineNumberStripped(Item1040A(i)), Line1040A(i))
                    End If
                Next
            End If
            If Line1040A(15) > 0 Then
                For i = 15 To 15
                    If Line1040A(i) <> 0 Then
                        report &= vPrint(i, LineNumberStripped(Item1040A(i)), Line1040A(i))
                    End If
                Next
            End If
            If Line1040A(16) > 0 Then
                report = report & "  " & crlf
                report = report & "OTHER ITEMIMED DEDUCTIONS" & crlf
                report = report & "-------------------" & crlf
                For i = 16 To 16
                    If Line1040A(i) <> 0 Then
                        report &= vPrint(i, LineNumberStripped(Item1040A(i)), Line1040A(i))
                    End If
                Next
            End If
            ' The label depends on a strict comparison. For example, 14000 against a
            ' StandardDeduction of 13850 gives "Itemized Deductions", while an exact tie gives
            ' "Standard Deductions". The label is written back into Item1040(12), so it persists
            ' after this report.
            If Line1040(12) > StandardDeduction Then
                Item1040(12) = "Itemized Deductions"
            Else
                Item1040(12) = "Standard Deductions"
            End If
            If Line1040(12) > 0 Then
                report &= vPrint(i, Item1040(12), Line1040(12))
            End If
            report &= vPrint(i, LineNumberStripped(Item1040A(13)), Line1040A(13))
        Else
            report = report & "  " & crlf
            report &= vPrint(i, "Standard Deduction", StandardDeduction)
        End If
        If Line1040A(47) > 0 Then
            report = report & "  " & crlf
            report = report & "SENIORS DEDUCTION" & crlf
            report = report & "-------------------" & crlf
            For i = 45 To 51
                If Line1040A(i) <> 0 Then
                    report &= vPrint(i, Item1040A(i), Line1040A(i))
                End If
            Next
        End If
        report = report & "  " & crlf
        ' The qualified business deduction line is printed unconditionally, even when Line1040(13)
        ' is zero.
        report &= vPrint(19, "Qual Business Deduction", Line1040(13))
        If Line1040(15) > 0 Then
            report = report & "  " & crlf
            report &= vPrint(i, "Taxable Income", Line1040(15))
        End If
        If Line1040(90) > 0 Then
            report = report & "  " & crlf
            report &= vPrint(i, "Regular Tax", Line1040(90))
        End If
        If dataCount > 0 And Line1040S2(1) > 0 Then
            report = report & "  " & crlf
            report &= vPrint(i, "Alternative Minimum Tax", Line1040S2(1))
        End If
        If dataCount > 0 And Line8960(17) > 0 Then
            report = report & "  " & crlf
            report &= vPrint(i, "Net Inv Inc Tax", Line8960(17))
        End If
        If dataCount > 0 And Line1040S2(4) > 0 Then
            report = report & "  " & crlf
            report &= vPrint(i, "Self-employment Tax", Line1040S2(4))
        End If
        If dataCount > 0 And Line8959(18) > 0 Then
            report = report & "  " & crlf
            report &= vPrint(i, "Additional Medicare Tax", Line8959(18))
        End If
        If dataCount > 0 And Line1040(24) > 0 Then
            report = report & "  " & crlf
            report &= vPrint(i, "Federal Income Tax", Line1040(24))
        End If
        ' The EIC line increments dataCount, but it is shown only when LineEIC(26) is positive.
        If LineEIC(26) > 0 Then
            dataCount = dataCount + 1
            report = report & "  " & crlf
            report &= vPrint(25, "Earned Income Credit = ", LineEIC(26))
        End If
        If FICA(18) <> 0 Then
            report &= crlf
            report &= vPrint(18, FICAitem(18), FICA(18))
        End If
        ' A "No data entered" marker is appended only when dataCount is still zero at this point.
        If dataCount = 0 Then
            report = report & "  " & crlf
            report &= " *No data entered*"
        End If
        TxtSupport.Text = report
    End Sub

    ''' <summary>
    ''' Writes the quarterly estimate into the shared string t. On its own it starts t fresh and
    ''' ends by putting t in TxtSupport. With AddToReportOnly set it appends after a divider and
    ''' leaves TxtSupport untouched, so the caller can collect several sections.
    ''' </summary>
    Public Sub EstimatedTaxDisplay()
        Dim crlf As String
        Dim i As Integer = 0
        crlf = vbCrLf
        ' Charts are switched off before the report screen is set up, which the other report
        ' builders here do not do.
        SwitchOffCharts()
        SetUpReportScreen()
        FormDisplayed = "estimated"
        If Not AddToReportOnly Then
            t = ""
        Else
            t = t & crlf & crlf
            t &= Divider
            t = t & crlf & crlf
        End If
        t &= crlf
        t = t & "             QUARTERLY TAX ESTIMATE" & crlf
        t = t & "             ----------------------" & crlf
        ' The estimate details appear only when input items 11–44 sum to a positive amount.
        ' Otherwise a single "no payments due" line is added.
        If SumInput(11, 44) > 0 Then
            For i = 21 To 33
                t &= vPrint(i, Item1040ES(i), LIne1040ES(i))
            Next
            t &= crlf
            If LIne1040ES(34) + LIne1040ES(35) + LIne1040ES(36) > 0 Then
                t = t & "Tax Withheld/Paid" & crlf
                t = t & "------------" & crlf
            End If
            For i = 34 To 40
                t &= vPrint(i, Item1040ES(i), LIne1040ES(i))
            Next
            t &= crlf
            If LIne1040ES(41) > 0 Then
                t &= vPrint(41, Item1040ES(41), LIne1040ES(41))
                t &= crlf
                t = t & "Quarterly payment" & crlf
                t = t & "-----------------" & crlf
                t &= vPrint3(42, LIne1040ES(42), Item1040ES(42), " 4 quarters remain")
                t &= vPrint3(43, LIne1040ES(43), Item1040ES(43), " 3 quarters remain")
                t &= vPrint3(44, LIne1040ES(44), Item1040ES(44), " 2 quarters remain")
                t &= vPrint3(45, LIne1040ES(45), Item1040ES(45), " 1 quarter remains")
            Else
                t &= Item1040ES(41)
            End If
            t &= crlf
        Else
            t &= "*No Estimated Tax Payments Due*"
        End If
        If Not AddToReportOnly Then
            TxtSupport.Text = t
        End If
    End Sub

    ''' <summary>
    ''' Sizes and positions TxtSupport from base pixel values scaled by SizeFactor. CInt uses
    ''' banker's rounding, so with SizeFactor 1.5, Left 16.5 becomes 16 while Top 49.5 becomes 50.
    ''' It also hides the dots and the difference display, which compare mode may have shown.
    ''' </summary>
    Public Sub SetUpReportScreen()
        TxtSupport.Visible = True
        TxtSupport.Left = CInt(11 * SizeFactor)
        TxtSupport.Top = CInt(33 * SizeFactor)
        TxtSupport.Size = New Size(CInt(306 * SizeFactor), CInt(283 * SizeFactor))
        ClickToContinue.Visible = True
        HideDots()
        TextDifference.Visible = False
        lblDifference.Visible = False
    End Sub

    ''' <summary>
    ''' Builds the full support report into t: first the nonzero entered inputs, then the sections
    ''' produced by calling the form menu handlers directly. When no input in 11–140 is non-zero it
    ''' shows only the no-data marker.
    ''' </summary>
    Public Sub SupportDisplay()
        TaxTables(TaxYear)
        TCWTaxTable(TaxYear)
        LumpsumTaxRates(TaxYear)
        ComputeTax()
        Dim crlf As String
        Dim i As Integer = 0
        crlf = vbCrLf
        SetUpReportScreen()
        FormDisplayed = "full"
        t = " INCOME & TAX COMPUTATION SUPPORT " & crlf
        t = t & "            " & Str(TaxYear) & crlf
        Dim dataCount As Integer = 0
        If SumInput(11, 140) <> 0 Then
            dataCount = dataCount + 1
            t = t & "  " & crlf
            t = t & "DATA ENTERED" & crlf
            t = t & "------------" & crlf
            For i = 11 To 140
                ' Only non-zero inputs are listed, so an item entered as 0 is indistinguishable
                ' from one left blank.
                If InputValue(i) <> 0 Then
                    t &= vPrint(i, InputItem(i), InputValue(i))
                End If
            Next
            t &= crlf
            t &= Divider
            t = t & crlf & crlf
            ' The handlers are invoked with Nothing for sender and event arguments while
            ' AddToReportOnly is True, and their call order sets the order of sections in t. The
            ' flag is cleared afterwards and FormDisplayed is set back to "full".
            AddToReportOnly = True
            ToolStripForm1040_Click(Nothing, Nothing)
            ToolStripForm8960_Click(Nothing, Nothing)
            ToolStripForm1040A_Click(Nothing, Nothing)
            ToolStripForm1040D_Click(Nothing, Nothing)
            ToolStripForm1040SE_Click(Nothing, Nothing)
            ToolStripForm4952_Click(Nothing, Nothing)
            ToolStripForm4972_Click(Nothing, Nothing)
            ToolStripForm6251_Click(Nothing, Nothing)
            ToolStripFormEIC_Click(Nothing, Nothing)
            TxtSupport.Text = t
            AddToReportOnly = False
            FormDisplayed = "full"
        Else
            t = t & "  " & crlf
            t &= " *No data entered*"
        End If
        TxtSupport.Text = t
    End Sub

    ''' <summary>
    ''' Lists the current case inputs by group into t. Like EstimatedTaxDisplay, it resets t and
    ''' updates TxtSupport only when AddToReportOnly is False.
    ''' </summary>
    Public Sub InputDataList()
        SetUpReportScreen()
        FormDisplayed = "Input"
        If Not AddToReportOnly Then
            t = ""
        End If
        t = t & " CURRENT CASE DATA ITEMS" & vbCrLf
        t = t & "------------------------" & vbCrLf
        t &= vbCrLf
        t = t & "Filing Status" & vbCrLf
        t = t & "-------------" & vbCrLf
        Dim i As Integer
        ' The filing status number shown is the stored value plus one, so a stored 0 appears as "
        ' 1." (Str adds a leading space for non-negative numbers).
        t = t & Str(InputValue(1) + 1) & ". " & FilingStatus & vbCrLf
        ' The heading is decided by inputs 2–10 and 131–140, but the flag lines below also test
        ' input 141, which the heading check does not include.
        If SumInput(2, 10) > 0 Or SumInput(131, 140) > 0 Then
            t &= vbCrLf
            t = t & "Dependents & Exemptions" & vbCrLf
            t = t & "-----------------------" & vbCrLf
        End If
        ' Flag inputs are printed only when exactly 1. Count inputs (8, 10, 131, 141) are printed
        ' when positive.
        If InputValue(2) = 1 Then
            t = t & "Taxpayer" & vbCrLf & vbCrLf
        End If
        If InputValue(3) = 1 Then
            t = t & "Taxpayer over age 65" & vbCrLf & vbCrLf
        End If
        If InputValue(4) = 1 Then
            t = t & "Taxpayer as blind" & vbCrLf & vbCrLf
        End If
        If InputValue(5) = 1 Then
            t = t & "Spouse" & vbCrLf & vbCrLf
        End If
        If InputValue(6) = 1 Then
            t = t & "Spouse over age 65" & vbCrLf & vbCrLf
        End If
        If InputValue(7) = 1 Then
            t = t & "Spouse as blind" & vbCrLf & vbCrLf
        End If
        If InputValue(131) > 0 Then
            t = t & "Dependents = " & Str(InputValue(131)) & vbCrLf & vbCrLf
        End If
        If InputValue(9) = 1 Then
            t = t & "Taxpayer is not listed on another tax return" & vbCrLf & vbCrLf
        End If
        If InputValue(8) > 0 Then
            t = t & "Dependent children under age 18 = " & Str(InputValue(8)) & vbCrLf & vbCrLf
        End If
        If InputValue(141) > 0 Then
            t = t & "Dependent children under age 6 = " & Str(InputValue(141)) & vbCrLf & vbCrLf
        End If
        If InputValue(132) = 1 Then
            t = t & "Taxpayer is under the age 25" & vbCrLf & vbCrLf
        End If
        If InputValue(133) = 1 Then
            t = t & "Spouse is under the age 25" & vbCrLf & vbCrLf
        End If
        If InputValue(134) = 1 Then
            t = t & "Taxpayer can be a qualified on another tax return " & vbCrLf & vbCrLf
        End If
        If InputValue(135) = 1 Then
            t = t & "Taxpayer can be listed as dependent on another txa return" & vbCrLf & vbCrLf
        End If
        If InputValue(136) = 1 Then
            t = t & "Spouse is not legal in US or not here for over 6 months" & vbCrLf & vbCrLf
        End If
        If InputValue(137) = 1 Then
            t = t & "MUST take Itemized Deductions (no Standard Deduction)" & vbCrLf & vbCrLf
        End If
        If InputValue(138) = 1 Then
            t = t & "Taxpayer is under the age of 18" & vbCrLf & vbCrLf
        End If
        If InputValue(139) = 1 Then
            t = t & "Taxpayer is under the age of 24" & vbCrLf & vbCrLf
        End If
        If InputValue(140) = 1 Then
            t = t & "Taxpayer is a student" & vbCrLf & vbCrLf
        End If
        If InputValue(10) > 0 Then
            t = t & "Total number of dependents claimed = " & Str(InputValue(10)) & vbCrLf & vbCrLf
        End If
        ' Each amount group prints only when its input range sums to a positive total, and then it
        ' lists every item in the range, zeros included. A group whose values net to zero or below
        ' is left out entirely.
        If SumInput(11, 130) > 0 Then
            If SumInput(11, 20) > 0 Then
                t &= vbCrLf
                t = t & "Earned Income" & vbCrLf
                t = t & "-------------" & vbCrLf
                For i = 11 To 20
                    t &= vPrint(i, InputItem(i), InputValue(i))
                Next
            End If
            If SumInput(21, 24) > 0 Then
                t &= vbCrLf
                t = t & "Interest & Dividends" & vbCrLf
                t = t & "--------------------" & vbCrLf
                For i = 21 To 24
                    t &= vPrint(i, InputItem(i), InputValue(i))
                Next
            End If
            If SumInput(25, 27) > 0 Then
                t &= vbCrLf
                t = t & "Capital Gain / Loss" & vbCrLf
                t = t & "-------------------" & vbCrLf
                For i = 25 To 27
                    t &= vPrint(i, InputItem(i), InputValue(i))
                Next
            End If
            If SumInput(28, 44) > 0 Then
                t &= vbCrLf
                t = t & "Other Income" & vbCrLf
                t = t & "------------" & vbCrLf
                For i = 28 To 44
                    t &= vPrint(i, InputItem(i), InputValue(i))
                Next
            End If
            If SumInput(51, 62) > 0 Then
                t &= vbCrLf
                t = t & "Adjustments" & vbCrLf
                t = t & "-----------" & vbCrLf
                For i = 51 To 62
                    t &= vPrint(i, InputItem(i), InputValue(i))
                Next
            End If
            If SumInput(71, 89) > 0 Then
                t &= vbCrLf
                t = t & "Itemized Deductions" & vbCrLf
                t = t & "-------------------" & vbCrLf
                For i = 71 To 89
                    t &= vPrint(i, InputItem(i), InputValue(i))
                Next
            End If
            If SumInput(101, 116) > 0 Then
                t &= vbCrLf
                t = t & "Tax & Credits" & vbCrLf
                t = t & "-------------" & vbCrLf
                For i = 101 To 116
                    t &= vPrint(i, InputItem(i), InputValue(i))
                Next
            End If
            If SumInput(120, 130) > 0 Then
                t &= vbCrLf
                t = t & "Tax Payments" & vbCrLf
                t = t & "------------" & vbCrLf
                For i = 120 To 130
                    t &= vPrint(i, InputItem(i), InputValue(i))
                Next
            End If
        Else
            t &= vbCrLf
            t = t & "  *No data entered*" & vbCrLf
        End If
        If Not AddToReportOnly Then
            TxtSupport.Text = t
        End If
    End Sub

    ''' <summary>
    ''' The report text is copied into StringToPrint before Print, which raises the PrintDocument's
    ''' page events for the current TxtSupport contents.
    ''' </summary>
    Public Sub ReportPrint()
        StringToPrint = TxtSupport.Text
        ClickToContinue.Visible = True
        PrintDocument1.Print()
    End Sub

    ''' <summary>
    ''' Only regenerates the support report in TxtSupport by calling SupportDisplay.
    ''' </summary>
    Public Sub SupportPrint()
        SupportDisplay()
    End Sub

    ''' <summary>
    ''' Saves settings, writes the current case to LastCase.ini, then closes the form and ends the
    ''' process. SaveSettings must come first because it sets FilePath and ensures the folder
    ''' exists.
    ''' </summary>
    Public Sub NormalExit()
        lstOptions.Visible = False
        SaveSettings()
        Dim writer As New StreamWriter(FilePath & "\LastCase.ini")
        ' The file layout is "ver", the version, one line per group index 0–9 whose mode is
        ' "Full", then "InputValues", then index/value line pairs, then "End". Only non-zero
        ' inputs among 0–149 are written, so InputValue(11) = 50000 produces the lines "11" and
        ' "50000".
        writer.WriteLine("ver")
        writer.WriteLine(CurrentVersion)
        For groupIndex As Integer = 0 To 9
            If GroupMode(groupIndex) = "Full" Then
                ' Str gives a non-negative number a leading space, so group 3 is written as " 3",
                ' while the input indices below are written without that space.
                writer.WriteLine(Str(groupIndex))
            End If
        Next
        writer.WriteLine("InputValues")
        For i As Integer = 0 To 149
            If InputValue(i) <> 0 Then
                writer.WriteLine(i)
                writer.WriteLine(InputValue(i))
            End If
        Next
        writer.WriteLine("End")
        writer.Close()
        ' End follows Close and terminates the application directly, so nothing after Close in the
        ' normal shutdown sequence is relied on.
        Close()
        End
    End Sub

    ''' <summary>
    ''' Copies the window position into Settings(7) and Settings(8) so SaveSettings can write it
    ''' out.
    ''' </summary>
    Public Sub GetFormLocation()
        Settings(7) = Location.X
        Settings(8) = Location.Y
    End Sub

    ''' <summary>
    ''' Writes TaxMode.ini in the TaxMode folder under My Documents. The folder is created if
    ''' missing, and the StreamWriter replaces any existing file. The output is "ver", the version,
    ''' "Settings", and then Settings(0) through Settings(20), one value per line.
    ''' </summary>
    Public Sub SaveSettings()
        FilePath = My.Computer.FileSystem.SpecialDirectories.MyDocuments & "\TaxMode"
        ' The Then branch is empty, so the folder is created only when it does not already exist.
        If My.Computer.FileSystem.DirectoryExists(FilePath) Then
        Else
            My.Computer.FileSystem.CreateDirectory(FilePath)
        End If
        Dim writer As New StreamWriter(FilePath & "\TaxMode.ini")
        writer.WriteLine("ver")
        writer.WriteLine(CurrentVersion)
        GetFormLocation()
        ' Unless Settings(6) is 2, a negative window coordinate is replaced by 10 before saving.
        ' For example, an X of -8 is stored as 10 while a Y of 40 stays 40.
        If Settings(6) <> 2 Then
            If Settings(7) < 0 Then
                Settings(7) = 10
            End If
            If Settings(8) < 0 Then
                Settings(8) = 10
            End If
        End If
        Dim i As Integer
        ' When IsFree is set, Settings 1–3 and 5–11 are zeroed before writing. Settings 0, 4 and
        ' 12–20 keep their values. This runs after the position clamp, so the saved location
        ' becomes 0,0.
        If IsFree Then
            Settings(1) = 0
            Settings(2) = 0
            Settings(3) = 0
            For i = 5 To 11
                Settings(i) = 0
            Next
        End If
        writer.WriteLine("Settings")
        For j As Integer = 0 To 20
            writer.WriteLine(Settings(j))
        Next
        writer.Close()
    End Sub

End Class
