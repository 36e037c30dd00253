' Lets the user customise the ten input-group buttons, drives overlay panels for messages and
' yes/no answers, and dispatches the commands picked from the options list. The caption and range
' editors read and write parallel User and Orig arrays indexed by ButtonGroup, so each edit or
' restore copies between them. After a caption change, UserCaptionsCustomize and then
' CustomizedButtonCaptions run. Callers of MessageBox set txtMsgbox.Text first, because the panel
' only shows whatever text is already there. Switching the tax year reloads the rate tables before
' recomputing, then redraws whichever result screen FormDisplayed names.
Partial Public Class TaxMode
    Inherits System.Windows.Forms.Form

    'Mode: Quick,Flex, GroupFull, ListFull 

    Private Sub btnChangeButton_Click(sender As Object, e As EventArgs) Handles btnChangeButton.Click
        ' The caption editor takes the place of the default-change panel, in the same scaled
        ' rectangle (4, 335, 312 by 182, times SizeFactor) that the item editor and message panel
        ' also use.
        pnlDefaultChangeMain.Visible = False
        pnlButtonCaption.Visible = True
        pnlButtonCaption.Left = 4 * SizeFactor
        pnlButtonCaption.Top = 335 * SizeFactor
        pnlButtonCaption.Height = 182 * SizeFactor
        pnlButtonCaption.Width = 312 * SizeFactor
        ' Shows the current and original caption side by side for the group selected through
        ' ButtonGroup, so the user can see what Restore would bring back.
        lblCurrentCaptionValue.Text = UserButtonCaption(ButtonGroup)
        lblOrigCaptionValue.Text = OrigButtonCaption(ButtonGroup)
        NewCaptionText.Focus()
    End Sub

    Private Sub btnCaptionChangeOK_Click(sender As Object, e As EventArgs) Handles btnCaptionChangeOK.Click
        ' The trimmed length must be under 15, so up to 14 visible characters pass. The untrimmed
        ' text is what gets stored: "  Wages  " passes as 5 characters and is saved with its
        ' spaces.
        If Len(Trim(NewCaptionText.Text)) < 15 Then
            UserButtonCaption(ButtonGroup) = NewCaptionText.Text
            ' The customised captions are refreshed first and then pushed to the buttons; every
            ' caption edit in this class uses this order.
            UserCaptionsCustomize()
            CustomizedButtonCaptions()
        Else
            txtMsgbox.Text = "13 charaters maximum allowed. Please modify"
            MessageBox()
        End If
        ' The editor closes whether the caption was accepted or rejected, so after a rejection the
        ' message panel appears over the input defaults.
        pnlButtonCaption.Visible = False
        pnlInputDefaults.Visible = True


    End Sub

    Private Sub btnCaptionChangeCancel_Click(sender As Object, e As EventArgs) Handles btnCaptionChangeCancel.Click
        pnlButtonCaption.Visible = False
        pnlInputDefaults.Visible = True
    End Sub

    Private Sub NewCaptionText_TextChanged(sender As Object, e As EventArgs) Handles NewCaptionText.TextChanged

    End Sub

    Private Sub btnRestoreInputDefaults_Click(sender As Object, e As EventArgs) Handles btnRestoreInputDefaults.Click
        Dim I As Integer

        ' Resets all ten groups at once: caption, group representative, and the start and end
        ' input items, before one refresh of the captions.
        For I = 0 To 9
            UserButtonCaption(I) = OrigButtonCaption(I)
            UserGroupRep(I) = OrigGroupRep(I)
            UserGroup(I, 0) = OrigGroup(I, 0)
            UserGroup(I, 1) = OrigGroup(I, 1)
        Next
        UserCaptionsCustomize()
        CustomizedButtonCaptions()
    End Sub

    Private Sub btnCaptionChangeOrig_Click(sender As Object, e As EventArgs) Handles btnCaptionChangeOrig.Click
        ' Restores only the selected group's caption; its item range is left unchanged.
        UserButtonCaption(ButtonGroup) = OrigButtonCaption(ButtonGroup)
        UserCaptionsCustomize()
        CustomizedButtonCaptions()
        pnlButtonCaption.Visible = False
        pnlInputDefaults.Visible = True
    End Sub

    Private Sub btnChangeInputItems_Click(sender As Object, e As EventArgs) Handles btnChangeInputItems.Click
        Dim I As Integer
        pnlButtonCaption.Visible = False
        pnlChangeInputItems.Visible = True
        pnlChangeInputItems.Left = 4 * SizeFactor
        pnlChangeInputItems.Top = 335 * SizeFactor
        pnlChangeInputItems.Height = 182 * SizeFactor
        pnlChangeInputItems.Width = 312 * SizeFactor
        lblButtonNameInChangeItems.Text = UserButtonCaption(ButtonGroup)
        ' UserGroup(g, 0) and UserGroup(g, 1) hold input-item indexes for a group's start and end.
        ' They are shown here as item text through InputItem.
        lblUserStartInChangeItems.Text = InputItem(UserGroup(ButtonGroup, 0))
        lblUserEndInChangeItems.Text = InputItem(UserGroup(ButtonGroup, 1))
        lblOrigStartInChangeItems.Text = InputItem(OrigGroup(ButtonGroup, 0))
        lblOrigEndInChangeItems.Text = InputItem(OrigGroup(ButtonGroup, 1))
        ListBoxStart.Items.Clear()
        ListBoxEnd.Items.Clear()
        ' Both lists hold InputItem(11) through InputItem(150), 140 entries each. List position p
        ' therefore means item p + 11, an offset the OK handler undoes.
        For I = 11 To 150
            ListBoxStart.Items.Add(InputItem(I))
        Next
        For I = 11 To 150
            ListBoxEnd.Items.Add(InputItem(I))
        Next


    End Sub

    Private Sub btnCancelInChangeItems_Click(sender As Object, e As EventArgs) Handles btnCancelInChangeItems.Click
        pnlChangeInputItems.Visible = False
    End Sub

    Private Sub btnOkInChangeItems_Click(sender As Object, e As EventArgs) Handles btnOkInChangeItems.Click
        Dim startIndex, endIndex As Integer
        ' A ListBox reports -1 when nothing is selected. That value is still used in the
        ' comparison and the arithmetic below.
        startIndex = ListBoxStart.SelectedIndex
        endIndex = ListBoxEnd.SelectedIndex
        ' Groups 1 and 2 can never have their range changed here. For them the panel just closes.
        If ButtonGroup <> 1 And ButtonGroup <> 2 Then
            ' End equal to start is accepted as a one-item range. For example, start at position 5
            ' and end at position 3 is rejected, while 5 and 5 stores item 16 for both ends.
            If endIndex < startIndex Then
                txtMsgbox.Text = "Ending point for the series must be after the starting point"
                MessageBox()
            Else
                ' Adds back the 11 left out when the lists were filled, so position 0 is stored as
                ' item 11.
                UserGroup(ButtonGroup, 0) = ListBoxStart.SelectedIndex + 11
                UserGroup(ButtonGroup, 1) = ListBoxEnd.SelectedIndex + 11
            End If
        End If
        pnlChangeInputItems.Visible = False
        pnlInputDefaults.Visible = True
    End Sub

    Private Sub btnOrigInChangeItems_Click(sender As Object, e As EventArgs) Handles btnOrigInChangeItems.Click
        ' Like the OK handler, this restore skips groups 1 and 2.
        If ButtonGroup <> 1 And ButtonGroup <> 2 Then
            UserGroup(ButtonGroup, 0) = OrigGroup(ButtonGroup, 0)
            UserGroup(ButtonGroup, 1) = OrigGroup(ButtonGroup, 1)
        End If
        pnlChangeInputItems.Visible = False
        pnlInputDefaults.Visible = True
    End Sub

    Public Sub QuickModeAdjustments()
        'State 3
        If Either(11, 20) > 0 Then txtValue3.Text = CStr(SumInput(11, 20))
        ' A box is grayed only when its group is in Full mode while the overall Mode is Flex or
        ' Quick; every other case sets it back to black.
        If GroupMode(3) = "Full" And (Mode = "Flex" Or Mode = "Quick") Then
            txtValue3.ForeColor = Color.Gray
        Else
            txtValue3.ForeColor = Color.Black
        End If
        'State 4 
        If Either(21, 23) > 0 Then txtValue4.Text = CStr(SumInput(21, 23))
        If GroupMode(4) = "Full" And (Mode = "Flex" Or Mode = "Quick") Then
            txtValue4.ForeColor = Color.Gray
        Else
            txtValue4.ForeColor = Color.Black
        End If
        'State 5 
        If Either(25, 30) > 0 Then txtValue5.Text = CStr(SumInput(25, 30))
        If GroupMode(5) = "Full" And (Mode = "Flex" Or Mode = "Quick") Then
            txtValue5.ForeColor = Color.Gray
        Else
            txtValue5.ForeColor = Color.Black
        End If
        'State 6 
        If Either(31, 44) > 0 Then txtValue6.Text = CStr(SumInput(31, 44))
        If GroupMode(6) = "Full" And (Mode = "Flex" Or Mode = "Quick") Then
            txtValue6.ForeColor = Color.Gray
        Else
            txtValue6.ForeColor = Color.Black
        End If
        'State 7 
        If Either(45, 64) > 0 Then txtValue7.Text = CStr(SumInput(45, 64))
        If GroupMode(7) = "Full" And (Mode = "Flex" Or Mode = "Quick") Then
            txtValue7.ForeColor = Color.Gray
        Else
            txtValue7.ForeColor = Color.Black
        End If
        'State 8 
        If Either(71, 89) > 0 Then txtValue8.Text = CStr(SumInput(71, 89))
        If GroupMode(8) = "Full" And (Mode = "Flex" Or Mode = "Quick") Then
            txtValue8.ForeColor = Color.Gray
        Else
            txtValue8.ForeColor = Color.Black
        End If
        'State 9
        If Either(101, 118) > 0 Then txtValue9.Text = CStr(SumInput(101, 118))
        If GroupMode(9) = "Full" And (Mode = "Flex" Or Mode = "Quick") Then
            txtValue9.ForeColor = Color.Gray
        Else
            txtValue9.ForeColor = Color.Black
        End If
        'State 0
        If Either(120, 130) > 0 Then txtValue0.Text = CStr(SumInput(120, 130))
        If GroupMode(0) = "Full" And (Mode = "Flex" Or Mode = "Quick") Then
            txtValue0.ForeColor = Color.Gray
        Else
            txtValue0.ForeColor = Color.Black
        End If
        'State 2
        If Either(10, 10) > 0 Then txtValue2.Text = CStr(InputValue(10))
        If GroupMode(2) = "Full" And (Mode = "Flex" Or Mode = "Quick") Then
            txtValue2.ForeColor = Color.Gray
        Else
            txtValue2.ForeColor = Color.Black
        End If
    End Sub
    Public Sub ModeEntryForOldFiles()
        ' Count is zeroed once before the loop. Only the I = 2 pass changes it.
        Dim I, J, Count As Integer
        Count = 0
        ' Can only mark groups as Full. It never resets a group that is already Full, so it adds
        ' to whatever GroupMode already holds.
        For I = 0 To 9
            If I < 1 Or I > 2 Then
                'all groups except for state of maritial status(1) and number of dependents (2)
                If IsFullMode(UserGroup(I, 0), UserGroup(I, 1), I) Then GroupMode(I) = "Full"
            ElseIf I = 2 Then
                ' Group 2 becomes Full if any of inputs 2 through 7 is non-zero. For example,
                ' InputValue(4) = 1 makes Count 1, and GroupMode(2) turns "Full".
                For J = 2 To 7
                    If InputValue(J) <> 0 Then Count = Count + 1
                Next
                If Count > 0 Then GroupMode(2) = "Full"
            End If
        Next
    End Sub
    Public Sub FullModeAdjustments()
        ' Sets boxes 2 through 9 and 0 back to black, undoing the gray that QuickModeAdjustments
        ' may have set; box 1 is not touched.
        txtValue2.ForeColor = Color.Black
        txtValue3.ForeColor = Color.Black
        txtValue4.ForeColor = Color.Black
        txtValue5.ForeColor = Color.Black
        txtValue6.ForeColor = Color.Black
        txtValue7.ForeColor = Color.Black
        txtValue8.ForeColor = Color.Black
        txtValue9.ForeColor = Color.Black
        txtValue0.ForeColor = Color.Black
    End Sub
    Public Sub ConfirmationBox()

        ' Returns as soon as the panel shows. Confirmed is only set later, by the Yes or No click
        ' handler, so a caller cannot read the answer straight after this call.
        pnlYesNo.Visible = True
        pnlYesNo.BringToFront()
        btnPnlYesNoYES.Visible = True
        btnPnlYesNoNO.Visible = True
        btnPnlYesNoYES.Focus()

    End Sub
    Private Sub btnPnlYesNoYES_Click(sender As Object, e As EventArgs) Handles btnPnlYesNoYES.Click
        ' Confirmed is 1 for Yes and 0 for No; both buttons close the panel.
        Confirmed = 1
        pnlYesNo.Visible = False
    End Sub

    Private Sub btnPnlYesNoNO_Click(sender As Object, e As EventArgs) Handles btnPnlYesNoNO.Click
        Confirmed = 0
        pnlYesNo.Visible = False
    End Sub
    Public Sub MessageBox()
        ' Uses the same scaled rectangle as the editor panels and is brought to the front, so it
        ' covers whichever editor is open.
        pnlMsgBox.Left = 4 * SizeFactor
        pnlMsgBox.Top = 335 * SizeFactor
        pnlMsgBox.Height = 182 * SizeFactor
        pnlMsgBox.Width = 312 * SizeFactor
        pnlMsgBox.Visible = True
        pnlMsgBox.BringToFront()
        btnMsgboxOK.Focus()
    End Sub
    Private Sub pnlMsgBox__Leave(sender As Object, e As EventArgs) Handles pnlMsgBox.Leave
        ' Leaving the panel hides it, the same as pressing OK.
        pnlMsgBox.Visible = False
    End Sub
    Private Sub pnlMsgBox_enter(sender As Object, e As EventArgs) Handles pnlMsgBox.Enter
        ' Sends focus from the panel to OK, so Enter dismisses the message.
        btnMsgboxOK.Focus()
    End Sub
    Private Sub btnMsgboxOK_Click(sender As Object, e As EventArgs) Handles btnMsgboxOK.Click
        pnlMsgBox.Visible = False
    End Sub
    Private Sub lstOptions_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstOptions.SelectedIndexChanged

        ' The options list hides itself before running the command, and the country flag comes
        ' back in its place.
        lstOptions.Visible = False
        CountryFlag.Visible = True
        ' Is compares object references, so a branch matches only when the selected item is the
        ' very same string instance as its literal. Even with identical text, padding spaces and
        ' key labels included, another instance fails the test.
        If lstOptions.SelectedItem Is "New case                               F2" Then
            NewPlan()
        ElseIf lstOptions.SelectedItem Is "Load case" Then
            LoadPlan()
        ElseIf lstOptions.SelectedItem Is "Save case" Then
            SavePlan()
        ElseIf lstOptions.SelectedItem Is "Move position" Then
            lstOptions.Visible = False
            ToggleFrame()
        ElseIf lstOptions.SelectedItem Is "Switch tax year                      F3" Then
            SwitchYear()
        ElseIf lstOptions.SelectedItem Is "Compute/recompute now" Then
            RefreshComps()
        ElseIf lstOptions.SelectedItem Is "Static compare on/off            F4" Then
            ' Both compare commands switch the display back to data and turn the charts off before
            ' the flag is set and CompareSwitch runs.
            DefaultDisplay = "data"
            SwitchOffCharts()
            DynamicCompare = False
            CompareSwitch()
        ElseIf lstOptions.SelectedItem Is "Dynamic compare on/off       F5" Then
            DefaultDisplay = "data"
            SwitchOffCharts()
            DynamicCompare = True
            CompareSwitch()
        ElseIf lstOptions.SelectedItem Is "Display pie chart on/off         F6" Then
            ' ChartOn is read here as 1 for a pie chart showing, 2 for a doughnut, and any other
            ' value for no chart. Picking the chart that is already on turns the charts off.
            If ChartOn = 1 Then
                SwitchOffCharts()
            ElseIf ChartOn = 2 Then
                CurrentChartType = 0
                ChartDisplay(0)
                ChartOn = 1
            Else
                SwitchOnCharts()
                CurrentChartType = 0
                ChartDisplay(0)
            End If
        ElseIf lstOptions.SelectedItem Is "Doughnut chart on/off         F7" Then
            If ChartOn = 2 Then
                SwitchOffCharts()
            ElseIf ChartOn = 1 Then
                CurrentChartType = 1
                ChartDisplay(1)
            Else
                SwitchOnCharts()
                CurrentChartType = 1
                ChartDisplay(1)
                ChartOn = 2
            End If
        ElseIf lstOptions.SelectedItem Is "Main report display                 F8" Then
            SwitchOffCharts()
            ReportDisplay()
        ElseIf lstOptions.SelectedItem Is "Full report display                   F9" Then
            ' In the free version the command stops here, before SwitchOffCharts, so any chart on
            ' screen stays up.
            If IsFree = True Then
                NotAvailableinFreeVersion()
                Exit Sub
            End If
            SwitchOffCharts()
            SupportDisplay()
        ElseIf lstOptions.SelectedItem Is "Results on IRS tax form lines" Then
            SwitchOffCharts()
            Call ToolStripFormAll_Click(Nothing, Nothing)
        ElseIf lstOptions.SelectedItem Is "Full report print" Then
            If IsFree = True Then
                NotAvailableinFreeVersion()
                Exit Sub
            End If
            SwitchOffCharts()
            SupportPrint()
        ElseIf lstOptions.SelectedItem Is "Help                                       F1" Then
            ' Clears TopMost before opening help so the help window is not kept behind this form.
            TopMost = False
            Help.ShowHelp(Label1, ProgDir & "TaxModeHelp.htm")

        ElseIf lstOptions.SelectedItem Is "Add premium functions" Then
            lstOptions.Visible = False
            BuyPremium()
        ElseIf lstOptions.SelectedItem Is "About" Then
            lstOptions.Visible = False
            AboutHelp()
        ElseIf lstOptions.SelectedItem Is "Exit" Then
            NormalExit()
        End If
    End Sub
    Public Sub NewPlan()
        ' DataChanged = 1 triggers the save prompt. Yes saves and then starts over, No starts over
        ' without saving, and Cancel leaves the current case as it is.
        If DataChanged = 1 Then
            Dim Msgresult = MsgBox("Do you want to save current information?", MsgBoxStyle.YesNoCancel)
            If Msgresult = MsgBoxResult.Yes Then
                Call SavePlan()
                Call StartNewPlan()
            ElseIf Msgresult = MsgBoxResult.No Then
                Call StartNewPlan()
            End If
        Else
            Call StartNewPlan()
        End If

    End Sub
    Public Sub LoadPlan()
        ' Follows the same prompt pattern as NewPlan, with ReadFile in place of StartNewPlan.
        If DataChanged = 1 Then
            Dim Msgresult = MsgBox("Do you want to save current information?", MsgBoxStyle.YesNoCancel)
            If Msgresult = MsgBoxResult.Yes Then
                Call SavePlan()
                Call ReadFile()
            ElseIf Msgresult = MsgBoxResult.No Then
                Call ReadFile()
            End If
        Else
            Call ReadFile()
        End If
    End Sub
    Public Sub SavePlan()
        Call SaveFile()
    End Sub
    'switching year
    Public Sub SwitchYear()
        ' The years cycle Year2 to Year3 to Year1 to Year2. Any other value, including an unset one,
        ' lands on Year1.
        If TaxYear = Year2 Then
            TaxYear = Year3
            ' Settings(2) receives the new year alongside TaxYear, so the two stay equal after
            ' every switch.
            Settings(2) = Year3
            ' Each year has its own button: btnYear1 is Year1, btnYear2 is Year2 and btnYear3 is
            ' Year3. Exactly one is tagged "on".
            btnYear1.Tag = "off"
            btnYear2.Tag = "off"
            btnYear3.Tag = "on"
        ElseIf TaxYear = Year1 Then
            TaxYear = Year2
            Settings(2) = Year2
            btnYear1.Tag = "off"
            btnYear2.Tag = "on"
            btnYear3.Tag = "off"
        Else
            TaxYear = Year1
            Settings(2) = Year1
            btnYear1.Tag = "on"
            btnYear2.Tag = "off"
            btnYear3.Tag = "off"
        End If

        Call ShowTaxYear()

        ' The tax tables, the TCW table and the lump-sum rates are loaded for the new year before
        ' ComputeTax, so the computation uses that year's rates.
        Call TaxTables(TaxYear)
        Call TCWTaxTable(TaxYear)
        Call LumpsumTaxRates(TaxYear)
        Call ComputeTax()

        'call the screen the same way as it was showing before switching the year
        If FormDisplayed <> "" Then
            Select Case FormDisplayed
                Case "agi" : Call lblAGI_Click(Nothing, Nothing)
                Case "deds" : Call lblDeds_Click(Nothing, Nothing)
                Case "qbid" : Call lblqbid_Click(Nothing, Nothing)
                Case "exemps" : Call lblExemps_Click(Nothing, Nothing)
                Case "ti" : Call lblTI_Click(Nothing, Nothing)
                Case "regtax" : Call lblRegTax_Click(Nothing, Nothing)
                Case "netfedtax" : Call lblTotFedTax_Click(Nothing, Nothing)
                Case "bracket" : Call TaxBracketText_Click(Nothing, Nothing)
                Case "amt" : Call lblAMT_Click(Nothing, Nothing)
                Case "se" : Call lblSETax_Click(Nothing, Nothing)
                Case "lumpsum" : Call lblLumpsum_Click(Nothing, Nothing)
                Case "invint" : Call InvIntLimit_Click(Nothing, Nothing)
                Case "eic" : Call EIC_Click(Nothing, Nothing)
                Case "credits" : Call PmtsCredits_Click(Nothing, Nothing)
                Case "owed" : Call TaxOwed_Click(Nothing, Nothing)
                Case "ctc" : Call CTC_Click(Nothing, Nothing)
                Case "fica" : Call lblFICA_Click(Nothing, Nothing)
                Case "niit" : Call lblNIIT_Click(Nothing, Nothing)
                Case "medicare" : Call lblMedicareTax_Click(Nothing, Nothing)
                Case "estimated" : Call EstimatedTaxDisplay()
                Case "main" : Call ReportDisplay()
                Case "full" : Call SupportDisplay()
                ' Each tax-form case clears t before calling its form handler.
                Case "1040" : t = "" : Call ToolStripForm1040_Click(Nothing, Nothing)
                Case "1040A" : t = "" : Call ToolStripForm1040A_Click(Nothing, Nothing)
                Case "1040D" : t = "" : Call ToolStripForm1040D_Click(Nothing, Nothing)
                Case "1040SE" : t = "" : Call ToolStripForm1040SE_Click(Nothing, Nothing)
                Case "1040ES" : t = "" : Call ToolStripForm1040ES_Click(Nothing, Nothing)
                Case "4952" : t = "" : Call ToolStripForm4952_Click(Nothing, Nothing)
                Case "4972" : t = "" : Call ToolStripForm4972_Click(Nothing, Nothing)
                Case "6251" : t = "" : Call ToolStripForm6251_Click(Nothing, Nothing)
                Case "8960" : t = "" : Call ToolStripForm8960_Click(Nothing, Nothing)
                Case "1040EIC" : t = "" : Call ToolStripFormEIC_Click(Nothing, Nothing)
            End Select
        Else
            ResultWindow()
        End If
    End Sub
    Public Sub ContinuousComps()

    End Sub
    Public Sub StaticCompare()
        'Set a flag True/False and change the entry color for FedTaxTex to black for static compares 
        DynamicCompare = False
        Call CompareSwitch()
        TextTotFedTax.BackColor = Color.Black
        textRefundOverpaid.BackColor = Color.Black
    End Sub
    Public Sub DynaCompare()
        ' Leaves DynamicCompare as it is, so CompareSwitch runs under whatever mode is already
        ' set.
        Call CompareSwitch()
        TextTotFedTax.BackColor = Color.Black
        textRefundOverpaid.BackColor = Color.Black
    End Sub
End Class
