' Switches the TaxMode form's frame between borderless and a fixed dialog, places the close label,
' exits, and turns automatic updates off. The flag click and the move-position menu item both flip
' FormBorderStyle between None and FixedDialog. Turning updates off restyles both update buttons,
' stops TimerUpd, and records the choice in the shared Settings array.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Partial Public Class TaxMode
	Inherits System.Windows.Forms.Form

    Private Sub btnAutoUpdateNo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAutoUpdateNo.Click
        ' Each button keeps its current blend positions (iPoint 0 and 1); only the colours change,
        ' so No gets the blue fill and Yes the grey one.
        btnAutoUpdateYes.ColorFillBlend = New CButtonLib.cBlendItems(New System.Drawing.Color() {System.Drawing.Color.WhiteSmoke, _
            System.Drawing.Color.DarkGray}, New Single() {btnAutoUpdateYes.ColorFillBlend.iPoint(0), _
            btnAutoUpdateYes.ColorFillBlend.iPoint(1)})
        btnAutoUpdateNo.ColorFillBlend = New CButtonLib.cBlendItems(New System.Drawing.Color() {System.Drawing.Color.PaleTurquoise, _
            System.Drawing.Color.Blue}, New Single() {btnAutoUpdateNo.ColorFillBlend.iPoint(0), _
            btnAutoUpdateNo.ColorFillBlend.iPoint(1)})

        btnAutoUpdateNo.ForeColor = Color.White
        btnAutoUpdateYes.ForeColor = Color.Black
        ' The tags mark the active button: No is "on" and Yes is "off".
        btnAutoUpdateYes.Tag = "off"
        btnAutoUpdateNo.Tag = "on"
        TimerUpd.Enabled = False
        automaticUpdates = False

        ' Slot 12 of Settings is set to 1, and SettingsChanged marks the array as modified.
        Settings(12) = 1
        SettingsChanged = True

    End Sub

    Private Sub countryflag_click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CountryFlag.Click
        If Me.FormBorderStyle = Windows.Forms.FormBorderStyle.None Then
            Me.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedDialog
        Else
            Me.FormBorderStyle = Windows.Forms.FormBorderStyle.None
        End If
    End Sub

    Private Sub lblX_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblX.Click
        NormalExit()
    End Sub

    Private Sub ShowX()
        ' Offsets scale by SizeFactor, so a factor of 2 gives Left 596. Without the menu strip,
        ' the label sits one unit lower on a slate-grey background.
        If MainMenuStrip.Visible Then

            lblX.Top = 7 * SizeFactor
            lblX.Left = 298 * SizeFactor
            lblX.BackColor = Color.White

        Else

            lblX.Top = 8 * SizeFactor
            lblX.Left = 298 * SizeFactor
            lblX.BackColor = Color.LightSlateGray

        End If
    End Sub

    Private Sub ToggleFrame()
        If Me.FormBorderStyle = Windows.Forms.FormBorderStyle.None Then
            Me.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedDialog
        Else
            Me.FormBorderStyle = Windows.Forms.FormBorderStyle.None
        End If
    End Sub

    Private Sub MovePositionToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MovePositionToolStripMenuItem.Click
        ToggleFrame()
    End Sub

    Private Sub chkFlexMode_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub btnCancelActivation_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancelActivation.Click
        pnlActivationCode.Visible = False
        ' The settings click handler is called with Nothing for both sender and args, so it must
        ' not rely on them.
        btnSettings_ClickButtonArea(Nothing, Nothing)
    End Sub

End Class
