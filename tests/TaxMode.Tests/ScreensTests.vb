''' <summary>
''' Jobs 2, 3, 7, 9, 10, 12, 13, 14, 16 to 19, 22 and 23, each done from the program's start
''' through the screen, key or menu the code opens for it.
''' </summary>
Public Class ScreensTests
    ''' <summary>
    ''' Takes the federal tax for 80,000 of earnings under the starting status as the figure the
    ''' joint result must beat.
    ''' </summary>
    <Fact>
    Public Sub JointFilingGivesALowerTaxThanSingle()
        Dim form = StartForm()
        TypeInto(form, "txtValue3", "80000")
        Dim singleTax = Amount(form, "TextTotFedTax")
        ' Button1 opens the filing-status list, and setting SelectedItem to the second entry
        ' stands in for a user's pick; right after it the test expects "Joint" in txtValue1 and
        ' the list hidden again.
        Click(form, "Button1")
        Dim list = Find(Of ListBox)(form, "lstStatus")
        list.SelectedItem = list.Items(1)
        Assert.Equal("Joint", Find(Of TextBox)(form, "txtValue1").Text)
        Assert.False(list.Visible)
        ' Only the direction of the change is checked, so the test holds whatever the exact joint
        ' brackets are.
        Assert.True(Amount(form, "TextTotFedTax") < singleTax)
    End Sub

    <Fact>
    Public Sub AChildThroughTheExemptionsPanelRaisesTheChildTaxCredit()
        Dim form = StartForm()
        TypeInto(form, "txtValue3", "60000")
        ' The credit with no children is the baseline; any rise after the panel closes shows the
        ' child count reached the computation.
        Dim credit = Amount(form, "TextCTC")
        Click(form, "Button2")
        Assert.True(Find(Of Panel)(form, "pnlExemptions").Visible)
        Find(Of ComboBox)(form, "dropdownChildrenUnder18").Text = "1"
        Click(form, "btnOkExemptions")
        Assert.False(Find(Of Panel)(form, "pnlExemptions").Visible)
        ' On OK the panel is expected to copy the child count back into txtValue2 as text.
        Assert.Equal("1", Find(Of TextBox)(form, "txtValue2").Text)
        Assert.True(Amount(form, "TextCTC") > credit)
    End Sub

    <Fact>
    Public Sub ExemptionsCancelKeepsTheCase()
        Dim form = StartForm()
        Dim children = Find(Of ComboBox)(form, "dropdownChildrenUnder18")
        Dim taxpayer = Find(Of CheckBox)(form, "chkTaxpayer")
        ' The child count and the taxpayer box are packed into one tuple so a single equality
        ' checks both after Cancel; Val turns an empty combo text into 0.
        Dim before = (Val(children.Text), taxpayer.Checked)
        Click(form, "Button2")
        children.Text = "2"
        taxpayer.Checked = Not taxpayer.Checked
        ' Cancel must undo the edits made while the panel was open, restoring both the combo text
        ' and the check state, and not merely hide the panel.
        Click(form, "btnCancelExemptions")
        Assert.False(Find(Of Panel)(form, "pnlExemptions").Visible)
        Assert.Equal(before, (Val(children.Text), taxpayer.Checked))
    End Sub

    <Fact>
    Public Sub AnAmountPastTheLimitClearsItsOwnBox()
        Dim form = StartForm()
        Dim earned = Find(Of TextBox)(form, "txtValue3")
        ' Each box gets focus before its text is set, so SelectNextControl later moves focus away
        ' from the interest box as a Tab key would and fires its leave and validation handling.
        earned.Focus()
        earned.Text = "60000"
        Dim interest = Find(Of TextBox)(form, "txtValue4")
        interest.Focus()
        ' Eleven digits, one more than the ten-digit limit the message names.
        interest.Text = "99999999999"
        form.SelectNextControl(interest, True, True, True, True)
        Assert.True(Find(Of Panel)(form, "pnlMsgBox").Visible)
        Assert.Equal("Positive integers upto 9.999.999.999 allowed", Find(Of TextBox)(form, "txtMsgbox").Text)
        ' Only the offending box is emptied: earnings keep 60,000 and the adjusted gross income
        ' equals them alone, so the rejected interest adds nothing.
        Assert.Equal("", interest.Text)
        Assert.Equal("60000", earned.Text)
        Assert.Equal(60000, Amount(form, "TextAGI"))
    End Sub

    <Fact>
    Public Sub AResultLabelExplainsItsComputation()
        Dim form = StartForm()
        TypeInto(form, "txtValue3", "50000")
        ' A click on the result label, not on a button, is expected to open the explanation in
        ' TxtSupport, with the amount shown with a thousands separator.
        Click(form, "lblAGI")
        Dim support = Find(Of TextBox)(form, "TxtSupport")
        Assert.True(support.Visible)
        Assert.Contains("ADJUSTED GROSS INCOME COMPUTATIONS", support.Text)
        Assert.Contains("50,000", support.Text)
    End Sub

    <Fact>
    Public Sub TheMainReportAndForm1040LinesShowTheComputedAmounts()
        Dim form = StartForm()
        TypeInto(form, "txtValue3", "50000")
        ' F8 opens the main report; 3,965 is the expected tax on 50,000 of earnings in the
        ' starting year, the same figure later checked in TextTotFedTax0.
        Press(form, Keys.F8)
        Dim support = Find(Of TextBox)(form, "TxtSupport")
        Assert.Contains("INCOME AND TAX COMPUTATIONS", support.Text)
        Assert.Contains("3,965", support.Text)
        ' The Form 1040 view writes into the same TxtSupport box and must show the same income and
        ' tax.
        Click(form, "btnForm1040")
        Assert.Contains("U.S. INDIVIDUAL INCOME TAX RETURN", support.Text)
        Assert.Contains("50,000", support.Text)
        Assert.Contains("3,965", support.Text)
    End Sub

    <Fact>
    Public Sub APremiumButtonOffersTheUpgradeInTheFreeEdition()
        Dim form = StartForm()
        ' In the free edition btnForm1040D and btnLoadPlan both bring up the upgrade panel; Cancel
        ' closes it in between so the second opening can be seen.
        Click(form, "btnForm1040D")
        Assert.True(Find(Of Panel)(form, "pnlMessage").Visible)
        Assert.Contains("not available in the free version", Find(Of Label)(form, "lblBodyMessage").Text)
        Click(form, "btnCancel")
        Assert.False(Find(Of Panel)(form, "pnlMessage").Visible)
        Click(form, "btnLoadPlan")
        Assert.True(Find(Of Panel)(form, "pnlMessage").Visible)
    End Sub

    <Fact>
    Public Sub SettingsAreSavedAndReadAgainAtTheNextStart()
        Dim form = StartForm()
        Click(form, "btnSettings")
        Assert.True(Find(Of Panel)(form, "pnlSettings").Visible)
        ' Choosing No for automatic updates and confirming with OK is expected to write
        ' TaxMode.ini to the documents folder.
        Click(form, "btnAutoUpdateNo")
        Click(form, "btnSettingsOK")
        Assert.False(Find(Of Panel)(form, "pnlSettings").Visible)
        Assert.True(File.Exists(Path.Combine(Documents, "TaxMode.ini")))
        ' keepFiles:=True starts a second form without clearing the saved files, so it reads back
        ' what the first one wrote: the No button's Tag reads "on" and the automaticUpdates field,
        ' reached through Member, is False.
        Dim again = StartForm(keepFiles:=True)
        Assert.Equal("on", Find(Of Control)(again, "btnAutoUpdateNo").Tag)
        Assert.False(Member(again, "automaticUpdates"))
    End Sub

    <Fact>
    Public Sub ExitWritesTheLastCase()
        Dim caseFile = Path.Combine(Documents, "LastCase.ini")
        ' The case file is deleted first so whatever is read after the exit can only come from
        ' this run.
        If File.Exists(caseFile) Then File.Delete(caseFile)
        ' The exit runs in its own process with 42,000 entered, and it must report True before the
        ' file is read.
        Assert.True(ExitInItsOwnProcess("42000", "btnExit"))
        Dim lines = File.ReadAllLines(caseFile)
        ' Lines are located from the InputValues marker rather than by fixed position; the two
        ' lines after it are compared after trimming and must read 11 and 42000.
        Dim values = Array.IndexOf(lines, "InputValues")
        Assert.Equal("ver", lines(0))
        Assert.Equal("11", lines(values + 1).Trim())
        Assert.Equal("42000", lines(values + 2).Trim())
        Assert.Equal("End", lines(lines.Length - 1))
    End Sub

    <Fact>
    Public Sub TheFilingStatusListStaysOpenAtTheFirstClick()
        Dim form = StartForm()
        ' A single click on Button1 must leave lstStatus shown.
        Click(form, "Button1")
        Assert.True(Find(Of ListBox)(form, "lstStatus").Visible)
    End Sub

    <Fact>
    Public Sub TheInputDataMenuItemListsTheCase()
        Dim form = StartForm()
        TypeInto(form, "txtValue3", "50000")
        ' A ToolStripMenuItem is not a Control, so it is fetched by field name through Member and
        ' clicked with PerformClick.
        CType(Member(form, "InputDataToolStripMenuItem"), ToolStripMenuItem).PerformClick()
        Dim support = Find(Of TextBox)(form, "TxtSupport")
        Assert.True(support.Visible)
        Assert.Contains("CURRENT CASE DATA ITEMS", support.Text)
        Assert.Contains("50,000", support.Text)
    End Sub

    <Fact>
    Public Sub AfterAPremiumRefusalTheUpdateCheckOkOnlyCloses()
        Dim form = StartForm()
        Click(form, "btnForm1040D")
        Click(form, "btnCancel")
        CType(Member(form, "CheckForUpdatesToolStripMenuItem"), ToolStripMenuItem).PerformClick()
        ' The update check also shows pnlMessage; after a premium refusal its action button must
        ' only close the panel and not move on to the activation-code panel.
        Click(form, "btnAction")
        Assert.False(Find(Of Panel)(form, "pnlMessage").Visible)
        Assert.False(Find(Of Panel)(form, "pnlActivationCode").Visible)
    End Sub

    <Fact>
    Public Sub F2AnsweredNoStartsAnEmptyCase()
        Dim form = StartForm()
        TypeInto(form, "txtValue3", "50000")
        ' F2 asks its question in a separate box that blocks Press until it is answered, so a 100
        ' ms timer keeps ticking meanwhile and looks for a No button on any open form other than
        ' the main one, ignoring the & access-key marker.
        Dim answer As New Timer With {.Interval = 100}
        AddHandler answer.Tick,
            Sub()
                For Each box In Application.OpenForms.OfType(Of Form)().Where(Function(f) f IsNot form).ToList()
                    For Each no In box.Controls.OfType(Of Button)().Where(Function(b) b.Text.Replace("&", "") = "No")
                        ' The timer is stopped before the click so it answers once; it is stopped
                        ' again after Press in case no box appeared.
                        answer.Stop()
                        no.PerformClick()
                    Next
                Next
            End Sub
        answer.Start()
        Press(form, Keys.F2)
        answer.Stop()
        ' Answering No is expected to empty both the input box and the result box.
        Assert.Equal("", Find(Of TextBox)(form, "txtValue3").Text)
        Assert.Equal("", Find(Of TextBox)(form, "TextTotFedTax").Text)
    End Sub

    <Fact>
    Public Sub F4WithTheFirstRefundAgainShowsNoChange()
        Dim form = StartForm()
        TypeInto(form, "txtValue3", "50000")
        TypeInto(form, "txtValue0", "10000")
        ' F4 keeps the current result as a baseline; each later result is compared with it, so
        ' returning to the first refund of 10,000 must give the no-change text rather than the
        ' earlier difference of 1,000.
        Press(form, Keys.F4)
        TypeInto(form, "txtValue0", "11000")
        Assert.Equal("Refund increased by 1,000", Find(Of Label)(form, "lblDifference").Text)
        TypeInto(form, "txtValue0", "10000")
        Assert.Equal("* No change in tax *", Find(Of Label)(form, "lblDifference").Text)
        ' 2026's summary compares the same way, from a 2026 baseline.
        Press(form, Keys.F4)
        ' The F4 presses around two F3 presses change the year and set a fresh baseline there,
        ' before the same 11,000 and 10,000 round trip.
        Press(form, Keys.F3) : Press(form, Keys.F3)
        Press(form, Keys.F4)
        TypeInto(form, "txtValue0", "11000")
        TypeInto(form, "txtValue0", "10000")
        Assert.Equal("* No change in tax *", Find(Of Label)(form, "lblDifference").Text)
    End Sub

    <Fact>
    Public Sub F4KeepsTheFirstTotalAndTheBarShowsTheDifference()
        Dim form = StartForm()
        TypeInto(form, "txtValue3", "50000")
        Press(form, Keys.F4)
        TypeInto(form, "txtValue4", "10000")
        ' 45,000 taxable, taken as 45,025: 1,192.50 + 12% of 33,100 = 5,164.50, 1,200 more.
        Assert.Equal(3965, Amount(form, "TextTotFedTax0"))
        ' TextTotFedTax0 keeps the F4 baseline and TextTotFedTax the live total; the label reports
        ' their difference, 5,165 less 3,965.
        Assert.Equal(5165, Amount(form, "TextTotFedTax"))
        Assert.Equal("Tax increased by 1,200", Find(Of Label)(form, "lblDifference").Text)
        ' Both bar buttons bring up the upgrade panel in the free edition; it is cancelled between
        ' them so the second opening is seen.
        Click(form, "btnStatic")
        Assert.True(Find(Of Panel)(form, "pnlMessage").Visible)
        Click(form, "btnCancel")
        Click(form, "btnDynamic")
        Assert.True(Find(Of Panel)(form, "pnlMessage").Visible)
    End Sub

    <Fact>
    Public Sub PrintAnswersWithTheFreeEditionMessageAndPrintsNothing()
        Dim form = StartForm()
        Dim printed = False
        ' The BeginPrint handler records any print attempt and cancels it, so no job reaches a
        ' printer; printed staying False shows that neither the button nor F10 started printing.
        AddHandler CType(Member(form, "PrintDocument1"), Drawing.Printing.PrintDocument).BeginPrint,
            Sub(sender, e)
                printed = True
                e.Cancel = True
            End Sub
        Click(form, "btnPrint")
        Assert.True(Find(Of Panel)(form, "pnlMsgBox").Visible)
        Assert.Equal("Not avaiable in free version", Find(Of TextBox)(form, "txtMsgbox").Text)
        Click(form, "btnMsgboxOK")
        ' F10 is the key for the same print action and must give the same message once the first
        ' box has been closed with OK.
        Press(form, Keys.F10)
        Assert.True(Find(Of Panel)(form, "pnlMsgBox").Visible)
        Assert.Equal("Not avaiable in free version", Find(Of TextBox)(form, "txtMsgbox").Text)
        Assert.False(printed)
    End Sub

    <Fact>
    Public Sub CustomizeIsNotAvailableInTheFreeEdition()
        Dim form = StartForm()
        Click(form, "btnSettings")
        ' Ticking Customize must show the message instead of opening the input-defaults panel.
        Click(form, "chkCustomize")
        Assert.True(Find(Of Panel)(form, "pnlMsgBox").Visible)
        Assert.Equal("Not avaiable in free version", Find(Of TextBox)(form, "txtMsgbox").Text)
        Assert.False(Find(Of Panel)(form, "pnlInputDefaults").Visible)
    End Sub

    <Fact>
    Public Sub TheMenuShowsForm1040AndSwitchesToTheYearItNames()
        Dim form = StartForm()
        TypeInto(form, "txtValue3", "50000")
        CType(Member(form, "ToolStripForm1040"), ToolStripMenuItem).PerformClick()
        Dim support = Find(Of TextBox)(form, "TxtSupport")
        Assert.Contains("U.S. INDIVIDUAL INCOME TAX RETURN", support.Text)
        Assert.Contains("3,965", support.Text)
        ' The year-switch caption names the other year and its F3 key; the Analysis menu is
        ' clicked before each caption check so the item's text is current when it is read.
        Dim analysis = CType(Member(form, "AnalysisToolStripMenuItem"), ToolStripMenuItem)
        Dim switchYear = CType(Member(form, "SwitchTaxYearToolStripMenuItem"), ToolStripMenuItem)
        analysis.PerformClick()
        Assert.Equal("Switch tax year to 2024  (F3)", switchYear.Text)
        switchYear.PerformClick()
        Assert.Equal("TAX YEAR 2024", Find(Of Label)(form, "lblTaxYear").Text)
        ' 4,019 is the expected total for the same 50,000 after the switch, against 3,965 before
        ' it.
        Assert.Equal(4019, Amount(form, "TextTotFedTax"))
        analysis.PerformClick()
        Assert.Equal("Switch tax year to 2026  (F3)", switchYear.Text)
    End Sub

    <Fact>
    Public Sub TheFlagTogglesTheFrameAndTheCloseMarkExits()
        Dim form = StartForm()
        ' Each flag click toggles the border between FixedDialog and None, so two clicks return to
        ' the borderless start.
        Click(form, "CountryFlag")
        Assert.Equal(FormBorderStyle.FixedDialog, form.FormBorderStyle)
        Click(form, "CountryFlag")
        Assert.Equal(FormBorderStyle.None, form.FormBorderStyle)
        ' StartForm cleared both files.
        Assert.True(ExitInItsOwnProcess("42000", "lblX"))
        ' Closing through the lblX mark must write both the settings file and the case file, as
        ' the exit button does.
        Assert.True(File.Exists(Path.Combine(Documents, "TaxMode.ini")))
        Assert.True(File.Exists(Path.Combine(Documents, "LastCase.ini")))
    End Sub

    <Fact>
    Public Sub TheFreeEditionStartsAnEmptyCaseEvenWhenSetToStartWithTheLast()
        ' Both files are written by hand before the start: 21 settings values, all "0" except the
        ' second one, set to "1", and a case holding 42,000 at entry 11; the free edition must
        ' still come up with an empty case.
        Directory.CreateDirectory(Documents)
        Dim settings = Enumerable.Repeat("0", 21).ToArray()
        settings(1) = "1"
        File.WriteAllLines(Path.Combine(Documents, "TaxMode.ini"), {"ver", "26.02.0001", "Settings"}.Concat(settings))
        File.WriteAllLines(Path.Combine(Documents, "LastCase.ini"), {"ver", "26.02.0001", "InputValues", "11", "42000", "End"})
        Dim form = StartForm(keepFiles:=True)
        Assert.Equal("", Find(Of TextBox)(form, "txtValue3").Text)
        Assert.Equal(0, Amount(form, "TextTotFedTax"))
    End Sub

    <Fact>
    Public Sub TheSettingsPanelMarksTheSavedSizeTooltipAndStayOnTopChoices()
        Dim form = StartForm()
        Click(form, "btnSettings")
        ' A white fore color marks the chosen option in each group, here small size, tooltips on
        ' and not staying on top.
        Assert.Equal(Drawing.Color.White, Find(Of Control)(form, "btnSizeSmall").ForeColor)
        Assert.Equal(Drawing.Color.White, Find(Of Control)(form, "btnTooltipOptionYes").ForeColor)
        Assert.Equal(Drawing.Color.White, Find(Of Control)(form, "btnStayOnTopNo").ForeColor)
    End Sub

    <Fact>
    Public Sub AClearedCountOfChildrenUnder6IsForgotten()
        Dim form = StartForm()
        Dim under6 = Find(Of ComboBox)(form, "dropdownChildrenUnder6")
        Click(form, "Button2")
        ' Two children under 6 are stored first and then the combo is cleared; entry 141 of
        ' InputValue must go back to 0 and txtValue2 read "0", not keep the earlier 2.
        under6.Text = "2"
        Click(form, "btnOkExemptions")
        Click(form, "Button2")
        under6.Text = ""
        Click(form, "btnOkExemptions")
        Assert.Equal(0.0, CType(Member(form, "InputValue"), Double())(141))
        Assert.Equal("0", Find(Of TextBox)(form, "txtValue2").Text)
    End Sub

    <Fact>
    Public Sub TheCreditBoxesTakeTheWidthOfTheOtherResults()
        Dim form = StartForm()
        ' The small size keeps the designer's widths: 100 for each result box.
        Assert.Equal(100, Find(Of TextBox)(form, "TextEIC").Width)
        Assert.Equal(100, Find(Of TextBox)(form, "TextCTC").Width)
    End Sub
End Class
