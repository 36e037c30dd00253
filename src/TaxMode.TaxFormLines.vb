Option Strict Off
Option Explicit On
Imports System.Web.Services.Protocols
Imports VB = Microsoft.VisualBasic
Partial Public Class TaxMode
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds the Form 1040 report in the shared text t. The heading and household summary always
    ''' print. For 2021 and later returns, the 1040 line rows follow, then optional schedule blocks,
    ''' each opened only when its gating totals pass. The text box is written at the end only in
    ''' standalone mode.
    ''' </summary>
    Private Sub ToolStripForm1040_Click(sender As Object, e As EventArgs) Handles ToolStripForm1040.Click
        SwitchOffCharts()

        ' Each report handler in this class calls SwitchOffCharts and SetUpReportScreen before
        ' touching t, then records its report code in FormDisplayed.
        SetUpReportScreen()
        FormDisplayed = "1040"
        ' In combined mode t keeps whatever earlier reports appended, and this report is added
        ' after it.
        If AddToReportOnly = False Then
            t = ""
        End If
        t = t & " U.S. INDIVIDUAL INCOME TAX RETURN" & vbCrLf

        t = t & "----------------------------------" & vbCrLf

        ' XYear labels only the schedule headings below; the main heading and the Schedule D
        ' heading use TaxYear directly. For a 2021 return FormYear is kept.
        Dim XYear As Integer = FormYear

        ' Form year for the headings: the tax year. For example, TaxYear 2025 is labelled with the
        ' 2025 form.
        If TaxYear = 2022 Then XYear = 2022
        If TaxYear >= 2023 Then XYear = TaxYear

        ' LineNo is reused as the counter for every schedule loop in this method.
        Dim LineNo As Integer
        ' Trim strips the leading space Str adds, so the heading reads "(2024)" for a 2024 return.
        t = t & "Line items of IRS form 1040 (" & Trim(Str(TaxYear)) & ")" & vbCrLf

        t = t & vbCrLf

        t = t & "Tax Year " & Trim(Str(TaxYear)) & vbCrLf

        t = t & vbCrLf
        t = t & "Filing Status" & vbCrLf

        t = t & "-------------" & vbCrLf


        ' InputValue(1) holds the filing status as a zero-based index and is printed one-based.
        ' Str adds a leading space for non-negative values, so 0 prints as " 1. ".
        t = t & Str(InputValue(1) + 1) & ". " & FilingStatus & vbCrLf

        t = t & vbCrLf

        ' InputValue(2) and InputValue(5) act as flags; only the value 1 prints the Yourself or
        ' Spouse line.
        If InputValue(2) = 1 Then t = t & " Yourself" & vbCrLf
        If InputValue(5) = 1 Then t = t & " Spouse" & vbCrLf
        ' The dependent count is InputValue(10) minus both flags. With InputValue(10) = 4 and both
        ' flags set, " Dependents:  2" prints, because Str adds its leading space to the number.
        If PositiveOnly(InputValue(10) - InputValue(2) - InputValue(5)) > 0 Then
            t = t & " Dependents: " & Str(InputValue(10) - InputValue(2) - InputValue(5))
            t = t & vbCrLf
        End If

        ' Before 2021 only the heading, filing status and household lines print.
        If (TaxYear >= 2021) Then
            t = t & vbCrLf


            ' Every row here passes 1 as the first argument. Extra rows 81, 82 and 84 are placed
            ' after rows 1, 2 and 5, so the printed order does not follow the array index.
            t = t & vPrint(1, Item1040(1), Line1040(1))
            t = t & vPrint(1, Item1040(81), Line1040(81))
            t = t & vPrint(1, Item1040(2), Line1040(2))
            t = t & vPrint(1, Item1040(82), Line1040(82))
            t = t & vPrint(1, Item1040(3), Line1040(3))
            t = t & vPrint(1, Item1040(4), Line1040(4))
            t = t & vPrint(1, Item1040(5), Line1040(5))

            t = t & vPrint(1, Item1040(84), Line1040(84))
            t = t & vPrint(1, Item1040(6), Line1040(6))
            t = t & vPrint(1, Item1040(7), Line1040(7))
            t = t & vPrint(1, Item1040(8), Line1040(8))
            t = t & vPrint(1, Item1040(9), Line1040(9))



            t = t & vPrint(1, Item1040(10), Line1040(10))
            t = t & vPrint(1, Item1040(11), Line1040(11))
            t = t & vPrint(1, Item1040(12), Line1040(12))
            t = t & vPrint(1, Item1040(13), Line1040(13))
            t = t & vPrint(1, Item1040(14), Line1040(14))
            t = t & vPrint(1, Item1040(15), Line1040(15))

            t = t & vPrint(1, Item1040(16), Line1040(16))
            t = t & vPrint(1, Item1040(17), Line1040(17))
            t = t & vPrint(1, Item1040(18), Line1040(18))
            t = t & vPrint(1, Item1040(19), Line1040(19))
            t = t & vPrint(1, Item1040(20), Line1040(20))
            t = t & vPrint(1, Item1040(21), Line1040(21))
            t = t & vPrint(1, Item1040(22), Line1040(22))
            t = t & vPrint(1, Item1040(23), Line1040(23))
            t = t & vPrint(1, Item1040(24), Line1040(24))
            t = t & vPrint(1, Item1040(25), Line1040(25))
            t = t & vPrint(1, Item1040(26), Line1040(26))
            t = t & vPrint(1, Item1040(27), Line1040(27))
            t = t & vPrint(1, Item1040(28), Line1040(28))
            t = t & vPrint(1, Item1040(29), Line1040(29))
            t = t & vPrint(1, Item1040(30), Line1040(30))
            t = t & vPrint(1, Item1040(31), Line1040(31))
            t = t & vPrint(1, Item1040(32), Line1040(32))
            t = t & vPrint(1, Item1040(33), Line1040(33))
            t = t & vPrint(1, Item1040(34), Line1040(34))


            ' Rows 35 and 36 are not printed; the list jumps from 34 to 37.
            t = t & vPrint(1, Item1040(37), Line1040(37))

            ' The section opens on a positive sum of four values, but its two parts have their own
            ' tests (Schedule 1 row 10 and Schedule A row 47). The headings can therefore print
            ' with neither part below them.
            If Line1040S1(10) + Line1040S1(26) + Line1040A(45) + Line1040A(46) > 0 Then
                t = t & vbCrLf
                t = t & vbCrLf
                t = t & vPrintAlpha(1, "ADD'L INCOME AND ADJUSTMENTS", "")
                t = t & vPrintAlpha(1, "Line of IRS " & XYear & " 1040 Schedule 1", "")
                If Line1040S1(10) <> 0 Then
                    t = t & vbCrLf
                    t = t & vPrint(1, "Part I - Additional Income", 0)
                    ' Rows 30 to 34 are printed between rows 8 and 9, so they appear before the
                    ' part's last two lines.
                    For LineNo = 1 To 8
                        t = t & vPrint(1, Item1040S1(LineNo), Line1040S1(LineNo))
                    Next
                    For LineNo = 30 To 34
                        t = t & vPrint(1, Item1040S1(LineNo), Line1040S1(LineNo))
                    Next
                    For LineNo = 9 To 10
                        t = t & vPrint(1, Item1040S1(LineNo), Line1040S1(LineNo))
                    Next
                End If

                ' Schedule A rows 45 to 51 are printed here as part of the Schedule 1 section, not
                ' in the itemized deductions report.
                If Line1040A(47) > 0 Then
                    t = t & vbCrLf
                    t = t & vPrint(1, "Seniors Deduction", 0)
                    For LineNo = 45 To 51
                        t = t & vPrint(1, Item1040A(LineNo), Line1040A(LineNo))
                    Next

                End If
            End If

            If Line1040S2(3) + Line1040S2(21) > 0 Then
                t = t & vbCrLf
                t = t & vPrintAlpha(1, "ADDITIONAL TAXES", "")
                t = t & vPrintAlpha(1, "Line of IRS " & XYear & " 1040 Schedule 2", "")

                If Line1040S2(3) <> 0 Then
                    t = t & vbCrLf
                    t = t & vPrint(1, "^Part I - Tax", 0)
                    For LineNo = 1 To 3
                        t = t & vPrint(1, Item1040S2(LineNo), Line1040S2(LineNo))
                    Next
                End If

                If Line1040S2(21) <> 0 Then
                    t = t & vbCrLf
                    t = t & vPrint(1, "^Part II - Other Taxes", 0)
                    For LineNo = 4 To 21
                        t = t & vPrint(1, Item1040S2(LineNo), Line1040S2(LineNo))
                    Next
                End If
            End If

            ' A positive total in either part opens the section. Inside, each part prints when its
            ' own total is nonzero.
            If Line1040S3(8) > 0 Or Line1040S3(15) > 0 Then
                t = t & vbCrLf
                t = t & vPrintAlpha(1, "ADDITIONAL CREDITS & PAYMENTS", "")
                t = t & vPrintAlpha(1, "Lines of IRS " & XYear & " 1040 Schedule 3", "")

                If Line1040S3(8) <> 0 Then
                    t = t & vPrint(1, "^", 0)
                    t = t & vPrint(1, "Part I - Nonrefundable Credits", 0)
                    For LineNo = 1 To 5
                        t = t & vPrint(1, Item1040S3(LineNo), Line1040S3(LineNo))
                    Next

                    t = t & vPrint(1, Item1040S3(21), Line1040S3(21))
                    t = t & vPrint(1, Item1040S3(22), Line1040S3(22))
                    t = t & vPrint(1, Item1040S3(7), Line1040S3(7))
                    t = t & vPrint(1, Item1040S3(8), Line1040S3(8))
                End If

                ' Part II rows 9 to 15 end with its gate row 15.
                If Line1040S3(15) <> 0 Then
                    t = t & vbCrLf
                    t = t & vPrint(1, "Part II - Other Payments & Refundable Credits", 0)
                    For LineNo = 9 To 15
                        t = t & vPrint(1, Item1040S3(LineNo), Line1040S3(LineNo))
                    Next
                End If

            End If

            ' The 18 worksheet rows print only when 1040 row 6 is positive.
            If Line1040(6) > 0 Then
                t = t & vbCrLf
                t = t & vPrintAlpha(1, "SOCIAL SECURITY WORKSHEET", "")
                t = t & vPrintAlpha(1, "Lines of IRS " & XYear & "  Soc Sec Worksheet", "")
                For LineNo = 1 To 18
                    t = t & vPrint(1, SSIWorksheetItem(LineNo), SSIWorksheetLine(LineNo))
                Next
            End If


            ' Here the gate is Schedule D row 13, 15 or 16, tested for nonzero, and the heading
            ' uses TaxYear. The Schedule D report instead gates on rows 7 and 15 and labels with
            ' XYear.
            If Line1040D(13) <> 0 Or Line1040D(15) <> 0 Or Line1040D(16) <> 0 Then
                t = t & vbCrLf
                t = t & vPrintAlpha(1, "CAPITAL GAIN/LOSS (1040 D)", "")

                t = t & vPrintAlpha(1, "IRS Form 1040 schedule D (" & TaxYear & ")", "")
                For LineNo = 1 To 21
                    t = t & vPrint(1, Item1040D(LineNo), Line1040D(LineNo))
                Next
            End If

            ' This copy of the worksheet prints rows 1 to 27 when row 14 is positive. The Schedule
            ' D report prints rows 1 to 25 under a different gate.
            If LineQDCGTWorksheet(14) > 0 Then
                t = t & vbCrLf
                t = t & vPrintAlpha(1, "Qual Div & Cap Gn Tax Worksheet", "")
                For LineNo = 1 To 27
                    t = t & vPrint(1, ItemQDCGTWorksheet(LineNo), LineQDCGTWorksheet(LineNo))
                Next
            End If


            ' Unlike the rows above, the 8812 rows pass their own index as vPrint's first
            ' argument.
            If Line1040(19) + Line1040(28) > 0 Then
                t = t & vbCrLf
                t = t & "CHILD & DEPENDENT TAX CREDIT" & vbCrLf

                ' Str is untrimmed here, so a 2024 return gives " IRS FORM 8812 ( 2024)" and "Tax
                ' Year  2024".
                t = t & " IRS FORM 8812 (" & Str(TaxYear) & ")" & vbCrLf

                t = t & vbCrLf

                t = t & "Tax Year " & Str(TaxYear) & vbCrLf

                t = t & vbCrLf


                For LineNo = 1 To 3
                    t = t & vPrint(LineNo, Item8812(LineNo), Line8812(LineNo))
                Next
                ' Rows 41 and 42 sit between rows 3 and 4, and rows 44 to 51 follow row 14; row 43
                ' is not printed.
                For LineNo = 41 To 42
                    t = t & vPrint(LineNo, Item8812(LineNo), Line8812(LineNo))
                Next

                For LineNo = 4 To 14
                    t = t & vPrint(LineNo, Item8812(LineNo), Line8812(LineNo))
                Next

                For LineNo = 44 To 51
                    t = t & vPrint(LineNo, Item8812(LineNo), Line8812(LineNo))
                Next

                ' Adding 0.1 means a zero credit is still passed as a nonzero amount.
                t = t & vMustPrint(13, "  Nonrefundable Credit ", Line8812(50) + 0.1)
                t = t & vMustPrint(13, "  Refundable Credit ", Line8812(51) + 0.1)

                t = t & vbCrLf
                t = t & "Line 5 Worksheet" & vbCrLf


                For LineNo = 1 To 12
                    t = t & vPrint(LineNo, Item8812Line5Worksheet(LineNo), Line8812Line5Worksheet(LineNo))
                Next
                t = t & vbCrLf
                t = t & "Credit Limit Worksheet" & vbCrLf


                For LineNo = 1 To 5
                    t = t & vPrint(LineNo, Item8812CreditLimitWorksheet(LineNo), Line8812CreditLimitWorksheet(LineNo))
                Next

            End If
        End If


        ' Only a standalone report replaces the text box contents.
        If AddToReportOnly = False Then TxtSupport.Text = t


    End Sub


    ''' <summary>
    ''' Builds the Schedule A report. A positive sum of inputs 71 to 88 opens it, and each deduction
    ''' category prints only when its total row is positive. The closing lines choose between the
    ''' itemized total and the standard deduction.
    ''' </summary>
    Private Sub ToolStripForm1040A_Click(sender As Object, e As EventArgs) Handles ToolStripForm1040A.Click
        ' res is both the loop counter and the line number passed to vPrint.
        Dim res As Integer = 0
        Dim cr As String = vbNewLine
        SwitchOffCharts()

        SetUpReportScreen()
        FormDisplayed = "1040A"
        If AddToReportOnly = False Then
            t = ""
        Else
            ' In combined mode, a divider framed by blank lines separates this report from the one
            ' before it. The 1040 report adds no divider when appending.
            t = t & cr & cr
            t = t & Divider
            t = t & cr & cr
        End If

        t = t & "ITEMIZED DEDUCTIONS" & cr
        t = t & "-------------------" & cr
        Dim XYear As Integer = FormYear

        If TaxYear = 2022 Then XYear = 2022
        If TaxYear >= 2023 Then XYear = TaxYear

        ' The heading uses XYear, so a 2022 or later return is labelled with its own year and
        ' earlier ones with FormYear.
        t = t & "IRS 1040 schedule A (" & Trim(Str(XYear)) & ")" & cr
        t = t & cr
        t = t & "Tax Year " & Trim(Str(TaxYear)) & cr
        t = t & cr
        ' Inputs 71 to 88 gate the whole schedule. A sum of zero or less prints only the
        ' no-deductions note.
        If SumInput(71, 88) > 0 Then
            ' Before 2018 the headings print with no line items and no note.
            If TaxYear >= 2018 Then
                ' The medical section prints rows 1 to 3 and then row 4; its gate, row 1, is the
                ' first printed row.
                If Line1040A(1) > 0 Then
                    t = t & "Medical & Dental Expenses" & cr
                    t = t & "-------------------------" & cr
                    For res = 1 To 3
                        t = t & vPrint(res, Item1040A(res), Line1040A(res))
                    Next
                    t = t & vPrint(4, Item1040A(4), Line1040A(4))
                    t = t & cr
                End If

                ' The gate is row 7, but the section prints rows 31 to 35 and then row 6; row 7
                ' itself is not shown.
                If Line1040A(7) > 0 Then
                    t = t & "Taxes You Paid" & cr
                    t = t & "--------------" & cr
                    For res = 31 To 35
                        t = t & vPrint(res, Item1040A(res), Line1040A(res))
                    Next

                    t = t & vPrint(6, Item1040A(6), Line1040A(6))
                    t = t & cr
                End If
                ' Rows 41 and 42 print before rows 8 to 10, which include the gate row 10.
                If Line1040A(10) > 0 Then
                    t = t & "Interest You Paid" & cr
                    t = t & "-----------------" & cr

                    For res = 41 To 42
                        t = t & vPrint(res, Item1040A(res), Line1040A(res))
                    Next
                    For res = 8 To 10
                        t = t & vPrint(res, Item1040A(res), Line1040A(res))
                    Next
                    t = t & cr
                End If
                ' This section is gated on row 14 and prints rows 11 to 13; row 14 is not shown.
                If Line1040A(14) > 0 Then
                    t = t & "Gifts to Charity" & cr
                    t = t & "----------------" & cr
                    For res = 11 To 13
                        t = t & vPrint(res, Item1040A(res), Line1040A(res))
                    Next
                    t = t & cr
                End If
                If Line1040A(15) > 0 Then
                    t = t & "Casualty and Theft Losses" & cr
                    t = t & "-------------------------" & cr
                    For res = 15 To 15
                        t = t & vPrint(res, Item1040A(res), Line1040A(res))
                    Next
                    t = t & cr
                End If
                ' Unlike the sections above, this one adds no blank line after its row.
                If Line1040A(16) > 0 Then
                    t = t & "Other Itemized Deductions" & cr
                    t = t & "-------------------------" & cr
                    For res = 16 To 16
                        t = t & vPrint(res, Item1040A(res), Line1040A(res))
                    Next
                End If


                ' A checked box prints the total and an elected line whatever the standard
                ' deduction is.
                If chkMustItemize.Checked Then
                    t = t & vPrint(17, "17. Itemized deductions ", Line1040A(17))
                    t = t & vPrintAlpha(17, "18. Itemized deductions elected", "√")
                Else
                    ' Without the forced-itemize box, itemized deductions are used only when
                    ' strictly larger than the standard deduction. With 12,000 itemized and 13,000
                    ' standard, the standard-deduction note prints, and a tie also prints the
                    ' note.
                    If Line1040A(17) > StandardDeduction Then
                        t = t & vPrint(17, "17. Itemized deductions ", Line1040A(17))
                    Else
                        ' Formatted renders the amount, and this line takes the place of the
                        ' itemized total.
                        t = t & "Standard deduction of " & Formatted(StandardDeduction) & " applied" & cr
                    End If
                End If
            End If
        Else
            t = t & "*No Itemized Deductions entered*" & cr
        End If
        ' A trailing blank line is added on every path before the optional text box update.
        t = t & cr
        If AddToReportOnly = False Then TxtSupport.Text = t
    End Sub


    Private Sub ToolStripForm1040D_Click(sender As Object, e As EventArgs) Handles ToolStripForm1040D.Click
        Dim res As Integer = 0
        Dim cr As String = vbNewLine
        SwitchOffCharts()

        SetUpReportScreen()
        FormDisplayed = "1040D"
        If AddToReportOnly = False Then
            t = ""
        Else
            t = t & cr & cr
            t = t & Divider
            t = t & cr & cr
        End If
        ' This blank line is added in both modes, so in combined mode three line breaks follow the
        ' divider.
        t = t & cr
        t = t & "CAPITAL GAINS AND LOSSES" & cr
        t = t & "------------------------" & cr
        Dim XYear As Integer = FormYear

        If TaxYear = 2022 Then XYear = 2022
        If TaxYear >= 2023 Then XYear = TaxYear

        t = t & "Lines of 1040 schedule D(" & Trim(Str(XYear)) & ")" & cr
        t = t & cr
        t = t & "Tax Year " & Trim(Str(TaxYear)) & cr
        t = t & cr
        ' These tests use <> 0, so a net loss in either part opens the schedule just as a gain
        ' does.
        If Line1040D(7) <> 0 Or Line1040D(15) <> 0 Then
            If Line1040D(7) <> 0 Then
                t = t & "Part I - Short Term Gains & Losses" & cr
                t = t & "----------------------------------" & cr
                For res = 1 To 7
                    t = t & vPrint(res, Item1040D(res), Line1040D(res))
                Next
                t = t & cr
            End If

            If Line1040D(15) <> 0 Then
                t = t & "Part II - Long Term Gains & Losses" & cr
                t = t & "----------------------------------" & cr
                For res = 8 To 15
                    t = t & vPrint(res, Item1040D(res), Line1040D(res))
                Next
                t = t & cr

            End If

            ' Part III is checked only inside the outer test, and it uses vMustPrint for rows 16
            ' to 22 rather than vPrint.
            If Line1040D(18) <> 0 Or Line1040D(21) <> 0 Then
                t = t & "Part III - Summary" & cr
                t = t & "------------------" & cr
                For res = 16 To 22
                    t = t & vMustPrint(res, Item1040D(res), Line1040D(res))
                Next
                t = t & cr
            End If

            ' A net negative sum of inputs 24 to 26 also opens the worksheet, since the test is <>
            ' 0.
            If SumInput(24, 26) <> 0 Then
                t = t & "Qualified Deividends & Capital Gains Worksheet" & cr
                t = t & "----------------------------------" & cr
                For res = 1 To 25
                    t = t & vPrint(res, ItemQDCGTWorksheet(res), LineQDCGTWorksheet(res))
                Next
                t = t & cr
            End If

        Else
            ' The note replaces all three parts when rows 7 and 15 are both zero.
            t = t & "*No Capital Gain or Loss entered*" & cr
        End If
        If AddToReportOnly = False Then TxtSupport.Text = t
    End Sub


    ''' <summary>
    ''' Builds the estimated tax worksheet for 2022 and later returns; it handles btnForm1040ES
    ''' rather than a ToolStrip item.
    ''' </summary>
    Private Sub ToolStripForm1040ES_Click(sender As Object, e As EventArgs) Handles btnForm1040ES.Click
        Dim res As Integer = 0
        Dim cr As String = vbNewLine
        SwitchOffCharts()
        SetUpReportScreen()

        ' In combined mode the divider is appended before the year test, so a pre-2022 return
        ' still adds a divider with nothing after it.
        FormDisplayed = "1040ES"
        If AddToReportOnly = False Then
            t = ""
        Else
            t = t & cr & cr
            t = t & Divider
            t = t & cr & cr
        End If
        ' For years before 2022 nothing is built and the text box is not updated, even when the
        ' report is shown alone.
        If TaxYear >= 2022 Then
            t = t & cr
            t = t & "ESTIMATED TAX WORKSHEET" & cr
            t = t & "-----------------------" & cr
            ' Unlike the other reports, the heading uses the tax year itself, with no form-year
            ' mapping.
            t = t & "Lines of IRS 1040ES (" & Trim(Str(TaxYear)) & ")" & cr
            t = t & cr
            t = t & "Tax Year " & Trim(Str(TaxYear)) & cr
            t = t & cr

            ' Rows print in the order 1, 51 to 52, 2 to 10, 54 to 55, then 11 to 13; row 53 is not
            ' printed.
            If SumInput(11, 44) > 0 Then
                t = t & vPrint(1, Item1040ES(1), LIne1040ES(1))
                For res = 51 To 52
                    t = t & vPrint(res, Item1040ES(res), LIne1040ES(res))
                Next

                For res = 2 To 10
                    t = t & vPrint(res, Item1040ES(res), LIne1040ES(res))
                Next

                For res = 54 To 55
                    t = t & vPrint(res, Item1040ES(res), LIne1040ES(res))
                Next

                For res = 11 To 13
                    t = t & vPrint(res, Item1040ES(res), LIne1040ES(res))
                Next
                t = t & cr
                ' Payment rows 19 and 20 print only above 1,000. A row 19 value of exactly 1,000
                ' prints the no-payments note, while 1,000.01 prints both rows.
                If LIne1040ES(19) > 1000 Then
                    t = t & vPrint(19, Item1040ES(19), LIne1040ES(19))
                    t = t & vPrint(20, Item1040ES(20), LIne1040ES(20))
                Else
                    t = t & "*No Estimated Tax Payments Due*" & cr
                End If
                t = t & cr


            Else
                ' Unlike the note above, this one carries no line break.
                t = t & "*No Estimated Tax Payments Due*"

            End If

            If AddToReportOnly = False Then TxtSupport.Text = t
        End If
    End Sub


    ''' <summary>
    ''' Builds the Schedule SE report with separate taxpayer and spouse parts, drawn from
    ''' Line1040SET and Line1040SES.
    ''' </summary>
    Private Sub ToolStripForm1040SE_Click(sender As Object, e As EventArgs) Handles ToolStripForm1040SE.Click
        Dim res As Integer = 0
        Dim cr As String = vbNewLine
        SwitchOffCharts()

        SetUpReportScreen()
        FormDisplayed = "1040SE"
        If AddToReportOnly = False Then
            t = ""
        Else
            t = t & cr & cr
            t = t & Divider
            t = t & cr & cr
        End If
        t = t & cr
        t = t & "SELF-EMPLOYMENT TAX" & cr
        t = t & "-----------------------------------" & cr

        Dim XYear As Integer = FormYear

        If TaxYear = 2022 Then XYear = 2022
        If TaxYear >= 2023 Then XYear = TaxYear

        t = t & "Lines of IRS 1040 schd SE(" & Trim(Str(XYear)) & ")" & cr
        t = t & cr
        t = t & "Tax Year " & Trim(Str(TaxYear)) & cr
        t = t & cr
        ' Inputs 12 to 14 drive the taxpayer's part and 17 to 19 the spouse's part. Each part
        ' prints only when its own sum is positive, reading separate arrays over the same line
        ' range 1 to 13.
        If SumInput(12, 14) + SumInput(17, 19) > 0 Then
            If SumInput(12, 14) > 0 Then
                t = t & "Part I - Taxpayer's SE tax" & cr
                t = t & "--------------------------" & cr
                For res = 1 To 13
                    t = t & vPrint(res, Item1040SET(res), Line1040SET(res))
                Next
                t = t & cr
            End If

            If SumInput(17, 19) > 0 Then
                ' This extra break means two blank lines separate the taxpayer and spouse parts
                ' when both print.
                t = t & cr
                t = t & "Part I - Spouse's SE tax" & cr
                t = t & "------------------------" & cr
                For res = 1 To 13
                    t = t & vPrint(res, Item1040SES(res), Line1040SES(res))
                Next
                t = t & cr
            End If
        Else
            ' The no-income note is appended without a trailing line break.
            t = t & "*No self employement income entered*"

        End If

        If AddToReportOnly = False Then TxtSupport.Text = t

    End Sub


    ''' <summary>
    ''' Builds the Form 4952 report. All three parts print when row 3 is positive; otherwise only a
    ''' single note prints.
    ''' </summary>
    Private Sub ToolStripForm4952_Click(sender As Object, e As EventArgs) Handles ToolStripForm4952.Click
        Dim res As Integer = 0
        Dim cr As String = vbNewLine
        SwitchOffCharts()

        SetUpReportScreen()
        FormDisplayed = "4952"
        If AddToReportOnly = False Then
            t = ""
        Else
            t = t & cr & cr
            t = t & Divider
            t = t & cr & cr
        End If
        t = t & cr
        t = t & "INVESTMENT INTEREST EXP DEDUCTION" & cr
        t = t & "---------------------------------" & cr

        Dim XYear As Integer = FormYear

        If TaxYear = 2022 Then XYear = 2022
        If TaxYear >= 2023 Then XYear = TaxYear


        ' Str is not trimmed here, so the heading reads "( 2024)" with a space inside the bracket.
        t = t & "Lines of IRS form 4952 (" & Str(XYear) & ")" & cr
        t = t & cr
        t = t & "Tax Year " & Trim(Str(TaxYear)) & cr
        t = t & cr
        If Line4952(3) > 0 Then
            t = t & "Part I - Total Inv Int Expense" & cr
            t = t & "------------------------------" & cr
            For res = 1 To 3
                t = t & vPrint(res, Item4952(res), Line4952(res))
            Next
            t = t & cr

            t = t & "Part II - Net Investment Income" & cr
            t = t & "-------------------------------" & cr
            ' Part II prints rows 11 to 16 before rows 5 and 6; row 4 is not printed.
            For res = 11 To 16
                t = t & vPrint(res, Item4952(res), Line4952(res))
            Next
            For res = 5 To 6
                t = t & vPrint(res, Item4952(res), Line4952(res))
            Next
            t = t & cr

            t = t & "Part III - Inv Int Exp Deduction" & cr
            t = t & "--------------------------------" & cr
            ' Part III ends after rows 7 and 8 with no trailing blank line.
            For res = 7 To 8
                t = t & vPrint(res, Item4952(res), Line4952(res))
            Next

        Else
            t = t & "*No inv interest exp entered*"
        End If

        If AddToReportOnly = False Then TxtSupport.Text = t

    End Sub

    ''' <summary>
    ''' Builds the Form 4972 report, gated on inputs 27 and 44 rather than on any computed row.
    ''' </summary>
    Private Sub ToolStripForm4972_Click(sender As Object, e As EventArgs) Handles ToolStripForm4972.Click
        Dim res As Integer = 0
        Dim cr As String = vbNewLine
        SwitchOffCharts()

        SetUpReportScreen()
        FormDisplayed = "4972"
        If AddToReportOnly = False Then
            t = ""
        Else
            t = t & cr & cr
            t = t & Divider
            t = t & cr & cr
        End If
        t = t & cr
        t = t & "TAX ON LUMP-SUM DISTRIBUTIONS" & cr
        t = t & "-----------------------------" & cr
        Dim XYear As Integer = FormYear

        If TaxYear = 2022 Then XYear = 2022
        If TaxYear >= 2023 Then XYear = TaxYear

        ' As in the 4952 heading, the untrimmed Str leaves a space before the year.
        t = t & "line items from form 4972 (" & Str(XYear) & ")" & cr
        t = t & cr
        t = t & "Tax Year " & Trim(Str(TaxYear)) & cr
        t = t & cr
        ' The lump-sum lines print only when inputs 27 and 44 sum above zero.
        If InputValue(27) + InputValue(44) > 0 Then
            t = t & "Part II" & cr
            t = t & "-------" & cr
            ' Part II prints only row 7; rows 1 to 6 are not shown.
            For res = 7 To 7
                t = t & vPrint(res, Item4972(res), Line4972(res))
            Next
            t = t & cr
            t = t & "Part III" & cr
            t = t & "--------" & cr
            For res = 8 To 30
                t = t & vPrint(res, Item4972(res), Line4972(res))
            Next
        Else
            t = t & "*No lump-sum distribution entered*"
        End If

        If AddToReportOnly = False Then TxtSupport.Text = t

    End Sub


    ''' <summary>
    ''' Builds the Form 6251 report: the shared header, then three parts, with a block for separate
    ''' filers inside Part I.
    ''' </summary>
    Private Sub ToolStripForm6251_Click(sender As Object, e As EventArgs) Handles ToolStripForm6251.Click
        Dim res As Integer = 0
        Dim cr As String = vbNewLine
        SwitchOffCharts()

        SetUpReportScreen()
        FormDisplayed = "6251"
        If AddToReportOnly = False Then
            t = ""
        Else
            t = t & cr & cr
            t = t & Divider
            t = t & cr & cr
        End If
        t = t & cr
        t = t & "Alternative Minimum Tax" & cr
        t = t & "-----------------------" & cr

        Dim XYear As Integer = FormYear

        If TaxYear = 2022 Then XYear = 2022
        If TaxYear >= 2023 Then XYear = TaxYear

        t = t & "Line items from form 6251 (" & Trim(Str(XYear)) & ")" & cr
        t = t & cr
        t = t & "Tax Year " & Trim(Str(TaxYear)) & cr
        t = t & cr
        ' Nothing gates this report: all three parts print whatever the inputs, and the
        ' separate-filer lines depend only on FilingStatus.
        t = t & "Part I - Alt Min Taxable Income" & cr
        t = t & "-------------------------------" & cr
        ' The first argument here is XYear, while the rows after it pass their own index.
        t = t & vPrint(XYear, Item6251(1), Line6251(1))
        For res = 61 To 64
            t = t & vPrint(res, Item6251(res), Line6251(res))
        Next
        ' A For loop leaves its counter one past the upper bound, so res is 65 here, not 4.
        t = t & vPrint(res, Item6251(4), Line6251(4))
        ' The test is an exact string comparison with "Separate"; any other status skips rows 71
        ' to 73.
        If FilingStatus = "Separate" Then
            t = t & cr
            For res = 71 To 73
                t = t & vPrint(res, Item6251(res), Line6251(res))
            Next
            t = t & cr
        End If

        t = t & "Part II - Alternative Minimum Tax" & cr
        t = t & "---------------------------------" & cr
        ' Parts II and III print rows 5 to 11 and 12 to 40 with no gate.
        For res = 5 To 11
            t = t & vPrint(res, Item6251(res), Line6251(res))
        Next
        t = t & cr
        t = t & "Part III - Using Max Cap Gain Rates" & cr
        t = t & "-----------------------------------" & cr
        For res = 12 To 40
            t = t & vPrint(res, Item6251(res), Line6251(res))
        Next


        If AddToReportOnly = False Then TxtSupport.Text = t

    End Sub

    Private Sub ToolStripForm8960_Click(sender As Object, e As EventArgs) Handles ToolStripForm8960.Click
        Dim res As Integer = 0
        Dim cr As String = vbNewLine
        SwitchOffCharts()

        SetUpReportScreen()
        FormDisplayed = "8960"
        If AddToReportOnly = False Then
            t = ""
        Else
            t = t & cr & cr
            t = t & Divider
            t = t & cr & cr
        End If
        t = t & cr
        t = t & "NET INVESTMENT INCOME TAX" & cr
        t = t & "-------------------------" & cr

        Dim XYear As Integer = FormYear

        If TaxYear = 2022 Then XYear = 2022
        If TaxYear >= 2023 Then XYear = TaxYear

        t = t & "Line items from form 8960 (" & Trim(Str(XYear)) & ")" & cr
        t = t & cr
        t = t & "Tax Year " & Trim(Str(TaxYear)) & cr
        t = t & cr
        t = t & "Part I" & cr
        t = t & "------" & cr
        For res = 1 To 8
            t = t & vPrint(res, Item8960(res), Line8960(res))
        Next
        t = t & cr
        t = t & "Part II" & cr
        t = t & "-------" & cr
        For res = 9 To 11
            t = t & vPrint(res, Item8960(res), Line8960(res))
        Next
        t = t & cr
        t = t & "Part III" & cr
        t = t & "--------" & cr
        ' Row 17 decides Part III. Zero replaces rows 12 to 17 with the not-applicable note, and
        ' any other value, negative included, prints them.
        If Line8960(17) = 0 Then
            t = t & cr
            t = t & "NIIT NOT APPLICABLE" & cr
        Else
            For res = 12 To 17
                t = t & vPrint(res, Item8960(res), Line8960(res))
            Next
        End If


        If AddToReportOnly = False Then TxtSupport.Text = t

    End Sub

End Class
