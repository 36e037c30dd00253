Imports System.ComponentModel
Imports System.Windows.Forms.DataVisualization.Charting
Imports System.Math
Imports System.Drawing.Printing
Imports System.Runtime.InteropServices
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.FileIO.FileSystem

Partial Public Class TaxMode
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Copies the UndoTemp snapshot back into the exemptions panel, so the controls show what they
    ''' held before the user's edits. Slots 1-6, 8-16, 18 and 19 drive check boxes, where exactly 1
    ''' means checked and any other value means unchecked. Slots 7, 17 and 20 hold counts that are
    ''' written as text into the three dropdowns. InputValue is not touched here.
    ''' </summary>
    Private Sub RestoreExemptionsUndo()


        If UndoTemp(1) = 1 Then
            chkTaxpayer.Checked = True
        Else
            chkTaxpayer.Checked = False
        End If
        If UndoTemp(2) = 1 Then
            chkTOver65.Checked = True
        Else
            chkTOver65.Checked = False
        End If

        If UndoTemp(3) = 1 Then
            chkTBlind.Checked = True
        Else
            chkTBlind.Checked = False
        End If
        If UndoTemp(4) = 1 Then
            chkSpouse.Checked = True
        Else
            chkSpouse.Checked = False
        End If
        If UndoTemp(5) = 1 Then
            chkSOver65.Checked = True
        Else
            chkSOver65.Checked = False
        End If

        If UndoTemp(6) = 1 Then
            chkSBlind.Checked = True
        Else
            chkSBlind.Checked = False
        End If

        ' Str adds a leading space for non-negative numbers, so 2 becomes " 2". The OK handler
        ' reads the text back through Trim and Val, so the space does no harm.
        dropdownChildrenUnder18.Text = Str(UndoTemp(7))


        If UndoTemp(8) = 1 Then
            chkTunder25.Checked = True
        Else
            chkTunder25.Checked = False
        End If
        If UndoTemp(9) = 1 Then
            chkSunder25.Checked = True
        Else
            chkSunder25.Checked = False
        End If

        If UndoTemp(10) = 1 Then
            chkCanBeQualChild.Checked = True
        Else
            chkCanBeQualChild.Checked = False
        End If

        If UndoTemp(11) = 1 Then
            chkCanBeDependent.Checked = True
        Else
            chkCanBeDependent.Checked = False
        End If

        If UndoTemp(12) = 1 Then
            chkLegalSpouses.Checked = True
        Else
            chkLegalSpouses.Checked = False
        End If


        If UndoTemp(13) = 1 Then
            chkMustItemize.Checked = True
        Else
            chkMustItemize.Checked = False
        End If

        If UndoTemp(14) = 1 Then
            chkAge18.Checked = True
        Else
            chkAge18.Checked = False
        End If

        If UndoTemp(15) = 1 Then
            chkAge24.Checked = True
        Else
            chkAge24.Checked = False
        End If


        If UndoTemp(16) = 1 Then
            chkStudent.Checked = True
        Else
            chkStudent.Checked = False
        End If

        dropdownDependents.Text = Str(UndoTemp(17))

        ' The same check box was already set from slot 13 above. Because this assignment runs
        ' later, slot 18 decides its final state.
        If UndoTemp(18) = 1 Then
            chkMustItemize.Checked = True
        Else
            chkMustItemize.Checked = False
        End If

        If UndoTemp(19) = 1 Then
            chkNotOnOtherReturn.Checked = True
        Else
            chkNotOnOtherReturn.Checked = False
        End If

        dropdownChildrenUnder6.Text = Str(UndoTemp(20))


    End Sub

    ''' <summary>
    ''' Resets every exemptions control to unchecked and every count dropdown to "0". Only the
    ''' controls change; InputValue keeps its old values until the OK button rebuilds them from
    ''' these controls.
    ''' </summary>
    Private Sub ClearExemptions()
        chkTaxpayer.CheckState = CheckState.Unchecked
        chkTOver65.CheckState = CheckState.Unchecked
        chkTBlind.CheckState = CheckState.Unchecked
        chkSpouse.CheckState = CheckState.Unchecked
        chkSOver65.CheckState = CheckState.Unchecked
        chkSBlind.CheckState = CheckState.Unchecked
        dropdownChildrenUnder18.Text = "0"
        dropdownChildrenUnder6.Text = "0"
        chkTunder25.CheckState = CheckState.Unchecked
        chkSunder25.CheckState = CheckState.Unchecked
        chkCanBeQualChild.CheckState = CheckState.Unchecked
        chkCanBeDependent.CheckState = CheckState.Unchecked
        chkLegalSpouses.CheckState = CheckState.Unchecked
        chkMustItemize.CheckState = CheckState.Unchecked
        chkAge18.CheckState = CheckState.Unchecked
        chkAge24.CheckState = CheckState.Unchecked
        chkStudent.CheckState = CheckState.Unchecked
        dropdownDependents.Text = "0"
        chkMustItemize.CheckState = CheckState.Unchecked
        chkNotOnOtherReturn.CheckState = CheckState.Unchecked

    End Sub

    ''' <summary>
    ''' Fills the exemptions panel from InputValue. Slots 2-7 and 9 hold the taxpayer and spouse
    ''' flags, slots 132-140 hold the further dependency flags, and 8, 131 and 141 hold counts. This
    ''' mapping is the reverse of btnOkExemptions_Click, so opening and confirming the panel
    ''' unchanged reproduces the same slots.
    ''' </summary>
    Private Sub LoadExemptions()



        If InputValue(2) = 1 Then
            chkTaxpayer.Checked = True
        Else
            chkTaxpayer.Checked = False
        End If

        If InputValue(3) = 1 Then
            chkTOver65.Checked = True
        Else
            chkTOver65.Checked = False
        End If

        If InputValue(4) = 1 Then
            chkTBlind.Checked = True
        Else
            chkTBlind.Checked = False
        End If

        If InputValue(5) = 1 Then
            chkSpouse.Checked = True
        Else
            chkSpouse.Checked = False
        End If

        If InputValue(6) = 1 Then
            chkSOver65.Checked = True
        Else
            chkSOver65.Checked = False
        End If

        If InputValue(7) = 1 Then
            chkSBlind.Checked = True
        Else
            chkSBlind.Checked = False
        End If


        ' The second block of flags lives at 132-140, apart from 2-9. These are the same slots
        ' that the OK handler clears in its 131-141 loop.
        If InputValue(132) = 1 Then
            chkTunder25.Checked = True
        Else
            chkTunder25.Checked = False
        End If

        If InputValue(133) = 1 Then
            chkSunder25.Checked = True
        Else
            chkSunder25.Checked = False
        End If

        If InputValue(134) = 1 Then
            chkCanBeQualChild.Checked = True
        Else
            chkCanBeQualChild.Checked = False
        End If

        If InputValue(135) = 1 Then
            chkCanBeDependent.Checked = True
        Else
            chkCanBeDependent.Checked = False
        End If

        If InputValue(136) = 1 Then
            chkLegalSpouses.Checked = True
        Else
            chkLegalSpouses.Checked = False
        End If

        If InputValue(137) = 1 Then
            chkMustItemize.Checked = True
        Else
            chkMustItemize.Checked = False
        End If


        If InputValue(138) = 1 Then
            chkAge18.Checked = True
        Else
            chkAge18.Checked = False
        End If


        If InputValue(139) = 1 Then
            chkAge24.Checked = True
        Else
            chkAge24.Checked = False
        End If


        If InputValue(140) = 1 Then
            chkStudent.Checked = True
        Else
            chkStudent.Checked = False
        End If

        ' ToString writes the counts without the leading space that Str adds in the undo path.
        dropdownDependents.Text = InputValue(131).ToString
        dropdownChildrenUnder18.Text = InputValue(8).ToString
        dropdownChildrenUnder6.Text = InputValue(141).ToString

        If InputValue(9) = 1 Then
            chkNotOnOtherReturn.Checked = True
        Else
            chkNotOnOtherReturn.Checked = False
        End If

        ' InputValue(10) is the exemption total built by the OK handler. PrevValue2 holds the
        ' total from before the last OK, so a difference makes txtValue2 read-only and marks group
        ' 2 as "Full".
        If InputValue(10) <> PrevValue2 Then
            txtValue2.ReadOnly = True
            GroupMode(2) = "Full"

        End If



    End Sub
    ''' <summary>
    ''' Discards the panel edits by restoring the UndoTemp snapshot. InputValue is left as it was,
    ''' so no recalculation is needed and none is run.
    ''' </summary>
    Private Sub btnCancelExemptions_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancelExemptions.Click
        RestoreExemptionsUndo()
        pnlExemptions.Visible = False
    End Sub

    ''' <summary>
    ''' Rebuilds the exemption slots in InputValue from the panel controls and counts the total
    ''' exemptions into InputValue(10). It then recalculates the tax and redraws the results.
    ''' </summary>
    Private Sub btnOkExemptions_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOkExemptions.Click

        pnlResults.Visible = True
        CountryFlag.Visible = True

        ' The old total must be saved before the slots are cleared, because the change check
        ' further down compares the new total against it.
        PrevValue2 = InputValue(10)


        ' Clearing 2-10 and 131-141 first means that any unchecked box or blank dropdown leaves
        ' its slot at 0. The code below only ever writes values for checked or filled controls.
        For i As Integer = 2 To 10
            InputValue(i) = 0
        Next i

        For i As Integer = 131 To 141
            InputValue(i) = 0
        Next i

        InputValue(10) = 0

        ' The taxpayer and the spouse each add one to the total, besides setting their own flag
        ' slots.
        If chkTaxpayer.Checked = True Then
            InputValue(10) = InputValue(10) + 1
            InputValue(2) = 1
        End If

        If chkTOver65.Checked = True Then
            InputValue(3) = 1
        End If

        If chkTBlind.Checked = True Then
            InputValue(4) = 1
        End If

        If chkSpouse.Checked = True Then
            InputValue(10) = InputValue(10) + 1
            InputValue(5) = 1
        End If

        If chkSOver65.Checked = True Then
            InputValue(6) = 1
        End If

        If chkSBlind.Checked = True Then
            InputValue(7) = 1
        End If

        ' A blank dropdown leaves the count at 0. Val reads the leading number and CLng rounds it,
        ' so "3" gives 3 and text with no leading digits gives 0.
        If Trim(dropdownChildrenUnder18.Text) <> "" Then
            InputValue(8) = CLng(Val(dropdownChildrenUnder18.Text))
        End If

        If Trim(dropdownChildrenUnder6.Text) <> "" Then
            InputValue(141) = CLng(Val(dropdownChildrenUnder6.Text))
        End If

        ' Children under 6 are also under 18, so the under-18 count is raised to at least the
        ' under-6 count. For example, under-18 "1" and under-6 "2" both end up as 2.
        If InputValue(141) > InputValue(8) Then InputValue(8) = InputValue(141)

        ' Only the under-18 count is added to the total; the under-6 count is already inside it.
        InputValue(10) = InputValue(10) + InputValue(8)

        If chkTunder25.Checked = True Then
            InputValue(132) = 1
        End If


        If chkSunder25.Checked = True Then
            InputValue(133) = 1
        End If

        If chkCanBeQualChild.Checked = True Then
            InputValue(134) = 1
        End If

        If chkCanBeDependent.Checked = True Then
            InputValue(135) = 1
        End If

        If chkLegalSpouses.Checked = True Then
            InputValue(136) = 1
        End If

        If chkMustItemize.Checked = True Then
            InputValue(137) = 1
        End If

        If chkAge18.Checked = True Then
            InputValue(138) = 1
        End If

        If chkAge24.Checked = True Then
            InputValue(139) = 1
        End If

        If chkStudent.Checked = True Then
            InputValue(140) = 1
        End If

        ' Other dependents are added to the total. For example, taxpayer and spouse give 2, two
        ' children give 4, and one dependent gives 5.
        If Trim(dropdownDependents.Text) <> "" Then
            InputValue(10) = CLng(InputValue(10) + Val(dropdownDependents.Text))
            InputValue(131) = Val(dropdownDependents.Text)
        End If
        ' Checking this box takes one off the total, with the result passed through PositiveOnly,
        ' and sets flag slot 9. For example, 5 becomes 4.
        If chkNotOnOtherReturn.Checked = True Then
            InputValue(10) = PositiveOnly(InputValue(10) - 1)
            InputValue(9) = 1
        End If


        ' The new total is shown in txtValue2. It turns grey, and group 2 is marked "Full", when
        ' the total differs from the one saved before the slots were cleared.
        txtValue2.Text = InputValue(10)
        If InputValue(10) <> PrevValue2 Then
            txtValue2.ForeColor = Color.Gray
            GroupMode(2) = "Full"
        End If

        ' DataChanged is set, then the filing status and the TaxYear tables are set up before
        ' ComputeTax runs. ResultWindow comes last, so the display shows the new counts.
        pnlExemptions.Visible = False
        DataChanged = 1
        SetFilingStatus(FilingStatus)
        TaxTables(TaxYear)
        ComputeTax()
        ResultWindow()

    End Sub
    ''' <summary>
    ''' Maps the function keys to the form's commands. F4 and F5 both force the data display and
    ''' switch charts off, then start the comparison view with DynamicCompare false or true.
    ''' </summary>
    Private Sub TaxMode_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown


        Select Case e.KeyCode

            Case Keys.F1
                Help.ShowHelp(Label1, ProgDir & "TaxModeHelp.htm")
            Case Keys.F2
                NewPlan()
            Case Keys.F3
                SwitchYear()
            Case Keys.F4

                DefaultDisplay = "data"
                SwitchOffCharts()
                DynamicCompare = False
                CompareSwitch()
            Case Keys.F5

                DefaultDisplay = "data"

                SwitchOffCharts()
                DynamicCompare = True
                CompareSwitch()


            ' ChartOn tracks the chart state: 1 while chart type 0 is up and 2 while chart type 1
            ' is up. With ChartOn 1, F6 turns charts off and builds the results window if it is
            ' not yet prepared. With ChartOn 2, it switches to chart 0. Otherwise, it switches
            ' charts on and draws chart 0. Nothing happens unless AGI is positive.
            Case Keys.F6 'income accumulation graph
                If AGI > 0 Then
                    If ChartOn = 1 Then
                        SwitchOffCharts()
                        If ResultWindowPrepared = False Then ResultWindow()
                    Else
                        If ChartOn = 2 Then
                            CurrentChartType = 0
                            ChartDisplay(0)
                            ChartOn = 1
                        Else
                            SwitchOnCharts()
                            CurrentChartType = 0

                            ChartDisplay(0)


                        End If
                    End If
                End If

            ' Mirrors F6 for chart type 1 and sets ChartOn to 2 when it switches charts on. It is
            ' blocked in the free version.
            Case Keys.F7 'savings $
                If IsFree Then
                    NotAvailableinFreeVersion()

                Else
                    If ChartOn = 2 Then

                        SwitchOffCharts()
                        If ResultWindowPrepared = False Then ResultWindow()
                    Else
                        If ChartOn = 1 Then
                            CurrentChartType = 1
                            ChartDisplay(1)
                        Else
                            SwitchOnCharts()
                            CurrentChartType = 1
                            ChartDisplay(1)
                            ChartOn = 2
                        End If
                    End If
                End If
            Case Keys.F8 'Full Report

                SwitchOffCharts()

                ReportDisplay()


            Case Keys.F9 'support
                If IsFree Then
                    NotAvailableinFreeVersion()
                Else
                    SwitchOffCharts()
                    SupportDisplay()
                End If
            ' When a chart is shown, ChartToPrint is set and the current chart is redrawn so it
            ' can be printed. Otherwise the report is printed.
            Case Keys.F10 'Print
                If IsFree Then
                    NotAvailableinFreeVersion()
                Else
                    If ChartOn > 0 Then
                        ChartToPrint = True
                        ChartDisplay(CurrentChartType)
                        ClickToContinue.Visible = False
                    Else
                        ReportPrint()
                    End If
                End If

            ' With no key code, the free-version notice is shown, but only when IsFree is set.
            Case Keys.None
                If IsFree Then NotAvailableinFreeVersion()

            ' Sets ChartToSave and redraws the current chart, as F10 does for printing. Nothing
            ' happens when no chart is shown.
            Case Keys.F11 'save chart
                If IsFree Then
                    NotAvailableinFreeVersion()
                Else
                    If ChartOn > 0 Then
                        ChartToSave = True
                        ChartDisplay(CurrentChartType)
                        ClickToContinue.Visible = False
                    End If
                End If

        End Select
    End Sub

    ''' <summary>
    ''' Loads the current input group into the grid DG. Items FirstItemInGroup to
    ''' FirstItemInGroup+ItemsInGroup-1 become rows, with the label in column 0 and the value in
    ''' column 1. For example, FirstItemInGroup 20 with ItemsInGroup 3 puts items 20-22 in rows 0-2.
    ''' Each value is also copied into undoValue by row index, which buttonCancel uses to restore
    ''' the group.
    ''' </summary>
    Public Sub GetData()

        CountryFlag.Visible = False

        DG.Visible = True
        ' Clearing first makes the row index equal ctr in the loop below, which the undoValue
        ' indexing and the later row handlers rely on.
        DG.Rows.Clear()
        DG.Anchor = (AnchorStyles.Right Or AnchorStyles.Bottom)

        buttonOk.Visible = True
        buttonCancel.Visible = True


        For ctr As Integer = 0 To ItemsInGroup - 1


            DG.Rows.Add()

            DG.Rows(ctr).Cells(0).Value = InputItem(ctr + FirstItemInGroup)
            DG.Rows(ctr).Cells(1).Value = InputValue(ctr + FirstItemInGroup)
            DG.Rows(ctr).Cells(0).Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            undoValue(ctr) = InputValue(ctr + FirstItemInGroup)


            ' Row height and font scale with SizeFactor, and longer labels get smaller fonts. The
            ' tests run from longest label down. CInt rounds half to even, so at SizeFactor 1 the
            ' sizes 6.6 and 7.2 both become 7, 8.5 becomes 8 and 8.55 becomes 9.
            DG.Rows(ctr).Height = 18 * SizeFactor
            If InputItem(ctr + FirstItemInGroup).Length > 35 Then
                DG.Rows(ctr).DefaultCellStyle.Font = New Font("Arial", CInt(6.6 * SizeFactor), FontStyle.Regular)

            ElseIf InputItem(ctr + FirstItemInGroup).Length > 30 Then
                DG.Rows(ctr).DefaultCellStyle.Font = New Font("Arial", CInt(7.2 * SizeFactor), FontStyle.Regular)
            ElseIf InputItem(ctr + FirstItemInGroup).Length > 29 Then
                DG.Rows(ctr).DefaultCellStyle.Font = New Font("Arial", CInt(8.5 * SizeFactor), FontStyle.Regular)
            ElseIf InputItem(ctr + FirstItemInGroup).Length > 28 Then
                DG.Rows(ctr).DefaultCellStyle.Font = New Font("Arial", CInt(8.55 * SizeFactor), FontStyle.Regular)

            Else
                DG.Rows(ctr).DefaultCellStyle.Font = New Font("Arial", CInt(9 * SizeFactor), FontStyle.Regular)
            End If

        Next ctr

        ' Marks the value cell of the current row before any click has moved the highlight.
        DG.Rows(DG.CurrentRow.Index).Cells(1).Style.BackColor = Color.Navy
        btnSettings.Visible = False
        btnOptions.Visible = False

        ' The settings, options and Button7/txtValue7 controls stay hidden while the grid is up.
        ' buttonCancel_Click shows them again.
        Button7.Visible = False
        txtValue7.Visible = False
    End Sub

    ''' <summary>
    ''' Shows the upgrade prompt in pnlMessage, with every position and size scaled by SizeFactor,
    ''' and hides the settings panel. The prompt is recorded in A and in btnActionMode (2).
    ''' </summary>
    Private Sub showUpgrade()

        pnlSettings.Visible = False
        pnlMessage.Left = 4 * SizeFactor
        pnlMessage.Top = 335 * SizeFactor
        pnlMessage.Height = 210 * SizeFactor
        pnlMessage.Width = 312 * SizeFactor

        lblHeader.Location = New Point(0, 0)

        pnlMessage.Visible = True
        pnlMessage.BringToFront()

        lblBodyMessage.Location = New Point(0 * SizeFactor, 75 * SizeFactor)     'body
        ' The body label stays hidden while it is moved and its text is set, and is shown again
        ' once the text is in place.
        lblBodyMessage.Visible = False

        btnAction.Visible = True

        btnAction.Location = New Point(40 * SizeFactor, 145 * SizeFactor)

        btnCancel.Visible = True

        btnCancel.Location = New Point(160 * SizeFactor, 145 * SizeFactor)

        lblBodyMessage.Text = "This feature is not available in the free version." & vbCrLf & "     Would you like to upgrade?"

        lblBodyMessage.Visible = True
        btnAction.Text = "Upgrade Now"
        btnCancel.Text = "Back"
        A = "upgrade "
        lblHeader.Width = pnlMessage.Width
        lblHeader.Text = "Premium Feature"
        btnAction.Visible = True
        btnActionMode = 2


    End Sub

    ''' <summary>
    ''' In the free version, a click on any row other than the one holding item 118 writes a log
    ''' line, shows the upgrade prompt, zeroes Settings(3) and, once the form is initialized,
    ''' switches to quick mode. After that, the row highlight is moved in every case.
    ''' </summary>
    Private Sub DG_CellClick(ByVal sender As Object, e As DataGridViewCellEventArgs) Handles DG.CellClick

        If IsFree And e.RowIndex + FirstItemInGroup <> 118 Then
            objtmpWriter.WriteLine("In DG_CellClick: IsFree")
            objtmpWriter.Flush()

            showUpgrade()
            Settings(3) = 0

            If IsInitialized Then

                btnQuickMode_click(Nothing, Nothing)
            End If



        End If

        ' prevRow is the row painted last. If prevRow and the current row are both 0, row 0 is
        ' just painted. Moving to another row repaints the old row Azure on black and the new row
        ' dark blue on white. Clicking the same nonzero row changes nothing.
        If prevRow = 0 And DG.CurrentRow.Index = 0 Then
            DG.Rows(DG.CurrentRow.Index).Cells(0).Style.BackColor = Color.DarkBlue
            DG.Rows(DG.CurrentRow.Index).Cells(0).Style.ForeColor = Color.White
            DG.Rows(DG.CurrentRow.Index).Cells(1).Style.BackColor = Color.DarkBlue
            DG.Rows(DG.CurrentRow.Index).Cells(1).Style.ForeColor = Color.White

        ElseIf prevRow <> DG.CurrentRow.Index Then
            DG.Rows(prevRow).Cells(0).Style.BackColor = Color.Azure
            DG.Rows(prevRow).Cells(1).Style.BackColor = Color.Azure
            DG.Rows(prevRow).Cells(0).Style.ForeColor = Color.Black
            DG.Rows(prevRow).Cells(1).Style.ForeColor = Color.Black
            DG.Rows(DG.CurrentRow.Index).Cells(0).Style.BackColor = Color.DarkBlue
            DG.Rows(DG.CurrentRow.Index).Cells(1).Style.BackColor = Color.DarkBlue
            DG.Rows(DG.CurrentRow.Index).Cells(0).Style.ForeColor = Color.White
            DG.Rows(DG.CurrentRow.Index).Cells(1).Style.ForeColor = Color.White

        End If

        ' Stored so that the next click or key handler knows which row to unpaint.
        prevRow = DG.CurrentRow.Index

    End Sub

    ''' <summary>
    ''' Marks Enter as handled so the grid does not act on it. There is no Handles clause, so this
    ''' runs only where it is attached with AddHandler.
    ''' </summary>
    Sub keypressed(ByVal o As Object, ByVal e As KeyPressEventArgs)
        If e.KeyChar = Chr(Keys.Enter) Then e.Handled = True

    End Sub
    ''' <summary>
    ''' Unlike the click handler, this repaints without checking whether the row changed. It
    ''' unpaints prevRow, paints the current row, and records the current row as prevRow.
    ''' </summary>
    Private Sub DG_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles DG.KeyDown


        DG.Rows(prevRow).Cells(0).Style.BackColor = Color.Azure
        DG.Rows(prevRow).Cells(1).Style.BackColor = Color.Azure
        DG.Rows(prevRow).Cells(0).Style.ForeColor = Color.Black
        DG.Rows(prevRow).Cells(1).Style.ForeColor = Color.Black

        DG.Rows(DG.CurrentRow.Index).Cells(0).Style.BackColor = Color.DarkBlue
        DG.Rows(DG.CurrentRow.Index).Cells(1).Style.BackColor = Color.DarkBlue
        DG.Rows(DG.CurrentRow.Index).Cells(0).Style.ForeColor = Color.White
        DG.Rows(DG.CurrentRow.Index).Cells(1).Style.ForeColor = Color.White


        prevRow = DG.CurrentRow.Index

    End Sub

    ''' <summary>
    ''' Repeats the KeyDown repaint when the key is released, so the highlight follows whatever row
    ''' is current at that point.
    ''' </summary>
    Private Sub DG_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DG.KeyUp


        DG.Rows(prevRow).Cells(0).Style.BackColor = Color.Azure
        DG.Rows(prevRow).Cells(1).Style.BackColor = Color.Azure
        DG.Rows(prevRow).Cells(0).Style.ForeColor = Color.Black
        DG.Rows(prevRow).Cells(1).Style.ForeColor = Color.Black

        DG.Rows(DG.CurrentRow.Index).Cells(0).Style.BackColor = Color.DarkBlue
        DG.Rows(DG.CurrentRow.Index).Cells(1).Style.BackColor = Color.DarkBlue
        DG.Rows(DG.CurrentRow.Index).Cells(0).Style.ForeColor = Color.White
        DG.Rows(DG.CurrentRow.Index).Cells(1).Style.ForeColor = Color.White


        prevRow = DG.CurrentRow.Index

    End Sub
    ''' <summary>
    ''' Each time a cell is entered, the label cell of the current row is reset to Azure on black.
    ''' </summary>
    Private Sub DG_CellEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DG.CellEnter
        DG.Rows(DG.CurrentRow.Index).Cells(0).Style.BackColor = Color.Azure
        DG.Rows(DG.CurrentRow.Index).Cells(0).Style.ForeColor = Color.Black
    End Sub

    ''' <summary>
    ''' Row 0 is selected after every added row, so while GetData fills the grid the selection stays
    ''' on the first row.
    ''' </summary>
    Private Sub DG_RowsAdded(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowsAddedEventArgs) Handles DG.RowsAdded

        DG.Rows(0).Selected = True

    End Sub

    ''' <summary>
    ''' Checks an edit in the "Value" column and stores it into InputValue at FirstItemInGroup plus
    ''' the row index. An empty entry stores 0. The values "0", "$0" and "" exit early, which also
    ''' skips the recalculation at the end.
    ''' </summary>
    Private Sub DG_CellValidating(ByVal sender As Object,
        ByVal e As System.Windows.Forms.DataGridViewCellValidatingEventArgs) _
    Handles DG.CellValidating

        Dim strHeader As String = DG.Columns(e.ColumnIndex).HeaderText

        If strHeader.Equals("Value") Then
            If strHeader.Equals("Value") Then
                ' Confirm that the cell is not empty.
                If String.IsNullOrEmpty(e.FormattedValue.ToString()) Then
                    InputValue(e.RowIndex + FirstItemInGroup) = 0

                End If
                DG.Rows(e.RowIndex).Cells(1).Value = Trim(e.FormattedValue.ToString)
                If e.FormattedValue.ToString = "0" Then Exit Sub
                If e.FormattedValue.ToString = "$0" Then Exit Sub

                If e.FormattedValue.ToString = "" Then Exit Sub

                ' Scans the text one character at a time. A minus sign is allowed only in the
                ' first position, at most one decimal point is allowed, and only digits, "-", "."
                ' and "$" are accepted. Any breach cancels the edit, shows txtMsgbox through
                ' MessageBox, resets the cell and exits before anything is stored.
                Dim decimal_count As Integer = 0
                Dim ch As String

                For i = 1 To Len(DG.Rows(e.RowIndex).Cells(1).Value)

                    ch = Mid(e.FormattedValue.ToString, i, 1)

                    If ch = "." Then decimal_count = decimal_count + 1
                    If ch = "-" And i > 1 Then
                        e.Cancel = True
                        txtMsgbox.Text = "ERROR: Invalid negative sign midst of the value"
                        MessageBox()

                        DG.Rows(e.RowIndex).Cells(1).Value = "0" & 0.ToString
                        Exit Sub
                    End If

                    If ch = "." And decimal_count > 1 Then
                        e.Cancel = True
                        txtMsgbox.Text = "ERROR: Invalid multiple decimals"
                        MessageBox()
                        DG.Rows(e.RowIndex).Cells(1).Value = "0" & 0.ToString
                        Exit Sub
                    End If

                    If ch = "-" Or ch = "." Or ch = "0" Or ch = "1" Or ch = "2" Or ch = "3" Or ch = "4" Or ch = "5" Or ch = "6" Or ch = "7" Or ch = "8" Or ch = "9" Or ch = "$" Or ch = "" Then

                    Else

                        DG.Rows(e.RowIndex).ErrorText = "This input must be numeric and positive"
                        e.Cancel = True
                        txtMsgbox.Text = "ERROR: This input must be numeric and positive"

                        MessageBox()

                        DG.Rows(e.RowIndex).Cells(1).Value = "0" & 0.ToString
                        Exit Sub
                    End If
                Next i

                ' If the text does not match its Val reading, an error is set and the edit is
                ' cancelled. Unlike the checks above this does not exit, so the value is still
                ' stored and the tax recalculated.
                If e.FormattedValue.ToString <> Val(e.FormattedValue.ToString) Then

                    DG.Rows(e.RowIndex).ErrorText = "This input must be numeric and positive"
                    e.Cancel = True
                    txtMsgbox.Text = "ERROR: This input must be numeric and positive"
                    MessageBox()

                End If

                InputValue(e.RowIndex + FirstItemInGroup) = Val(DG.Rows(DG.CurrentRow.Index).Cells(1).Value)
                If String.IsNullOrEmpty(e.FormattedValue.ToString()) Then
                    DG.Rows(e.RowIndex).ErrorText = "Item cannot be empty"
                    e.Cancel = True

                End If

                InputValue(e.RowIndex + FirstItemInGroup) = e.FormattedValue

                ' undoValue holds the value loaded by GetData, so any change from it marks the
                ' current group as "Full".
                If InputValue(e.RowIndex + FirstItemInGroup) <> undoValue(e.RowIndex) Then
                    GroupMode(CurrentGroup) = "Full"
                End If

                ' For item 118, two specific values (one of them ControlPass) clear IsFree and two
                ' others set it. In each of these cases the entry is reset to 0 and the cell is
                ' blanked, so the value is not kept as an input.
                If e.RowIndex + FirstItemInGroup = 118 Then

                    If InputValue(e.RowIndex + FirstItemInGroup) = 32147 Or InputValue(e.RowIndex + FirstItemInGroup) = ControlPass Then
                        InputValue(e.RowIndex + FirstItemInGroup) = 0
                        DG.Rows(e.RowIndex).Cells(1).Value = ""
                        IsFree = False

                    ElseIf InputValue(e.RowIndex + FirstItemInGroup) = 32047 Or InputValue(e.RowIndex + FirstItemInGroup) = ControlPass - 1 Then
                        InputValue(e.RowIndex + FirstItemInGroup) = 0
                        DG.Rows(e.RowIndex).Cells(1).Value = ""
                        IsFree = True
                    End If


                End If
            End If

        End If
        ' Every validation that reaches this point recalculates, redraws the results and flags the
        ' data as changed. This includes cells outside the "Value" column.
        ComputeTax()
        ResultWindow()
        DataChanged = 1
    End Sub

    ''' <summary>
    ''' Clears any error text set during validation once editing of the row ends.
    ''' </summary>
    Private Sub DG_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DG.CellEndEdit

        DG.Rows(e.RowIndex).ErrorText = String.Empty

    End Sub


    ''' <summary>
    ''' Puts back the group values saved in undoValue by GetData, then recalculates and redraws. The
    ''' grid and its buttons are hidden, and the controls that GetData hid are shown again.
    ''' pnlResults is placed at fixed coordinates that are not scaled by SizeFactor.
    ''' </summary>
    Private Sub buttonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonCancel.Click

        For i As Integer = 0 To ItemsInGroup - 1

            InputValue(i + FirstItemInGroup) = undoValue(i)
            DG.Rows(i).Cells(1).Value = 0

        Next

        pnlResults.Location = New Point(11, 32)
        pnlResults.Visible = True

        ComputeTax()
        ResultWindow()

        DG.Visible = False
        buttonOk.Visible = False
        buttonCancel.Visible = False
        pnlResults.Location = New Point(11, 32)
        pnlResults.Visible = True

        btnSettings.Visible = True
        btnOptions.Visible = True

        Button7.Visible = True
        txtValue7.Visible = True
        CountryFlag.Visible = True

    End Sub


End Class
