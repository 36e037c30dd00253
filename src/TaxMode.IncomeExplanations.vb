' Builds plain-text explanation reports for a tax computation window. The report handlers are each
' wired to both a label and its text field, and cover adjusted gross income, itemized deductions,
' QBI deduction, taxable income, self-employment FICA, regular tax, net investment income tax and
' additional Medicare tax. Each one calls SetUpReportScreen, records its report key in
' FormDisplayed, and builds one local string of headings and rows before assigning it to
' TxtSupport. Rows come from value arrays and matching label arrays indexed by form line number;
' this code only reads them, so they must already hold computed values when a report is clicked.
' Many sections appear only when a gating total or input is nonzero or positive, and the tax year
' decides which sections exist and which year the heading shows.
Partial Public Class TaxMode
    Inherits System.Windows.Forms.Form

    'GENERAL VARIABLES
    Dim A$                    'for CRLF 
    Dim i#
    ''' <summary>
    ''' Shared scratch for the heading year. The AGI, deductions, QBID, regular tax, NIIT and
    ''' Medicare reports each overwrite it before use, so it carries nothing between clicks.
    ''' </summary>
    Dim i1%
    ''' <summary>
    ''' Decides which sections exist: Form 1040 and Schedule 1 rows need 2021 or later, and the
    ''' itemized, QBID, taxable income and regular tax sections need 2020 or later. From 2022 on it
    ''' also replaces FormYear in the heading.
    ''' </summary>
    Private TaxYear%
    Private StandardDeduction#
    Private Tax#
    Private Bracket%
    ''' <summary>
    ''' Text describing how the tax was computed; the regular tax report prints it on its own row
    ''' beneath the tax amount.
    ''' </summary>
    Private TaxCompUsing$
    ''' <summary>
    ''' Set to a short key ("agi", "deds", "qbid", "ti", "fica", "regtax", "niit", "medicare") by
    ''' the handler whose text is now on screen; this code only writes it.
    ''' </summary>
    Private FormDisplayed$
    'REPORT SPECIALTY VARIABLES 
    Private Line8960#()
    Private Item8960$()
    ''' <summary>
    ''' Self-employment tax rows: 1-7 belong to the taxpayer, 11-17 to the spouse, and 18 is the
    ''' combined total that gates the whole FICA report. Labels are in FICAitem at the same indices.
    ''' </summary>
    Private FICA#()
    Private FICAitem$()
    Private Item8959$()
    ''' <summary>
    ''' Additional Medicare tax rows: 1-7 print in Part I, 8-13 in Part II, and 18 alone under Part
    ''' IV. Indices 14-17 are not printed by this report.
    ''' </summary>
    Private Line8959#()
    ''' <summary>
    ''' Student loan interest worksheet rows 1-9. Rows 6 and 9 are always passed on for printing;
    ''' the others appear only when positive.
    ''' </summary>
    Private LineStudentLoan#()
    Private ItemStudentLoan$()
    ''' <summary>
    ''' Tuition and fees rows 1-6, each printed only when positive.
    ''' </summary>
    Private Line8917#()
    Private Item8917$()   'for tuition and fees ded
    ''' <summary>
    ''' Taxable social security worksheet rows 1-19. Row 19 is always passed on; rows 1-18 only when
    ''' positive.
    ''' </summary>
    Private SSIWorksheetLine#()
    Private SSIWorksheetItem$()
    ''' <summary>
    ''' Heading year used only for tax years before 2022; from 2022 on the reports print TaxYear
    ''' instead.
    ''' </summary>
    Private FormYear%
    ''' <summary>
    ''' Selects the QBID layout: "8995" and "8995A" each print their own section, and any other
    ''' value leaves only the heading. The value also appears in the heading text.
    ''' </summary>
    Public Shared QBIDformUsed$
    ''' <summary>
    ''' Printed in the regular tax report followed by a percent sign, so 24 shows as "24%".
    ''' </summary>
    Public Shared MainBracket#
    Public Shared Income#
    Public Shared Inc#
    Private ExtraDeduction#  'extra deduction for elderly taxpayers

    Public Sub ContinuousCompWindow()

    End Sub

    ''' <summary>
    ''' Builds the AGI report: Form 1040 lines, then the Schedule 1, Schedule D, qualified dividends
    ''' worksheet, student loan, tuition and social security sections. Each section is appended only
    ''' when its own gate passes, and the whole string reaches TxtSupport in one assignment at the
    ''' end.
    ''' </summary>
    Private Sub lblAGI_Click(ByVal sender As Object, ByVal e As EventArgs) Handles TextAGI.Click, lblAGI.Click

        Dim Eol$
        Dim NumA%
        Dim Text$
        Text = ""
        NumA = 0

        Eol = CRLF
        SetUpReportScreen()
        FormDisplayed = "agi"
        Text = "ADJUSTED GROSS INCOME COMPUTATIONS" & Eol
        Text = Text & "----------------------------------" & Eol

        ' The year in the heading is the form edition, which is the tax year. For example, TaxYear
        ' 2025 prints "(2025)".
        i1 = FormYear
        ' For tax years before 2022 the heading keeps FormYear, so TaxYear 2021 prints whatever
        ' FormYear holds while TaxYear 2022 prints 2022.
        If TaxYear = 2022 Then
            i1 = 2022
        End If
        If TaxYear >= 2023 Then
            i1 = TaxYear
        End If
        Text = Text & "Lines from IRS Form 1040 (" & Trim(Str(i1)) & ")" & Eol
        Text = Text + Eol
        Text = Text & "Tax Year " & Str(TaxYear) & Eol
        '1. IRS Form 1040 Lines 1-11
        If TaxYear >= 2021 Then
            Text = Text & vPrint(1, Item1040(1), Line1040(1))
            Text = Text & vPrint(1, Item1040(81), Line1040(81))

            Text = Text & vPrint(1, Item1040(2), Line1040(2))
            Text = Text & vPrint(1, Item1040(82), Line1040(82))
            Text = Text & vPrint(1, Item1040(3), Line1040(3))
            Text = Text & vPrint(1, Item1040(4), Line1040(4))
            Text = Text & vPrint(1, Item1040(5), Line1040(5))
            Text = Text & vPrint(1, Item1040(84), Line1040(84))
            Text = Text & vPrint(1, Item1040(6), Line1040(6))
            Text = Text & vPrint(1, Item1040(7), Line1040(7))
            Text = Text & vPrint(1, Item1040(8), Line1040(8))
            Text = Text & vPrint(1, Item1040(9), Line1040(9))
            Text = Text & vPrint(1, Item1040(10), Line1040(10))
            Text = Text & vPrint(1, Item1040(11), Line1040(11))


            If Line1040S1(9) + Line1040S1(22) <> 0 Then

                Text = Text & Eol
                Text = Text & vPrintAlpha(1, "ADDITIONAL INCOME & ADJUSTMENTS", "")
                Text = Text & vPrintAlpha(1, "Line Items of IRS " & TaxYear & " Schedule 1", "")
                Text = Text & Eol

                If Line1040S1(10) > 0 Then  'check for income lines
                    Text = Text & vPrintAlpha(1, "Additional Income", "")
                    ' Income rows print as 1-8, then the extra rows stored at 30-34, then 9-10, so
                    ' the totals at 9 and 10 come last.
                    For NumA = 1 To 8
                        Text = Text & vPrint(1, Item1040S1(NumA), Line1040S1(NumA))
                    Next
                    For NumA = 30 To 34
                        Text = Text & vPrint(1, Item1040S1(NumA), Line1040S1(NumA))
                    Next
                    For NumA = 9 To 10
                        Text = Text & vPrint(1, Item1040S1(NumA), Line1040S1(NumA))
                    Next

                End If


                If Line1040S1(26) > 0 Then  'check for adjustment lines
                    Text = Text & vPrintAlpha(1, "Adjustments to Income", "")
                    ' Adjustments run through 11-26 in order, ending with the total at 26 that
                    ' gates this block.
                    For NumA = 11 To 26
                        Text = Text & vPrint(1, Item1040S1(NumA), Line1040S1(NumA))
                    Next
                End If

            End If

        End If


        ' Unlike the Form 1040 block, this and the remaining sections are not limited by tax year.
        ' Schedule D rows 1-21 appear when SumInput over 25 to 30 is nonzero.
        If SumInput(25, 30) <> 0 Then
            Text = Text & Eol
            Text = Text & "FORM 1040 D - LINE ITEMS" & Eol
            Text = Text & "------------------------" & Eol
            For NumA = 1 To 21
                Text = Text & vPrint(NumA, Item1040D(NumA), Line1040D(NumA))
            Next
        End If

        If SumInput(23, 30) <> 0 Then
            Text = Text & Eol
            Text = Text & "Qual Divs & Cap Gain Worksheet" & Eol
            Text = Text & "------------------------------" & Eol
            ' The two loops together cover rows 1-27 without a gap, in index order.
            For NumA = 1 To 14
                Text = Text & vPrint(NumA, ItemQDCGTWorksheet(NumA), LineQDCGTWorksheet(NumA))
            Next
            For NumA = 15 To 27
                Text = Text & vPrint(NumA, ItemQDCGTWorksheet(NumA), LineQDCGTWorksheet(NumA))
            Next

        End If

        ' Rows 1-5 and 7-8 are skipped unless positive. Rows 6 and 9 go through vMustPrint with no
        ' check, so they are passed on even when zero.
        If InputValue(60) > 0 Then  'student loan int deduction worksheet 
            Text = Text & Eol
            Text = Text & "Student Loan Interest Ded Worksheet" & Eol
            Text = Text & "-----------------------------------" & Eol
            For NumA = 1 To 5
                If LineStudentLoan(NumA) > 0 Then
                    Text = Text & vPrint(NumA, ItemStudentLoan(NumA), LineStudentLoan(NumA))
                End If
            Next NumA
            Text = Text & vMustPrint(6, ItemStudentLoan(6),
                                     LineStudentLoan(6))
            For NumA = 7 To 8
                If LineStudentLoan(NumA) > 0 Then
                    Text = Text & vPrint(NumA, ItemStudentLoan(NumA),
                                         LineStudentLoan(NumA))
                End If
            Next NumA
            Text = Text & vMustPrint(9, ItemStudentLoan(9),
                                     LineStudentLoan(9))

        End If

        'tuition and fee ded (form 8917)
        If InputValue(61) > 0 Then
            Text = Text & Eol
            Text = Text & "Tuition and Fees Deduction (Form 8917)" & Eol
            Text = Text & "--------------------------------------" & Eol
            ' Zero or negative rows are skipped and no row is unconditional, so the heading can
            ' appear with no lines under it.
            For NumA = 1 To 6
                If Line8917(NumA) > 0 Then
                    Text = Text & vPrint(NumA, Item8917(NumA), Line8917(NumA))
                End If
            Next NumA
        End If

        ' Rows 1-18 appear only when positive; row 19 is always passed to vMustPrint as the
        ' closing row.
        If InputValue(37) > 0 Then
            Text = Text & Eol
            Text = Text & "Taxable Social Security Income" & Eol
            Text = Text & "------------------------------" & Eol
            For NumA = 1 To 18
                If SSIWorksheetLine(NumA) > 0 Then
                    Text = Text & vPrint(NumA, SSIWorksheetItem(NumA),
                                         SSIWorksheetLine(NumA))
                End If

            Next NumA
            Text = Text & vMustPrint(19, SSIWorksheetItem(19),
                                     SSIWorksheetLine(19))
        End If

        '5. copy onto screen
        TxtSupport.Text = Text

    End Sub

    ''' <summary>
    ''' Builds the itemized deductions report for 2020 and later, followed by the Form 4952
    ''' investment interest section, which is checked for any year.
    ''' </summary>
    Private Sub lblDeds_Click(ByVal sender As Object, ByVal e As EventArgs) Handles TextDeds.Click, lblDeds.Click

        Dim Eol$
        Dim NumA%
        Dim Text$
        Text = ""
        NumA = 0

        Eol = CRLF
        SetUpReportScreen()
        FormDisplayed = "deds"
        Text = "ITEMIZED DEDUCTION COMPUTATIONS" & Eol
        Text = Text & "-------------------------------" & Eol

        i1 = FormYear
        If TaxYear = 2022 Then
            i1 = 2022
        End If
        If TaxYear >= 2023 Then
            i1 = TaxYear
        End If
        Text = Text & "Lines from IRS Form 1040A (" & Trim(Str(i1)) & ")" & Eol
        Text = Text + Eol
        Text = Text & "Tax Year " & Str(TaxYear) & Eol
        Text = Text + Eol


        If TaxYear >= 2020 Then
            ' If the itemized inputs summed by SumInput over 71 to 88 exceed zero, the detailed
            ' categories open. Otherwise only the no-deductions note is written, though the
            ' seniors block below is still checked.
            If SumInput(71, 88) > 0 Then  'when has at least 1 form deduction amount entered 
                If Line1040A(1) > 0 Then
                    Text = Text & "Medical & Dental Expenses" & Eol
                    Text = Text & "-------------------------" & Eol
                    For NumA = 1 To 3
                        Text = Text & vPrint(NumA, Item1040A(NumA), Line1040A(NumA))
                    Next
                    Text = Text & vPrint(4, Item1040A(4), Line1040A(4))
                    Text = Text + Eol

                End If
                '6. Deduction for taxes
                If Line1040A(7) > 0 Then
                    Text = Text & "Taxes You Paid" & Eol
                    Text = Text & "--------------" & Eol
                    For NumA = 31 To 35
                        Text = Text & vPrint(NumA, Item1040A(NumA), Line1040A(NumA))
                    Next
                    Text = Text & vPrint(6, Item1040A(6), Line1040A(6))
                    Text = Text + Eol
                End If
                '7. interest you paid
                If Line1040A(10) > 0 Then
                    Text = Text & "Interest You Paid" & Eol
                    Text = Text & "-----------------" & Eol
                    For NumA = 41 To 42
                        Text = Text & vPrint(NumA, Item1040A(NumA), Line1040A(NumA))
                    Next
                    For NumA = 8 To 10
                        Text = Text & vPrint(NumA, Item1040A(NumA), Line1040A(NumA))
                    Next
                    Text = Text + Eol
                End If
                '10. Deduction for charitable contribs
                If Line1040A(14) > 0 Then
                    Text = Text & "Deduction for charitable contribs" & Eol
                    Text = Text & "---------------------------------" & Eol
                    ' Rows 11-14 are listed when the total at 14 is positive.
                    For NumA = 11 To 14
                        Text = Text & vPrint(NumA, Item1040A(NumA), Line1040A(NumA))
                    Next
                    Text = Text + Eol
                End If
                '11. Casualty and Theft Losses
                If Line1040A(15) > 0 Then
                    Text = Text & "Casualty and Theft Losses" & Eol
                    Text = Text & "-------------------------" & Eol
                    For NumA = 15 To 15
                        Text = Text & vPrint(NumA, Item1040A(NumA), Line1040A(NumA))
                    Next
                    Text = Text + Eol
                End If
                '12. Other Misc Deducts
                If Line1040A(16) > 0 Then
                    Text = Text & "Other Misc Deductions" & Eol
                    Text = Text & "---------------------" & Eol
                    For NumA = 16 To 16
                        Text = Text & vPrint(NumA, Item1040A(NumA), Line1040A(NumA))
                    Next
                    Text = Text + Eol
                End If
                '14. total itemized deduction
                If Line1040A(17) > 0 Then
                    Text = Text & "Total Itemized Deductions" & Eol
                    Text = Text & "-------------------------" & Eol
                    For NumA = 17 To 17
                        Text = Text & vPrint(NumA, Item1040A(NumA), Line1040A(NumA))
                    Next

                End If
                'deduction limitations 
                If StandardDeduction > Line1040A(17) And Not chkMustItemize.Checked Then
                    ' The note appears only when the standard deduction strictly exceeds the
                    ' itemized total and chkMustItemize is unchecked. For example, 15000 against
                    ' 12000 prints it, and equal amounts print nothing.
                    Text = Text & "Standard deduction of " & Formatted(StandardDeduction) & " applied" & Eol
                    Text = Text + Eol
                End If
                If InputValue(137) = 1 Then  'itemized deds elected by user
                    ' Written only when InputValue(137) is exactly 1.
                    Text = Text & "18. Itemized deds elected over std deds"
                    Text = Text & "    ------------------------------------------"
                    Text = Text & Eol
                End If
            Else
                '13. No itemized deductions entered
                Text = Text & "*No Itemized Deductions entered*" & Eol
            End If
            'add seniors deductions as well 
            If Line1040A(47) > 0 Then
                Text = Text & "Seniors Deductions" & Eol
                Text = Text & "------------------" & Eol
                For NumA = 45 To 51
                    Text = Text & vPrint(NumA, Item1040A(NumA), Line1040A(NumA))
                Next
                Text = Text + Eol
                Text = Text & vPrint(NumA, Item1040A(17), Line1040A(17))
            End If

        End If 'tax year>=2020 condition 

        'throw in 2 returns for readability 
        Text = Text + Eol
        Text = Text + Eol

        'also enter any investment interest expense computations 
        'if form 4952 is applicable
        If Line4952(3) > 0 Then
            Text = Text + Eol
            Text = Text + "INV INT DEDUCTION LIMITATION (4952)" + Eol
            Text = Text + "-----------------------------------" + Eol
            Text = Text + "Applicable lines of form 4952(" & Str(TaxYear) & ")" + Eol
            Text = Text + Eol
            Text = Text + "Tax Year " + Str(TaxYear) + Eol
            Text = Text + Eol
            Text = Text + "Part I - Tot Inv Interest Expense" + Eol
            Text = Text + "---------------------------------" + Eol
            For NumA = 1 To 3
                Text = Text + vPrint(NumA, Item4952(NumA), Line4952(NumA))
            Next NumA
            Text = Text + Eol
            Text = Text + "Part II - Net Investment Income" + Eol
            Text = Text + "-------------------------------" + Eol
            For NumA = 11 To 16
                Text = Text + vPrint(NumA, Item4952(NumA), Line4952(NumA))
            Next NumA
            For NumA = 5 To 6
                Text = Text + vPrint(NumA, Item4952(NumA), Line4952(NumA))
            Next NumA
            Text = Text + Eol
            Text = Text + "Part III - Inv Int Exp Deduction" + Eol
            Text = Text + "--------------------------------" + Eol
            For NumA = 7 To 8
                Text = Text + vPrint(NumA, Item4952(NumA), Line4952(NumA))
            Next NumA
        Else
            Text = Text + Eol
            Text = Text + "*No investment int expense entered*"

        End If
        Text = Text & Eol & Eol & Eol

        TxtSupport.Text = Text

    End Sub

    ''' <summary>
    ''' Builds the QBI deduction report. For 2020 and later it lists the qualifying input amounts
    ''' with running prefixes, then the lines of whichever form QBIDformUsed names.
    ''' </summary>
    Private Sub lblqbid_Click(ByVal sender As Object, ByVal e As EventArgs) Handles TextQBID.Click, lblQBID.Click

        Dim Eol$
        Dim NumA%
        Dim Text$
        Text = ""
        NumA = 0

        Eol = CRLF
        SetUpReportScreen()
        FormDisplayed = "qbid"

        Text = "QUALIFIED BUSINESS INCOME DEDUCTION" & Eol
        Text = Text & "------------------------------------" & Eol

        i1 = FormYear
        If TaxYear = 2022 Then
            i1 = 2022
        End If
        If TaxYear >= 2023 Then
            i1 = TaxYear
        End If
        Text = Text & "Lines from IRS Form " & QBIDformUsed & " (" & Trim(Str(i1)) & ")" & Eol
        Text = Text + Eol
        Text = Text & "Tax Year " & Str(TaxYear) & Eol
        Text = Text + Eol


        ' Prefix placed before each listed input so the printed rows count up without gaps.
        Dim Co$     'for shared & specific items on form 8995 and 8995A 

        If TaxYear >= 2020 Then

            ' Co advances only after a row is printed. If InputValue(12) is 0 and InputValue(13)
            ' is 500, the 13 row gets "i " and the next printed row gets "ii ". These rows pass
            ' NumA, still 0 here, as their line number.
            Co = "i "

            If QBIDformUsed = "8995" Then  '8995, 2020 on 

                If InputValue(12) > 0 Then
                    Text = Text & vPrint(NumA, Co & InputItem(12), InputValue(12))
                    Co = "ii "
                End If
                If InputValue(13) > 0 Then
                    Text = Text & vPrint(NumA, Co & InputItem(13), InputValue(13))
                    Co = "iii "
                End If
                If InputValue(17) > 0 Then
                    Text = Text & vPrint(NumA, Co & InputItem(17), InputValue(17))
                    Co = "iv "
                End If
                If InputValue(18) > 0 Then
                    Text = Text & vPrint(NumA, Co & InputItem(18), InputValue(18))
                    Co = "v "
                End If

                If InputValue(41) > 0 Then
                    ' Last input in the list, so Co is not advanced after it.
                    Text = Text & vPrint(NumA, Co & InputItem(41), InputValue(41))

                End If
                Text = Text + Eol
                'Part II Qual Business Income Computations
                For NumA = 2 To 17
                    Text = Text & vPrint(NumA, Item8995(NumA), Line8995(NumA))
                Next NumA

            End If

            If QBIDformUsed = "8995A" Then  'Form 8995A 2020 on

                ' Form 8995A uses letter prefixes starting from "A ", advanced the same way as the
                ' roman prefixes above.
                Co = "A "

                If InputValue(12) > 0 Then
                    Text = Text & vPrint(NumA, Co & InputItem(12), InputValue(12))
                    Co = "B "
                End If
                If InputValue(13) > 0 Then
                    Text = Text & vPrint(NumA, Co & InputItem(13), InputValue(13))
                    Co = "C "
                End If
                If InputValue(17) > 0 Then
                    Text = Text & vPrint(NumA, Co & InputItem(17), InputValue(17))
                    Co = "D "
                End If
                If InputValue(18) > 0 Then
                    Text = Text & vPrint(NumA, Co & InputItem(18), InputValue(18))
                    Co = "E "
                End If

                If InputValue(41) > 0 Then
                    Text = Text & vPrint(NumA, Co & InputItem(41), InputValue(41))

                End If
                Text = Text + Eol
                Text = Text & "Part II-Adj Qual Business Inc" + Eol
                'Part II Qual Business Income Computations
                For NumA = 2 To 15
                    ' These rows go through vPrint8995A with the line number as its third argument
                    ' instead of a value. Rows 16, 20-24 and 27-40 instead pass column 0 of the
                    ' two-dimensional Line8995A to vPrint.
                    Text = Text & vPrint8995A(NumA, Item8995A(NumA), NumA)
                Next NumA
                Text = Text & vPrint(16, Item8995A(16), Line8995A(16, 0))
                Text = Text & Eol
                Text = Text & "Part III - Phased-in Reduction" + Eol
                For NumA = 17 To 19
                    Text = Text & vPrint8995A(NumA, Item8995A(NumA), NumA)
                Next NumA
                For NumA = 20 To 24
                    Text = Text & vPrint(NumA, Item8995A(NumA), Line8995A(NumA, 0))
                Next
                For NumA = 25 To 26
                    Text = Text & vPrint8995A(NumA, Item8995A(NumA), NumA)
                Next NumA
                Text = Text & Eol

                'Part IV qb inc ded  lines 27 to 40
                Text = Text & "Part IV-QB Income deduction" + Eol
                For NumA = 27 To 40
                    Text = Text & vPrint(NumA, Item8995A(NumA), Line8995A(NumA, 0))
                Next NumA

            End If
        End If
        Text = Text & Eol & Eol & Eol

        'copy onto screen
        TxtSupport.Text = Text

    End Sub

    Private Sub lblExemps_Click(ByVal sender As Object, ByVal e As EventArgs) Handles TextExemps.Click, lblExemps.Click

    End Sub


    Private Sub lblTI_Click(ByVal sender As Object, ByVal e As EventArgs) Handles lblTI.Click, TextTI.Click
        'DISPLAY TAXABLE INCOME COMPUTATIONS

        Dim Eol$
        Dim Text$
        Dim HeadingYear%
        Text = ""

        Eol = CRLF
        SetUpReportScreen()
        FormDisplayed = "ti"
        Text = "TAXABLE INCOME COMPUTATIONS" & Eol
        Text = Text & "---------------------------" & Eol

        HeadingYear = FormYear
        If TaxYear = 2022 Then
            HeadingYear = 2022
        End If
        If TaxYear >= 2023 Then
            HeadingYear = TaxYear
        End If
        Text = Text & "Lines from IRS Form 1040 (" & Trim(Str(HeadingYear)) & ")" & Eol
        Text = Text + Eol
        Text = Text & "Tax Year " & Str(TaxYear) & Eol

        'same screen for all taxyears  
        If TaxYear >= 2020 Then
            ' Everything, including the assignment to TxtSupport, sits inside the year test, so
            ' for years before 2020 this handler leaves the text box as it was.
            Text = Text & vPrint(11, "Adjusted Gross Income", Line1040(11))
            'determine & display stand/itemized deds 
            If Line1040(12) = StandardDeduction Then
                Text = Text & vPrint(12, "Standard Deductions", StandardDeduction)
            Else
                Text = Text & vPrint(12, "Itemized deductions", Line1040(12))
            End If
            'subtract qbi ded 
            Text = Text & vPrint(13, "QBI Deduction", Line1040(13))
            Text = Text & vPrint(15, "Taxable Income", Line1040(15))
            Text = Text + Eol

            '5. copy onto screen
            TxtSupport.Text = Text
        End If
    End Sub

    ''' <summary>
    ''' Builds the self-employment Social Security and Medicare report, which has no form heading
    ''' year.
    ''' </summary>
    Private Sub lblFICA_Click(ByVal sender As Object, ByVal e As EventArgs) Handles lblFICA.Click, textFICA.Click
        'print report of all computed fica lines

        Dim Eol$
        Dim NumA%
        Dim Text$
        Text = ""
        NumA = 0

        Eol = CRLF
        SetUpReportScreen()
        FormDisplayed = "fica"
        Text = "SOCIAL SECURITY & MEDICARE TAXES " & Eol
        Text = Text & "--------------------------------" & Eol

        Text = Text + Eol
        Text = Text & "Tax Year " & Str(TaxYear) & Eol
        'OASDI and Medicare 
        'only applicable when 1 or more taxpayers has self emp income
        If FICA(18) > 0 Then
            ' The section needs a positive combined total at 18, otherwise "Not applicable" is
            ' printed. Within it, each person's block shows only when that person's row 7 or 17 is
            ' positive, and the total row 18 closes the section.
            If FICA(7) > 0 Then
                Text = Text + Eol
                Text = Text & "Taxpayer" & Eol
                Text = Text & "--------" & Eol
                For NumA = 1 To 7

                    Text = Text & vPrint(NumA, FICAitem(NumA), FICA(NumA))


                Next NumA
            End If
            If FICA(17) > 0 Then
                Text = Text + Eol
                Text = Text & "Spouse" & Eol
                Text = Text & "------" & Eol
                For NumA = 11 To 17

                    Text = Text & vPrint(NumA, FICAitem(NumA), FICA(NumA))


                Next NumA
            End If
            Text = Text + Eol
            Text = Text & vPrint(18, FICAitem(18), FICA(18))
        Else
            Text = Text + Eol
            Text = Text & "Not applicable" & Eol
        End If
        '5. copy onto screen
        TxtSupport.Text = Text

    End Sub

    ''' <summary>
    ''' Builds the regular tax report: the same income-to-taxable-income rows as the taxable income
    ''' summary, plus tax and bracket. Schedule D, Schedule D tax worksheet and qualified dividends
    ''' worksheet details follow when they apply.
    ''' </summary>
    Private Sub lblRegTax_Click(ByVal sender As Object, ByVal e As EventArgs) Handles lblRegTax.Click, textRegTax.Click

        'DISPLAY FULL COMPUTATIONS OF REGULAR TAX AND TAXABLE INCOME
        'note: regular tax is not QBIDeds or child credit adjustments etc.
        Dim Eol$
        Dim NumA%
        Dim Text$
        Text = ""
        NumA = 0

        Eol = CRLF
        SetUpReportScreen()
        FormDisplayed = "regtax"
        Text = "REGULAR TAX USING FORM 1040" & Eol
        Text = Text & "---------------------------" & Eol

        i1 = FormYear
        If TaxYear = 2022 Then
            i1 = 2022
        End If
        If TaxYear >= 2023 Then
            i1 = TaxYear
        End If
        Text = Text & "Lines from IRS Form 1040 (" & Trim(Str(i1)) & ")" & Eol
        Text = Text + Eol
        Text = Text & "Tax Year " & Str(TaxYear) & Eol

        'same screen for all taxyears  
        If TaxYear >= 2020 Then
            Text = Text & vPrint(11, "Adjusted Gross Income", Line1040(11))
            'determine & display stand/itemized deds 
            If Line1040(12) = StandardDeduction Then
                Text = Text & vPrint(12, "Standard Deductions", StandardDeduction)
            Else
                Text = Text & vPrint(12, "Itemized deductions", Line1040(12))
            End If
            'subtract qbi ded 
            Text = Text & vPrint(13, "QBI deductions", Line1040(13))
            Text = Text & vPrint(15, "Taxable Income", Line1040(15))
            ' The tax is stored at index 90. The description in TaxCompUsing goes on the next row
            ' with a leading space and no amount.
            Text = Text & vPrint(90, "Tax", Line1040(90))
            Text = Text & vPrintAlpha(90, " " & TaxCompUsing, "")
            Text = Text + Eol

            Text = Text & vPrintAlpha(90, "Tax Bracket ", MainBracket.ToString & "%")
            Text = Text + Eol


        End If


        'Supplemental qdcgtline worksheet details (if applicable)  and schedule d tax worksheet diagnostics 
        If Line1040D(16) <> 0 Or LineQDCGTWorksheet(14) <> 0 Then
            Text = Text & SupplementalDetailsCaption("")
        End If

        If Line1040D(16) <> 0 Then
            Text = Text & Eol
            Text = Text & "FORM 1040 D - main computed items" & Eol
            Text = Text & "---------------------------------" & Eol

            ' Rows 1-16 go through vPrint and 17-22 through vMustPrint; the AGI report prints rows
            ' 1-21 of the same arrays instead.
            For NumA = 1 To 16
                Text = Text & vPrint(NumA, Item1040D(NumA), Line1040D(NumA))
            Next
            For NumA = 17 To 22
                Text = Text & vMustPrint(NumA, Item1040D(NumA), Line1040D(NumA))
            Next
        End If

        If Line1040D(18) <> 0 Or Line1040D(19) <> 0 Then
            Text = Text & Eol
            Text = Text & "Schedule D Tax Worksheet" & Eol
            Text = Text & "------------------------" & Eol
            For NumA = 1 To 37
                Text = Text & vPrint(NumA, Item1040Dworksheet(NumA), Line1040Dworksheet(NumA))
            Next
        End If

        If LineQDCGTWorksheet(14) > 0 Then
            Text = Text & Eol
            Text = Text & "Qual Divs & Cap Gain Worksheet" & Eol
            Text = Text & "------------------------------" & Eol
            For NumA = 1 To 14
                Text = Text & vPrint(NumA, ItemQDCGTWorksheet(NumA), LineQDCGTWorksheet(NumA))
            Next
            For NumA = 15 To 27
                Text = Text & vPrint(NumA, ItemQDCGTWorksheet(NumA), LineQDCGTWorksheet(NumA))
            Next
        End If

        'copy onto screen
        TxtSupport.Text = Text

    End Sub

    ''' <summary>
    ''' Builds the NIIT report from Form 8960 rows in three parts; it is written for any tax year.
    ''' </summary>
    Private Sub lblNIIT_Click(ByVal sender As Object, ByVal e As EventArgs) Handles lblNIIT.Click, TextNIIT.Click

        Dim Eol$
        Dim NumA%
        Dim Text$
        Text = ""
        NumA = 0

        Eol = CRLF
        SetUpReportScreen()
        FormDisplayed = "niit"
        Text = "NET INVESTMENT INCOME TAX COMPUTATIONS" & Eol
        Text = Text & "--------------------------------------" & Eol

        i1 = FormYear
        If TaxYear = 2022 Then
            i1 = 2022
        End If
        If TaxYear >= 2023 Then
            i1 = TaxYear
        End If
        Text = Text & "Lines from IRS Form 8960 (" & Trim(Str(i1)) & ")" & Eol
        Text = Text + Eol
        Text = Text & "Tax Year " & Str(TaxYear) & Eol
        Text = Text + Eol
        Text = Text & "Part I" & Eol
        Text = Text & "------" & Eol

        ' Each part heading is always written, but only positive rows appear under it, so a part
        ' may show a heading with nothing below.
        For NumA = 1 To 8
            If Line8960(NumA) > 0 Then
                Text = Text & vPrint(NumA, Item8960(NumA), Line8960(NumA))
            End If
        Next NumA
        Text = Text + Eol
        Text = Text & "Part II" & Eol
        Text = Text & "-------" & Eol
        For NumA = 9 To 11
            If Line8960(NumA) > 0 Then
                Text = Text & vPrint(NumA, Item8960(NumA), Line8960(NumA))
            End If
        Next NumA

        Text = Text + Eol
        Text = Text & "Part III" & Eol
        Text = Text & "--------" & Eol

        For NumA = 12 To 17
            If Line8960(NumA) > 0 Then
                Text = Text & vPrint(NumA, Item8960(NumA), Line8960(NumA))
            End If
        Next NumA

        TxtSupport.Text = Text

    End Sub

    ''' <summary>
    ''' Builds the additional Medicare tax report from Form 8959 rows the same way as the NIIT
    ''' report: fixed part headings with only positive rows under them.
    ''' </summary>
    Private Sub lblMedicareTax_Click(ByVal sender As Object, ByVal e As EventArgs) Handles lblMedicareTax.Click, TextMedicareTax.Click

        Dim Eol$
        Dim NumA%
        Dim Text$
        Text = ""
        NumA = 0

        Eol = CRLF
        SetUpReportScreen()
        FormDisplayed = "medicare"
        Text = "ADDITIONAL MEDICARE TAX" & Eol
        Text = Text & "-----------------------" & Eol

        i1 = FormYear
        If TaxYear = 2022 Then
            i1 = 2022
        End If
        If TaxYear >= 2023 Then
            i1 = TaxYear
        End If
        Text = Text & "Lines from IRS Form 8959 (" & Trim(Str(i1)) & ")" & Eol
        Text = Text + Eol
        Text = Text & "Tax Year " & Str(TaxYear) & Eol
        Text = Text + Eol
        Text = Text & "Part I" & Eol
        Text = Text & "------" & Eol

        For NumA = 1 To 7
            If Line8959(NumA) > 0 Then
                Text = Text & vPrint(NumA, Item8959(NumA), Line8959(NumA))
            End If
        Next NumA
        Text = Text + Eol
        Text = Text & "Part II" & Eol
        Text = Text & "-------" & Eol
        For NumA = 8 To 13
            If Line8959(NumA) > 0 Then
                Text = Text & vPrint(NumA, Item8959(NumA), Line8959(NumA))
            End If
        Next NumA

        Text = Text + Eol
        Text = Text & "Part IV" & Eol
        Text = Text & "--------" & Eol
        ' Only row 18 is read for Part IV.
        For NumA = 18 To 18
            If Line8959(NumA) > 0 Then
                Text = Text & vPrint(NumA, Item8959(NumA), Line8959(NumA))
            End If
        Next NumA

        TxtSupport.Text = Text

    End Sub

End Class
