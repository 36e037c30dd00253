' Two routines each take over the form by hiding lstOptions and bringing a full-size panel to the
' front, scaling the panel and its controls from fixed base sizes by SizeFactor. Both routines
' fill their text from lblVerNumber.Text, so that label must hold the version before either is
' called. IsFree chooses between free-edition text and premium text that shows ActivationCode and
' ExpirationDate. Neither routine hides its panel again or shows lstOptions again.
Partial Public Class TaxMode
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The panel is sized from a base of 318 by 520 times SizeFactor, so a factor of 1.5 gives 477
    ''' by 780. Top and Left stay at 1 and are not scaled.
    ''' </summary>
    Private Sub AboutHelp()
        lstOptions.Visible = False
        pnlAbout.Visible = True
        pnlAbout.Width = 318 * SizeFactor
        pnlAbout.Height = 520 * SizeFactor
        pnlAbout.Top = 1
        pnlAbout.Left = 1
        ' BringToFront puts the panel at the top of the z-order, so it draws over the hidden list
        ' and any other controls that share its area.
        pnlAbout.BringToFront()
        txtAbout1.Left = 2
        txtAbout1.Top = 10
        txtAbout1.Width = 406 * SizeFactor
        txtAbout1.Height = 100 * SizeFactor
        txtAbout2.Left = 2
        txtAbout2.Top = 80 * SizeFactor
        txtAbout2.Width = 406 * SizeFactor
        txtAbout2.Height = 70 * SizeFactor
        A = CurrentVersion

        ' Assigning the text replaces whatever an earlier call left, and the following appends add
        ' to this fresh value. Leading spaces pad each line toward the middle of the box.
        txtAbout2.Text = "                     Program version " + lblVerNumber.Text + vbNewLine + "               "
        ' The free branch adds a single label line. The premium branch adds four lines with the
        ' activation code and expiry.
        If IsFree = True Then
            txtAbout2.Text += "FREE STANDARD VERSION "
        Else
            txtAbout2.Text += "Genuine Premium Version Installation" + vbNewLine + "                       PREMIUM VERSION" + vbNewLine + "                    Activation Code: " + ActivationCode + vbNewLine + "   Premium funcions & updates expire on " + ExpirationDate + vbNewLine
        End If


        ' Only the position and size of txtAbout3 are set here, so it keeps whatever text it
        ' already holds.
        txtAbout3.Left = 2
        txtAbout3.Top = 150 * SizeFactor
        txtAbout3.Width = 406 * SizeFactor
        txtAbout3.Height = 410 * SizeFactor
        btnAboutOk.Location = New System.Drawing.Point(110 * SizeFactor, 490 * SizeFactor)
        btnAboutOk.Width = 85 * SizeFactor
        btnAboutOk.Height = 29 * SizeFactor
        btnAboutOk.BringToFront()
    End Sub
    ''' <summary>
    ''' This routine lays out pnlBuyPremium with the same base size and placement as the About
    ''' panel.
    ''' </summary>
    Private Sub BuyPremium()
        lstOptions.Visible = False
        pnlBuyPremium.Visible = True
        pnlBuyPremium.Width = 318 * SizeFactor
        pnlBuyPremium.Height = 520 * SizeFactor
        pnlBuyPremium.Top = 1
        pnlBuyPremium.Left = 1
        pnlBuyPremium.BringToFront()
        txtBuyPremium.Left = 2
        txtBuyPremium.Top = 10
        txtBuyPremium.Width = 404 * SizeFactor
        txtBuyPremium.Height = 520 * SizeFactor
        ' Clearing the text first means the += steps below build the message from empty on every
        ' call.
        txtBuyPremium.Text = ""
        txtBuyPremium.Text += "     Program version " + lblVerNumber.Text + vbNewLine + "               "

        If IsFree = True Then
            txtBuyPremium.Text += "            Standard Version " + vbNewLine + vbNewLine + _
                "This version can be upgraded to include a number of" + vbNewLine + "premium functions if needed." + vbNewLine + vbNewLine + _
                " An upgraded installation will add the following " + vbNewLine + "functions to your current installation-" + vbNewLine + _
                " - Expanded input modes" + vbNewLine + _
                " - Auto load last case at startup option" + vbNewLine + _
                " - Custom startup location" + vbNewLine + _
                " - Option to stay on top of other apps" + vbNewLine + _
                " - Windows menu bar on top" + vbNewLine + _
                " - Default display designation" + vbNewLine + _
                " - Print details & reports" + vbNewLine + _
                " - Mouseover display control" + vbNewLine + _
                " - Controlled computations" + vbNewLine + vbNewLine + _
                "The upgraded version qualifies for all tax and program related updates for a year." + vbNewLine + vbNewLine + _
                "The upgrade cost is $49.95. As a special introductory offer this upgrade is available for a limited time for only $10." + vbNewLine
            ' In the free edition the confirm button reads "Upgrade" at the same 85 base width as
            ' Cancel.
            btnBuyPremiumOk.Text = "Upgrade"
            btnBuyPremiumOk.Width = 85 * SizeFactor
        Else
            txtBuyPremium.Text += "   Genuine Premium Version Installation" + vbNewLine + vbNewLine + "                            PREMIUM VERSION" + vbNewLine + "                   Activation Code: " + ActivationCode + vbNewLine + "   Premium funcions & updates expire on " + ExpirationDate + vbNewLine + vbNewLine + _
"The following premium functions are available-" + vbNewLine + _
" - Expanded input modes" + vbNewLine + _
" - Startup case option" + vbNewLine + _
" - Custon startup location" + vbNewLine + _
" - Option to stay on top" + vbNewLine + _
" - Windows menu bar on top" + vbNewLine + _
" - Default display designation" + vbNewLine + _
" - Print details & reports" + vbNewLine + _
" - Mouseover display control" + vbNewLine + _
" - Controlled computations" + vbNewLine + _
            vbNewLine + "This upgrade also provides you with all tax and " + vbNewLine + "program related updates for a year for upgrade " + vbNewLine + "purchase from the date of purchase." + vbNewLine + vbNewLine + _
        "you can add a year to your current expiration" + vbNewLine + "date witheach upgrade. " + vbNewLine + "The upgrade cost is $49.95. As a special " + vbNewLine + "introductory offer this upgrade is available for a" + vbNewLine + "limited time for only $10." + vbNewLine
            ' The button is made wider here, at 100 base, so the longer "Renew/Upgrade" caption
            ' fits.
            btnBuyPremiumOk.Width = 100 * SizeFactor
            btnBuyPremiumOk.Text = "Renew/Upgrade"
        End If
        ' Both buttons are placed after the branch, so they share one row at 480 base. At the 100
        ' width the OK button spans 60 to 160, which leaves a 20-unit gap before Cancel at 180.
        btnBuyPremiumOk.Location = New System.Drawing.Point(60 * SizeFactor, 480 * SizeFactor)
        btnBuyPremiumOk.Height = 29 * SizeFactor
        btnBuyPremiumOk.BringToFront()
        btnBuyPremiumCancel.Location = New System.Drawing.Point(180 * SizeFactor, 480 * SizeFactor)
        btnBuyPremiumCancel.Width = 85 * SizeFactor
        btnBuyPremiumCancel.Height = 29 * SizeFactor
        btnBuyPremiumCancel.BringToFront()
    End Sub

    Private Sub textRegTax_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles textRegTax.TextChanged

    End Sub
End Class
