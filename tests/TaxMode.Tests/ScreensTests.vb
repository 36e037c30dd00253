''' <summary>
''' Jobs 2, 3, 7, 9, 10, 12, 16, 17 and 23, each done from the program's start through the screen
''' the code opens for it.
''' </summary>
Public Class ScreensTests
    <Fact>
    Public Sub JointFilingGivesALowerTaxThanSingle()
        Dim form = StartForm()
        TypeInto(form, "txtValue3", "80000")
        Dim singleTax = Amount(form, "TextTotFedTax")
        Click(form, "Button1")
        Dim list = Find(Of ListBox)(form, "lstStatus")
        list.SelectedItem = list.Items(1)
        Assert.Equal("Joint", Find(Of TextBox)(form, "txtValue1").Text)
        Assert.False(list.Visible)
        Assert.True(Amount(form, "TextTotFedTax") < singleTax)
    End Sub

    <Fact>
    Public Sub AChildThroughTheExemptionsPanelRaisesTheChildTaxCredit()
        Dim form = StartForm()
        TypeInto(form, "txtValue3", "60000")
        Dim credit = Amount(form, "TextCTC")
        Click(form, "Button2")
        Assert.True(Find(Of Panel)(form, "pnlExemptions").Visible)
        Find(Of ComboBox)(form, "dropdownChildrenUnder18").Text = "1"
        Click(form, "btnOkExemptions")
        Assert.False(Find(Of Panel)(form, "pnlExemptions").Visible)
        Assert.Equal("1", Find(Of TextBox)(form, "txtValue2").Text)
        Assert.True(Amount(form, "TextCTC") > credit)
    End Sub

    <Fact>
    Public Sub ExemptionsCancelKeepsTheCase()
        Dim form = StartForm()
        Dim children = Find(Of ComboBox)(form, "dropdownChildrenUnder18")
        Dim taxpayer = Find(Of CheckBox)(form, "chkTaxpayer")
        Dim before = (Val(children.Text), taxpayer.Checked)
        Click(form, "Button2")
        children.Text = "2"
        taxpayer.Checked = Not taxpayer.Checked
        Click(form, "btnCancelExemptions")
        Assert.False(Find(Of Panel)(form, "pnlExemptions").Visible)
        Assert.Equal(before, (Val(children.Text), taxpayer.Checked))
    End Sub

    <Fact>
    Public Sub AnAmountPastTheLimitIsRejected()
        Dim form = StartForm()
        TypeInto(form, "txtValue4", "12345678901")
        Assert.True(Find(Of Panel)(form, "pnlMsgBox").Visible)
        Assert.Equal("Positive integers upto 9.999.999.999 allowed", Find(Of TextBox)(form, "txtMsgbox").Text)
    End Sub

    <Fact>
    Public Sub AResultLabelExplainsItsComputation()
        Dim form = StartForm()
        TypeInto(form, "txtValue3", "50000")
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
        Press(form, Keys.F8)
        Dim support = Find(Of TextBox)(form, "TxtSupport")
        Assert.Contains("INCOME AND TAX COMPUTATIONS", support.Text)
        Assert.Contains("3,965", support.Text)
        Click(form, "btnForm1040")
        Assert.Contains("U.S. INDIVIDUAL INCOME TAX RETURN", support.Text)
        Assert.Contains("50,000", support.Text)
        Assert.Contains("3,965", support.Text)
    End Sub

    <Fact>
    Public Sub APremiumButtonOffersTheUpgradeInTheFreeEdition()
        Dim form = StartForm()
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
        Click(form, "btnAutoUpdateNo")
        Click(form, "btnSettingsOK")
        Assert.False(Find(Of Panel)(form, "pnlSettings").Visible)
        Assert.True(File.Exists(Path.Combine(Documents, "TaxMode.ini")))
        Dim again = StartForm(keepFiles:=True)
        Assert.Equal("on", Find(Of Control)(again, "btnAutoUpdateNo").Tag)
        Assert.False(Member(again, "automaticUpdates"))
    End Sub

    <Fact>
    Public Sub ExitWritesTheLastCase()
        Dim caseFile = Path.Combine(Documents, "LastCase.ini")
        If File.Exists(caseFile) Then File.Delete(caseFile)
        Assert.True(ExitInItsOwnProcess("42000", "btnExit"))
        Dim lines = File.ReadAllLines(caseFile)
        Dim values = Array.IndexOf(lines, "InputValues")
        Assert.Equal("ver", lines(0))
        Assert.Equal("11", lines(values + 1).Trim())
        Assert.Equal("42000", lines(values + 2).Trim())
        Assert.Equal("End", lines(lines.Length - 1))
    End Sub
End Class
