' Sizes the TaxMode window against the primary screen and runs a three-level button menu: an
' options panel that opens file, report and tax-form sub-panels. Each panel and button is laid out
' when its panel is opened, by multiplying fixed design coordinates by SizeFactor, so FormSize
' must have set SizeFactor before any of these panels is opened. The sub-panel buttons hand work
' to other routines of the form. Loading, saving and three of the tax-form buttons check IsFree
' first and show the upgrade prompt instead.
Imports System.Windows.Forms.DataVisualization.Charting
Imports System.Windows.Forms
Imports System.Web
Imports System.Data.OleDb
Imports System.Drawing.Printing
Imports CButtonLib
Imports System.Management
Imports System.IO.TextWriter
Imports System.IO.StreamWriter
Imports System.Object


Partial Public Class TaxMode
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Works from a design size of 322 by 549 and a box of 90% of the screen. For example, on a
    ''' 1920x1080 screen with Settings(5) = 3: i5 = 1728 and i6 = 972. SizeFactor = CInt(177.05) /
    ''' 100 = 1.77. The width is CInt(569.94) = 570 and the height is CInt(971.73) = 972, plus 25
    ''' for each unit of Settings(4).
    ''' </summary>
    Sub FormSize()
        Dim ws As Integer = Screen.PrimaryScreen.Bounds.Width
        Dim hs As Integer = Screen.PrimaryScreen.Bounds.Height

        i5 = ws * 0.9
        i6 = hs * 0.9

        ' A Settings(5) value of 0 or 10 keeps the design size. Any other value scales the form so
        ' that its design height fills 90% of the screen height.
        If Settings(5) = 0 Or Settings(5) = 10 Then
            SizeFactor = 1
        Else
            ' The percentage is rounded to a whole number before it is divided by 100, so the
            ' factor carries at most two decimal places.
            SizeFactor = CInt(100 * i6 / 549)
            SizeFactor = SizeFactor / 100
        End If

        i3 = CInt(322 * SizeFactor)
        i4 = CInt(549 * SizeFactor)
        i4 = i4 + (25 * Settings(4))

        ' Settings(7) and Settings(8) are a stored position. When they add up to 0, the form goes
        ' to the bottom-right of the 90% box instead. In the example above that is (1728 - 570,
        ' 972 - 972) = (1158, 0).
        If Settings(7) + Settings(8) = 0 Then
            i1 = i5 - i3
            i2 = i6 - i4
        Else
            i1 = Settings(7)
            i2 = Settings(8)
        End If

        ' Location is applied only on the first call, so later calls resize the form but keep the
        ' position the user moved it to. The edge checks below still run on every call.
        If Not IsInitialized Then Location = New Point(i1, i2)
        Size = New Size(i3, i4)

        ' If the resized form would run past the screen's right or bottom edge, it is re-placed at
        ' half of PositiveOnly's result for the leftover space on that axis.
        If Me.Left + i3 > ws Then Left = CInt(PositiveOnly(ws - i3) / 2)
        If Me.Top + i4 > hs Then Top = CInt(PositiveOnly(hs - i4) / 2)

        ' These 25-pixel minimums run after the centring, so they override it. A form larger than
        ' the screen therefore starts at 25 and still overflows.
        If Me.Left < 25 Then Left = 25
        If Me.Top < 25 Then Top = 25

        IsInitialized = True
    End Sub

    Private Sub TextBox1_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles TextBox1.TextChanged

    End Sub


    ''' <summary>
    ''' Opens the options panel in a 303x188 frame at (8, 332), scaled. Nine buttons sit in a
    ''' three-by-three grid at x 19, 121 and 218 and y 43, 88 and 133, each 75x28. With SizeFactor
    ''' 1.77, Top is 332 * 1.77 = 587.64, which becomes 588 when converted to the Integer property.
    ''' </summary>
    Private Sub btnOptions_Click(sender As Object, e As EventArgs) Handles btnOptions.Click
        pnlOptions.Visible = True
        pnlOptions.Left = 8 * SizeFactor
        pnlOptions.Top = 332 * SizeFactor
        pnlOptions.Height = 188 * SizeFactor
        pnlOptions.Width = 303 * SizeFactor
        pnlOptionsBackground.Top = 0
        ' The background panel is anchored at 0,0 inside its parent and covers the full width, one
        ' pixel taller than the panel.
        pnlOptionsBackground.Height = pnlOptions.Height + 1
        pnlOptionsBackground.Left = 0
        pnlOptionsBackground.Width = pnlOptions.Width
        btnFileOptions.Left = 19 * SizeFactor
        btnFileOptions.Top = 43 * SizeFactor
        btnFileOptions.Width = 75 * SizeFactor
        btnFileOptions.Height = 28 * SizeFactor
        ' The font size is rounded to a whole point size. It is 10 at SizeFactor 1 and
        ' CInt(17.2575) = 17 at SizeFactor 1.77.
        btnFileOptions.Font = New Drawing.Font("Arial", CInt(9.75 * SizeFactor), FontStyle.Regular)
        btnReports.Left = 121 * SizeFactor
        btnReports.Top = 43 * SizeFactor
        btnReports.Width = 75 * SizeFactor
        btnReports.Height = 28 * SizeFactor
        btnReports.Font = New Drawing.Font("Arial", CInt(9.75 * SizeFactor), FontStyle.Regular)
        btnTaxForms.Left = 218 * SizeFactor
        btnTaxForms.Top = 43 * SizeFactor
        btnTaxForms.Width = 75 * SizeFactor
        btnTaxForms.Height = 28 * SizeFactor
        btnTaxForms.Font = New Drawing.Font("Arial", CInt(9.75 * SizeFactor), FontStyle.Regular)
        btnCompare.Left = 19 * SizeFactor
        btnCompare.Top = 88 * SizeFactor
        btnCompare.Width = 75 * SizeFactor
        btnCompare.Height = 28 * SizeFactor
        btnCompare.Font = New Drawing.Font("Arial", CInt(9.75 * SizeFactor), FontStyle.Regular)
        btnPrint.Left = 121 * SizeFactor
        btnPrint.Top = 88 * SizeFactor
        btnPrint.Width = 75 * SizeFactor
        btnPrint.Height = 28 * SizeFactor
        btnPrint.Font = New Drawing.Font("Arial", CInt(9.75 * SizeFactor), FontStyle.Regular)
        btnHelp.Left = 218 * SizeFactor
        btnHelp.Top = 88 * SizeFactor
        btnHelp.Width = 75 * SizeFactor
        btnHelp.Height = 28 * SizeFactor
        btnHelp.Font = New Drawing.Font("Arial", CInt(9.75 * SizeFactor), FontStyle.Regular)
        btnInput.Left = 19 * SizeFactor
        btnInput.Top = 133 * SizeFactor
        btnInput.Width = 75 * SizeFactor
        btnInput.Height = 28 * SizeFactor
        btnInput.Font = New Drawing.Font("Arial", CInt(9.75 * SizeFactor), FontStyle.Regular)
        btnSettings2.Left = 121 * SizeFactor
        btnSettings2.Top = 133 * SizeFactor
        btnSettings2.Width = 75 * SizeFactor
        btnSettings2.Height = 28 * SizeFactor
        btnSettings2.Font = New Drawing.Font("Arial", CInt(9.75 * SizeFactor), FontStyle.Regular)
        btnExit.Left = 218 * SizeFactor
        btnExit.Top = 133 * SizeFactor
        btnExit.Width = 75 * SizeFactor
        btnExit.Height = 28 * SizeFactor
        btnExit.Font = New Drawing.Font("Arial", CInt(9.75 * SizeFactor), FontStyle.Regular)
    End Sub


    ''' <summary>
    ''' Replaces the options panel with the file panel in the same scaled frame. Five 150x25 buttons
    ''' are stacked at x 80, 29 units apart (tops 32, 61, 90, 119 and 148).
    ''' </summary>
    Private Sub btnFileOptions_Click(sender As Object, e As EventArgs) Handles btnFileOptions.Click
        pnlOptions.Visible = False
        pnlFileOptions.Visible = True
        pnlFileOptions.Left = 8 * SizeFactor
        pnlFileOptions.Top = 332 * SizeFactor
        pnlFileOptions.Height = 188 * SizeFactor
        pnlFileOptions.Width = 303 * SizeFactor
        pnlFileOptionsBackground.Top = 0
        pnlFileOptionsBackground.Height = pnlFileOptions.Height + 1
        pnlFileOptionsBackground.Left = 0
        pnlFileOptionsBackground.Width = pnlFileOptions.Width
        btnNewPlan.Left = 80 * SizeFactor
        btnNewPlan.Top = 32 * SizeFactor
        btnNewPlan.Width = 150 * SizeFactor
        btnNewPlan.Height = 25 * SizeFactor
        ' The two fonts are assigned crosswise between btnNewPlan and btnLoadPlan, but by the end
        ' of this method every button has the same font.
        btnLoadPlan.Font = New Drawing.Font("Arial", CInt(9.75 * SizeFactor), FontStyle.Regular)
        btnLoadPlan.Left = 80 * SizeFactor
        btnLoadPlan.Top = 61 * SizeFactor
        btnLoadPlan.Width = 150 * SizeFactor
        btnLoadPlan.Height = 25 * SizeFactor
        btnNewPlan.Font = New Drawing.Font("Arial", CInt(9.75 * SizeFactor), FontStyle.Regular)
        btnSavePlan.Left = 80 * SizeFactor
        btnSavePlan.Top = 90 * SizeFactor
        btnSavePlan.Width = 150 * SizeFactor
        btnSavePlan.Height = 25 * SizeFactor
        btnSavePlan.Font = New Drawing.Font("Arial", CInt(9.75 * SizeFactor), FontStyle.Regular)
        btnDeletePlan.Left = 80 * SizeFactor
        btnDeletePlan.Top = 119 * SizeFactor
        btnDeletePlan.Width = 150 * SizeFactor
        btnDeletePlan.Height = 25 * SizeFactor
        btnDeletePlan.Font = New Drawing.Font("Arial", CInt(9.75 * SizeFactor), FontStyle.Regular)
        btnBackFromFile.Left = 80 * SizeFactor
        btnBackFromFile.Top = 148 * SizeFactor
        btnBackFromFile.Width = 150 * SizeFactor
        btnBackFromFile.Height = 25 * SizeFactor
        btnBackFromFile.Font = New Drawing.Font("Arial", CInt(9.75 * SizeFactor), FontStyle.Regular)
    End Sub

    ''' <summary>
    ''' The file panel is hidden before NewPlan runs, so whatever NewPlan shows is not covered by
    ''' it.
    ''' </summary>
    Private Sub btnNewPlan_Click(sender As Object, e As EventArgs) Handles btnNewPlan.Click
        pnlFileOptions.Visible = False
        NewPlan()
    End Sub

    ''' <summary>
    ''' When IsFree is True, the upgrade prompt appears and the file panel stays open. Otherwise the
    ''' panel closes and LoadPlan runs.
    ''' </summary>
    Private Sub btnLoadPlan_Click(sender As Object, e As EventArgs) Handles btnLoadPlan.Click
        If IsFree = True Then
            showUpgrade()
            Exit Sub
        End If
        pnlFileOptions.Visible = False
        LoadPlan()
    End Sub

    ''' <summary>
    ''' Same IsFree gate as loading: a free user sees the upgrade prompt and the panel stays open.
    ''' </summary>
    Private Sub btnSavePlan_Click(sender As Object, e As EventArgs) Handles btnSavePlan.Click
        If IsFree = True Then
            showUpgrade()
            Exit Sub
        End If
        pnlFileOptions.Visible = False
        SavePlan()
    End Sub

    ''' <summary>
    ''' Closes the file panel without reopening the options panel, so no menu panel is left showing.
    ''' Compare btnBackFromReports_Click.
    ''' </summary>
    Private Sub btnBackFromFile_Click(sender As Object, e As EventArgs) Handles btnBackFromFile.Click
        pnlFileOptions.Visible = False
    End Sub

    ''' <summary>
    ''' Replaces the options panel with the report panel in the same scaled frame. Eight 125x30
    ''' buttons sit in two columns at x 17 and 160, with tops 36, 71, 106 and 141 (35 units apart).
    ''' The panel stays open after a report is chosen.
    ''' </summary>
    Private Sub btnReports_Click(sender As Object, e As EventArgs) Handles btnReports.Click
        pnlOptions.Visible = False
        pnlReportOptions.Visible = True
        pnlReportOptions.Left = 8 * SizeFactor
        pnlReportOptions.Top = 332 * SizeFactor
        pnlReportOptions.Height = 188 * SizeFactor
        pnlReportOptions.Width = 303 * SizeFactor
        pnlReportOptionsBackground.Top = 0
        pnlReportOptionsBackground.Height = pnlReportOptions.Height + 1
        pnlReportOptionsBackground.Left = 0
        pnlReportOptionsBackground.Width = pnlReportOptions.Width
        btnMainReport.Left = 17 * SizeFactor
        btnMainReport.Top = 36 * SizeFactor
        btnMainReport.Width = 125 * SizeFactor
        btnMainReport.Height = 30 * SizeFactor
        btnMainReport.Font = New Drawing.Font("Arial", CInt(9.75 * SizeFactor), FontStyle.Regular)
        btnFullReport.Left = 17 * SizeFactor
        btnFullReport.Top = 71 * SizeFactor
        btnFullReport.Width = 125 * SizeFactor
        btnFullReport.Height = 30 * SizeFactor
        btnFullReport.Font = New Drawing.Font("Arial", CInt(9.75 * SizeFactor), FontStyle.Regular)
        btnEstimatedTaxReport.Left = 17 * SizeFactor
        btnEstimatedTaxReport.Top = 106 * SizeFactor
        btnEstimatedTaxReport.Width = 125 * SizeFactor
        btnEstimatedTaxReport.Height = 30 * SizeFactor
        btnEstimatedTaxReport.Font = New Drawing.Font("Arial", CInt(9.75 * SizeFactor), FontStyle.Regular)
        btnInputDataList.Left = 17 * SizeFactor
        btnInputDataList.Top = 141 * SizeFactor
        btnInputDataList.Width = 125 * SizeFactor
        btnInputDataList.Height = 30 * SizeFactor
        btnInputDataList.Font = New Drawing.Font("Arial", CInt(9.75 * SizeFactor), FontStyle.Regular)
        btnPieChart.Left = 160 * SizeFactor
        btnPieChart.Top = 36 * SizeFactor
        btnPieChart.Width = 125 * SizeFactor
        btnPieChart.Height = 30 * SizeFactor
        btnPieChart.Font = New Drawing.Font("Arial", CInt(9.75 * SizeFactor), FontStyle.Regular)
        btnDoughnutChart.Left = 160 * SizeFactor
        btnDoughnutChart.Top = 71 * SizeFactor
        btnDoughnutChart.Width = 125 * SizeFactor
        btnDoughnutChart.Height = 30 * SizeFactor
        btnDoughnutChart.Font = New Drawing.Font("Arial", CInt(9.75 * SizeFactor), FontStyle.Regular)
        btnPyramidChart.Left = 160 * SizeFactor
        btnPyramidChart.Top = 106 * SizeFactor
        btnPyramidChart.Width = 125 * SizeFactor
        btnPyramidChart.Height = 30 * SizeFactor
        btnPyramidChart.Font = New Drawing.Font("Arial", CInt(9.75 * SizeFactor), FontStyle.Regular)
        btnBackFromReports.Left = 160 * SizeFactor
        btnBackFromReports.Top = 141 * SizeFactor
        btnBackFromReports.Width = 125 * SizeFactor
        btnBackFromReports.Height = 30 * SizeFactor
        btnBackFromReports.Font = New Drawing.Font("Arial", CInt(9.75 * SizeFactor), FontStyle.Regular)
    End Sub

    ''' <summary>
    ''' Each text report calls SwitchOffCharts before drawing its display. The chart buttons skip
    ''' that call.
    ''' </summary>
    Private Sub btnMainReport_Click(sender As Object, e As EventArgs) Handles btnMainReport.Click
        SwitchOffCharts()
        ReportDisplay()
    End Sub

    Private Sub btnFullReport_Click(sender As Object, e As EventArgs) Handles btnFullReport.Click
        SwitchOffCharts()
        SupportDisplay()
    End Sub

    Private Sub btnEstimatedTaxReport_Click(sender As Object, e As EventArgs) Handles btnEstimatedTaxReport.Click
        SwitchOffCharts()
        EstimatedTaxDisplay()
    End Sub

    ''' <summary>
    ''' Also wired to the InputDataToolStripMenuItem, so the menu item and the button run the same
    ''' two steps.
    ''' </summary>
    Private Sub btnInputDataList_Click(Sender As Object, e As EventArgs) Handles btnInputDataList.Click, InputDataToolStripMenuItem.Click
        SwitchOffCharts()
        InputDataList()
    End Sub

    Private Sub btnPieChart_Click(sender As Object, e As EventArgs) Handles btnPieChart.Click
        ' The index is stored in CurrentChartType and then passed to ChartDisplay: 0 for pie, 1
        ' for doughnut, 2 for pyramid. Keep the stored value and the argument the same when adding
        ' a chart type.
        CurrentChartType = 0
        ChartDisplay(0)
    End Sub

    Private Sub btnDoughnutChart_Click(sender As Object, e As EventArgs) Handles btnDoughnutChart.Click
        CurrentChartType = 1
        ChartDisplay(1)
    End Sub

    Private Sub btnPyramidChart_Click(sender As Object, e As EventArgs) Handles btnPyramidChart.Click
        CurrentChartType = 2
        ChartDisplay(2)
    End Sub

    ''' <summary>
    ''' Reopens the options panel as it was last laid out. Unlike btnOptions_Click, this does not
    ''' rescale it.
    ''' </summary>
    Private Sub btnBackFromReports_Click(sender As Object, e As EventArgs) Handles btnBackFromReports.Click
        pnlReportOptions.Visible = False
        pnlOptions.Visible = True
    End Sub


    ''' <summary>
    ''' Replaces the options panel with the tax-form panel. Ten 125x25 buttons sit in two columns at
    ''' x 17 and 160, with tops 36, 63, 90, 117 and 144 (27 units apart).
    ''' </summary>
    Private Sub btnTaxForms_Click(sender As Object, e As EventArgs) Handles btnTaxForms.Click
        pnlOptions.Visible = False
        pnlTaxFormOptions.Visible = True
        pnlTaxFormOptions.Left = 8 * SizeFactor
        pnlTaxFormOptions.Top = 332 * SizeFactor
        pnlTaxFormOptions.Height = 188 * SizeFactor
        pnlTaxFormOptions.Width = 303 * SizeFactor
        pnlTaxFormOptionsBackground.Top = 0
        pnlTaxFormOptionsBackground.Height = pnlTaxFormOptions.Height + 1
        pnlTaxFormOptionsBackground.Left = 0
        pnlTaxFormOptionsBackground.Width = pnlTaxFormOptions.Width
        btnForm1040.Left = 17 * SizeFactor
        btnForm1040.Top = 36 * SizeFactor
        btnForm1040.Width = 125 * SizeFactor
        btnForm1040.Height = 25 * SizeFactor
        btnForm1040.Font = New Drawing.Font("Arial", CInt(9.75 * SizeFactor), FontStyle.Regular)
        btnForm1040A.Left = 17 * SizeFactor
        btnForm1040A.Top = 63 * SizeFactor
        btnForm1040A.Width = 125 * SizeFactor
        btnForm1040A.Height = 25 * SizeFactor
        btnForm1040A.Font = New Drawing.Font("Arial", CInt(9.75 * SizeFactor), FontStyle.Regular)
        btnForm1040D.Left = 17 * SizeFactor
        btnForm1040D.Top = 90 * SizeFactor
        btnForm1040D.Width = 125 * SizeFactor
        btnForm1040D.Height = 25 * SizeFactor
        btnForm1040D.Font = New Drawing.Font("Arial", CInt(9.75 * SizeFactor), FontStyle.Regular)
        btnForm1040ES.Left = 17 * SizeFactor
        btnForm1040ES.Top = 117 * SizeFactor
        btnForm1040ES.Width = 125 * SizeFactor
        btnForm1040ES.Height = 25 * SizeFactor
        btnForm1040ES.Font = New Drawing.Font("Arial", CInt(9.75 * SizeFactor), FontStyle.Regular)
        btnForm1040SE.Left = 17 * SizeFactor
        btnForm1040SE.Top = 144 * SizeFactor
        btnForm1040SE.Width = 125 * SizeFactor
        btnForm1040SE.Height = 25 * SizeFactor
        btnForm1040SE.Font = New Drawing.Font("Arial", CInt(9.75 * SizeFactor), FontStyle.Regular)
        btnForm1040EIC.Left = 160 * SizeFactor
        btnForm1040EIC.Top = 36 * SizeFactor
        btnForm1040EIC.Width = 125 * SizeFactor
        btnForm1040EIC.Height = 25 * SizeFactor
        btnForm1040EIC.Font = New Drawing.Font("Arial", CInt(9.75 * SizeFactor), FontStyle.Regular)
        btnForm4952.Left = 160 * SizeFactor
        btnForm4952.Top = 63 * SizeFactor
        btnForm4952.Width = 125 * SizeFactor
        btnForm4952.Height = 25 * SizeFactor
        btnForm4952.Font = New Drawing.Font("Arial", CInt(9.75 * SizeFactor), FontStyle.Regular)
        btnForm8960.Left = 160 * SizeFactor
        btnForm8960.Top = 90 * SizeFactor
        btnForm8960.Width = 125 * SizeFactor
        btnForm8960.Height = 25 * SizeFactor
        btnForm8960.Font = New Drawing.Font("Arial", CInt(9.75 * SizeFactor), FontStyle.Regular)
        btnForm6251.Left = 160 * SizeFactor
        btnForm6251.Top = 117 * SizeFactor
        btnForm6251.Width = 125 * SizeFactor
        btnForm6251.Height = 25 * SizeFactor
        btnForm6251.Font = New Drawing.Font("Arial", CInt(9.75 * SizeFactor), FontStyle.Regular)
        btnBackFromTaxForms.Left = 160 * SizeFactor
        btnBackFromTaxForms.Top = 144 * SizeFactor
        btnBackFromTaxForms.Width = 125 * SizeFactor
        btnBackFromTaxForms.Height = 25 * SizeFactor
        btnBackFromTaxForms.Font = New Drawing.Font("Arial", CInt(9.75 * SizeFactor), FontStyle.Regular)
    End Sub

    ''' <summary>
    ''' The only tax-form button here that is not checked against IsFree. It calls the menu handler
    ''' directly, so that handler receives Nothing for both sender and e.
    ''' </summary>
    Private Sub btnForm1040_Click(sender As Object, e As EventArgs) Handles btnForm1040.Click
        ToolStripForm1040_Click(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' When IsFree is True, this shows the upgrade prompt and stops. Otherwise it runs the matching
    ''' ToolStrip handler with Nothing arguments, the same pattern as the two buttons below.
    ''' </summary>
    Private Sub btnForm8960_Click(sender As Object, e As EventArgs) Handles btnForm8960.Click
        If IsFree = True Then
            showUpgrade()
            Exit Sub
        End If
        ToolStripForm8960_Click(Nothing, Nothing)
    End Sub

    Private Sub btnForm1040A_Click(sender As Object, e As EventArgs) Handles btnForm1040A.Click
        If IsFree = True Then
            showUpgrade()
            Exit Sub
        End If
        ToolStripForm1040A_Click(Nothing, Nothing)
    End Sub

    Private Sub btnForm1040D_Click(sender As Object, e As EventArgs) Handles btnForm1040D.Click
        If IsFree = True Then
            showUpgrade()
            Exit Sub
        End If
        ToolStripForm1040D_Click(Nothing, Nothing)
    End Sub

End Class
