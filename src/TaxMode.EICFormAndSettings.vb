' Builds the plain-text report for the EIC form and combines several form reports into one, then
' applies the saved Settings array to the options screen. Report text builds up in the shared
' string t. The AddToReportOnly flag tells each form handler whether to start a fresh report or
' append to a combined one. Each option is a group of toggle buttons: the Tag "on"/"off" marks the
' selected button, and the blend and fore colours show it. Each handler writes its choice back
' into Settings and sets SettingsChanged only once IsInitialized is true. SetSettings replays
' these click handlers at startup, forcing a Tag to "off" first where the handler needs that.
Option Explicit On

Imports System.Windows.Forms.DataVisualization.Charting
Imports CButtonLib
Imports System.Management
Imports Microsoft.Win32
Imports System.IO.Compression
Imports System.Diagnostics.Debug


Partial Public Class TaxMode
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Renders the EIC worksheet header into t and, when run on its own, shows it in TxtSupport.
    ''' Under ToolStripFormAll it only appends to t and leaves the display to that caller.
    ''' </summary>
    Private Sub ToolStripFormEIC_Click(sender As Object, e As EventArgs) Handles ToolStripFormEIC.Click
        Dim nl As String = vbCrLf
        Dim FY As Integer = 0

        SwitchOffCharts()
        SetUpReportScreen()

        FormDisplayed = "1040EIC"

        ' Run on its own, the handler clears the buffer. In a combined report it keeps what the
        ' earlier forms wrote and adds a divider with blank lines before this form.
        If AddToReportOnly = False Then
            t = ""
        Else
            t = t & nl & nl
            t = t & Divider
            t = t & nl & nl
        End If

        t = t & nl
        t = t & "EARNED INCOME CREDIT (EIC)" & nl
        t = t & "--------------------------" & nl
        t = t & "1040 worksheet for lines 64a & b" & nl

        ' The form year printed in the header is the tax year. For example, TaxYear 2024 prints
        ' 2024.
        FY = FormYear
        ' For tax years before 2022, the header shows FormYear instead. Str puts a leading space
        ' before positive numbers, so " 2024" is printed after the indent.
        If TaxYear = 2022 Then FY = 2022
        If TaxYear >= 2023 Then FY = TaxYear
        t = t & "       " & Str(FY) & "  " & nl
        t = t & nl

        ' Trim strips the leading space that Str adds, so "Tax Year 2024" has a single space.
        t = t & "Tax Year " & Trim(Str(TaxYear)) & nl
        t = t & nl


        ' Both branches append the same line, so the output does not depend on LineEIC(26) or the
        ' flag.
        If AddToReportOnly = True And LineEIC(26) = 0 Then
            t = t & "EIC form not available" & nl
        Else
            t = t & "EIC form not available" & nl
        End If
        ' In combined mode the text stays in t, and ToolStripFormAll shows it once every form has
        ' appended.
        If AddToReportOnly = False Then TxtSupport.Text = t

    End Sub

    ''' <summary>
    ''' Sets AddToReportOnly and clears t before calling each form handler, so they all append to
    ''' one buffer in the order called here. The combined text is shown once at the end. The flag is
    ''' then cleared so that a later single-form click starts a fresh report again.
    ''' </summary>
    Private Sub ToolStripFormAll_Click(sender As Object, e As EventArgs) Handles ToolStripFormAll.Click
        AddToReportOnly = True
        t = ""
        ToolStripForm1040_Click(Nothing, Nothing)
        ToolStripForm8960_Click(Nothing, Nothing)
        ToolStripForm1040A_Click(Nothing, Nothing)
        ToolStripForm1040D_Click(Nothing, Nothing)
        ToolStripForm1040SE_Click(Nothing, Nothing)
        ToolStripForm4952_Click(Nothing, Nothing)
        ToolStripForm4972_Click(Nothing, Nothing)
        ToolStripForm6251_Click(Nothing, Nothing)
        ToolStripFormEIC_Click(Nothing, Nothing)


        TxtSupport.Text = t
        AddToReportOnly = False

    End Sub

    ''' <summary>
    ''' Makes the five status labels visible and brings them in front of other controls, so they are
    ''' not hidden behind the report or chart areas.
    ''' </summary>
    Public Sub SHowDots()
        lblFilex.Visible = True
        lblInputMode.Visible = True
        lblContinuousComputations.Visible = True
        lblCompare.Visible = True
        lblPremiumVer.Visible = True
        lblFilex.BringToFront()
        lblInputMode.BringToFront()
        lblContinuousComputations.BringToFront()
        lblCompare.BringToFront()
        lblPremiumVer.BringToFront()

    End Sub

    Public Sub HideDots()
        lblFilex.Visible = False
        lblInputMode.Visible = False
        lblContinuousComputations.Visible = False
        lblCompare.Visible = False
        lblPremiumVer.Visible = False
    End Sub

    ''' <summary>
    ''' Clicking the report closes it. The status labels come back, the border style follows the
    ''' show-menu choice held in btnShowMenuYes.Tag, and the result window is redrawn.
    ''' </summary>
    Private Sub TxtSupport_click(sender As Object, e As EventArgs) Handles TxtSupport.Click
        TxtSupport.Visible = False
        ClickToContinue.Visible = False
        SHowDots()
        If btnShowMenuYes.Tag Is "on" Then
            Me.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedDialog
        Else
            Me.FormBorderStyle = Windows.Forms.FormBorderStyle.None
        End If
        ResultWindow()
    End Sub

    ''' <summary>
    ''' Maps saved Settings entries onto the option buttons. Index 1 is the start case, 3 the input
    ''' mode (2 Quick, 1 Full, 0 Flex), 4 the menu, 9 stay on top, 5 the size, 6 the startup
    ''' location, 10 tooltips, 11 the default display and 12 auto-update. Most choices go through
    ''' the matching click handler so colours and side effects match a real click.
    ''' </summary>
    Public Sub SetSettings()



        If Settings(1) = 0 Then 'start with last case or start new
            btnStartWithNewCase.Tag = "on"
            btnStartWithLastCase.Tag = "off"
            btnStartWithNewCase_click(Nothing, Nothing)
        Else
            btnStartWithNewCase.Tag = "off"
            btnStartWithLastCase.Tag = "on"
            btnStartWithLastCase_click(Nothing, Nothing)
        End If

        ' The mode handlers act only when their own Tag is "off", so the Tag is reset before the
        ' call. Before initialization, only Mode and Quick are set and the handler is skipped. A
        ' value other than 0, 1 or 2 leaves the mode as it was.
        If Settings(3) = 2 Then
            btnQuickMode.Tag = "off" 'Interview mode
            Mode = "Quick"
            Quick = True
            If IsInitialized = True Then btnQuickMode_click(Nothing, Nothing)

        ElseIf Settings(3) = 1 Then
            btnFullMode.Tag = "off" 'Form mode
            Mode = "Full"
            Quick = False
            If IsInitialized = True Then btnFullMode_click(Nothing, Nothing)

        ElseIf Settings(3) = 0 Then
            btnFlexMode.Tag = "off" 'Flex mode
            Mode = "Flex"
            Quick = False
            If IsInitialized = True Then btnFlexMode_click(Nothing, Nothing)

        End If

        ' With the menu shown, the fixed-dialog border is applied only after initialization. The
        ' hidden-menu branch removes the border in every case.
        If Settings(4) = 1 Then
            btnShowMenuYes_Click(Nothing, Nothing)
            btnShowMenuYes.Tag = "on"
            btnShowMenuNo.Tag = "off"
            If IsInitialized = True Then Me.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedDialog
        Else
            Me.FormBorderStyle = Windows.Forms.FormBorderStyle.None
            btnShowMenuNo_Click(Nothing, Nothing)
            btnShowMenuYes.Tag = "off"
            btnShowMenuNo.Tag = "on"
        End If

        If Settings(9) = 0 Then
            btnStayOnTopNo.Tag = "off"

            btnStayOnTopNo_click(Nothing, Nothing)
            Me.TopMost = False
        Else

            btnStayOnTopYes.Tag = "off"
            btnStayOnTopYes_click(Nothing, Nothing)
            Me.TopMost = True
        End If
        ' btnSizeSmall_click stores 10 in Settings(5), so both 0 and 10 mean the small size. Any
        ' other value selects large.
        If Settings(5) = 0 Or Settings(5) = 10 Then

            btnSizeSmall.Tag = "off"
            btnSizeSmall_click(Nothing, Nothing)

        Else
            btnSizeLarge.Tag = "off"
            btnSizeLarge_click(Nothing, Nothing)
        End If

        ' Choosing no startup location also zeroes the saved coordinates in Settings(7) and
        ' Settings(8). Any value other than 0 or 1 selects the DM location.
        If Settings(6) = 0 Then  'Start up location  Do not set location method
            btnStartupLocationNone.Tag = "on"
            btnStartupLocationNone_click(Nothing, Nothing)
            Settings(7) = 0
            Settings(8) = 0
        ElseIf Settings(6) = 1 Then
            btnStartupLocationLastRun.Tag = "on"
            btnStartupLocationLastRun_click(Nothing, Nothing)
        Else
            btnStartupLocationDM.Tag = "off"
            btnStartupLocationDM_click(Nothing, Nothing)
            btnStartupLocationNone.Tag = "off"
        End If


        ' A value of 0 means tooltips are on. ToolTip1.Active is set directly after the handler
        ' call.
        If Settings(10) = 0 Then
            btnTooltipOptionYes.Tag = "off"
            btnTooltipOptionYes_click(Nothing, Nothing)
            ToolTip1.Active = True
        Else
            btnTooltipOptionNo.Tag = "off"
            btnTooltipOptionNo_click(Nothing, Nothing)
            ToolTip1.Active = False
        End If

        ' A new case always starts on the data view, overriding a saved chart preference. A
        ' Settings(11) value other than 0 or 1 changes nothing when no new case is invoked.
        If Settings(11) = 0 Or NewCaseInvoked = True Then
            btnDefaultDisplayValues_Click(Nothing, Nothing)
            DefaultDisplay = "data"
            Chart1.Visible = False
        ElseIf Settings(11) = 1 Then
            btnDefaultDisplaychart_Click(Nothing, Nothing)
            DefaultDisplay = "chart"
        End If

        ' No handler is called for auto-update, so only the Tags and the automaticUpdates flag
        ' change here.
        If Settings(12) = 0 Then
            btnAutoUpdateYes.Tag = "on"
            btnAutoUpdateYes.Tag = "on"
            btnAutoUpdateNo.Tag = "off"
            automaticUpdates = True
        Else
            btnAutoUpdateYes.Tag = "off"
            btnAutoUpdateNo.Tag = "on"
            automaticUpdates = False
        End If
    End Sub



    ''' <summary>
    ''' Copies the ten user captions onto the main buttons. Index 0 goes to Button0, so
    ''' UserButtonCaption must hold entries 0 through 9.
    ''' </summary>
    Public Sub CustomizedButtonCaptions()
        Button1.Text = UserButtonCaption(1)
        Button2.Text = UserButtonCaption(2)
        Button3.Text = UserButtonCaption(3)
        Button4.Text = UserButtonCaption(4)
        Button5.Text = UserButtonCaption(5)
        Button6.Text = UserButtonCaption(6)
        Button7.Text = UserButtonCaption(7)
        Button8.Text = UserButtonCaption(8)
        Button9.Text = UserButtonCaption(9)
        Button0.Text = UserButtonCaption(0)
    End Sub
    ''' <summary>
    ''' Puts the same ten captions on the defaults buttons, using the same 0–9 index mapping as
    ''' CustomizedButtonCaptions.
    ''' </summary>
    Public Sub UserCaptionsCustomize()
        btnDefaults1.Text = UserButtonCaption(1)
        btnDefaults2.Text = UserButtonCaption(2)
        btnDefaults3.Text = UserButtonCaption(3)
        btnDefaults4.Text = UserButtonCaption(4)
        btnDefaults5.Text = UserButtonCaption(5)
        btnDefaults6.Text = UserButtonCaption(6)
        btnDefaults7.Text = UserButtonCaption(7)
        btnDefaults8.Text = UserButtonCaption(8)
        btnDefaults9.Text = UserButtonCaption(9)
        btnDefaults0.Text = UserButtonCaption(0)
    End Sub

    ''' <summary>
    ''' Selects the third tax year and stores it in Settings(2). After initialization it reloads the
    ''' year-dependent titles and tables, then recomputes the tax and redraws the results.
    ''' </summary>
    Private Sub btnYear3_click(sender As Object, e As EventArgs) Handles btnYear3.Click

        TaxYear = Year3
        Settings(2) = Year3
        btnYear1.Tag = "off"
        btnYear2.Tag = "off"
        btnYear3.Tag = "on"
        ' A new blend replaces only the colours. It reuses the button's current iPoint positions,
        ' so the gradient layout is unchanged.
        btnYear1.ColorFillBlend = New CButtonLib.cBlendItems(New Color() {Color.WhiteSmoke, Color.DarkGray},
        New Single() {btnYear1.ColorFillBlend.iPoint(0), btnYear1.ColorFillBlend.iPoint(1)})
        btnYear2.ColorFillBlend = New CButtonLib.cBlendItems(New Color() {Color.WhiteSmoke, Color.DarkGray},
        New Single() {btnYear2.ColorFillBlend.iPoint(0), btnYear2.ColorFillBlend.iPoint(1)})
        btnYear3.ColorFillBlend = New CButtonLib.cBlendItems(New Color() {Color.PaleTurquoise, Color.Blue},
        New Single() {btnYear3.ColorFillBlend.iPoint(0), btnYear3.ColorFillBlend.iPoint(1)})
        btnYear1.ForeColor = Color.Black
        btnYear2.ForeColor = Color.Black
        btnYear3.ForeColor = Color.White
        ' The tax tables, TCW table and lump-sum rates for TaxYear are loaded before ComputeTax
        ' and ResultWindow run, so the order of these calls matters. SettingsChanged is set last.
        If IsInitialized = True Then
            YearBasedInputTitles()
            ShowTaxYear()
            TaxTables(TaxYear)
            TCWTaxTable(TaxYear)
            LumpsumTaxRates(TaxYear)
            ComputeTax()
            ResultWindow()
            SettingsChanged = True
        End If

    End Sub

    ''' <summary>
    ''' Works the same way as btnYear3_click, but for Year2.
    ''' </summary>
    Private Sub btnYear2_click(sender As Object, e As EventArgs) Handles btnYear2.Click

        TaxYear = Year2
        Settings(2) = Year2
        btnYear1.Tag = "off"
        btnYear2.Tag = "on"
        btnYear3.Tag = "off"
        btnYear1.ColorFillBlend = New CButtonLib.cBlendItems(New Color() {Color.WhiteSmoke, Color.DarkGray},
         New Single() {btnYear1.ColorFillBlend.iPoint(0), btnYear1.ColorFillBlend.iPoint(1)})
        btnYear2.ColorFillBlend = New CButtonLib.cBlendItems(New Color() {Color.PaleTurquoise, Color.Blue},
        New Single() {btnYear2.ColorFillBlend.iPoint(0), btnYear2.ColorFillBlend.iPoint(1)})
        btnYear3.ColorFillBlend = New CButtonLib.cBlendItems(New Color() {Color.WhiteSmoke, Color.DarkGray},
            New Single() {btnYear3.ColorFillBlend.iPoint(0), btnYear3.ColorFillBlend.iPoint(1)})
        btnYear1.ForeColor = Color.Black
        btnYear2.ForeColor = Color.White
        btnYear3.ForeColor = Color.Black
        ' Unlike the other two year handlers, this one calls ShowTaxYear even before
        ' initialization.
        ShowTaxYear()
        If IsInitialized = True Then
            YearBasedInputTitles()
            TaxTables(TaxYear)
            TCWTaxTable(TaxYear)
            LumpsumTaxRates(TaxYear)
            ComputeTax()
            ResultWindow()
            SettingsChanged = True
        End If
    End Sub

    ''' <summary>
    ''' Works the same way as btnYear3_click, but for Year1.
    ''' </summary>
    Private Sub btnYear1_click(sender As Object, e As EventArgs) Handles btnYear1.Click
        TaxYear = Year1
        Settings(2) = Year1
        btnYear1.Tag = "on"
        btnYear2.Tag = "off"
        btnYear3.Tag = "off"
        btnYear1.ColorFillBlend = New CButtonLib.cBlendItems(New Color() {Color.PaleTurquoise, Color.Blue},
        New Single() {btnYear1.ColorFillBlend.iPoint(0), btnYear1.ColorFillBlend.iPoint(1)})
        btnYear2.ColorFillBlend = New CButtonLib.cBlendItems(New Color() {Color.WhiteSmoke, Color.DarkGray},
        New Single() {btnYear2.ColorFillBlend.iPoint(0), btnYear2.ColorFillBlend.iPoint(1)})
        btnYear3.ColorFillBlend = New CButtonLib.cBlendItems(New Color() {Color.WhiteSmoke, Color.DarkGray},
        New Single() {btnYear3.ColorFillBlend.iPoint(0), btnYear3.ColorFillBlend.iPoint(1)})
        btnYear1.ForeColor = Color.White
        btnYear2.ForeColor = Color.Black
        btnYear3.ForeColor = Color.Black

        If IsInitialized = True Then
            YearBasedInputTitles()
            ShowTaxYear()
            TaxTables(TaxYear)
            TCWTaxTable(TaxYear)
            LumpsumTaxRates(TaxYear)
            ComputeTax()
            ResultWindow()
            SettingsChanged = True
        End If
    End Sub

    ''' <summary>
    ''' Records 0 in Settings(1). SettingsChanged is left alone before initialization, so replaying
    ''' this from SetSettings at startup does not mark the settings as changed.
    ''' </summary>
    Private Sub btnStartWithNewCase_click(sender As Object, e As EventArgs) Handles btnStartWithNewCase.Click
        btnStartWithNewCase.Tag = "on"
        btnStartWithLastCase.Tag = "off"
        Settings(1) = 0
        btnStartWithNewCase.ColorFillBlend = New CButtonLib.cBlendItems(New Color() {Color.PaleTurquoise, Color.Blue},
        New Single() {btnStartWithNewCase.ColorFillBlend.iPoint(0), btnStartWithNewCase.ColorFillBlend.iPoint(1)})
        btnStartWithLastCase.ColorFillBlend = New CButtonLib.cBlendItems(New Color() {Color.WhiteSmoke, Color.DarkGray},
        New Single() {btnStartWithLastCase.ColorFillBlend.iPoint(0), btnStartWithLastCase.ColorFillBlend.iPoint(1)})
        btnStartWithNewCase.ForeColor = Color.White
        btnStartWithLastCase.ForeColor = Color.Black
        If IsInitialized = True Then SettingsChanged = True
    End Sub


    ''' <summary>
    ''' In the free build this shows the upgrade prompt and returns before anything changes. When
    ''' SetSettings calls it, the Tags that SetSettings set beforehand stay as they were set.
    ''' </summary>
    Private Sub btnStartWithLastCase_click(sender As Object, e As EventArgs) Handles btnStartWithLastCase.Click
        If IsFree = True Then
            showUpgrade()
            Exit Sub
        End If

        btnStartWithNewCase.Tag = "off"
        btnStartWithLastCase.Tag = "on"
        Settings(1) = 1
        btnStartWithNewCase.ColorFillBlend = New CButtonLib.cBlendItems(New Color() {Color.WhiteSmoke, Color.DarkGray},
        New Single() {btnStartWithNewCase.ColorFillBlend.iPoint(0), btnStartWithNewCase.ColorFillBlend.iPoint(1)})
        btnStartWithLastCase.ColorFillBlend = New CButtonLib.cBlendItems(New Color() {Color.PaleTurquoise, Color.Blue},
        New Single() {btnStartWithLastCase.ColorFillBlend.iPoint(0), btnStartWithLastCase.ColorFillBlend.iPoint(1)})
        btnStartWithNewCase.ForeColor = Color.Black
        btnStartWithLastCase.ForeColor = Color.White
        If IsInitialized = True Then SettingsChanged = True
    End Sub

    ''' <summary>
    ''' Interview mode.
    ''' </summary>
    Private Sub btnQuickMode_click(sender As Object, e As EventArgs) Handles btnQuickMode.Click
        ' The handler does nothing when Quick is already selected, which is why SetSettings forces
        ' this Tag to "off" before calling it.
        If btnQuickMode.Tag Is "off" Then
            Mode = "Quick"
            Quick = True
            Settings(3) = 2
            btnFlexMode.Tag = "off"
            btnFullMode.Tag = "off"
            btnQuickMode.Tag = "on"
            btnFlexMode.ColorFillBlend = New CButtonLib.cBlendItems(New Color() {Color.WhiteSmoke, Color.DarkGray},
        New Single() {btnFlexMode.ColorFillBlend.iPoint(0), btnFlexMode.ColorFillBlend.iPoint(1)})
            btnFullMode.ColorFillBlend = New CButtonLib.cBlendItems(New Color() {Color.WhiteSmoke, Color.DarkGray},
        New Single() {btnFullMode.ColorFillBlend.iPoint(0), btnFullMode.ColorFillBlend.iPoint(1)})
            btnQuickMode.ColorFillBlend = New CButtonLib.cBlendItems(New Color() {Color.PaleTurquoise, Color.Blue},
        New Single() {btnQuickMode.ColorFillBlend.iPoint(0), btnQuickMode.ColorFillBlend.iPoint(1)})
            btnFlexMode.ForeColor = Color.Black
            btnFullMode.ForeColor = Color.Black
            btnQuickMode.ForeColor = Color.White
            If IsInitialized = True Then SettingsChanged = True
            ' The lblInputMode colour marks the active mode: DarkKhaki for Quick, Green for Full
            ' and WhiteSmoke for Flex.
            lblInputMode.ForeColor = Color.DarkKhaki
            QuickModeAdjustments()
        End If
    End Sub

    ''' <summary>
    ''' Full mode stores 1 in Settings(3) and clears Quick. It is the only mode that runs
    ''' FullModeAdjustments.
    ''' </summary>
    Private Sub btnFullMode_click(sender As Object, e As EventArgs) Handles btnFullMode.Click
        If btnFullMode.Tag Is "off" Then
            Mode = "Full"
            Quick = False
            Settings(3) = 1
            btnFlexMode.Tag = "off"
            btnFullMode.Tag = "on"
            btnQuickMode.Tag = "off"

            btnFlexMode.ColorFillBlend = New CButtonLib.cBlendItems(New Color() {Color.WhiteSmoke, Color.DarkGray},
            New Single() {btnFlexMode.ColorFillBlend.iPoint(0), btnFlexMode.ColorFillBlend.iPoint(1)})
            btnFullMode.ColorFillBlend = New CButtonLib.cBlendItems(New Color() {Color.PaleTurquoise, Color.Blue},
            New Single() {btnFullMode.ColorFillBlend.iPoint(0), btnFullMode.ColorFillBlend.iPoint(1)})
            btnQuickMode.ColorFillBlend = New CButtonLib.cBlendItems(New Color() {Color.WhiteSmoke, Color.DarkGray},
            New Single() {btnQuickMode.ColorFillBlend.iPoint(0), btnQuickMode.ColorFillBlend.iPoint(1)})
            btnFlexMode.ForeColor = Color.Black
            btnFullMode.ForeColor = Color.White
            btnQuickMode.ForeColor = Color.Black
            If IsInitialized = True Then SettingsChanged = True
            lblInputMode.ForeColor = Color.Green
            FullModeAdjustments()
        End If
    End Sub

    ''' <summary>
    ''' Flex mode stores 0 in Settings(3) and clears Quick, yet runs QuickModeAdjustments just as
    ''' Quick mode does.
    ''' </summary>
    Private Sub btnFlexMode_click(sender As Object, e As EventArgs) Handles btnFlexMode.Click
        If btnFlexMode.Tag Is "off" Then
            Mode = "Flex"
            Quick = False
            Settings(3) = 0
            btnFlexMode.Tag = "on"
            btnFullMode.Tag = "off"
            btnQuickMode.Tag = "off"
            btnFlexMode.ColorFillBlend = New CButtonLib.cBlendItems(New Color() {Color.PaleTurquoise, Color.Blue},
        New Single() {btnFlexMode.ColorFillBlend.iPoint(0), btnFlexMode.ColorFillBlend.iPoint(1)})
            btnFullMode.ColorFillBlend = New CButtonLib.cBlendItems(New Color() {Color.WhiteSmoke, Color.DarkGray},
        New Single() {btnFullMode.ColorFillBlend.iPoint(0), btnFullMode.ColorFillBlend.iPoint(1)})
            btnQuickMode.ColorFillBlend = New CButtonLib.cBlendItems(New Color() {Color.WhiteSmoke, Color.DarkGray},
        New Single() {btnQuickMode.ColorFillBlend.iPoint(0), btnQuickMode.ColorFillBlend.iPoint(1)})
            btnFlexMode.ForeColor = Color.White
            btnFullMode.ForeColor = Color.Black
            btnQuickMode.ForeColor = Color.Black
            If IsInitialized = True Then SettingsChanged = True
            lblInputMode.ForeColor = Color.WhiteSmoke
            QuickModeAdjustments()
        End If
    End Sub

    ''' <summary>
    ''' Acts only when small is not already selected. It stores 10 rather than 0 in Settings(5) and
    ''' sets SizeFactor to 1.
    ''' </summary>
    Private Sub btnSizeSmall_click(sender As Object, e As EventArgs) Handles btnSizeSmall.Click
        If btnSizeSmall.Tag Is "off" Then
            btnSizeSmall.Tag = "on"
            btnSizeLarge.Tag = "off"
            btnSizeSmall.ColorFillBlend = New CButtonLib.cBlendItems(New Color() {Color.PaleTurquoise, Color.Blue},
        New Single() {btnSizeSmall.ColorFillBlend.iPoint(0), btnSizeSmall.ColorFillBlend.iPoint(1)})
            btnSizeLarge.ColorFillBlend = New CButtonLib.cBlendItems(New Color() {Color.WhiteSmoke, Color.DarkGray},
        New Single() {btnSizeLarge.ColorFillBlend.iPoint(0), btnSizeLarge.ColorFillBlend.iPoint(1)})
            btnSizeSmall.ForeColor = Color.White
            btnSizeLarge.ForeColor = Color.Black
            Settings(5) = 10
            SizeFactor = 1
            lblContinuousComputations.ForeColor = Color.Green
            If IsInitialized = True Then SettingsChanged = True

            ' SizeChange is raised only after initialization, so the startup replay from
            ' SetSettings does not request a resize.
            If IsInitialized = True Then SizeChange = True
        End If
    End Sub
End Class
