' Handlers for the TaxMode form's settings panel and its input-defaults editor. The settings
' buttons work as radio groups. A Tag of "on" or "off" marks the chosen button, which gets a
' PaleTurquoise-to-Blue fill and white text, while the others get WhiteSmoke-to-DarkGray with
' black text. Each choice writes a code into a Settings slot and raises SettingsChanged, and some
' choices are refused in the free version. The defaults editor runs in a fixed order: chkCustomize
' opens pnlInputDefaults, a btnDefaults button sets the shared ButtonGroup and fills the list, and
' then OK, Cancel or Original reads ButtonGroup to store, drop or reset the choice before
' returning to pnlInputDefaults.
Imports Microsoft.Win32

Partial Public Class TaxMode
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Selects the large window size and derives SizeFactor, the scale that other layout code
    ''' multiplies coordinates by, from the primary screen height.
    ''' </summary>
    Private Sub btnSizeLarge_click(sender As Object, e As System.EventArgs) _
Handles btnSizeLarge.Click
        Dim w As Integer
        Dim h As Integer
        'to ascertain primary screen resolution
        w = Screen.PrimaryScreen.Bounds.Width
        h = Screen.PrimaryScreen.Bounds.Height
        ' i5 and i6 are stored before the free-version check, so they are refreshed even when the
        ' size change itself is refused.
        i5 = w * 0.9 'save init. resolution in case of resolution change
        i6 = h * 0.9

        ' In the free version the scale is forced to 1 and the handler leaves before any Tag or
        ' colour changes, so Large is never shown as selected.
        If IsFree = True Then
            SizeFactor = 1
            showUpgrade()
            Exit Sub
        End If

        ' Acts only while Large is off, so a second click on an already selected Large button
        ' changes nothing.
        If btnSizeLarge.Tag Is "off" Then
            btnSizeLarge.Tag = "on"
            btnSizeSmall.Tag = "off"

            ' Each new blend keeps the button's existing two blend positions and swaps only the
            ' colours.
            btnSizeSmall.ColorFillBlend = New CButtonLib.cBlendItems( _
                        New Color() {Color.WhiteSmoke, Color.DarkGray}, _
                        New Single() {btnSizeSmall.ColorFillBlend.iPoint(0), btnSizeSmall.ColorFillBlend.iPoint(1)})

            btnSizeLarge.ColorFillBlend = New CButtonLib.cBlendItems( _
                        New Color() {Color.PaleTurquoise, Color.Blue}, _
                        New Single() {btnSizeLarge.ColorFillBlend.iPoint(0), btnSizeLarge.ColorFillBlend.iPoint(1)})

            btnSizeLarge.ForeColor = Color.White
            btnSizeSmall.ForeColor = Color.Black
            Settings(5) = 15
            ' The scale is relative to a reference height of 549, and CInt followed by division by
            ' 100 rounds it to hundredths. For example, a 1080-pixel-high screen gives i6 = 972,
            ' 100 * 972 / 549 is about 177.05, CInt makes that 177, and 177 / 100 = 1.77 before it
            ' is stored.
            SizeFactor = CInt(100 * i6 / 549)
            SizeFactor = SizeFactor / 100

            ' Both flags are raised only once IsInitialized is True, so a call made before
            ' initialization finishes sets the scale without marking the settings or the size as
            ' changed.
            If IsInitialized = True Then
                SettingsChanged = True
            End If


            If IsInitialized = True Then
                SizeChange = True
            End If

        End If
    End Sub

    ''' <summary>
    ''' Startup location is a three-way group stored in Settings(6): 0 for None, 1 for LastRun, 2
    ''' for DM. These three handlers have no Tag check and reapply the colours and the code on every
    ''' click.
    ''' </summary>
    Private Sub btnStartupLocationNone_click(sender As Object, e As System.EventArgs) _
Handles btnStartupLocationNone.Click

        btnStartupLocationLastRun.Tag = "off"
        btnStartupLocationNone.Tag = "on"
        btnStartupLocationDM.Tag = "off"

        btnStartupLocationLastRun.ColorFillBlend = New CButtonLib.cBlendItems( _
                    New Color() {Color.WhiteSmoke, Color.DarkGray}, _
                    New Single() {btnStartupLocationLastRun.ColorFillBlend.iPoint(0), btnStartupLocationLastRun.ColorFillBlend.iPoint(1)})
        btnStartupLocationNone.ColorFillBlend = New CButtonLib.cBlendItems( _
                    New Color() {Color.PaleTurquoise, Color.Blue}, _
                    New Single() {btnStartupLocationNone.ColorFillBlend.iPoint(0), btnStartupLocationNone.ColorFillBlend.iPoint(1)})
        btnStartupLocationDM.ColorFillBlend = New CButtonLib.cBlendItems( _
                    New Color() {Color.WhiteSmoke, Color.DarkGray}, _
                    New Single() {btnStartupLocationDM.ColorFillBlend.iPoint(0), btnStartupLocationDM.ColorFillBlend.iPoint(1)})

        btnStartupLocationLastRun.ForeColor = Color.Black
        btnStartupLocationNone.ForeColor = Color.White
        btnStartupLocationDM.ForeColor = Color.Black

        ' Writes the code for None into Settings(6) and raises SettingsChanged for this choice.
        Settings(6) = 0
        SettingsChanged = True

    End Sub

    Private Sub btnStartupLocationLastRun_click(sender As Object, e As System.EventArgs) _
Handles btnStartupLocationLastRun.Click

        btnStartupLocationLastRun.Tag = "on"
        btnStartupLocationNone.Tag = "off"
        btnStartupLocationDM.Tag = "off"

        btnStartupLocationLastRun.ColorFillBlend = New CButtonLib.cBlendItems( _
                    New Color() {Color.PaleTurquoise, Color.Blue}, _
                    New Single() {btnStartupLocationLastRun.ColorFillBlend.iPoint(0), btnStartupLocationLastRun.ColorFillBlend.iPoint(1)})
        btnStartupLocationNone.ColorFillBlend = New CButtonLib.cBlendItems( _
                    New Color() {Color.WhiteSmoke, Color.DarkGray}, _
                    New Single() {btnStartupLocationNone.ColorFillBlend.iPoint(0), btnStartupLocationNone.ColorFillBlend.iPoint(1)})
        btnStartupLocationDM.ColorFillBlend = New CButtonLib.cBlendItems( _
                    New Color() {Color.WhiteSmoke, Color.DarkGray}, _
                    New Single() {btnStartupLocationDM.ColorFillBlend.iPoint(0), btnStartupLocationDM.ColorFillBlend.iPoint(1)})

        btnStartupLocationLastRun.ForeColor = Color.White
        btnStartupLocationNone.ForeColor = Color.Black
        btnStartupLocationDM.ForeColor = Color.Black

        Settings(6) = 1
        SettingsChanged = True

    End Sub
    Private Sub btnStartupLocationDM_click(sender As Object, e As System.EventArgs) _
Handles btnStartupLocationDM.Click

        btnStartupLocationLastRun.Tag = "off"
        btnStartupLocationNone.Tag = "off"
        btnStartupLocationDM.Tag = "on"

        btnStartupLocationLastRun.ColorFillBlend = New CButtonLib.cBlendItems( _
                    New Color() {Color.WhiteSmoke, Color.DarkGray}, _
                    New Single() {btnStartupLocationLastRun.ColorFillBlend.iPoint(0), btnStartupLocationLastRun.ColorFillBlend.iPoint(1)})
        btnStartupLocationNone.ColorFillBlend = New CButtonLib.cBlendItems( _
                    New Color() {Color.WhiteSmoke, Color.DarkGray}, _
                    New Single() {btnStartupLocationNone.ColorFillBlend.iPoint(0), btnStartupLocationNone.ColorFillBlend.iPoint(1)})
        btnStartupLocationDM.ColorFillBlend = New CButtonLib.cBlendItems( _
                    New Color() {Color.PaleTurquoise, Color.Blue}, _
                    New Single() {btnStartupLocationDM.ColorFillBlend.iPoint(0), btnStartupLocationDM.ColorFillBlend.iPoint(1)})

        btnStartupLocationLastRun.ForeColor = Color.Black
        btnStartupLocationNone.ForeColor = Color.Black
        btnStartupLocationDM.ForeColor = Color.White

        Settings(6) = 2
        SettingsChanged = True
    End Sub

    ''' <summary>
    ''' Enables tooltips at once through ToolTip1.Active. The stored code is inverted: Settings(10)
    ''' = 0 means tooltips on.
    ''' </summary>
    Private Sub btnTooltipOptionYes_click(sender As Object, e As System.EventArgs) _
    Handles btnTooltipOptionYes.Click

        If btnTooltipOptionYes.Tag Is "off" Then

            btnTooltipOptionYes.Tag = "on"
            btnTooltipOptionNo.Tag = "off"

            btnTooltipOptionYes.ColorFillBlend = New CButtonLib.cBlendItems( _
                    New Color() {Color.PaleTurquoise, Color.Blue}, _
                    New Single() {btnTooltipOptionYes.ColorFillBlend.iPoint(0), btnTooltipOptionYes.ColorFillBlend.iPoint(1)})
            btnTooltipOptionNo.ColorFillBlend = New CButtonLib.cBlendItems( _
                    New Color() {Color.WhiteSmoke, Color.DarkGray}, _
                    New Single() {btnTooltipOptionNo.ColorFillBlend.iPoint(0), btnTooltipOptionNo.ColorFillBlend.iPoint(1)})

            btnTooltipOptionYes.ForeColor = Color.White
            btnTooltipOptionNo.ForeColor = Color.Black

            ToolTip1.Active = True
            Settings(10) = 0
            SettingsChanged = True

        End If
    End Sub

    Private Sub btnTooltipOptionNo_click(sender As Object, e As System.EventArgs) _
    Handles btnTooltipOptionNo.Click

        ' Mirrors the Yes handler: tooltips are switched off immediately and Settings(10) is set
        ' to 1.
        If btnTooltipOptionNo.Tag Is "off" Then

            btnTooltipOptionNo.Tag = "on"
            btnTooltipOptionYes.Tag = "off"

            btnTooltipOptionYes.ColorFillBlend = New CButtonLib.cBlendItems( _
                    New Color() {Color.WhiteSmoke, Color.DarkGray}, _
                    New Single() {btnTooltipOptionYes.ColorFillBlend.iPoint(0), btnTooltipOptionYes.ColorFillBlend.iPoint(1)})
            btnTooltipOptionNo.ColorFillBlend = New CButtonLib.cBlendItems( _
                    New Color() {Color.PaleTurquoise, Color.Blue}, _
                    New Single() {btnTooltipOptionNo.ColorFillBlend.iPoint(0), btnTooltipOptionNo.ColorFillBlend.iPoint(1)})

            btnTooltipOptionYes.ForeColor = Color.Black
            btnTooltipOptionNo.ForeColor = Color.White
            ToolTip1.Active = False
            Settings(10) = 1
            SettingsChanged = True

        End If
    End Sub

    ''' <summary>
    ''' Stay-on-top choice, kept in Settings(9) with 1 for Yes and 0 for No. Only this Yes side is
    ''' refused in the free version.
    ''' </summary>
    Private Sub btnStayOnTopYes_click(sender As Object, e As System.EventArgs) _
    Handles btnStayOnTopYes.Click

        If IsFree = True Then
            showUpgrade()
            Exit Sub
        End If

        If btnStayOnTopYes.Tag Is "off" Then

            btnStayOnTopYes.Tag = "on"
            btnStayOnTopNo.Tag = "off"

            btnStayOnTopYes.ColorFillBlend = New CButtonLib.cBlendItems( _
                    New Color() {Color.PaleTurquoise, Color.Blue}, _
                    New Single() {btnStayOnTopYes.ColorFillBlend.iPoint(0), btnStayOnTopYes.ColorFillBlend.iPoint(1)})
            btnStayOnTopNo.ColorFillBlend = New CButtonLib.cBlendItems( _
                    New Color() {Color.WhiteSmoke, Color.DarkGray}, _
                    New Single() {btnStayOnTopNo.ColorFillBlend.iPoint(0), btnStayOnTopNo.ColorFillBlend.iPoint(1)})

            btnStayOnTopYes.ForeColor = Color.White
            btnStayOnTopNo.ForeColor = Color.Black

            Settings(9) = 1
            SettingsChanged = True

        End If
    End Sub
    ''' <summary>
    ''' No free-version check here, so any user can switch stay-on-top back off.
    ''' </summary>
    Private Sub btnStayOnTopNo_click(sender As Object, e As System.EventArgs) _
Handles btnStayOnTopNo.Click

        If btnStayOnTopNo.Tag Is "off" Then
            btnStayOnTopNo.Tag = "on"
            btnStayOnTopYes.Tag = "off"

            btnStayOnTopYes.ColorFillBlend = New CButtonLib.cBlendItems( _
                    New Color() {Color.WhiteSmoke, Color.DarkGray}, _
                    New Single() {btnStayOnTopYes.ColorFillBlend.iPoint(0), btnStayOnTopYes.ColorFillBlend.iPoint(1)})
            btnStayOnTopNo.ColorFillBlend = New CButtonLib.cBlendItems( _
                    New Color() {Color.PaleTurquoise, Color.Blue}, _
                    New Single() {btnStayOnTopNo.ColorFillBlend.iPoint(0), btnStayOnTopNo.ColorFillBlend.iPoint(1)})


            btnStayOnTopYes.ForeColor = Color.Black
            btnStayOnTopNo.ForeColor = Color.White
            Settings(9) = 0
            SettingsChanged = True

        End If

    End Sub
    ''' <summary>
    ''' Shows the tax year label and places it according to the compare mode. Str adds a leading
    ''' space for a non-negative number, which becomes the gap after "TAX YEAR".
    ''' </summary>
    Public Sub ShowTaxYear()

        lblTaxYear.Text = "TAX YEAR" & Str(TaxYear)
        lblTaxYear.Visible = True
        ' Both positions are scaled by SizeFactor. With CompareOn the label sits at x = 18 instead
        ' of 101, so at a scale of 1.77 it lands at about 32 instead of about 179.
        If CompareOn = True Then
            lblTaxYear.Location = New Point(18 * SizeFactor, 10 * SizeFactor)
        Else
            lblTaxYear.Location = New Point(101 * SizeFactor, 10 * SizeFactor)
        End If

    End Sub
    ''' <summary>
    ''' Menu on is stored as Settings(4) = 1. The border change is applied only after
    ''' initialization, while the No handler always removes the border.
    ''' </summary>
    Private Sub btnShowMenuYes_Click(sender As Object, e As System.EventArgs) _
Handles btnShowMenuYes.Click
        If IsFree = True Then
            showUpgrade()
            Exit Sub
        End If

        If btnShowMenuYes.Tag Is "off" Then

            btnShowMenuYes.Tag = "on"
            btnShowMenuNo.Tag = "off"

            btnShowMenuYes.ColorFillBlend = New CButtonLib.cBlendItems( _
                    New Color() {Color.PaleTurquoise, Color.Blue}, _
                    New Single() {btnShowMenuYes.ColorFillBlend.iPoint(0), btnShowMenuYes.ColorFillBlend.iPoint(1)})
            btnShowMenuNo.ColorFillBlend = New CButtonLib.cBlendItems( _
                    New Color() {Color.WhiteSmoke, Color.DarkGray}, _
                    New Single() {btnShowMenuNo.ColorFillBlend.iPoint(0), btnShowMenuNo.ColorFillBlend.iPoint(1)})

            btnShowMenuYes.ForeColor = Color.White
            btnShowMenuNo.ForeColor = Color.Black
            SettingsChanged = True

            If IsInitialized = True Then
                ' FixedDialog restores a visible title bar that can't be resized.
                Me.FormBorderStyle = FormBorderStyle.FixedDialog
            End If

            btnShowMenuYes.Tag = "on"
            btnShowMenuNo.Tag = "off"
            Settings(4) = 1

        End If

    End Sub
    Private Sub btnShowMenuNo_Click(sender As Object, e As System.EventArgs) _
Handles btnShowMenuNo.Click

        If btnShowMenuNo.Tag Is "off" Then

            btnShowMenuYes.Tag = "off"
            btnShowMenuNo.Tag = "on"

            btnShowMenuYes.ColorFillBlend = New CButtonLib.cBlendItems( _
                    New Color() {Color.WhiteSmoke, Color.DarkGray}, _
                    New Single() {btnShowMenuYes.ColorFillBlend.iPoint(0), btnShowMenuYes.ColorFillBlend.iPoint(1)})
            btnShowMenuNo.ColorFillBlend = New CButtonLib.cBlendItems( _
                    New Color() {Color.PaleTurquoise, Color.Blue}, _
                    New Single() {btnShowMenuNo.ColorFillBlend.iPoint(0), btnShowMenuNo.ColorFillBlend.iPoint(1)})

            btnShowMenuYes.ForeColor = Color.Black
            btnShowMenuNo.ForeColor = Color.White
            SettingsChanged = True
            ' With FormBorderStyle.None the window has no title bar or frame. Unlike the Yes
            ' handler, this runs even before initialization.
            Me.FormBorderStyle = FormBorderStyle.None

            btnShowMenuYes.Tag = "off"
            btnShowMenuNo.Tag = "on"
            Settings(4) = 0

        End If
    End Sub

    ''' <summary>
    ''' Default display choice: Settings(11) = 0 with DefaultDisplay "data" for values, and 1 with
    ''' "chart" for the chart. Only the chart side is refused in the free version.
    ''' </summary>
    Private Sub btnDefaultDisplayValues_Click(sender As Object, e As System.EventArgs) _
Handles btnDefaultDisplayValues.Click

        If btnDefaultDisplayValues.Tag Is "off" Then

            btnDefaultDisplayValues.Tag = "on"
            btnDefaultDisplayChart.Tag = "off"

            btnDefaultDisplayValues.ColorFillBlend = New CButtonLib.cBlendItems( _
                    New Color() {Color.PaleTurquoise, Color.Blue}, _
                    New Single() {btnDefaultDisplayValues.ColorFillBlend.iPoint(0), btnDefaultDisplayValues.ColorFillBlend.iPoint(1)})
            btnDefaultDisplayChart.ColorFillBlend = New CButtonLib.cBlendItems( _
                    New Color() {Color.WhiteSmoke, Color.DarkGray}, _
                    New Single() {btnDefaultDisplayChart.ColorFillBlend.iPoint(0), btnDefaultDisplayChart.ColorFillBlend.iPoint(1)})

            btnDefaultDisplayValues.ForeColor = Color.White
            btnDefaultDisplayChart.ForeColor = Color.Black
            SettingsChanged = True

            DefaultDisplay = "data"

            Settings(11) = 0
            SettingsChanged = True

        End If
    End Sub
    Private Sub btnDefaultDisplaychart_Click(sender As Object, e As System.EventArgs) _
Handles btnDefaultDisplayChart.Click

        If IsFree = True Then
            showUpgrade()
            Exit Sub
        End If

        If btnDefaultDisplayChart.Tag Is "off" Then

            btnDefaultDisplayValues.Tag = "off"
            btnDefaultDisplayChart.Tag = "on"

            btnDefaultDisplayValues.ColorFillBlend = New CButtonLib.cBlendItems( _
                    New Color() {Color.WhiteSmoke, Color.DarkGray}, _
                    New Single() {btnDefaultDisplayValues.ColorFillBlend.iPoint(0), btnDefaultDisplayValues.ColorFillBlend.iPoint(1)})
            btnDefaultDisplayChart.ColorFillBlend = New CButtonLib.cBlendItems( _
                    New Color() {Color.PaleTurquoise, Color.Blue}, _
                    New Single() {btnDefaultDisplayChart.ColorFillBlend.iPoint(0), btnDefaultDisplayChart.ColorFillBlend.iPoint(1)})

            btnDefaultDisplayValues.ForeColor = Color.Black
            btnDefaultDisplayChart.ForeColor = Color.White
            SettingsChanged = True

            DefaultDisplay = "chart"
            Settings(11) = 1
            SettingsChanged = True

        End If
    End Sub

    ''' <summary>
    ''' Opens the input-defaults panel in place of the settings panel. Its position and size are
    ''' multiplied by SizeFactor, so at a scale of 1.77 the panel's top is at about 593.
    ''' </summary>
    Private Sub chkCustomize_click(sender As Object, e As System.EventArgs) _
Handles chkCustomize.Click

        If IsFree = True Then
            NotAvailableinFreeVersion()
            Exit Sub
        End If

        pnlSettings.Visible = False
        pnlInputDefaults.Visible = True

        pnlInputDefaults.Left = 4 * SizeFactor
        pnlInputDefaults.Top = 335 * SizeFactor
        pnlInputDefaults.Height = 182 * SizeFactor
        pnlInputDefaults.Width = 312 * SizeFactor
        CountryFlag.Visible = True
    End Sub
    ''' <summary>
    ''' Returns to the settings panel and calls SetSettings.
    ''' </summary>
    Private Sub btnOkInputDefaults_Click(sender As Object, e As System.EventArgs) _
Handles btnOkInputDefaults.Click

        pnlInputDefaults.Visible = False
        pnlSettings.Visible = True
        SetSettings()
    End Sub

    ''' <summary>
    ''' Opens the editor for one default group and fills ListBoxInputItems with the values that
    ''' group allows. This must run before the OK and Original handlers, which depend on the
    ''' ButtonGroup it sets.
    ''' </summary>
    Private Sub btnDefaults_Click(sender As Object, e As System.EventArgs) _
Handles btnDefaults0.Click, btnDefaults1.Click, btnDefaults2.Click, btnDefaults3.Click, btnDefaults4.Click, btnDefaults5.Click, btnDefaults6.Click, btnDefaults7.Click, btnDefaults8.Click, btnDefaults9.Click

        Dim myButton As Control = CType(sender, Control)
        Dim k As Int16
        Dim g As Integer


        pnlInputDefaults.Visible = False
        pnlDefaultChangeMain.Visible = True

        ' These coordinates are not multiplied by SizeFactor, unlike those of pnlInputDefaults.
        pnlDefaultChangeMain.Left = 4 'Temporary
        pnlDefaultChangeMain.Top = 335 'Temporary
        pnlDefaultChangeMain.Height = 182 'Temporary
        pnlDefaultChangeMain.Width = 312 'Temporary

        ' "btnDefaults" is 11 characters long, so the 12th character is the button's digit. For
        ' example, btnDefaults7 gives ButtonGroup 7.
        ButtonGroup = CInt(Mid(myButton.Name, 12, 1))
        ListBoxInputItems.Items.Clear()
        ListBoxInputItems.Visible = True

        ' Group 1 is the filing status. Its list order 0 to 4 matches the codes held in
        ' InputValue(1).
        If ButtonGroup = 1 Then
            ListBoxInputItems.Items.Add("Single")
            ListBoxInputItems.Items.Add("Joint")
            ListBoxInputItems.Items.Add("Separate")
            ListBoxInputItems.Items.Add("HeadOfHous")
            ListBoxInputItems.Items.Add("QualWidow")


            ' A code outside 0 to 4 matches no branch and leaves FilingStatus as it was.
            If InputValue(1) = 0 Then
                FilingStatus = "Single"
            ElseIf InputValue(1) = 1 Then
                FilingStatus = "Joint"
            ElseIf InputValue(1) = 2 Then
                FilingStatus = "Separate"
            ElseIf InputValue(1) = 3 Then
                FilingStatus = "HeadOfHous"
            ElseIf InputValue(1) = 4 Then
                FilingStatus = "QualWidow"
            End If

            lblCurDefValue.Text = FilingStatus
            lblOrigDefaultValue.Text = "Single"

        ElseIf ButtonGroup = 2 Then
            lblCurDefValue.Text = Str(InputValue(10))
            lblOrigDefaultValue.Text = "0"
            For g = 0 To 99
                ListBoxInputItems.Items.Add(g)
            Next

        Else
            ' Every other group lists InputItem entries from index UserGroup(g, 0) to UserGroup(g,
            ' 1) inclusive. The current and original defaults are looked up by the absolute
            ' InputItem indices held in UserGroupRep and OrigGroupRep.
            For k = UserGroup(ButtonGroup, 0) To UserGroup(ButtonGroup, 1)
                ListBoxInputItems.Items.Add(InputItem(k))
            Next
            lblCurDefValue.Text = InputItem(UserGroupRep(ButtonGroup))
            lblOrigDefaultValue.Text = InputItem(OrigGroupRep(ButtonGroup))
        End If
    End Sub

    ''' <summary>
    ''' Goes back to the defaults list without storing anything.
    ''' </summary>
    Private Sub btnCancelDefaultChangeMain_Click(sender As Object,
            e As System.EventArgs) _
    Handles btnCancelDefaultChangeMain.Click
        pnlDefaultChangeMain.Visible = False
        pnlInputDefaults.Visible = True

    End Sub

    Private Sub btnOKChangeInputItem_Click(sender As Object, e As System.EventArgs) _
    Handles btnOKChangeInputItem.Click

        ' With no row selected there is nothing to store, and the list stays open.
        If ListBoxInputItems.SelectedIndex = -1 Then Exit Sub
        ' The filing status index is stored both as the group's current choice and as
        ' InputValue(1). The tax tables for TaxYear are then rebuilt and the result recomputed and
        ' shown, so the new status takes effect at once.
        If ButtonGroup = 1 Then
            UserGroupRep(ButtonGroup) = _
            ListBoxInputItems.SelectedIndex
            InputValue(1) = UserGroupRep(ButtonGroup)

            FilingStatus = ListBoxInputItems.SelectedItem
            TaxTables(TaxYear)
            TCWTaxTable(TaxYear)
            LumpsumTaxRates(TaxYear)
            ComputeTax()
            ResultWindow()


        ElseIf ButtonGroup = 2 Then
            ' Because row index equals value for this group, the same index serves as
            ' InputValue(10) and as the text of txtValue2. The same recompute chain follows.
            UserGroupRep(ButtonGroup) = ListBoxInputItems.SelectedIndex
            InputValue(10) = ListBoxInputItems.SelectedIndex
            txtValue2.Text = ListBoxInputItems.SelectedItem
            TaxTables(TaxYear)
            TCWTaxTable(TaxYear)
            LumpsumTaxRates(TaxYear)
            ComputeTax()
            ResultWindow()


        Else
            ' The list index is relative to the group's first item, so the range start is added to
            ' get an absolute InputItem index. For example, with a range of 20 to 25, picking the
            ' third row (index 2) stores 22, which btnDefaults_Click later reads back as the
            ' current default. These groups trigger no recompute.
            UserGroupRep(ButtonGroup) = ListBoxInputItems.SelectedIndex +
            UserGroup(ButtonGroup, 0)
        End If

        pnlDefaultChangeMain.Visible = False
        pnlInputDefaults.Visible = True

    End Sub

    ''' <summary>
    ''' Resets the current choice of the open group to its original index. Only UserGroupRep
    ''' changes: InputValue and FilingStatus, which the OK handler sets for groups 1 and 2, are left
    ''' unchanged and no recompute runs.
    ''' </summary>
    Private Sub btnOriginalDefaultChangeMain_Click(sender As Object, e As System.EventArgs) _
    Handles btnOriginalDefaultChangeMain.Click
        UserGroupRep(ButtonGroup) = OrigGroupRep(ButtonGroup)
        pnlDefaultChangeMain.Visible = False
        pnlInputDefaults.Visible = True

    End Sub

End Class
