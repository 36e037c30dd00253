' Lays out the results panel of the TaxMode form. One routine either hands off to the chart view
' or arranges up to seventeen rows, each with a label, a main value box and a comparison value
' box. It first counts the rows that hold data and picks fonts for normal or comparison mode. From
' that count it derives a starting row index, a line pitch and a vertical shift, which pull long
' tables upward above the difference label. Rows are then placed top to bottom in a fixed order,
' each visible row advancing the shared RowGap index, while the main-column values are appended to
' the TxtSupport summary text.
Option Explicit On
Imports CButtonLib
Imports System.Web.Services
Imports System.Security.Cryptography
Imports System.Windows.Forms.DataVisualization.Charting
Imports System.Management


Partial Public Class TaxMode
    Inherits Form


    ''' <summary>
    ''' Rebuilds the results table from the current text of each main box and its "0"-suffixed
    ''' comparison box. Positions, fonts and the summary text are recomputed on every call, and each
    ''' row is shown or hidden again according to the current values. Visible rows get new
    ''' coordinates, while hidden rows keep whatever position they had before.
    ''' </summary>
    Public Sub ResultWindow()

        ' Vertical pitch per row index, before SizeFactor scaling. It stays 25 unless the clamp
        ' below lowers it to 20 for long tables.
        Dim LineSpacing As Integer

        Dim TotalFields As Integer
        ' Fixed shift added to every row's y. It starts equal to the initial RowGap and drops to 0
        ' or below for nine or more counted fields, lifting the whole table upward.
        Dim ResultOffsetLines As Integer
        ' Serves as both the starting row index and the running index. Each visible row is placed
        ' at the current value, and RowGap is incremented only after that row has been placed.
        Dim RowGap As Integer
        ' Set to 1 only in compare mode, which adds one unit of pitch per row index. For example,
        ' with LineSpacing 25 rows sit 26 units apart instead of 25.
        Dim RowGapOffset As Integer

        ' Moves only the main value boxes, never the labels or the comparison boxes.
        Dim ValueBoxXOffset As Integer

        ' The chart path returns before anything below runs. FormDisplayed, ResultLinesShown and
        ' ResultWindowPrepared therefore keep whatever values they already had.
        If DefaultDisplay = "chart" Then
            ChartDisplay(0)
            Exit Sub
        End If

        ' Default pitch; only the RowGap clamp below changes it.
        LineSpacing = 25

        RowGapOffset = 0
        ValueBoxXOffset = 0

        ' Cleared on every table layout, and never cleared on the chart path.
        FormDisplayed = ""

        ' FormYear is the tax year, as in the summary header below.
        FormYear = TaxYear

        ' Drives the spacing only; it does not show or hide anything itself. It counts a row when
        ' either its main box or its comparison box holds data.
        TotalFields = 0


        ' Rows are counted in a different order from the one they are placed in below, which does
        ' not affect the count. The CTC and total-tax rows use their own show conditions further
        ' down, so the number of rows actually placed can differ from TotalFields.
        If EitherHasValue(TextAGI.Text, textAGI0.Text) = "1" Then TotalFields = TotalFields + 1
        If EitherHasValue(TextDeds.Text, TextDeds0.Text) = "1" Then TotalFields = TotalFields + 1
        If EitherHasValue(TextQBID.Text, TextQBID0.Text) = "1" Then TotalFields = TotalFields + 1
        ' Exemptions are counted by plain non-empty text rather than by EitherHasValue. Any text
        ' at all in either box counts, and the exemptions row test below uses the same rule.
        If TextExemps.Text <> "" Or TextExemps0.Text <> "" Then TotalFields = TotalFields + 1
        If EitherHasValue(TextTI.Text, TextTI0.Text) = "1" Then TotalFields = TotalFields + 1

        If EitherHasValue(textFICA.Text, textFICA0.Text) = "1" Then TotalFields = TotalFields + 1
        If EitherHasValue(textRegTax.Text, TextRegTax0.Text) = "1" Then TotalFields = TotalFields + 1
        If EitherHasValue(TextNIIT.Text, TextNIIT0.Text) = "1" Then TotalFields = TotalFields + 1
        If EitherHasValue(TextMedicareTax.Text, TextMedicareTax0.Text) = "1" Then TotalFields = TotalFields + 1
        If EitherHasValue(TextSETax.Text, TextSETax0.Text) = "1" Then TotalFields = TotalFields + 1
        If EitherHasValue(textAMT.Text, TextAMT0.Text) = "1" Then TotalFields = TotalFields + 1

        If EitherHasValue(TextTotFedTax.Text, TextTotFedTax0.Text) = "1" Then TotalFields = TotalFields + 1

        If EitherHasValue(TextLumpsum.Text, TextLumpsum0.Text) = "1" Then TotalFields = TotalFields + 1
        If EitherHasValue(TextEIC.Text, TextEIC0.Text) = "1" Then TotalFields = TotalFields + 1
        If EitherHasValue(TextCTC.Text, TextCTC0.Text) = "1" Then TotalFields = TotalFields + 1
        If EitherHasValue(TextCredits.Text, TextCredits0.Text) = "1" Then TotalFields = TotalFields + 1
        If EitherHasValue(textRefundOverpaid.Text, textRefundOverpaid0.Text) = "1" Then TotalFields = TotalFields + 1

        ' Compare mode sets main boxes to 11-point bold, labels to 9-point bold Arial narrow and
        ' comparison boxes to 11-point regular, each scaled by SizeFactor. It also sets
        ' RowGapOffset to 1.
        If CompareOn = True Then
            TextAGI.Font = New Font("Arial", 11 * SizeFactor, FontStyle.Bold)
            TextDeds.Font = New Font("Arial", 11 * SizeFactor, FontStyle.Bold)
            TextQBID.Font = New Font("Arial", 11 * SizeFactor, FontStyle.Bold)
            TextExemps.Font = New Font("Arial", 11 * SizeFactor, FontStyle.Bold)
            TextTI.Font = New Font("Arial", 11 * SizeFactor, FontStyle.Bold)
            textFICA.Font = New Font("Arial", 11 * SizeFactor, FontStyle.Bold)
            textRegTax.Font = New Font("Arial", 11 * SizeFactor, FontStyle.Bold)
            TextNIIT.Font = New Font("Arial", 11 * SizeFactor, FontStyle.Bold)
            TextMedicareTax.Font = New Font("Arial", 11 * SizeFactor, FontStyle.Bold)
            TextSETax.Font = New Font("Arial", 11 * SizeFactor, FontStyle.Bold)
            textAMT.Font = New Font("Arial", 11 * SizeFactor, FontStyle.Bold)
            TextTotFedTax.Font = New Font("Arial", 11 * SizeFactor, FontStyle.Bold)
            TextLumpsum.Font = New Font("Arial", 11 * SizeFactor, FontStyle.Bold)
            TextEIC.Font = New Font("Arial", 11 * SizeFactor, FontStyle.Bold)
            TextCTC.Font = New Font("Arial", 11 * SizeFactor, FontStyle.Bold)
            TextCredits.Font = New Font("Arial", 11 * SizeFactor, FontStyle.Bold)
            textRefundOverpaid.Font = New Font("Arial", 11 * SizeFactor, FontStyle.Bold)
            lblAGI.Font = New Font("Arial narrow", 9 * SizeFactor, FontStyle.Bold)
            lblDeds.Font = New Font("Arial narrow", 9 * SizeFactor, FontStyle.Bold)
            lblQBID.Font = New Font("Arial narrow", 9 * SizeFactor, FontStyle.Bold)
            lblAGI.Font = New Font("Arial narrow", 9 * SizeFactor, FontStyle.Bold)
            lblAGI.Font = New Font("Arial narrow", 9 * SizeFactor, FontStyle.Bold)
            lblExemps.Font = New Font("Arial narrow", 9 * SizeFactor, FontStyle.Bold)
            lblTI.Font = New Font("Arial narrow", 9 * SizeFactor, FontStyle.Bold)
            lblFICA.Font = New Font("Arial narrow", 9 * SizeFactor, FontStyle.Bold)
            lblRegTax.Font = New Font("Arial narrow", 9 * SizeFactor, FontStyle.Bold)
            lblNIIT.Font = New Font("Arial narrow", 9 * SizeFactor, FontStyle.Bold)
            lblMedicareTax.Font = New Font("Arial narrow", 9 * SizeFactor, FontStyle.Bold)
            lblSETax.Font = New Font("Arial narrow", 9 * SizeFactor, FontStyle.Bold)
            lblAMT.Font = New Font("Arial narrow", 9 * SizeFactor, FontStyle.Bold)
            lblTotFedTax.Font = New Font("Arial narrow", 9 * SizeFactor, FontStyle.Bold)
            lblLumpsum.Font = New Font("Arial narrow", 9 * SizeFactor, FontStyle.Bold)
            LblEIC.Font = New Font("Arial narrow", 9 * SizeFactor, FontStyle.Bold)
            lblCTC.Font = New Font("Arial narrow", 9 * SizeFactor, FontStyle.Bold)
            lblCredits.Font = New Font("Arial narrow", 9 * SizeFactor, FontStyle.Bold)
            lblRefundOverpaid.Font = New Font("Arial narrow", 9 * SizeFactor, FontStyle.Bold)

            ' Comparison boxes receive fonts only in this branch. The normal-mode branch leaves
            ' their fonts as they were.
            textAGI0.Font = New Font("Arial", 11 * SizeFactor, FontStyle.Regular)
            TextDeds0.Font = New Font("Arial", 11 * SizeFactor, FontStyle.Regular)
            TextQBID0.Font = New Font("Arial", 11 * SizeFactor, FontStyle.Regular)
            TextExemps0.Font = New Font("Arial", 11 * SizeFactor, FontStyle.Regular)
            TextTI0.Font = New Font("Arial", 11 * SizeFactor, FontStyle.Regular)
            textFICA0.Font = New Font("Arial", 11 * SizeFactor, FontStyle.Regular)
            TextRegTax0.Font = New Font("Arial", 11 * SizeFactor, FontStyle.Regular)
            TextNIIT0.Font = New Font("Arial", 11 * SizeFactor, FontStyle.Regular)
            TextMedicareTax0.Font = New Font("Arial", 11 * SizeFactor, FontStyle.Regular)
            TextSETax0.Font = New Font("Arial", 11 * SizeFactor, FontStyle.Regular)
            TextAMT0.Font = New Font("Arial", 11 * SizeFactor, FontStyle.Regular)
            TextTotFedTax0.Font = New Font("Arial", 11 * SizeFactor, FontStyle.Regular)
            TextLumpsum0.Font = New Font("Arial", 11 * SizeFactor, FontStyle.Regular)

            TextEIC0.Font = New Font("Arial", 11 * SizeFactor, FontStyle.Regular)
            TextCTC0.Font = New Font("Arial", 11 * SizeFactor, FontStyle.Regular)
            TextCredits0.Font = New Font("Arial", 11 * SizeFactor, FontStyle.Regular)
            textRefundOverpaid0.Font = New Font("Arial", 11 * SizeFactor, FontStyle.Regular)

            RowGapOffset = 1
        Else
            ' Normal mode uses 12-point main boxes and 10-point labels. It also sets small fonts
            ' for the two bracket controls, which the regular-tax row places only outside compare
            ' mode.
            TextAGI.Font = New Font("Arial", 12 * SizeFactor, FontStyle.Bold)
            TextDeds.Font = New Font("Arial", 12 * SizeFactor, FontStyle.Bold)
            TextQBID.Font = New Font("Arial", 12 * SizeFactor, FontStyle.Bold)
            TextExemps.Font = New Font("Arial", 12 * SizeFactor, FontStyle.Bold)
            TextTI.Font = New Font("Arial", 12 * SizeFactor, FontStyle.Bold)
            textFICA.Font = New Font("Arial", 12 * SizeFactor, FontStyle.Bold)
            textRegTax.Font = New Font("Arial", 12 * SizeFactor, FontStyle.Bold)
            TextNIIT.Font = New Font("Arial", 12 * SizeFactor, FontStyle.Bold)
            TextMedicareTax.Font = New Font("Arial", 12 * SizeFactor, FontStyle.Bold)
            TextSETax.Font = New Font("Arial", 12 * SizeFactor, FontStyle.Bold)
            textAMT.Font = New Font("Arial", 12 * SizeFactor, FontStyle.Bold)
            TextTotFedTax.Font = New Font("Arial", 12 * SizeFactor, FontStyle.Bold)
            TextLumpsum.Font = New Font("Arial", 12 * SizeFactor, FontStyle.Bold)
            TextEIC.Font = New Font("Arial", 12 * SizeFactor, FontStyle.Bold)
            TextCTC.Font = New Font("Arial", 12 * SizeFactor, FontStyle.Bold)
            TextCredits.Font = New Font("Arial", 12 * SizeFactor, FontStyle.Bold)
            textRefundOverpaid.Font = New Font("Arial", 12 * SizeFactor, FontStyle.Bold)

            lblAGI.Font = New Font("Arial narrow", 10 * SizeFactor, FontStyle.Bold)

            lblDeds.Font = New Font("Arial narrow", 10 * SizeFactor, FontStyle.Bold)
            lblQBID.Font = New Font("Arial narrow", 10 * SizeFactor, FontStyle.Bold)
            lblAGI.Font = New Font("Arial narrow", 10 * SizeFactor, FontStyle.Bold)
            lblAGI.Font = New Font("Arial narrow", 10 * SizeFactor, FontStyle.Bold)
            lblExemps.Font = New Font("Arial narrow", 10 * SizeFactor, FontStyle.Bold)
            lblTI.Font = New Font("Arial narrow", 10 * SizeFactor, FontStyle.Bold)
            lblFICA.Font = New Font("Arial narrow", 10 * SizeFactor, FontStyle.Bold)
            lblRegTax.Font = New Font("Arial narrow", 10 * SizeFactor, FontStyle.Bold)
            lblNIIT.Font = New Font("Arial narrow", 10 * SizeFactor, FontStyle.Bold)
            lblMedicareTax.Font = New Font("Arial narrow", 10 * SizeFactor, FontStyle.Bold)
            lblSETax.Font = New Font("Arial narrow", 10 * SizeFactor, FontStyle.Bold)
            lblAMT.Font = New Font("Arial narrow", 10 * SizeFactor, FontStyle.Bold)
            lblTotFedTax.Font = New Font("Arial narrow", 10 * SizeFactor, FontStyle.Bold)
            lblLumpsum.Font = New Font("Arial narrow", 10 * SizeFactor, FontStyle.Bold)
            LblEIC.Font = New Font("Arial narrow", 10 * SizeFactor, FontStyle.Bold)
            lblCTC.Font = New Font("Arial narrow", 10 * SizeFactor, FontStyle.Bold)
            lblCredits.Font = New Font("Arial narrow", 10 * SizeFactor, FontStyle.Bold)
            lblRefundOverpaid.Font = New Font("Arial narrow", 10 * SizeFactor, FontStyle.Bold)
            TaxBracketText.Font = New Font("Arial narrow", 7 * SizeFactor, FontStyle.Regular)
            TextBracket.Font = New Font("Arial narrow", 8 * SizeFactor, FontStyle.Regular)
        End If

        ' TotalFields / 2 is a Double, and CInt rounds halves to the even integer. So 5 fields
        ' give 2.5 → 2 → RowGap 4, and 7 fields give 3.5 → 4 → RowGap 2. The full table is 0→6,
        ' 4→4, 6→3, 8 or 9→2, and 10 or more→1 or less, which the clamp below raises to 2.
        RowGap = 6 - CInt(TotalFields / 2)

        ' Every count of ten or more lands here, for example 12 fields give 6 - 6 = 0 and 11
        ' fields give 6 - CInt(5.5) = 0. The table then starts at index 2 with a tighter 20-unit
        ' pitch so more rows fit.
        If RowGap <= 1 Then
            RowGap = 2
            LineSpacing = 20
        End If

        ' Taken from the start index after the clamp, so with 6 fields the shift is 3 and with 9
        ' or more it starts from 2.
        ResultOffsetLines = RowGap

        ' Nine, ten and eleven fields all have RowGap 2 by this point, so the shift becomes 0, -2
        ' and -4. With 9 fields in normal mode, the first row sits at 25 * 2 + 0 = 50 and the
        ' ninth at index 10, at 250.
        If TotalFields = 9 Then ResultOffsetLines = RowGap - 2
        If TotalFields = 10 Then ResultOffsetLines = RowGap - 4
        If TotalFields = 11 Then ResultOffsetLines = RowGap - 6

        ' Font and position are reset on every call. This keeps the smaller font and lower
        ' position set below for long compare tables from carrying over to a later, shorter
        ' layout.
        lblDifference.Font = New Font("Arial", 11 * SizeFactor, FontStyle.Bold)
        lblDifference.Location = New Point(0 * SizeFactor, 280 * SizeFactor)
        ' Above eleven fields the shift is -6, or -9 in compare mode. For example, 12 fields in
        ' compare mode put the first row at 20 * 2 + 1 * 2 - 9 = 33 and each later row 21 lower,
        ' so the twelfth row sits at 264. That is why lblDifference drops to 283 in 8 point there.
        ' In normal mode the same 12 rows span 34 to 254, above the default 280.
        If TotalFields > 11 Then
            ResultOffsetLines = RowGap - 8
            If CompareOn = True Then
                ResultOffsetLines = RowGap - 11
                lblDifference.Location = New Point(0 * SizeFactor, 283 * SizeFactor)
                lblDifference.Font = New Font("Arial", 8 * SizeFactor, FontStyle.Bold)


            End If

        End If

        ' Main box x is CompareOffTab + ExtraTab + ValueBoxXOffset + 95. For example,
        ' CompareOffTab 20 and ExtraTab 0 give 20 + 0 + 10 + 95 = 125, scaled by SizeFactor.
        If CompareOffTab <> 0 Then ValueBoxXOffset = 10

        ' TxtSupport is rebuilt from scratch on each table layout. Str puts a leading space before
        ' a non-negative year, and the lines are separated by vbCr alone.
        TxtSupport.Text = "           TAX YEAR :" & Str(TaxYear) & vbCr & vbCr

        ' Each row block follows the same pattern. It shows the label and main box, places them
        ' and the comparison box at the current index, advances RowGap, then appends the main
        ' value to the summary. None of the blocks here set the comparison box's visibility.
        If EitherHasValue(TextAGI.Text, textAGI0.Text) = "1" Then
            TextAGI.Visible = True
            lblAGI.Visible = True
            ' Every row sits at y = (LineSpacing + RowGapOffset) * RowGap + ResultOffsetLines,
            ' with the label 1 unit lower than its boxes. For example, 6 fields outside compare
            ' mode give RowGap 3 and offset 3, so the label sits at 79 and the boxes at 78, times
            ' SizeFactor. The main box x adds ExtraTab and ValueBoxXOffset to CompareOffTab, while
            ' the comparison box always sits at 211 whatever CompareOffTab is.
            lblAGI.Location = New Point((CompareOffTab + 0) * SizeFactor, (LineSpacing * RowGap + RowGapOffset * RowGap + ResultOffsetLines + 1) * SizeFactor)
            TextAGI.Location = New Point((CompareOffTab + ExtraTab + ValueBoxXOffset + 95) * SizeFactor, (LineSpacing * RowGap + RowGapOffset * RowGap + ResultOffsetLines) * SizeFactor)
            textAGI0.Location = New Point((211) * SizeFactor, (LineSpacing * RowGap + RowGapOffset * RowGap + ResultOffsetLines) * SizeFactor)
            ' The increment happens only inside the visible branch, so hidden rows take no slot
            ' and the following rows close up. Moving it outside the If would leave blank lines
            ' for hidden rows.
            RowGap = RowGap + 1
            ' Only the main column goes into the summary, so a row visible only because its
            ' comparison box has data adds nothing here. CDbl raises an exception on non-numeric
            ' text, so a non-empty main box must hold a number.
            If TextAGI.Text <> "" Then
                TxtSupport.Text = TxtSupport.Text + vResultPrint(lblAGI.Text, CDbl(TextAGI.Text)) & vbCr
            End If
        Else
            TextAGI.Visible = False
            lblAGI.Visible = False
        End If

        If EitherHasValue(TextDeds.Text, TextDeds0.Text) = "1" Then
            TextDeds.Visible = True
            lblDeds.Visible = True
            ' Each label's x is CompareOffTab plus a row-specific nudge, for example +12 here, -6
            ' for QBID and -35 for CTC. The boxes, by contrast, share one column.
            lblDeds.Location = New Point((CompareOffTab + 12) * SizeFactor, (LineSpacing * RowGap + RowGapOffset * RowGap + ResultOffsetLines + 1) * SizeFactor)
            TextDeds.Location = New Point((CompareOffTab + ExtraTab + ValueBoxXOffset + 95) * SizeFactor, (LineSpacing * RowGap + RowGapOffset * RowGap + ResultOffsetLines) * SizeFactor)
            TextDeds0.Location = New Point((211) * SizeFactor, (LineSpacing * RowGap + RowGapOffset * RowGap + ResultOffsetLines) * SizeFactor)
            RowGap = RowGap + 1
            If TextDeds.Text <> "" Then
                TxtSupport.Text = TxtSupport.Text + vResultPrint(lblDeds.Text, CDbl(TextDeds.Text)) & vbCr
            End If
        Else
            TextDeds.Visible = False
            lblDeds.Visible = False
        End If

        If EitherHasValue(TextQBID.Text, TextQBID0.Text) = "1" Then
            TextQBID.Visible = True
            lblQBID.Visible = True
            lblQBID.Location = New Point((CompareOffTab - 6) * SizeFactor, (LineSpacing * RowGap + RowGapOffset * RowGap + ResultOffsetLines + 1) * SizeFactor)
            TextQBID.Location = New Point((CompareOffTab + ExtraTab + ValueBoxXOffset + 95) * SizeFactor, (LineSpacing * RowGap + RowGapOffset * RowGap + ResultOffsetLines) * SizeFactor)
            TextQBID0.Location = New Point((211) * SizeFactor, (LineSpacing * RowGap + RowGapOffset * RowGap + ResultOffsetLines) * SizeFactor)
            RowGap = RowGap + 1
            If TextQBID.Text <> "" Then
                TxtSupport.Text = TxtSupport.Text + vResultPrint(lblQBID.Text, CDbl(TextQBID.Text)) & vbCr
            End If
        Else
            TextQBID.Visible = False
            lblQBID.Visible = False
        End If

        ' Uses the same raw non-empty test as the count above, so any text in either exemptions
        ' box shows the row.
        If TextExemps.Text <> "" Or TextExemps0.Text <> "" Then
            TextExemps.Visible = True
            lblExemps.Visible = True
            lblExemps.Location = New Point((CompareOffTab + 14) * SizeFactor, (LineSpacing * RowGap + RowGapOffset * RowGap + ResultOffsetLines + 1) * SizeFactor)
            TextExemps.Location = New Point((CompareOffTab + ExtraTab + ValueBoxXOffset + 95) * SizeFactor, (LineSpacing * RowGap + RowGapOffset * RowGap + ResultOffsetLines) * SizeFactor)
            TextExemps0.Location = New Point((211) * SizeFactor, (LineSpacing * RowGap + RowGapOffset * RowGap + ResultOffsetLines) * SizeFactor)
            RowGap = RowGap + 1
            If TextExemps.Text <> "" Then
                TxtSupport.Text = TxtSupport.Text + vResultPrint(lblExemps.Text, CDbl(TextExemps.Text)) & vbCr
            End If
        Else
            TextExemps.Visible = False
            lblExemps.Visible = False
        End If

        If EitherHasValue(TextTI.Text, TextTI0.Text) = "1" Then
            TextTI.Visible = True
            lblTI.Visible = True
            ' The TI label alone also adds ExtraTItab, so its x is CompareOffTab + ExtraTItab - 15
            ' before scaling.
            lblTI.Location = New Point((CompareOffTab + ExtraTItab - 15) * SizeFactor, (LineSpacing * RowGap + RowGapOffset * RowGap + ResultOffsetLines + 1) * SizeFactor)
            TextTI.Location = New Point((CompareOffTab + ExtraTab + ValueBoxXOffset + 95) * SizeFactor, (LineSpacing * RowGap + RowGapOffset * RowGap + ResultOffsetLines) * SizeFactor)
            TextTI0.Location = New Point((211) * SizeFactor, (LineSpacing * RowGap + RowGapOffset * RowGap + ResultOffsetLines) * SizeFactor)
            RowGap = RowGap + 1
            If TextTI.Text <> "" Then
                TxtSupport.Text = TxtSupport.Text + vResultPrint(lblTI.Text, CDbl(TextTI.Text)) & vbCr
            End If
        Else
            TextTI.Visible = False
            lblTI.Visible = False
        End If

        ' The regular-tax row is placed directly after taxable income. FICA, although counted near
        ' it, is placed last.
        If EitherHasValue(textRegTax.Text, TextRegTax0.Text) = "1" Then
            textRegTax.Visible = True
            lblRegTax.Visible = True
            lblRegTax.Location = New Point((CompareOffTab + 6) * SizeFactor, (LineSpacing * RowGap + RowGapOffset * RowGap + ResultOffsetLines + 1) * SizeFactor)
            textRegTax.Location = New Point((CompareOffTab + ExtraTab + ValueBoxXOffset + 95) * SizeFactor, (LineSpacing * RowGap + RowGapOffset * RowGap + ResultOffsetLines) * SizeFactor)
            TextRegTax0.Location = New Point((211) * SizeFactor, (LineSpacing * RowGap + RowGapOffset * RowGap + ResultOffsetLines) * SizeFactor)

            ' The bracket controls are positioned only outside compare mode, 3 units below the
            ' row's box y. TextBracket goes at x 220 and TaxBracketText at x 245. In compare mode
            ' TextBracket keeps its earlier position and visibility.
            If CompareOn = False Then

                If TextBracket.Text <> " 39.6%" Then
                    TaxBracketText.Visible = True
                End If
                TaxBracketText.Location = New Point((245) * SizeFactor, (LineSpacing * RowGap + RowGapOffset * RowGap + ResultOffsetLines + 3) * SizeFactor)

                TextBracket.Visible = True
                TextBracket.Location = New Point((220) * SizeFactor, (LineSpacing * RowGap + RowGapOffset * RowGap + ResultOffsetLines + 3) * SizeFactor)
            End If
            TaxBracketText.Visible = False
            RowGap = RowGap + 1
            If textRegTax.Text <> "" Then
                TxtSupport.Text = TxtSupport.Text + vResultPrint(lblRegTax.Text, CDbl(textRegTax.Text)) & vbCr
            End If
        Else
            textRegTax.Visible = False
            lblRegTax.Visible = False
        End If

        ' SE tax, AMT, NIIT and Medicare follow in that order. The order of these blocks alone
        ' decides their top-to-bottom order on screen.
        If EitherHasValue(TextSETax.Text, TextSETax0.Text) = "1" Then
            TextSETax.Visible = True
            lblSETax.Visible = True
            lblSETax.Location = New Point((CompareOffTab + 5) * SizeFactor, (LineSpacing * RowGap + RowGapOffset * RowGap + ResultOffsetLines + 1) * SizeFactor)
            TextSETax.Location = New Point((CompareOffTab + ExtraTab + ValueBoxXOffset + 95) * SizeFactor, (LineSpacing * RowGap + RowGapOffset * RowGap + ResultOffsetLines) * SizeFactor)
            TextSETax0.Location = New Point((211) * SizeFactor, (LineSpacing * RowGap + RowGapOffset * RowGap + ResultOffsetLines) * SizeFactor)
            RowGap = RowGap + 1
            If TextSETax.Text <> "" Then
                TxtSupport.Text = TxtSupport.Text + vResultPrint(lblSETax.Text, CDbl(TextSETax.Text)) & vbCr
            End If
        Else
            TextSETax.Visible = False
            lblSETax.Visible = False
        End If

        If EitherHasValue(textAMT.Text, TextAMT0.Text) = "1" Then
            textAMT.Visible = True
            lblAMT.Visible = True
            lblAMT.Location = New Point((CompareOffTab + 14) * SizeFactor, (LineSpacing * RowGap + RowGapOffset * RowGap + ResultOffsetLines + 1) * SizeFactor)
            textAMT.Location = New Point((CompareOffTab + ExtraTab + ValueBoxXOffset + 95) * SizeFactor, (LineSpacing * RowGap + RowGapOffset * RowGap + ResultOffsetLines) * SizeFactor)
            TextAMT0.Location = New Point((211) * SizeFactor, (LineSpacing * RowGap + RowGapOffset * RowGap + ResultOffsetLines) * SizeFactor)
            RowGap = RowGap + 1
            If textAMT.Text <> "" Then
                TxtSupport.Text = TxtSupport.Text + vResultPrint(lblAMT.Text, CDbl(textAMT.Text)) & vbCr
            End If
        Else
            textAMT.Visible = False
            lblAMT.Visible = False
        End If


        If EitherHasValue(TextNIIT.Text, TextNIIT0.Text) = "1" Then
            TextNIIT.Visible = True
            lblNIIT.Visible = True
            lblNIIT.Location = New Point((CompareOffTab - 6) * SizeFactor, (LineSpacing * RowGap + RowGapOffset * RowGap + ResultOffsetLines + 1) * SizeFactor)
            TextNIIT.Location = New Point((CompareOffTab + ExtraTab + ValueBoxXOffset + 95) * SizeFactor, (LineSpacing * RowGap + RowGapOffset * RowGap + ResultOffsetLines) * SizeFactor)
            TextNIIT0.Location = New Point((211) * SizeFactor, (LineSpacing * RowGap + RowGapOffset * RowGap + ResultOffsetLines) * SizeFactor)
            RowGap = RowGap + 1
            If TextNIIT.Text <> "" Then
                TxtSupport.Text = TxtSupport.Text + vResultPrint(lblNIIT.Text, CDbl(TextNIIT.Text)) & vbCr
            End If
        Else
            TextNIIT.Visible = False
            lblNIIT.Visible = False
        End If

        If EitherHasValue(TextMedicareTax.Text, TextMedicareTax0.Text) = "1" Then
            TextMedicareTax.Visible = True
            lblMedicareTax.Visible = True
            lblMedicareTax.Location = New Point((CompareOffTab - 6) * SizeFactor, (LineSpacing * RowGap + RowGapOffset * RowGap + ResultOffsetLines + 1) * SizeFactor)
            TextMedicareTax.Location = New Point((CompareOffTab + ExtraTab + ValueBoxXOffset + 95) * SizeFactor, (LineSpacing * RowGap + RowGapOffset * RowGap + ResultOffsetLines) * SizeFactor)
            TextMedicareTax0.Location = New Point((211) * SizeFactor, (LineSpacing * RowGap + RowGapOffset * RowGap + ResultOffsetLines) * SizeFactor)
            RowGap = RowGap + 1
            If TextMedicareTax.Text <> "" Then
                TxtSupport.Text = TxtSupport.Text + vResultPrint(lblMedicareTax.Text, CDbl(TextMedicareTax.Text)) & vbCr
            End If
        Else
            TextMedicareTax.Visible = False
            lblMedicareTax.Visible = False
        End If

        ' Lump sum comes after Medicare tax and just before the child tax credit row.
        If EitherHasValue(TextLumpsum.Text, TextLumpsum0.Text) = "1" Then
            TextLumpsum.Visible = True
            lblLumpsum.Visible = True
            lblLumpsum.Location = New Point((CompareOffTab + 1) * SizeFactor, (LineSpacing * RowGap + RowGapOffset * RowGap + ResultOffsetLines + 1) * SizeFactor)
            TextLumpsum.Location = New Point((CompareOffTab + ExtraTab + ValueBoxXOffset + 95) * SizeFactor, (LineSpacing * RowGap + RowGapOffset * RowGap + ResultOffsetLines) * SizeFactor)
            TextLumpsum0.Location = New Point((211) * SizeFactor, (LineSpacing * RowGap + RowGapOffset * RowGap + ResultOffsetLines) * SizeFactor)
            RowGap = RowGap + 1
            If TextLumpsum.Text <> "" Then
                TxtSupport.Text = TxtSupport.Text + vResultPrint(lblLumpsum.Text, CDbl(TextLumpsum.Text)) & vbCr
            End If
        Else
            TextLumpsum.Visible = False
            lblLumpsum.Visible = False
        End If


        ' This row needs both a value in its pair and Val(TextAGI.Text) > 0. Val yields 0 for
        ' empty or non-numeric text, so an empty or zero main AGI hides the row even when the
        ' comparison box has a credit. TotalFields still counted the row in that case, so the
        ' spacing above allowed for one more row than is placed.
        If EitherHasValue(TextCTC.Text, TextCTC0.Text) = "1" And Val(TextAGI.Text) > 0 Then
            TextCTC.Visible = True
            lblCTC.Visible = True
            lblCTC.Location = New Point((CompareOffTab - 35) * SizeFactor, (LineSpacing * RowGap + RowGapOffset * RowGap + ResultOffsetLines + 1) * SizeFactor)
            TextCTC.Location = New Point((CompareOffTab + ExtraTab + ValueBoxXOffset + 95) * SizeFactor, (LineSpacing * RowGap + RowGapOffset * RowGap + ResultOffsetLines) * SizeFactor)
            TextCTC0.Location = New Point((211) * SizeFactor, (LineSpacing * RowGap + RowGapOffset * RowGap + ResultOffsetLines) * SizeFactor)
            RowGap = RowGap + 1
            If TextCTC.Text <> "" Then
                TxtSupport.Text = TxtSupport.Text + vResultPrint(lblCTC.Text, CDbl(TextCTC.Text)) & vbCr
            End If
        Else
            TextCTC.Visible = False
            lblCTC.Visible = False
        End If

        ' The total-tax row appears when any of the AGI, total tax, deductions or exemptions pairs
        ' has data, so its own boxes may both be empty. Here exemptions go through EitherHasValue,
        ' unlike the raw text test used for the exemptions row itself.
        If EitherHasValue(TextAGI.Text, textAGI0.Text) = "1" Or EitherHasValue(TextTotFedTax.Text, TextTotFedTax0.Text) = "1" _
            Or EitherHasValue(TextDeds.Text, TextDeds0.Text) = "1" Or EitherHasValue(TextExemps.Text, TextExemps0.Text) = "1" Then

            TextTotFedTax.Visible = True
            lblTotFedTax.Visible = True
            lblTotFedTax.Location = New Point((CompareOffTab - 9) * SizeFactor, (LineSpacing * RowGap + RowGapOffset * RowGap + ResultOffsetLines + 1) * SizeFactor)
            TextTotFedTax.Location = New Point((CompareOffTab + ExtraTab + ValueBoxXOffset + 95) * SizeFactor, (LineSpacing * RowGap + RowGapOffset * RowGap + ResultOffsetLines) * SizeFactor)
            TextTotFedTax0.Location = New Point((211) * SizeFactor, (LineSpacing * RowGap + RowGapOffset * RowGap + ResultOffsetLines) * SizeFactor)
            RowGap = RowGap + 1
            If TextTotFedTax.Text <> "" Then
                TxtSupport.Text = TxtSupport.Text + vResultPrint(lblTotFedTax.Text, CDbl(TextTotFedTax.Text)) & vbCr
            End If
        Else
            TextTotFedTax.Visible = False
            lblTotFedTax.Visible = False
        End If

        ' EIC, other credits and refund or overpaid follow the total row. Their order here is
        ' their order on screen.
        If EitherHasValue(TextEIC.Text, TextEIC0.Text) = "1" Then
            TextEIC.Visible = True
            LblEIC.Visible = True
            LblEIC.Location = New Point((CompareOffTab + 10) * SizeFactor, (LineSpacing * RowGap + RowGapOffset * RowGap + ResultOffsetLines + 1) * SizeFactor)
            TextEIC.Location = New Point((CompareOffTab + ExtraTab + ValueBoxXOffset + 95) * SizeFactor, (LineSpacing * RowGap + RowGapOffset * RowGap + ResultOffsetLines) * SizeFactor)
            TextEIC0.Location = New Point((211) * SizeFactor, (LineSpacing * RowGap + RowGapOffset * RowGap + ResultOffsetLines) * SizeFactor)
            RowGap = RowGap + 1
            If TextEIC.Text <> "" Then
                TxtSupport.Text = TxtSupport.Text + vResultPrint(LblEIC.Text, CDbl(TextEIC.Text)) & vbCr
            End If
        Else
            TextEIC.Visible = False
            LblEIC.Visible = False
        End If

        If EitherHasValue(TextCredits.Text, TextCredits0.Text) = "1" Then
            TextCredits.Visible = True
            lblCredits.Visible = True
            lblCredits.Location = New Point((CompareOffTab - 30) * SizeFactor, (LineSpacing * RowGap + RowGapOffset * RowGap + ResultOffsetLines + 1) * SizeFactor)
            TextCredits.Location = New Point((CompareOffTab + ExtraTab + ValueBoxXOffset + 95) * SizeFactor, (LineSpacing * RowGap + RowGapOffset * RowGap + ResultOffsetLines) * SizeFactor)
            TextCredits0.Location = New Point((211) * SizeFactor, (LineSpacing * RowGap + RowGapOffset * RowGap + ResultOffsetLines) * SizeFactor)
            RowGap = RowGap + 1
            If TextCredits.Text <> "" Then
                TxtSupport.Text = TxtSupport.Text + vResultPrint(lblCredits.Text, CDbl(TextCredits.Text)) & vbCr
            End If
        Else
            TextCredits.Visible = False
            lblCredits.Visible = False
        End If

        If EitherHasValue(textRefundOverpaid.Text, textRefundOverpaid0.Text) = "1" Then
            textRefundOverpaid.Visible = True
            lblRefundOverpaid.Visible = True
            lblRefundOverpaid.Location = New Point((CompareOffTab + 3) * SizeFactor, (LineSpacing * RowGap + RowGapOffset * RowGap + ResultOffsetLines + 1) * SizeFactor)
            textRefundOverpaid.Location = New Point((CompareOffTab + ExtraTab + ValueBoxXOffset + 95) * SizeFactor, (LineSpacing * RowGap + RowGapOffset * RowGap + ResultOffsetLines) * SizeFactor)
            textRefundOverpaid0.Location = New Point((211) * SizeFactor, (LineSpacing * RowGap + RowGapOffset * RowGap + ResultOffsetLines) * SizeFactor)
            RowGap = RowGap + 1
            If textRefundOverpaid.Text <> "" Then
                TxtSupport.Text = TxtSupport.Text + vResultPrint(lblRefundOverpaid.Text, CDbl(textRefundOverpaid.Text)) & vbCr
            End If
        Else
            textRefundOverpaid.Visible = False
            lblRefundOverpaid.Visible = False
        End If

        ' FICA is placed last, below the refund row, even though the count above lists it among
        ' the tax lines.
        If EitherHasValue(textFICA.Text, textFICA0.Text) = "1" Then
            textFICA.Visible = True
            lblFICA.Visible = True
            lblFICA.Location = New Point((CompareOffTab + 6) * SizeFactor, (LineSpacing * RowGap + RowGapOffset * RowGap + ResultOffsetLines + 1) * SizeFactor)
            textFICA.Location = New Point((CompareOffTab + ExtraTab + ValueBoxXOffset + 95) * SizeFactor, (LineSpacing * RowGap + RowGapOffset * RowGap + ResultOffsetLines) * SizeFactor)
            textFICA0.Location = New Point((211) * SizeFactor, (LineSpacing * RowGap + RowGapOffset * RowGap + ResultOffsetLines) * SizeFactor)
            RowGap = RowGap + 1
            If textFICA.Text <> "" Then
                TxtSupport.Text = TxtSupport.Text + vResultPrint(lblFICA.Text, CDbl(textFICA.Text)) & vbCr
            End If
        Else
            textFICA.Visible = False
            lblFICA.Visible = False
        End If


        ' Holds the final running index: the starting RowGap plus one per placed row, not the row
        ' count alone. For example, 6 counted and placed rows give 3 + 6 = 9, and 12 rows after
        ' the clamp give 2 + 12 = 14.
        ResultLinesShown = RowGap

        ' Set last, after all rows are placed and the summary is built; the chart path never
        ' reaches it.
        ResultWindowPrepared = True

    End Sub


End Class
