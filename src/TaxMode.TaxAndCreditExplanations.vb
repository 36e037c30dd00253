Imports CButtonLib

Partial Public Class TaxMode
    Inherits System.Windows.Forms.Form

    Private Sub lblTotFedTax_Click(sender As System.Object, e As System.EventArgs) Handles TextTotFedTax.Click, lblTotFedTax.Click

        Dim i As Integer
        Dim s1 As String = ""
        i = 0
        ' A Windows Forms TextBox starts a new line only on CR followed by LF, so every report
        ' line ends with this pair.
        Dim crlf As String = vbCrLf
        Call SetUpReportScreen()

        FormDisplayed = "netfedtax"

        s1 = "TOTAL FEDERAL INCOME TAX" & crlf
        s1 = s1 & "-------------------------" & crlf

        ' The form year is the tax year, so TaxYear 2025 shows "(2025)". Trim strips
        ' the leading space Str puts on non-negative numbers, since Str(2025) is " 2025".
        i1 = FormYear
        ' i1 is not declared in this method, so it is state kept outside it and shared by the
        ' report handlers. Each handler sets it again before reading it. For TaxYear 2021 or
        ' earlier it keeps FormYear unchanged.
        If TaxYear = 2022 Then i1 = 2022
        If TaxYear >= 2023 Then i1 = TaxYear

        ' Only 2021 and later, and 2020, get content. For 2019 or earlier the box gets just the
        ' heading lines above.
        If TaxYear >= 2021 Then
            s1 = s1 & "Lines from IRS Form 1040 (" & Trim(Str(i1)) & ") & Sch 2 & 3" & crlf
            s1 = s1 & crlf
            s1 = s1 & "Tax Year " & Str(TaxYear) & crlf

            ' Index 90 of Item1040 and Line1040 is printed first, ahead of the blank line and the
            ' numbered lines that follow.
            s1 = s1 & vPrint(90, Item1040(90), Line1040(90))
            s1 = s1 & crlf
            ' In this branch AMT is taken from Schedule 2 index 1, while the 2020 branch below
            ' reads Schedule 2 index 3.
            s1 = s1 & vPrint(90, "Alternative Minimum Tax", Line1040S2(1))
            s1 = s1 & vPrint(87, "Reg Tax+AMT+Lumpsum Dist", Line1040(87))
            s1 = s1 & vPrint(88, "Child & Dep Credit", Line1040(88))
            ' The number passed to vPrint and the array index can differ. Here 7 goes with
            ' Line1040(19), and 8 with Line1040(20).
            s1 = s1 & vPrint(7, "Nonrefundable Credits", Line1040(19))
            s1 = s1 & vPrint(8, "Other Nonrefundable", Line1040(20))
            s1 = s1 & vPrint(21, "Total Nonrefundable", Line1040(21))
            s1 = s1 & vPrint(22, "Tax minus Credits", Line1040(22))
            s1 = s1 & vPrint(23, "Self-emp & Other Taxes", Line1040(23))
            s1 = s1 & vPrint(24, "Total tax", Line1040(24))

            If Line1040S2(3) + Line1040S2(21) <> 0 Then
                s1 = s1 & crlf
                s1 = s1 & vPrintAlpha(0, "ADDITIONAL TAXES", "")
                s1 = s1 & "Lines from IRS Form 1040 (" & Trim(Str(i1)) & ") & Sch 2 " & crlf
                If Line1040S2(3) > 0 Then
                    s1 = s1 & crlf
                    s1 = s1 & vPrint(90, "^Part I  Tax ", 0)
                    For i = 1 To 3
                        ' Each Schedule 2 amount is passed negated, so a stored tax of 300 reaches
                        ' vPrint as -300.
                        s1 = s1 & vPrint(90, Item1040S2(i), -Line1040S2(i))
                    Next
                End If
                If Line1040S2(21) > 0 Then
                    s1 = s1 & crlf
                    s1 = s1 & vPrint(90, "^Part II  Other Tax ", 0)
                    For i = 4 To 21
                        s1 = s1 & vPrint(90, Item1040S2(i), -Line1040S2(i))
                    Next
                End If
            End If

            ' Schedule 3 follows the same pattern. Index 8 gates Part I (items 1 to 8) and index
            ' 15 gates Part II (items 9 to 15), and amounts are again passed negated.
            If Line1040S3(8) + Line1040S3(15) <> 0 Then
                s1 = s1 & crlf
                s1 = s1 & vPrintAlpha(0, "ADDITIONAL TAXES", "")
                s1 = s1 & "Lines from IRS Form 1040 (" & Trim(Str(i1)) & ") & Sch 3 " & crlf
                If Line1040S3(8) > 0 Then
                    s1 = s1 & crlf
                    s1 = s1 & vPrint(90, "^Part I  Nonrefundable Credits ", 0)
                    For i = 1 To 8
                        s1 = s1 & vPrint(90, Item1040S3(i), -Line1040S3(i))
                    Next
                End If
                If Line1040S3(15) > 0 Then
                    s1 = s1 & crlf
                    s1 = s1 & vPrint(90, "^Part II  Other Pmts & Refundable Credits ", 0)
                    For i = 9 To 15
                        s1 = s1 & vPrint(90, Item1040S3(i), -Line1040S3(i))
                    Next
                End If
            End If


        ElseIf TaxYear = 2020 Then
            ' For 2020 the same heading is built, but AMT comes from Schedule 2 index 3 and
            ' credits from Schedule 3 index 7. Withholding, Line1040(33), is added after the total
            ' tax.
            s1 = s1 & "Lines from IRS Form 1040 (" & Trim(Str(i1)) & ") & Sch 2 & 3" & crlf
            s1 = s1 & crlf
            s1 = s1 & "Tax Year " & Str(TaxYear) & crlf
            s1 = s1 & vPrint(90, Item1040(90), Line1040(90))
            s1 = s1 & crlf
            s1 = s1 & vPrint(90, "Alternative Minimum Tax", Line1040S2(3))
            s1 = s1 & vPrint(87, "Reg Tax+AMT+Lumpsum Dist", Line1040(87))
            s1 = s1 & vPrint(88, "Child & Dep Credit", Line1040(88))
            s1 = s1 & vPrint(7, "Nonrefundable Credits", Line1040S3(7))
            s1 = s1 & vPrint(21, "Add above credits", Line1040(21))
            s1 = s1 & vPrint(22, "Tax minus Credits", Line1040(22))
            s1 = s1 & vPrint(23, "Self-emp & Other Taxes", Line1040(23))
            s1 = s1 & vPrint(24, "Total tax", Line1040(24))
            s1 = s1 & vPrint(33, "Inc Tax Withheld", Line1040(33))

            ' In 2020 the Part II gate is index 10 instead of 21, matching the shorter Part II
            ' list below.
            If Line1040S2(3) + Line1040S2(10) <> 0 Then
                s1 = s1 & crlf
                s1 = s1 & vPrintAlpha(0, "ADDITIONAL TAXES", "")
                s1 = s1 & "Lines from IRS Form 1040 (" & Trim(Str(i1)) & ") & Sch 2 " & crlf
                If Line1040S2(3) > 0 Then
                    s1 = s1 & crlf
                    s1 = s1 & vPrint(90, "^Part I  Tax ", 0)
                    For i = 1 To 3
                        s1 = s1 & vPrint(90, Item1040S2(i), -Line1040S2(i))
                    Next
                End If
                If Line1040S2(10) > 0 Then
                    s1 = s1 & crlf
                    s1 = s1 & vPrint(90, "^Part II  Other Tax ", 0)
                    ' Part II prints items 4 to 7, then 11, 8, 12 and 10 in that order. Item 9 is
                    ' never printed in this branch.
                    For i = 4 To 7
                        s1 = s1 & vPrint(90, Item1040S2(i), -Line1040S2(i))
                    Next
                    s1 = s1 & vPrint(90, Item1040S2(11), -Line1040S2(11))
                    s1 = s1 & vPrint(90, Item1040S2(8), -Line1040S2(8))
                    s1 = s1 & vPrint(90, Item1040S2(12), -Line1040S2(12))
                    s1 = s1 & vPrint(90, Item1040S2(10), -Line1040S2(10))
                End If
            End If

        End If

        ' The whole text box is replaced, so nothing from a previously shown report remains.
        TxtSupport.Text = s1

    End Sub

    Private Sub TaxBracketText_Click(sender As System.Object, e As System.EventArgs) Handles TaxBracketText.Click, TextBracket.Click
        ' IF changes made here, make corresponding changes in 1040OL (in Line1040.vb)

        Dim s1 As String = ""
        Dim crlf As String = vbCrLf
        Call SetUpReportScreen()

        FormDisplayed = "bracket"

        s1 = "MARGINAL TAX BRACKET " & crlf
        s1 = s1 & "--------------------" & crlf
        i1 = FormYear
        If TaxYear = 2022 Then i1 = 2022
        If TaxYear >= 2023 Then i1 = TaxYear
        s1 = s1 & "Lines from IRS Form 1040 (" & Trim(Str(i1)) & ")" & crlf

        s1 = s1 & crlf
        s1 = s1 & "Tax Year " & Str(TaxYear) & crlf
        s1 = s1 & crlf

        ' Years before 2020 get the heading and blank lines only.
        If TaxYear >= 2020 Then
            s1 = s1 & "Tax" & crlf
            s1 = s1 & "---" & crlf
            ' The numbers passed here (43, 44) differ from the array indexes read (16, 90).
            s1 = s1 & vPrint(43, Item1040(16), Line1040(16))
            s1 = s1 & vPrint(44, Item1040(90), Line1040(90))

            s1 = s1 & crlf
            ' TaxCompUsing is appended as it stands, with no line end of its own before the two
            ' that follow.
            s1 = s1 & TaxCompUsing
            s1 = s1 & crlf & crlf

            ' TaxCompUsing must be assigned before this click, because calling Contains on Nothing
            ' throws NullReferenceException. Any text without that phrase gets the ordinary-income
            ' label. With MainBracket 22 the line reads "TAX BRACKET = 22%".
            If TaxCompUsing.Contains("USING TAX RATE SCHEDULE") Then
                s1 = s1 & "TAX BRACKET = "
                s1 = s1 & Trim(Str(MainBracket)) & "%"
            Else
                s1 = s1 & "ORD INC TAX BRACKET = "
                s1 = s1 & Trim(Str(MainBracket)) & "%"
            End If

        End If

        s1 = s1 & crlf
        s1 = s1 & crlf

        TxtSupport.Text = s1

    End Sub

    ''' <summary>
    ''' Builds the Form 6251 report in three parts for 2020 and later. For earlier years only the
    ''' heading is shown.
    ''' </summary>
    Private Sub lblAMT_Click(sender As System.Object, e As System.EventArgs) Handles textAMT.Click, lblAMT.Click

        Dim i As Integer
        Dim s1 As String = ""
        i = 0
        Dim crlf As String = vbCrLf
        Call SetUpReportScreen()

        FormDisplayed = "amt"

        s1 = "ALTERNATIVE MINIMUM TAX COMPUTATIONS" & crlf
        s1 = s1 & "------------------------------------" & crlf
        i1 = FormYear
        If TaxYear = 2022 Then i1 = 2022
        If TaxYear >= 2023 Then i1 = TaxYear
        s1 = s1 & "Lines from IRS Form 6251 (" & Trim(Str(i1)) & ")" & crlf
        s1 = s1 & crlf
        s1 = s1 & "Tax Year " & Str(TaxYear) & crlf
        s1 = s1 & crlf

        If TaxYear >= 2020 Then
            s1 = s1 & "Part I - Alt Min Taxable Income" & crlf
            s1 = s1 & "-------------------------------" & crlf
            ' i is still 0 here, so taxable income is passed with number 0 while its value comes
            ' from Line1040(15).
            s1 = s1 & vPrint(i, "1. Taxable income", Line1040(15))
            For i = 61 To 64
                s1 = s1 & vPrint(i, Item6251(i), Line6251(i))
            Next
            s1 = s1 & vPrint(i, Item6251(4), Line6251(4))
            s1 = s1 & crlf
            s1 = s1 & "Part II - Alternative Minimum Tax" & crlf
            s1 = s1 & "---------------------------------" & crlf
            ' Parts II and III follow the arrays in index order, 5 to 11 and then 12 to 40.
            For i = 5 To 11
                s1 = s1 & vPrint(i, Item6251(i), Line6251(i))
            Next
            s1 = s1 & crlf
            s1 = s1 & "Part III - Using Max Cap Gain Rates" & crlf
            s1 = s1 & "-----------------------------------" & crlf
            For i = 12 To 40
                s1 = s1 & vPrint(i, Item6251(i), Line6251(i))
            Next
        End If

        TxtSupport.Text = s1

    End Sub

    ''' <summary>
    ''' Builds the Schedule SE report, with one 13-line table for the taxpayer and one for the
    ''' spouse.
    ''' </summary>
    Private Sub lblSETax_Click(sender As System.Object, e As System.EventArgs) Handles TextSETax.Click, lblSETax.Click

        Dim i As Integer
        Dim s1 As String = ""
        i = 0
        Dim crlf As String = vbCrLf
        Call SetUpReportScreen()

        FormDisplayed = "se"

        s1 = "SELF EMPLOYMENT TAX COMPUTATIONS" & crlf
        s1 = s1 & "--------------------------------" & crlf
        i1 = FormYear
        If TaxYear = 2022 Then i1 = 2022
        If TaxYear >= 2023 Then i1 = TaxYear
        s1 = s1 & "Lines from IRS Form 1040SE (" & Trim(Str(i1)) & ")" & crlf
        s1 = s1 & crlf
        s1 = s1 & "Tax Year " & Str(TaxYear) & crlf
        s1 = s1 & crlf

        ' SumInput(12, 14) gates the taxpayer table and SumInput(17, 19) the spouse table. If
        ' their sum is not positive, only a message is shown. Each table prints only when its own
        ' sum is positive, so a spouse-only return gets just the spouse table.
        If SumInput(12, 14) + SumInput(17, 19) > 0 Then
            If SumInput(12, 14) > 0 Then
                s1 = s1 & "Taxpayer's self employment tax" & crlf
                s1 = s1 & "------------------------------" & crlf
                For i = 1 To 13
                    s1 = s1 & vPrint(i, Item1040SET(i), Line1040SET(i))
                Next
            End If
            If SumInput(17, 19) > 0 Then
                s1 = s1 & crlf
                s1 = s1 & "Spouse's self employment tax" & crlf
                s1 = s1 & "----------------------------" & crlf
                For i = 1 To 13
                    ' The spouse table reads the separate Item1040SES and Line1040SES arrays over
                    ' the same 1 to 13 range.
                    s1 = s1 & vPrint(i, Item1040SES(i), Line1040SES(i))
                Next
            End If
        Else
            s1 = s1 & "No income subject to self employement tax entered"
        End If

        TxtSupport.Text = s1

    End Sub

    ''' <summary>
    ''' Builds the Form 4972 report. The Part II heading is written before the data check, so it
    ''' still shows when the no-data message follows it.
    ''' </summary>
    Private Sub lblLumpsum_Click(sender As System.Object, e As System.EventArgs) Handles TextLumpsum.Click, lblLumpsum.Click

        Dim i As Integer
        Dim s1 As String = ""
        i = 0
        Dim crlf As String = vbCrLf
        Call SetUpReportScreen()

        FormDisplayed = "lumpsum"

        i1 = FormYear
        If TaxYear = 2022 Then i1 = 2022
        If TaxYear >= 2023 Then i1 = TaxYear

        s1 = "LUMP-SUM DIST COMPS USING FORM 4792" & crlf
        s1 = s1 & "-----------------------------------" & crlf
        ' Str is used here without Trim, so the leading space stays and the header reads "(
        ' 2025)" for TaxYear 2025.
        s1 = s1 & "Applicable lines of form 4972 (" & Str(i1) & ")" & crlf
        s1 = s1 & crlf
        s1 = s1 & "Tax Year " & Str(TaxYear) & crlf
        s1 = s1 & crlf

        s1 = s1 & "Part II" & crlf
        s1 = s1 & "-------" & crlf
        ' InputValue(27) plus InputValue(44) gates the figures. When their sum is zero or less,
        ' only a message follows the Part II heading.
        If InputValue(27) + InputValue(44) > 0 Then
            ' Part II shows only index 7, and Part III covers indexes 8 to 30.
            For i = 7 To 7
                s1 = s1 & vPrint(i, Item4972(i), Line4972(i))
            Next
            s1 = s1 & crlf
            s1 = s1 & "Part III" & crlf
            s1 = s1 & "--------" & crlf
            For i = 8 To 30
                s1 = s1 & vPrint(i, Item4972(i), Line4972(i))
            Next

        Else
            s1 = s1 & "No lump-sum distribution data entered"
        End If

        TxtSupport.Text = s1

    End Sub

    ''' <summary>
    ''' Builds the Form 4952 report. Unlike the other handlers, the tax year line is written only
    ''' inside the data branch, so it is absent when no expense is entered.
    ''' </summary>
    Private Sub InvIntLimit_Click(sender As System.Object, e As System.EventArgs)
        Dim i As Integer
        Dim s1 As String = ""
        i = 0
        Dim crlf As String = vbCrLf
        Call SetUpReportScreen()

        FormDisplayed = "invint"

        i1 = FormYear
        If TaxYear = 2022 Then i1 = 2022

        If TaxYear >= 2023 Then i1 = TaxYear

        s1 = "INV INT DEDUCTION LIMITATION USING FORM 4952 " & crlf
        s1 = s1 & "---------------------------------------------" & crlf
        s1 = s1 & "Applicable line items of IRS form 4952 (" & Str(i1) & ")" & crlf
        s1 = s1 & crlf

        ' Line4952(3) gates the report. A zero or negative value shows only the starred message.
        If Line4952(3) > 0 Then
            s1 = s1 & "Tax Year " & Str(TaxYear) & crlf
            s1 = s1 & crlf

            s1 = s1 & "Part I - Total Investment Interest Expense" & crlf
            s1 = s1 & "------------------------------------------" & crlf
            For i = 1 To 3
                s1 = s1 & vPrint(i, Item4952(i), Line4952(i))
            Next
            s1 = s1 & crlf

            s1 = s1 & "Part II - Net Investment Income" & crlf
            s1 = s1 & "-------------------------------" & crlf
            ' Part II prints indexes 11 to 16 before 5 and 6, so the printed order differs from
            ' index order.
            For i = 11 To 16
                s1 = s1 & vPrint(i, Item4952(i), Line4952(i))
            Next
            For i = 5 To 6
                s1 = s1 & vPrint(i, Item4952(i), Line4952(i))
            Next
            s1 = s1 & crlf

            s1 = s1 & "Part III - Investment Interest Expense Deduction" & crlf
            s1 = s1 & "-------------------------------" & crlf
            For i = 7 To 8
                s1 = s1 & vPrint(i, Item4952(i), Line4952(i))
            Next

        Else
            s1 = s1 & "*No investment int expense entered*"
        End If

        TxtSupport.Text = s1
    End Sub

    ''' <summary>
    ''' Builds the earned income credit report. It shows the step descriptions from ItemEIC 1 to 16,
    ''' then values for worksheet B and Parts 1, 4 and 5, and ends with one unconditional vMustPrint
    ''' line. No data check gates any part of it, and no form year is read.
    ''' </summary>
    Private Sub EIC_Click(sender As System.Object, e As System.EventArgs) Handles TextEIC.Click, LblEIC.Click

        Dim i As Integer
        Dim s1 As String = ""
        i = 0
        Dim crlf As String = vbCrLf
        Call SetUpReportScreen()

        FormDisplayed = "eic"

        s1 = "EARNED INCOME CREDIT COMPUTATIONS" & crlf
        s1 = s1 & crlf
        s1 = s1 & "Tax Year " & Str(TaxYear) & crlf
        s1 = s1 & crlf

        s1 = s1 & "Step 1" & crlf
        s1 = s1 & "------" & crlf
        ' Steps 1 to 4 print only the item text. Items 11 to 16 appear again below with their
        ' values under worksheet B.
        For i = 1 To 4
            s1 = s1 & vDescription(ItemEIC(i))
        Next
        s1 = s1 & "Step 2" & crlf
        s1 = s1 & "------" & crlf
        For i = 5 To 8
            s1 = s1 & vDescription(ItemEIC(i))
        Next
        s1 = s1 & "Step 3" & crlf
        s1 = s1 & "------" & crlf
        For i = 9 To 10
            s1 = s1 & vDescription(ItemEIC(i))
        Next
        s1 = s1 & "Step 4" & crlf
        s1 = s1 & "-----" & crlf
        For i = 11 To 16
            s1 = s1 & vDescription(ItemEIC(i))
        Next

        s1 = s1 & crlf
        s1 = s1 & "Earned income worksheet B" & crlf
        s1 = s1 & "-------------------------" & crlf
        For i = 11 To 16
            s1 = s1 & vPrint(i, ItemEIC(i), LineEIC(i))
        Next

        s1 = s1 & "Part 1" & crlf
        s1 = s1 & "------" & crlf
        For i = 17 To 22
            s1 = s1 & vPrint(i, ItemEIC(i), LineEIC(i))
        Next

        s1 = s1 & "Part 4" & crlf
        s1 = s1 & "------" & crlf
        For i = 23 To 24
            s1 = s1 & vPrint(i, ItemEIC(i), LineEIC(i))
        Next

        s1 = s1 & "Part 5" & crlf
        s1 = s1 & "------" & crlf
        ' Part 5 prints indexes 25 and 26. Index 26 also feeds the final credit line below.
        For i = 25 To 26
            s1 = s1 & vPrint(i, ItemEIC(i), LineEIC(i))
        Next

        ' Adding 0.1 means a zero credit arrives as 0.1 rather than 0, and a credit of 1500
        ' arrives as 1500.1.
        s1 = s1 & vMustPrint(25, "11. Earned income credit ", LineEIC(26) + 0.1)

        TxtSupport.Text = s1

    End Sub

    Private Sub CTC_Click(sender As System.Object, e As System.EventArgs) Handles TextCTC.Click, lblCTC.Click
        ' IF changes made here, make corresponding changes in 1040OL (in Line1040.vb)

        Dim i As Integer
        Dim s1 As String = ""
        i = 0
        Dim crlf As String = vbCrLf
        Call SetUpReportScreen()

        ' For years before 2022 no text is built, the box is cleared, and FormDisplayed keeps its
        ' previous value.
        If TaxYear >= 2022 Then

            ' i1 is set only here, so in this handler it always equals TaxYear. FormYear is not
            ' read.
            If TaxYear = 2022 Then i1 = 2022
            If TaxYear >= 2023 Then i1 = TaxYear

            FormDisplayed = "ctc"

            s1 = "CHILD & DEPENDENT CREDIT" & crlf
            ' Str is used without Trim, so the heading keeps the leading space and reads "( 2025)"
            ' for TaxYear 2025.
            s1 = s1 & " IRS FORM 8812 (" & Str(i1) & ")" & crlf
            s1 = s1 & crlf
            s1 = s1 & "Tax Year " & Str(TaxYear) & crlf
            s1 = s1 & crlf

            ' Line1040(19) plus Line1040(28) gates the 8812 tables. If that sum is not positive,
            ' only a message appears.
            If Line1040(19) + Line1040(28) > 0 Then
                ' The print order is 1 to 3, then 41 to 42, then 4 to 14, then 44 to 51, and slot
                ' 43 is not printed. The extra lines live at 41 and above so each numbered form
                ' line keeps its own index. The same sequence is repeated in the payments and
                ' tax-owed reports below.
                For i = 1 To 3
                    s1 = s1 & vPrint(i, Item8812(i), Line8812(i))
                Next
                For i = 41 To 42
                    s1 = s1 & vPrint(i, Item8812(i), Line8812(i))
                Next
                For i = 4 To 14
                    s1 = s1 & vPrint(i, Item8812(i), Line8812(i))
                Next
                For i = 44 To 51
                    s1 = s1 & vPrint(i, Item8812(i), Line8812(i))
                Next
                ' Both closing lines pass number 13, with values from Line8812 indexes 50 and 51.
                ' Adding 0.1 turns a zero into 0.1, as in the EIC report.
                s1 = s1 & vMustPrint(13, "  Nonrefundable Credit ", Line8812(50) + 0.1)
                s1 = s1 & vMustPrint(13, "  Refundable Credit ", Line8812(51) + 0.1)


                s1 = s1 & crlf
                s1 = s1 & "Line 5 Worksheet" & crlf
                ' The two worksheets use their own arrays, indexed 1 to 12 and 1 to 5.
                For i = 1 To 12
                    s1 = s1 & vPrint(i, Item8812Line5Worksheet(i), Line8812Line5Worksheet(i))
                Next
                s1 = s1 & crlf
                s1 = s1 & "Credit Limit Worksheet" & crlf
                For i = 1 To 5
                    s1 = s1 & vPrint(i, Item8812CreditLimitWorksheet(i), Line8812CreditLimitWorksheet(i))
                Next
            Else
                s1 = s1 & "No credits available"
            End If
            ' This section depends on Schedule 3 index 8, but its item lines also need the 8812
            ' gate to pass. Otherwise only its headings appear.
            If Line1040S3(8) > 0 Then
                s1 = s1 & crlf & "OTHER TAX CREDITS" & crlf
                ' This heading uses TaxYear rather than i1. Both are equal for every year this
                ' branch reaches.
                s1 = s1 & " IRS FORM 1040 Sch 3 (" & Str(TaxYear) & ")" & crlf
                s1 = s1 & crlf
                s1 = s1 & "Tax Year " & Str(TaxYear) & crlf
                s1 = s1 & crlf
                If Line1040(19) + Line1040(28) > 0 Then
                    For i = 1 To 8
                        s1 = s1 & vPrint(i, Item1040S3(i), Line1040S3(i))
                    Next
                End If
                ' Both conditions are evaluated, since And does not short-circuit. When the loop
                ' above has run, i is 9 here, and that is the number passed with the total.
                If Line1040(19) > 0 And Line1040(20) > 0 Then
                    s1 = s1 & vPrint(i, "TOTAL NONREFUNDABLE CREDIT", Line1040(21))
                End If
            End If
        End If

        TxtSupport.Text = s1

    End Sub

    Private Sub PmtsCredits_Click(sender As System.Object, e As System.EventArgs) Handles TextCredits.Click, lblCredits.Click
        ' IF changes made here, make corresponding changes in 1040OL (in Line1040.vb)

        Dim i As Integer
        Dim s1 As String = ""
        i = 0
        Dim crlf As String = vbCrLf
        Call SetUpReportScreen()

        FormDisplayed = "credits"

        s1 = "REFUNDABLE TAX CREDITS + c"
        s1 = s1 & crlf


        ' In this handler i first holds the form year and is only later reused as a loop index.
        ' Any read of i before the loops gets the year.
        i = FormYear
        If TaxYear = 2022 Then i = 2022

        If TaxYear >= 2023 Then i = TaxYear

        ' Trim removes the leading space Str puts before the year here. The 8812 heading further
        ' down keeps that space.
        s1 = s1 & "Lines from IRS Form 1040 (" & Trim(Str(i)) & ")" & crlf
        s1 = s1 & "-------------------------------" & crlf
        s1 = s1 & crlf
        s1 = s1 & "Tax Year " & Str(TaxYear) & crlf
        s1 = s1 & crlf

        If TaxYear >= 2021 Then
            ' Five inputs (120 to 123 and 127) open this block, but only 120 and 122 are printed.
            ' Both pass i, which still holds the year, as their number, so for TaxYear 2025 that
            ' number is 2025.
            If InputValue(120) + InputValue(121) + InputValue(122) + InputValue(123) + InputValue(127) > 0 Then
                s1 = s1 & vPrint(i, InputItem(120), InputValue(120))
                s1 = s1 & vPrint(i, InputItem(122), InputValue(122))
            End If
            For i = 25 To 32
                s1 = s1 & vPrint(i, Item1040(i), Line1040(i))
            Next
            ' After the loop above ends, i is 33, so the number passed here matches Line1040(33).
            ' Changing the loop bounds changes this number too.
            s1 = s1 & vPrint(i, "Total Payments", Line1040(33))

            ' Each Schedule 3 part prints only when its own total, index 8 or index 15, is
            ' positive. Unlike the total tax report, amounts here are passed unnegated.
            If Line1040S3(8) > 0 Then
                s1 = s1 & " 1040 Sch 3" & crlf
                s1 = s1 & " Part I Nonrefundable Credits" & crlf
                For i = 1 To 8
                    s1 = s1 & vPrint(i, Item1040S3(i), Line1040S3(i))
                Next
            End If
            If Line1040S3(15) > 0 Then
                s1 = s1 & " 1040 Sch 3" & crlf
                s1 = s1 & " Part II Other Pmts & Refundable Credits" & crlf
                For i = 9 To 15
                    s1 = s1 & vPrint(i, Item1040S3(i), Line1040S3(i))
                Next
            End If
            ' The 8812 heading uses TaxYear, so for TaxYear 2021, which this branch reaches, it
            ' can differ from the FormYear shown in the top heading.
            If Line1040(19) + Line1040(28) > 0 Then
                s1 = s1 & crlf
                s1 = s1 & "CHILD & DEPENDENT TAX CREDIT" & crlf
                s1 = s1 & " Credit Form 8812 & Worksheets (" & Str(TaxYear) & ")" & crlf
                For i = 1 To 3
                    s1 = s1 & vPrint(i, Item8812(i), Line8812(i))
                Next
                For i = 41 To 42
                    s1 = s1 & vPrint(i, Item8812(i), Line8812(i))
                Next
                For i = 4 To 14
                    s1 = s1 & vPrint(i, Item8812(i), Line8812(i))
                Next
                For i = 44 To 51
                    s1 = s1 & vPrint(i, Item8812(i), Line8812(i))
                Next
                s1 = s1 & vMustPrint(13, "  Nonrefundable Credit ", Line8812(50) + 0.1)
                s1 = s1 & vMustPrint(13, "  Refundable Credit ", Line8812(51) + 0.1)

                s1 = s1 & crlf
                s1 = s1 & "Line 5 Worksheet" & crlf
                For i = 1 To 12
                    s1 = s1 & vPrint(i, Item8812Line5Worksheet(i), Line8812Line5Worksheet(i))
                Next
                s1 = s1 & crlf
                s1 = s1 & "Credit Limit Worksheet" & crlf
                For i = 1 To 5
                    s1 = s1 & vPrint(i, Item8812CreditLimitWorksheet(i), Line8812CreditLimitWorksheet(i))
                Next

            End If
        End If

        TxtSupport.Text = s1

    End Sub

    ''' <summary>
    ''' Builds the tax due or refund report for 2021 and later. It shows the index 90 amount, input
    ''' items 120 to 123, 127 and 128, the taxes, payments, refund and amount owed, then the same
    ''' Schedule 3 and Form 8812 sections as the payments report.
    ''' </summary>
    Private Sub TaxOwed_Click(sender As System.Object, e As System.EventArgs) Handles textRefundOverpaid.Click, lblRefundOverpaid.Click

        Dim i As Integer
        Dim s1 As String = ""
        i = 0
        Dim crlf As String = vbCrLf
        Call SetUpReportScreen()

        FormDisplayed = "owed"

        s1 = "TAX DUE OR REFUND" & crlf
        s1 = s1 & crlf

        ' Here i holds the form year only for the heading, and the loop starting at 120 overwrites
        ' it before any vPrint call reads it.
        i = FormYear
        If TaxYear = 2022 Then i = 2022

        If TaxYear >= 2023 Then i = TaxYear

        s1 = s1 & "Lines from IRS Form 1040 (" & Trim(Str(i)) & ")" & crlf
        s1 = s1 & "-------------------------------" & crlf
        s1 = s1 & crlf
        s1 = s1 & "Tax Year " & Str(TaxYear) & crlf
        s1 = s1 & crlf

        If TaxYear >= 2021 Then
            s1 = s1 & vPrint(90, Item1040(90), Line1040(90))
            s1 = s1 & crlf
            ' The number passed is the input index itself: 120 to 123, then 127 and 128. Inputs
            ' 124 to 126 are skipped.
            For i = 120 To 123
                s1 = s1 & vPrint(i, InputItem(i), InputValue(i))
            Next
            s1 = s1 & vPrint(127, InputItem(127), InputValue(127))
            s1 = s1 & vPrint(128, InputItem(128), InputValue(128))
            s1 = s1 & crlf
            s1 = s1 & vPrint(23, "Other taxes", Line1040(23))
            s1 = s1 & vPrint(24, "Total tax", Line1040(24))

            s1 = s1 & vPrint(33, Item1040(33), Line1040(33))
            s1 = s1 & vPrint(34, "Tax Refund", Line1040(34))
            s1 = s1 & vPrint(37, "Tax Owed", Line1040(37))

            If Line1040S3(8) > 0 Then
                s1 = s1 & crlf
                s1 = s1 & " 1040 Sch 3" & crlf
                s1 = s1 & " Part I Nonrefundable Credits" & crlf
                For i = 1 To 8
                    s1 = s1 & vPrint(i, Item1040S3(i), Line1040S3(i))
                Next
            End If

            If Line1040S3(15) > 0 Then
                s1 = s1 & " 1040 Sch 3" & crlf
                s1 = s1 & " Part II Other Pmts & Refundable Credits" & crlf
                For i = 9 To 15
                    s1 = s1 & vPrint(i, Item1040S3(i), Line1040S3(i))
                Next
            End If
            If Line1040(19) + Line1040(28) > 0 Then
                s1 = s1 & crlf
                s1 = s1 & "CHILD & DEPENDENT TAX CREDIT" & crlf
                s1 = s1 & " Credit Form 8812 & Worksheets (" & Str(TaxYear) & ")" & crlf
                For i = 1 To 3
                    s1 = s1 & vPrint(i, Item8812(i), Line8812(i))
                Next
                For i = 41 To 42
                    s1 = s1 & vPrint(i, Item8812(i), Line8812(i))
                Next
                For i = 4 To 14
                    s1 = s1 & vPrint(i, Item8812(i), Line8812(i))
                Next
                For i = 44 To 51
                    s1 = s1 & vPrint(i, Item8812(i), Line8812(i))
                Next
                s1 = s1 & vMustPrint(13, "  Nonrefundable Credit ", Line8812(50) + 0.1)
                s1 = s1 & vMustPrint(13, "  Refundable Credit ", Line8812(51) + 0.1)

                s1 = s1 & crlf
                s1 = s1 & "Line 5 Worksheet" & crlf
                For i = 1 To 12
                    s1 = s1 & vPrint(i, Item8812Line5Worksheet(i), Line8812Line5Worksheet(i))
                Next
                s1 = s1 & crlf
                s1 = s1 & "Credit Limit Worksheet" & crlf
                For i = 1 To 5
                    s1 = s1 & vPrint(i, Item8812CreditLimitWorksheet(i), Line8812CreditLimitWorksheet(i))
                Next
            End If
        End If

        ' For years before 2021, only the heading and the tax year line reach the box.
        TxtSupport.Text = s1

    End Sub


End Class
