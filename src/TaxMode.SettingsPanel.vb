' Opens the TaxMode settings panel and lays it out, and handles the pie and doughnut chart menu
' items. Every position, size and font in the panel is a fixed design value multiplied by
' SizeFactor, so the panel scales with the rest of the form. After layout, the panel sets
' InSettings, branches on IsFree, and hands off to SetSettings. In free mode it also zeroes most
' entries of the shared Settings array. The two chart handlers each call SwitchOnCharts, record
' the chart index in CurrentChartType and pass that same index to ChartDisplay.
Imports System.Management
Imports System.IO 'for DriveInfo, and text file saving 8Feb2011
Imports System.Security.Cryptography 'for MD5 hash, 11Feb2011
Imports System.Windows.Forms.DataVisualization.Charting
Imports System.Net.Mail
Imports CButtonLib

Partial Public Class TaxMode
    Inherits System.Windows.Forms.Form


    'Most of Settings click methods are shared with other classes, such as the toolstrip


    Private Sub btnSettings_ClickButtonArea(ByVal Sender As Object, ByVal e As MouseEventArgs) Handles btnSettings.ClickButtonArea, btnSettings2.ClickButtonArea
        ' Handles both btnSettings and btnSettings2, so both entry points lay out and open the
        ' same panel. The layout is rebuilt on every click from the current SizeFactor rather than
        ' from values saved earlier. For example, with SizeFactor 2 the panel lands at (10, 664)
        ' and is 620 wide by 420 high.
        pnlSettings.Left = 5 * SizeFactor
        pnlSettings.Top = 332 * SizeFactor
        pnlSettings.Height = 210 * SizeFactor
        pnlSettings.Width = 310 * SizeFactor
        pnlSettings.Visible = True
        ' Only pnlSettings is left visible here; pnlOptions and the flag are hidden so they do not
        ' show alongside it.
        pnlOptions.Visible = False
        CountryFlag.Visible = False
        lblVerNumber.Visible = True
        lblAsterisk.Visible = False
        lblVerNumber.Left = 248 * SizeFactor
        lblVerNumber.Top = 195 * SizeFactor
        ' Font sizes go through CInt so the point size is a whole number; with SizeFactor 1.25
        ' this label gets 8 * 1.25 = 10 points.
        lblVerNumber.Font = New Font("Microsoft Sans Serif", CInt(8 * SizeFactor), FontStyle.Regular)
        lblAsterisk.Left = 5 * SizeFactor
        lblAsterisk.Top = 195 * SizeFactor
        ' CInt rounds half to even, so with SizeFactor 1.25 the asterisk font is 6 * 1.25 = 7.5,
        ' which becomes 8 points.
        lblAsterisk.Font = New Font("Microsoft Sans Serif", CInt(6 * SizeFactor), FontStyle.Regular)
        ' A negative Left puts the background's left edge 2 units outside its parent's client
        ' area. At 371 by 229 units it is larger than the 310 by 210 given to pnlSettings.
        pnlSettingsBackground.Left = -2 * SizeFactor
        pnlSettingsBackground.Top = 0 * SizeFactor
        pnlSettingsBackground.Width = 371 * SizeFactor
        pnlSettingsBackground.Height = 229 * SizeFactor
        pnlSettingsBackground.Font = New Font("Arial", CInt(12 * SizeFactor), FontStyle.Bold)
        ' The option boxes form two columns of five, each 137 wide: the left column spans 7 to 144
        ' and the right column (from boxInputMode on) spans 166 to 303. The row tops are 18, 48,
        ' 82, 116 and 148 in both columns.
        boxTaxYear.Left = 7 * SizeFactor
        boxTaxYear.Top = 18 * SizeFactor
        boxTaxYear.Width = 137 * SizeFactor
        boxTaxYear.Height = 26 * SizeFactor
        boxTaxYear.Font = New Font("Microsoft Sans Serif", CInt(8 * SizeFactor), FontStyle.Bold)
        boxStartupCase.Left = 7 * SizeFactor
        boxStartupCase.Top = 48 * SizeFactor
        boxStartupCase.Width = 137 * SizeFactor
        boxStartupCase.Height = 26 * SizeFactor
        boxStartupCase.Font = New Font("Microsoft Sans Serif", CInt(8 * SizeFactor), FontStyle.Bold)
        boxShowFrame.Left = 7 * SizeFactor
        boxShowFrame.Top = 82 * SizeFactor
        boxShowFrame.Width = 137 * SizeFactor
        boxShowFrame.Height = 26 * SizeFactor
        boxShowFrame.Font = New Font("Microsoft Sans Serif", CInt(8 * SizeFactor), FontStyle.Bold)
        boxDefaultDisplay.Left = 7 * SizeFactor
        boxDefaultDisplay.Top = 116 * SizeFactor
        boxDefaultDisplay.Width = 137 * SizeFactor
        boxDefaultDisplay.Height = 26 * SizeFactor
        boxDefaultDisplay.Font = New Font("Microsoft Sans Serif", CInt(8 * SizeFactor), FontStyle.Bold)
        boxAppSize.Left = 7 * SizeFactor
        boxAppSize.Top = 148 * SizeFactor
        boxAppSize.Width = 137 * SizeFactor
        boxAppSize.Height = 26 * SizeFactor
        boxAppSize.Font = New Font("Microsoft Sans Serif", CInt(8 * SizeFactor), FontStyle.Bold)
        boxInputMode.Left = 166 * SizeFactor
        boxInputMode.Top = 18 * SizeFactor
        boxInputMode.Width = 137 * SizeFactor
        boxInputMode.Height = 26 * SizeFactor
        boxInputMode.Font = New Font("Microsoft Sans Serif", CInt(8 * SizeFactor), FontStyle.Bold)
        boxStartupLocation.Left = 166 * SizeFactor
        boxStartupLocation.Top = 48 * SizeFactor
        boxStartupLocation.Width = 137 * SizeFactor
        boxStartupLocation.Height = 26 * SizeFactor
        boxStartupLocation.Font = New Font("Microsoft Sans Serif", CInt(8 * SizeFactor), FontStyle.Bold)
        boxTooltipsOption.Left = 166 * SizeFactor
        boxTooltipsOption.Top = 82 * SizeFactor
        boxTooltipsOption.Width = 137 * SizeFactor
        boxTooltipsOption.Height = 26 * SizeFactor
        boxTooltipsOption.Font = New Font("Microsoft Sans Serif", CInt(8 * SizeFactor), FontStyle.Bold)
        boxStayOnTopOption.Left = 166 * SizeFactor
        boxStayOnTopOption.Top = 116 * SizeFactor
        boxStayOnTopOption.Width = 137 * SizeFactor
        boxStayOnTopOption.Height = 26 * SizeFactor
        boxStayOnTopOption.Font = New Font("Microsoft Sans Serif", CInt(8 * SizeFactor), FontStyle.Bold)
        boxAutoUpdateOption.Left = 166 * SizeFactor
        boxAutoUpdateOption.Top = 148 * SizeFactor
        boxAutoUpdateOption.Width = 137 * SizeFactor
        boxAutoUpdateOption.Height = 26 * SizeFactor
        boxAutoUpdateOption.Font = New Font("Microsoft Sans Serif", CInt(8 * SizeFactor), FontStyle.Bold)
        'years
        btnYear3.Left = 99 * SizeFactor
        ' Three-way choices use 50-wide buttons at Left -1, 49 and 99, so each button's left edge
        ' meets the previous one's right edge. Their Top of 14 is one unit lower than the two-way
        ' buttons.
        btnYear3.Top = 14 * SizeFactor
        btnYear3.Width = 50 * SizeFactor
        btnYear3.Height = 13 * SizeFactor
        btnYear3.Font = New Font("Arial", CInt(8 * SizeFactor), FontStyle.Regular)
        btnYear2.Left = 49 * SizeFactor
        btnYear2.Top = 14 * SizeFactor
        btnYear2.Width = 50 * SizeFactor
        btnYear2.Height = 13 * SizeFactor
        btnYear2.Font = New Font("Arial", CInt(8 * SizeFactor), FontStyle.Regular)
        btnYear1.Left = -1 * SizeFactor
        btnYear1.Top = 14 * SizeFactor
        btnYear1.Width = 50 * SizeFactor
        btnYear1.Height = 13 * SizeFactor
        btnYear1.Font = New Font("Arial", CInt(8 * SizeFactor), FontStyle.Regular)
        ' Two-way choices use 67-wide buttons at Left -1 and 68, leaving a 2-unit gap between them
        ' (the first ends at 66).
        btnStartWithNewCase.Left = -1 * SizeFactor
        btnStartWithNewCase.Top = 13 * SizeFactor
        btnStartWithNewCase.Width = 67 * SizeFactor
        btnStartWithNewCase.Height = 13 * SizeFactor
        btnStartWithNewCase.Font = New Font("Arial", CInt(8 * SizeFactor), FontStyle.Regular)
        btnStartWithLastCase.Left = 68 * SizeFactor
        btnStartWithLastCase.Top = 13 * SizeFactor
        btnStartWithLastCase.Width = 67 * SizeFactor
        btnStartWithLastCase.Height = 13 * SizeFactor
        btnStartWithLastCase.Font = New Font("Arial", CInt(8 * SizeFactor), FontStyle.Regular)
        btnShowMenuYes.Left = -1 * SizeFactor
        btnShowMenuYes.Top = 13 * SizeFactor
        btnShowMenuYes.Width = 67 * SizeFactor
        btnShowMenuYes.Height = 13 * SizeFactor
        btnShowMenuYes.Font = New Font("Arial", CInt(8 * SizeFactor), FontStyle.Regular)
        btnShowMenuNo.Left = 68 * SizeFactor
        btnShowMenuNo.Top = 13 * SizeFactor
        btnShowMenuNo.Width = 67 * SizeFactor
        btnShowMenuNo.Height = 13 * SizeFactor
        btnShowMenuNo.Font = New Font("Arial", CInt(8 * SizeFactor), FontStyle.Regular)
        btnDefaultDisplayValues.Left = -1 * SizeFactor
        btnDefaultDisplayValues.Top = 13 * SizeFactor
        btnDefaultDisplayValues.Width = 67 * SizeFactor
        btnDefaultDisplayValues.Height = 13 * SizeFactor
        btnDefaultDisplayValues.Font = New Font("Arial", CInt(8 * SizeFactor), FontStyle.Regular)
        btnDefaultDisplayChart.Left = 68 * SizeFactor
        btnDefaultDisplayChart.Top = 13 * SizeFactor
        btnDefaultDisplayChart.Width = 67 * SizeFactor
        btnDefaultDisplayChart.Height = 13 * SizeFactor
        btnDefaultDisplayChart.Font = New Font("Arial", CInt(8 * SizeFactor), FontStyle.Regular)
        btnSizeSmall.Left = -1 * SizeFactor
        btnSizeSmall.Top = 13 * SizeFactor
        btnSizeSmall.Width = 67 * SizeFactor
        btnSizeSmall.Height = 13 * SizeFactor
        btnSizeSmall.Font = New Font("Arial", CInt(8 * SizeFactor), FontStyle.Regular)
        btnSizeLarge.Left = 68 * SizeFactor
        btnSizeLarge.Top = 13 * SizeFactor
        btnSizeLarge.Width = 67 * SizeFactor
        btnSizeLarge.Height = 13 * SizeFactor
        btnSizeLarge.Font = New Font("Arial", CInt(8 * SizeFactor), FontStyle.Regular)
        ' The input mode buttons repeat the three-way geometry of the year buttons.
        btnQuickMode.Left = -1 * SizeFactor
        btnQuickMode.Top = 14 * SizeFactor
        btnQuickMode.Width = 50 * SizeFactor
        btnQuickMode.Height = 13 * SizeFactor
        btnQuickMode.Font = New Font("Arial", CInt(8 * SizeFactor), FontStyle.Regular)
        btnFullMode.Left = 49 * SizeFactor
        btnFullMode.Top = 14 * SizeFactor
        btnFullMode.Width = 50 * SizeFactor
        btnFullMode.Height = 13 * SizeFactor
        btnFullMode.Font = New Font("Arial", CInt(8 * SizeFactor), FontStyle.Regular)
        btnFlexMode.Left = 99 * SizeFactor
        btnFlexMode.Top = 14 * SizeFactor
        btnFlexMode.Width = 50 * SizeFactor
        btnFlexMode.Height = 13 * SizeFactor
        btnFlexMode.Font = New Font("Arial", CInt(8 * SizeFactor), FontStyle.Regular)
        ' The startup location buttons also use the three-way layout: 50 wide at -1, 49 and 99.
        btnStartupLocationLastRun.Left = -1 * SizeFactor
        btnStartupLocationLastRun.Top = 14 * SizeFactor
        btnStartupLocationLastRun.Width = 50 * SizeFactor
        btnStartupLocationLastRun.Height = 13 * SizeFactor
        btnStartupLocationLastRun.Font = New Font("Arial", CInt(8 * SizeFactor), FontStyle.Regular)
        btnStartupLocationNone.Left = 49 * SizeFactor
        btnStartupLocationNone.Top = 14 * SizeFactor
        btnStartupLocationNone.Width = 50 * SizeFactor
        btnStartupLocationNone.Height = 13 * SizeFactor
        btnStartupLocationNone.Font = New Font("Arial", CInt(8 * SizeFactor), FontStyle.Regular)
        btnStartupLocationDM.Left = 99 * SizeFactor
        btnStartupLocationDM.Top = 14 * SizeFactor
        btnStartupLocationDM.Width = 50 * SizeFactor
        btnStartupLocationDM.Height = 13 * SizeFactor
        btnStartupLocationDM.Font = New Font("Arial", CInt(8 * SizeFactor), FontStyle.Regular)
        btnTooltipOptionYes.Left = -1 * SizeFactor
        btnTooltipOptionYes.Top = 13 * SizeFactor
        btnTooltipOptionYes.Width = 67 * SizeFactor
        btnTooltipOptionYes.Height = 13 * SizeFactor
        btnTooltipOptionYes.Font = New Font("Arial", CInt(8 * SizeFactor), FontStyle.Regular)
        btnTooltipOptionNo.Left = 68 * SizeFactor
        btnTooltipOptionNo.Top = 13 * SizeFactor
        btnTooltipOptionNo.Width = 67 * SizeFactor
        btnTooltipOptionNo.Height = 13 * SizeFactor
        btnTooltipOptionNo.Font = New Font("Arial", CInt(8 * SizeFactor), FontStyle.Regular)
        btnStayOnTopYes.Left = -1 * SizeFactor
        btnStayOnTopYes.Top = 13 * SizeFactor
        btnStayOnTopYes.Width = 67 * SizeFactor
        btnStayOnTopYes.Height = 13 * SizeFactor
        btnStayOnTopYes.Font = New Font("Arial", CInt(8 * SizeFactor), FontStyle.Regular)
        btnStayOnTopNo.Left = 68 * SizeFactor
        btnStayOnTopNo.Top = 13 * SizeFactor
        btnStayOnTopNo.Width = 67 * SizeFactor
        btnStayOnTopNo.Height = 13 * SizeFactor
        btnStayOnTopNo.Font = New Font("Arial", CInt(8 * SizeFactor), FontStyle.Regular)
        btnAutoUpdateYes.Left = -1 * SizeFactor
        btnAutoUpdateYes.Top = 13 * SizeFactor
        btnAutoUpdateYes.Width = 67 * SizeFactor
        btnAutoUpdateYes.Height = 13 * SizeFactor
        btnAutoUpdateYes.Font = New Font("Arial", CInt(8 * SizeFactor), FontStyle.Regular)
        btnAutoUpdateNo.Left = 68 * SizeFactor
        btnAutoUpdateNo.Top = 13 * SizeFactor
        btnAutoUpdateNo.Width = 67 * SizeFactor
        btnAutoUpdateNo.Height = 13 * SizeFactor
        btnAutoUpdateNo.Font = New Font("Arial", CInt(8 * SizeFactor), FontStyle.Regular)
        ' The divider sits at x 152, in the gap between the left column's right edge (144) and the
        ' right column's start (166). It runs 148 units down from y 26.
        lineInSettings.Left = 152 * SizeFactor
        lineInSettings.Top = 26 * SizeFactor
        lineInSettings.Width = 3 * SizeFactor
        lineInSettings.Height = 148 * SizeFactor
        ' Left 120 plus half of the 70 width puts the OK button's centre at 155, which is half of
        ' the panel's 310 design width.
        btnSettingsOK.Left = 120 * SizeFactor
        btnSettingsOK.Top = 181 * SizeFactor
        btnSettingsOK.Width = 70 * SizeFactor
        btnSettingsOK.Height = 21 * SizeFactor
        btnSettingsOK.Font = New Font("Arial", CInt(10 * SizeFactor), FontStyle.Bold)
        ' SizeChange is cleared each time the panel opens.
        SizeChange = False

        ' The commercial check runs before the IsFree test below, so that test sees whatever state
        ' the check leaves behind.
        If CommercialChecked = False Then CommercialCheck()  'this prompt for commercial code when entering the settings page, but only prompts once while the app is being run
        ' This method only ever sets InSettings to True; it never resets it.
        InSettings = True

        ' In free mode, Settings entries 1 to 3 and 5 to 11 are forced to 0 on every opening,
        ' while entry 4 and entry 0 keep their values. The free-mode changes are applied before
        ' SetSettings runs so it works from the zeroed values.
        If IsFree = True Then  'Update the Settings menu accordingly

            lblPremiumCode.Visible = True
            lblActivationCodeValue.Visible = False
            Settings(1) = 0
            Settings(2) = 0
            Settings(3) = 0
            For k As Integer = 5 To 11
                Settings(k) = 0
            Next
            ' The quick-mode handler is invoked directly only after initialization, with Nothing
            ' for both sender and event arguments. Any change to that handler must therefore
            ' tolerate null arguments.
            If IsInitialized = True Then
                btnQuickMode_click(Nothing, Nothing)
            End If

        Else  'if paid

            ' The paid branch hides the code prompt and shows a scaled "Premium" label near the
            ' top right. With SizeFactor 2 that label sits at (520, 4).
            lblPremiumCode.Visible = False
            lblActivationCodeValue.Text = "Premium"
            lblActivationCodeValue.Font = New Font("Arial", CInt(8 * SizeFactor), FontStyle.Regular)
            lblActivationCodeValue.Visible = True
            lblActivationCodeValue.Location = New Point(260 * SizeFactor, 2 * SizeFactor)

        End If

        ' SetSettings runs after all layout and after the free-mode zeroing. Focus then moves to
        ' the panel itself rather than to any option button.
        SetSettings()
        pnlSettings.Focus()

    End Sub

    ''' <summary>
    ''' SwitchOnCharts runs before the chart type is recorded and drawn. The same index, 0 for pie,
    ''' is stored in CurrentChartType and passed to ChartDisplay, so the two stay in agreement.
    ''' </summary>
    Private Sub PieChartToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles PieChartToolStripMenuItem.Click

        SwitchOnCharts()
        CurrentChartType = 0
        ChartDisplay(0)
    End Sub

    ''' <summary>
    ''' Mirrors the pie handler with index 1; CurrentChartType and the ChartDisplay argument must be
    ''' changed together to stay consistent.
    ''' </summary>
    Private Sub DoughnutChartToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles DoughnutChartToolStripMenuItem.Click
        SwitchOnCharts()
        CurrentChartType = 1
        ChartDisplay(1)

    End Sub

End Class
