' Handles the clicks of the TaxMode form's option-menu buttons, which open tax-form views, pick a
' comparison mode, print, show help pages, start input or exit. Most feature buttons first check
' IsFree: in the free version they call showUpgrade, or NotAvailableinFreeVersion for printing,
' and otherwise they run the real action. Several buttons reuse existing menu or text-box handlers
' by calling them directly with Nothing arguments. Navigation swaps panel visibility: pnlOptions
' is hidden while pnlCompareOptions or pnlHelpOptions is shown, and each Back button reverses
' that. The compare and help panels are laid out in code every time they open, by multiplying
' fixed base coordinates by SizeFactor.
Partial Public Class TaxMode
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' In the paid version this runs the matching tool-strip menu handler with Nothing for sender
    ''' and e, so that handler must not read either argument.
    ''' </summary>
    Private Sub btnForm1040ES_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnForm1040ES.Click
        If IsFree Then
            showUpgrade()
        Else
            ToolStripForm1040ES_Click(Nothing, Nothing)
        End If

    End Sub

    Private Sub btnForm1040SE_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnForm1040SE.Click
        If IsFree Then
            showUpgrade()
        Else
            ToolStripForm1040SE_Click(Nothing, Nothing)
        End If

    End Sub

    ''' <summary>
    ''' Unlike its neighbours, this button's handler name says 1040EIC, but it forwards to
    ''' ToolStripFormEIC_Click.
    ''' </summary>
    Private Sub btnForm1040EIC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnForm1040EIC.Click
        If IsFree Then
            showUpgrade()
        Else
            ToolStripFormEIC_Click(Nothing, Nothing)
        End If

    End Sub

    Private Sub btnForm4952_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnForm4952.Click
        If IsFree Then
            showUpgrade()
        Else
            ToolStripForm4952_Click(Nothing, Nothing)
        End If

    End Sub

    Private Sub btnForm4972_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnForm4972.Click
        If IsFree Then
            showUpgrade()
        Else
            ToolStripForm4972_Click(Nothing, Nothing)
        End If

    End Sub

    Private Sub btnForm6251_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnForm6251.Click
        If IsFree Then
            showUpgrade()
        Else
            ToolStripForm6251_Click(Nothing, Nothing)
        End If

    End Sub

    ''' <summary>
    ''' Returns from the tax-form submenu by hiding it and showing the main options panel again.
    ''' </summary>
    Private Sub btnBackFromTaxForms_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBackFromTaxForms.Click

        pnlTaxFormOptions.Visible = False
        pnlOptions.Visible = True

    End Sub

    ''' <summary>
    ''' Switches to the compare submenu and redoes its layout on every open, so a SizeFactor changed
    ''' since the last open is applied.
    ''' </summary>
    Private Sub btnCompare_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCompare.Click
        pnlOptions.Visible = False
        pnlCompareOptions.Visible = True
        ' Base coordinates are multiplied by SizeFactor. With a factor of 1.5, for example, the
        ' panel lands at Left 12 and Top 498 and measures 282 by 454.5 before the conversion to
        ' whole pixels.
        pnlCompareOptions.Left = 8 * SizeFactor
        pnlCompareOptions.Top = 332 * SizeFactor
        pnlCompareOptions.Height = 188 * SizeFactor
        pnlCompareOptions.Width = 303 * SizeFactor
        pnlCompareOptionsBackground.Top = 0
        ' The background starts at 0,0 inside the panel and is one unit taller than the panel, for
        ' example 189 against 188 at a factor of 1.
        pnlCompareOptionsBackground.Height = pnlCompareOptions.Height + 1
        pnlCompareOptionsBackground.Left = 0
        pnlCompareOptionsBackground.Width = pnlCompareOptions.Width

        ' The four buttons share Left 55 and width 200 and stack at Tops 31, 66, 102 and 138. The
        ' last one ends at 168 at a factor of 1, inside the panel's 188 height.
        btnNormalComps.Left = 55 * SizeFactor
        btnNormalComps.Top = 31 * SizeFactor
        btnNormalComps.Width = 200 * SizeFactor
        btnNormalComps.Height = 30 * SizeFactor
        ' CInt rounds to the nearest whole number, so at a factor of 1 the font is 10 point rather
        ' than 9.75, and at a factor of 2 it is CInt(19.5), which is 20.
        btnNormalComps.Font = New Font("Arial", CInt(9.75 * SizeFactor), FontStyle.Regular)
        btnStatic.Left = 55 * SizeFactor
        btnStatic.Top = 66 * SizeFactor
        btnStatic.Width = 200 * SizeFactor
        btnStatic.Height = 30 * SizeFactor
        btnStatic.Font = New Font("Arial", CInt(9.75 * SizeFactor), FontStyle.Regular)
        btnDynamic.Left = 55 * SizeFactor
        btnDynamic.Top = 102 * SizeFactor
        btnDynamic.Width = 200 * SizeFactor
        btnDynamic.Height = 30 * SizeFactor
        btnDynamic.Font = New Font("Arial", CInt(9.75 * SizeFactor), FontStyle.Regular)
        btnBackFromCompare.Left = 55 * SizeFactor
        btnBackFromCompare.Top = 138 * SizeFactor
        btnBackFromCompare.Width = 200 * SizeFactor
        btnBackFromCompare.Height = 30 * SizeFactor
        btnBackFromCompare.Font = New Font("Arial", CInt(9.75 * SizeFactor), FontStyle.Regular)

    End Sub

    ''' <summary>
    ''' Normal comparisons have no IsFree check, and only this path calls SHowDots after
    ''' CompareSwitch.
    ''' </summary>
    Private Sub btnNormalComps_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNormalComps.Click
        DefaultDisplay = "data"
        SwitchOffCharts()
        ' DynamicCompare is set before CompareSwitch runs, so the flag is already in place when
        ' that call executes. The static and dynamic buttons differ only in this value.
        DynamicCompare = False
        pnlCompareOptions.Visible = False
        CompareSwitch()
        SHowDots()
    End Sub

    Private Sub btnStatic_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStatic.Click
        If IsFree Then
            showUpgrade()
        Else
            DefaultDisplay = "data"
            SwitchOffCharts()
            DynamicCompare = False
            pnlCompareOptions.Visible = False
            CompareSwitch()
        End If

    End Sub

    Private Sub btnDynamic_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDynamic.Click
        If IsFree Then
            showUpgrade()
        Else
            DefaultDisplay = "data"
            SwitchOffCharts()
            DynamicCompare = True
            pnlCompareOptions.Visible = False
            CompareSwitch()
        End If

    End Sub

    Private Sub btnBackFromCompare_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBackFromCompare.Click
        pnlCompareOptions.Visible = False
        pnlOptions.Visible = True

    End Sub

    ''' <summary>
    ''' Free users get NotAvailableinFreeVersion here instead of the upgrade prompt.
    ''' </summary>
    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        If IsFree Then
            NotAvailableinFreeVersion()
        Else
            ' When ChartOn is positive, the chart is redrawn through ChartDisplay with
            ' ChartToPrint set, and the ClickToContinue label is hidden afterwards. Otherwise the
            ' text report is printed.
            If ChartOn > 0 Then
                ChartToPrint = True
                ChartDisplay(CurrentChartType)
                ClickToContinue.Visible = False
            Else
                ReportPrint()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Opens the help submenu at the same scaled position and size as the compare submenu and lays
    ''' out its seven buttons.
    ''' </summary>
    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click

        pnlOptions.Visible = False
        pnlHelpOptions.Visible = True
        pnlHelpOptions.Left = 8 * SizeFactor
        pnlHelpOptions.Top = 332 * SizeFactor
        pnlHelpOptions.Height = 188 * SizeFactor
        pnlHelpOptions.Width = 303 * SizeFactor
        pnlHelpOptionsBackground.Top = 0
        pnlHelpOptionsBackground.Height = pnlHelpOptions.Height + 1
        pnlHelpOptionsBackground.Left = 0
        pnlHelpOptionsBackground.Width = pnlHelpOptions.Width

        ' The buttons sit in two columns of three, at Left 17 and Left 160, each 125 wide. This
        ' leaves an 18-unit gap between the columns, and the right column ends at 285, inside the
        ' panel's 303 width.
        btnOverview.Left = 17 * SizeFactor
        btnOverview.Top = 39 * SizeFactor
        btnOverview.Width = 125 * SizeFactor
        btnOverview.Height = 30 * SizeFactor
        btnOverview.Font = New Font("Arial", CInt(9.75 * SizeFactor), FontStyle.Regular)
        btnUsingTaxMode.Left = 17 * SizeFactor
        btnUsingTaxMode.Top = 74 * SizeFactor
        btnUsingTaxMode.Width = 125 * SizeFactor
        btnUsingTaxMode.Height = 30 * SizeFactor
        btnUsingTaxMode.Font = New Font("Arial", CInt(9.75 * SizeFactor), FontStyle.Regular)
        btnFAQs.Left = 17 * SizeFactor
        btnFAQs.Top = 109 * SizeFactor
        btnFAQs.Width = 125 * SizeFactor
        btnFAQs.Height = 30 * SizeFactor
        btnFAQs.Font = New Font("Arial", CInt(9.75 * SizeFactor), FontStyle.Regular)

        btnDataInputItems.Left = 160 * SizeFactor
        btnDataInputItems.Top = 39 * SizeFactor
        btnDataInputItems.Width = 125 * SizeFactor
        btnDataInputItems.Height = 30 * SizeFactor
        btnDataInputItems.Font = New Font("Arial", CInt(9.75 * SizeFactor), FontStyle.Regular)
        btnTaxComputations.Left = 160 * SizeFactor
        btnTaxComputations.Top = 74 * SizeFactor
        btnTaxComputations.Width = 125 * SizeFactor
        btnTaxComputations.Height = 30 * SizeFactor
        btnTaxComputations.Font = New Font("Arial", CInt(9.75 * SizeFactor), FontStyle.Regular)
        btnAboutTaxMode.Left = 160 * SizeFactor
        btnAboutTaxMode.Top = 109 * SizeFactor
        btnAboutTaxMode.Width = 125 * SizeFactor
        btnAboutTaxMode.Height = 30 * SizeFactor
        btnAboutTaxMode.Font = New Font("Arial", CInt(9.75 * SizeFactor), FontStyle.Regular)

        ' Left 89 centres the back button, because (303 - 125) / 2 = 89.
        btnBackFromHelp.Left = 89 * SizeFactor
        btnBackFromHelp.Top = 147 * SizeFactor
        btnBackFromHelp.Width = 125 * SizeFactor
        btnBackFromHelp.Height = 30 * SizeFactor
        btnBackFromHelp.Font = New Font("Arial", CInt(9.75 * SizeFactor), FontStyle.Regular)

    End Sub

    Private Sub btnOverview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOverview.Click
        ' TopMost is cleared before the help file opens so the help window can appear above this
        ' form. Help.ShowHelp uses Label1 as its parent control and builds the path from ProgDir.
        TopMost = False
        Help.ShowHelp(Label1, ProgDir & "TaxModeHelp.htm")
        If Settings(9) = 0 Then
        End If
    End Sub

    Private Sub btnUsingTaxMode_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUsingTaxMode.Click
        TopMost = False
        Help.ShowHelp(Label1, ProgDir & "TaxModeUsingProgram.htm")
        If Settings(9) = 0 Then
        End If
    End Sub

    Private Sub btnFAQs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFAQs.Click
        TopMost = False
        Help.ShowHelp(Label1, ProgDir & "TaxModeFAQs.htm")
        If Settings(9) = 0 Then
        End If
    End Sub

    Private Sub btnDataInputItems_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDataInputItems.Click
        TopMost = False
        Help.ShowHelp(Label1, ProgDir & "TaxModeDetailInput.htm")
        If Settings(9) = 0 Then
        End If
    End Sub

    Private Sub btnTaxComputations_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTaxComputations.Click
        TopMost = False
        Help.ShowHelp(Label1, ProgDir & "TaxModeTaxComps.htm")
        If Settings(9) = 0 Then
        End If
    End Sub

    Private Sub btnAboutTaxMode_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAboutTaxMode.Click
        TopMost = False
        ' The About page goes through AboutHelp instead of opening an htm file directly.
        AboutHelp()
        If Settings(9) = 0 Then
        End If
    End Sub

    Private Sub btnBackFromHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBackFromHelp.Click
        pnlHelpOptions.Visible = False
        pnlOptions.Visible = True

    End Sub

    ''' <summary>
    ''' The options panel is hidden before TxtSupport_click runs. That handler is called with
    ''' Nothing arguments, just as the tax-form shortcuts call theirs.
    ''' </summary>
    Private Sub btnInput_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInput.Click
        pnlOptions.Visible = False
        TxtSupport_click(Nothing, Nothing)
    End Sub

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        NormalExit()

    End Sub

    Private Sub LstOptions_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim x As Control
        x = sender
    End Sub

    Private Sub BoxNewCase_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' When the Tag is the "on" string instance, Settings(1) becomes 0. Any other Tag,
        ' including Nothing, sets it to 1.
        If btnStartWithNewCase.Tag Is "on" Then
            Settings(1) = 0
        Else : Settings(1) = 1
        End If
    End Sub

End Class
