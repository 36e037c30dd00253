Option Explicit On
Imports Microsoft.Win32
Imports System.IO
Imports System.Security.Cryptography

Partial Public Class TaxMode
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs its body only once per session because CommercialChecked is set before any checks. It
    ''' starts from the free state and upgrades to premium only when the hardware check passes and
    ''' chkValidityPwd returns a positive value, which happens only for the value 10 (a paid date
    ''' within the last 365 days). Either result then drives the title, label colours and button
    ''' tags below.
    ''' </summary>
    Sub CommercialCheck()
        If CommercialChecked Then Exit Sub
        Dim codePwd As String
        PremiumCode = 0
        CommercialChecked = True
        IsFree = True
        Dim ValidPwd As Integer
        codePwd = My.Settings.txKeyCode
        If chkValidityHW() Then
            ' chkValidityPwd returns 10, -1, -10 or -11, so only the in-date case counts as valid
            ' here.
            ValidPwd = chkValidityPwd(codePwd)
            If ValidPwd > 0 Then
                PremiumCode = 1
                IsFree = False
                ActivationCode = My.Settings.txKeyCode
                ' ExpirationDate is the decoded first line of exp.psd, or an empty string if that
                ' file is missing or unreadable.
                ExpirationDate = getExpirationDate()
            Else
                IsFree = True
                ' The key code is kept out of the log text on purpose, so only the failed check is
                ' recorded.
                objtmpWriter.WriteLine("commerchk:Didn't pass chkValidityPwd.Settings.txKeyCode=(hidden).  ")
                objtmpWriter.Flush()
            End If
        Else
            objtmpWriter.WriteLine("Didn't pass chkValidityHW test")
            objtmpWriter.Flush()
        End If
        ' The free version forces Quick mode and resets the button tags to their defaults, so
        ' premium-only choices from an earlier session don't carry over.
        If IsFree Then
            Me.lblPremiumCode.Location = New Point(254 * SizeFactor, 3 * SizeFactor)
            Me.lblActivationCodeValue.Visible = False
            Me.Text = "TaxMode"
            Me.lblPremiumVer.ForeColor = Color.DarkKhaki
            Me.btnQuickMode.Tag = "on"
            Me.btnFullMode.Tag = "off"
            Me.btnFlexMode.Tag = "off"
            Me.btnStartWithNewCase.Tag = "on"
            Me.btnStartWithLastCase.Tag = "off"
            Me.btnDefaultDisplayValues.Tag = "on"
            Me.btnAutoUpdateYes.Tag = "on"
            Mode = "Quick"
            Quick = True
            ' Zeroes Settings 1 to 3 and 5 to 11. Settings(4) and Settings(12) are left as they
            ' were, and Settings(12) is the auto-update flag that btnAction_Click checks.
            Settings(1) = 0
            Settings(2) = 0
            Settings(3) = 0
            For i As Integer = 5 To 11
                Settings(i) = 0
            Next
        Else
            ' Premium layout: the activation label is moved, resized and shown, and it takes the
            ' place of the free-mode premium code link.
            Me.lblActivationCodeValue.Location = New Point(175 * SizeFactor, 2 * SizeFactor)
            Me.lblActivationCodeValue.Size = New Size(50 * SizeFactor, 10 * SizeFactor)
            Me.lblActivationCodeValue.Text = "PREMIUM VERSION"
            Me.lblActivationCodeValue.Visible = True
            Me.Text = "TaxMode"
            Me.lblPremiumVer.ForeColor = Color.Green
        End If

    End Sub
    Private Sub lblExtendActivation_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim url As String = "http://www.vendor.example/purchase_premium.htm"
        Process.Start(url)
    End Sub
    ''' <summary>
    ''' Passes when at least one identifier of this machine is found inside the saved profile in
    ''' hw.hsd. The identifiers are the volume serial of a fixed disk or a processor id. The profile
    ''' is written by generateHWprofile as one XOR-encoded line, and strEncrypt turns it back into
    ''' plain text here.
    ''' </summary>
    Private Function chkValidityHW() As Boolean
        Dim ValidDates As Integer
        Dim serial As String
        Dim strSavedDrivesSerialNumbers As String
        Dim F1N As String
        Try
            F1N = My.Computer.FileSystem.SpecialDirectories.MyDocuments & "\TaxMode\hw.hsd"
        Catch ex As Exception
            ' If the Documents folder can't be resolved, the check fails as if no profile existed.
            Return False
        End Try
        If File.Exists(F1N) Then
            Dim fhw As New StreamReader(F1N)
            strSavedDrivesSerialNumbers = fhw.ReadLine
            ' strEncrypt is its own inverse, so applying it to the stored line restores the
            ' concatenated serials.
            strSavedDrivesSerialNumbers = strEncrypt(strSavedDrivesSerialNumbers)
            fhw.Close()
        Else
            Return False
        End If
        Dim query As New System.Management.ManagementObjectSearcher("Select * from Win32_LogicalDisk")
        Dim queryCollection As System.Management.ManagementObjectCollection = query.Get()
        Dim m As System.Management.ManagementObject
        For Each m In queryCollection
            If Not IsNothing(m("Volumeserialnumber")) Then
                serial = m("Volumeserialnumber").ToString()
            End If
            If Not IsNothing(m("DriveType")) Then
                ' Win32_LogicalDisk DriveType 3 is a local fixed disk, so removable, network and
                ' optical drives never count. generateHWprofile uses the same filter.
                If CDbl(m("DriveType")) = 3 Then
                    ' The profile is one string with no separators, so the match is a substring
                    ' test. For example, a saved "ABCD1234BFEBFBFF" matches serial "ABCD1234".
                    If strSavedDrivesSerialNumbers.IndexOf(serial) <> -1 Then
                        ValidDates = ValidDates + 1
                    End If
                End If
            End If
        Next

        query = New System.Management.ManagementObjectSearcher("Select * from Win32_Processor")
        queryCollection = query.Get()
        For Each m In queryCollection
            Dim ProcessorId As String
            ProcessorId = m("ProcessorId").ToString()
            ' A matching processor id is enough on its own to pass, even if every disk serial has
            ' changed.
            If strSavedDrivesSerialNumbers.IndexOf(ProcessorId) <> -1 Then
                ValidDates = ValidDates + 1
            End If
        Next
        ' ValidDates counts matches, and a single match is sufficient.
        If ValidDates > 0 Then Return True
        Return False
    End Function
    ''' <summary>
    ''' Gets the licence state from two files under Documents\TaxMode and returns 10 when valid. It
    ''' returns -1 if the folder can't be resolved, -10 if the paid date is older than 365 days or
    ''' lies in the future, and -11 if the date file is missing. dwp.psd is only used to fill in an
    ''' empty txKeyCode setting.
    ''' </summary>
    Private Function chkValidityPwd(ByVal myPwd As String) As Integer
        Dim Npwd As String
        Dim Ndates As String
        Dim ValidDates As Integer
        Dim dateDI As TimeSpan
        ValidDates = -100
        'first, validate password
        Try
            ' FilePath is a form-level field that getExpirationDate and handleActivation also
            ' reuse, so its value after this call is whatever path was set last.
            FilePath = My.Computer.FileSystem.SpecialDirectories.MyDocuments & "\TaxMode\dwp.psd"
        Catch ex As Exception
            ValidDates = -1
            objtmpWriter.WriteLine("Can't access dw file: " & ex.Message)
            objtmpWriter.Flush()
            Return -1
        End Try
        If File.Exists(FilePath) Then
            Dim myFstream As New StreamReader(FilePath)
            Npwd = myFstream.ReadLine
            myFstream.Close()
            Npwd = Npwd.Trim
            ' Restores a lost or reset user setting from the plain-text copy that handleActivation
            ' writes to dwp.psd.
            If My.Settings.txKeyCode = "" Then
                My.Settings.txKeyCode = Npwd
                My.Settings.Save()
            End If
        Else
            objtmpWriter.WriteLine("in chkValidityPwd: no psd ")
            objtmpWriter.Flush()
        End If
        'this second one is for date
        FilePath = My.Computer.FileSystem.SpecialDirectories.MyDocuments & "\TaxMode\ord.psd"
        If File.Exists(FilePath) Then
            Dim myFstream As New StreamReader(FilePath)
            Ndates = myFstream.ReadLine
            myFstream.Close()
            ' ord.psd holds the paid date, XOR-encoded by handleActivation. Convert.ToDateTime
            ' parses it with the current culture, so it must match the format the service
            ' returned.
            Ndates = strEncrypt(Ndates)
            Dim dtdw As Date
            dtdw = Convert.ToDateTime(Ndates)
            ' A date on or before today is a real payment date. A later date is rejected with -10
            ' and only logged.
            If Date.Compare(dtdw.Date, Now.Date) <= 0 Then
                'valid paid date
                'is expired?
                dateDI = Now.Subtract(dtdw)
                ' Example: a payment date 200 days ago gives TotalDays about 200, which returns
                ' 10. One 400 days ago gives -10 and shows the renewal message.
                If dateDI.TotalDays > 365 Then
                    ValidDates = -10
                    txtMsgbox.Text = "Your code has expired, please renew subscription"
                    MessageBox()
                Else
                    ValidDates = 10
                End If
            Else
                ValidDates = -10
                objtmpWriter.WriteLine(" date issue os vsfile ")
                objtmpWriter.Flush()
            End If
        Else
            ValidDates = -11
            objtmpWriter.WriteLine("No date file ")
            objtmpWriter.Flush()
        End If
        Return ValidDates
    End Function
    ''' <summary>
    ''' Shared message for features that are locked while IsFree is True.
    ''' </summary>
    Sub NotAvailableinFreeVersion()
        txtMsgbox.Text = "Not avaiable in free version"
        MessageBox()
    End Sub
    ''' <summary>
    ''' Returns the decoded first line of exp.psd as stored text, not as a parsed date. It returns
    ''' "" when the file is absent or any step throws.
    ''' </summary>
    Private Function getExpirationDate() As String
        Try
            getExpirationDate = ""
            FilePath = My.Computer.FileSystem.SpecialDirectories.MyDocuments & "\TaxMode\exp.psd"
            If File.Exists(FilePath) Then
                Dim jFrom As New StreamReader(FilePath)
                getExpirationDate = jFrom.ReadLine
                getExpirationDate = strEncrypt(getExpirationDate)
                jFrom.Close()
            End If
        Catch ex As Exception
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' InSettings marks that the activation panel was opened from the settings screen, so the
    ''' cancel and action handlers return there afterwards.
    ''' </summary>
    Private Sub lblPremiumCode_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblPremiumCode.Click
        getActivation()
        InSettings = True
        Me.pnlActivationCode.Visible = True
    End Sub
    ''' <summary>
    ''' Lays out and shows the activation panel in place of the settings panel, then checks
    ''' connectivity with a ping. On failure the panel stays visible, but the user is warned and the
    ''' premium label turns red.
    ''' </summary>
    Private Sub getActivation()
        Me.pnlSettings.Visible = False
        Me.pnlActivationCode.Left = 4 * SizeFactor
        Me.pnlActivationCode.Top = 335 * SizeFactor
        Me.pnlActivationCode.Height = 230 * SizeFactor
        Me.pnlActivationCode.Width = 312 * SizeFactor
        Me.lblActivationPanelTop.Location = New Point(0, 0)
        Me.lblActivationPanelTop.Width = 380 * SizeFactor
        Me.pnlActivationCode.Visible = True
        Try
            My.Computer.Network.Ping("www.yahoo.com")
        Catch ex As Exception
            txtMsgbox.Text = "You need to be connected to the internet in order to activate your password. " & ex.Message
            MessageBox()
            lblPremiumVer.ForeColor = Color.Red
            Exit Sub
        End Try
    End Sub
    ''' <summary>
    ''' Sends the typed code to the wschk web service and reduces the reply to "Activated",
    ''' "AlreadyActive", "NotFound", "DBERR" or "". Because "Activated" is tested first, a reply is
    ''' classified by the first of these words it contains. Only an activation writes to disk: the
    ''' paid date, the expiry date, the key code and a fresh hardware profile.
    ''' </summary>
    Private Function handleActivation() As String
        Dim wservice As New wschk.Service1
        Dim strUpdPwdresult As String
        Dim pos As Integer
        Dim newDate As String
        Dim DateFilePath As String
        Dim strDateNd As String = ""
        objtmpWriter.WriteLine("in handleActivation")
        objtmpWriter.Flush()
        Try
            strUpdPwdresult = wservice.pwdUpdPwd(txtActivationCode.Text)
            objtmpWriter.WriteLine("in handleActivation:str=" & strUpdPwdresult)
            objtmpWriter.Flush()
        Catch ex As Exception
            txtMsgbox.Text = "Can't access database for updating" & ex.Message
            MessageBox()
            lblPremiumVer.ForeColor = Color.Red
            objtmpWriter.WriteLine("Can't access database for updating" & ex.Message)
            objtmpWriter.Flush()
            ' "DBERR" and the empty result both fall into the Case Else branch of
            ' btnOKActivationCode_Click and show "This code is invalid".
            Return "DBERR"
        End Try

        If strUpdPwdresult.IndexOf("Activated") <> -1 Then
            ' The reply carries the paid date after the first hyphen, as in "Activated-<date>".
            ' Everything after that hyphen is taken as the date, so hyphens inside the date stay
            ' intact.
            pos = strUpdPwdresult.IndexOf("-")
            If pos <> -1 Then
                newDate = strUpdPwdresult.Substring(pos + 1)
                DateFilePath = My.Computer.FileSystem.SpecialDirectories.MyDocuments & "\TaxMode\ord.psd"
                ' StreamWriter overwrites ord.psd, so a new activation replaces the old paid date
                ' that chkValidityPwd reads.
                Dim myFstream As New StreamWriter(DateFilePath)
                strDateNd = strEncrypt(newDate)
                myFstream.WriteLine(strDateNd)
                myFstream.Close()
                myFstream = Nothing
                Try
                    FilePath = My.Computer.FileSystem.SpecialDirectories.MyDocuments & "\TaxMode\exp.psd"
                Catch ex As Exception
                    Throw ex
                End Try
                Dim theExpDate As DateTime
                ' Renewal: if an expiry date already exists, the extra year is added to it rather
                ' than to the new paid date. A first activation starts from the paid date instead.
                If File.Exists(FilePath) Then
                    Dim jFrom As New StreamReader(FilePath)
                    Dim dts As String
                    dts = jFrom.ReadLine
                    dts = strEncrypt(dts)
                    theExpDate = DateTime.Parse(dts)
                    jFrom.Close()
                    jFrom = Nothing
                Else
                    theExpDate = DateTime.Parse(newDate)
                End If
                theExpDate = theExpDate.AddYears(1)
                ' "d" is the short date pattern of the current culture. The same culture must
                ' later read this text back.
                ExpirationDate = theExpDate.ToString("d")
                Dim myFstream1 As New StreamWriter(FilePath)
                myFstream1.WriteLine(strEncrypt(theExpDate.ToString("d")))
                myFstream1.Close()
                myFstream1 = Nothing
            End If
            objtmpWriter.WriteLine("in handleActivation: Activated.")
            objtmpWriter.Flush()
            ' Even when the reply has no hyphen and no dates are written, the code is still stored
            ' in settings and in dwp.psd and the hardware profile is regenerated.
            strDateNd = Me.txtActivationCode.Text
            My.Settings.txKeyCode = strDateNd
            My.Settings.Save()
            FilePath = My.Computer.FileSystem.SpecialDirectories.MyDocuments & "\TaxMode\dwp.psd"
            Dim myFstream2 As New StreamWriter(FilePath)
            ' dwp.psd keeps the code in plain text so chkValidityPwd can restore an empty
            ' txKeyCode setting.
            myFstream2.WriteLine(strDateNd)
            myFstream2.Close()
            strDateNd = "Activated"
            ' Rebinds the licence to this machine. The return value is ignored, but a failure
            ' already shows its own message.
            generateHWprofile()
        ElseIf strUpdPwdresult.IndexOf("AlreadyActive") <> -1 Then
            strDateNd = "AlreadyActive"
        ElseIf strUpdPwdresult.IndexOf("NotFound") <> -1 Then
            strDateNd = "NotFound"
        End If
        Return strDateNd
    End Function
    ''' <summary>
    ''' Builds the machine fingerprint that chkValidityHW checks. It joins, with no separators, the
    ''' volume serials of every fixed disk and then every processor id, XOR-encodes the result and
    ''' writes it as the only line of hw.hsd. It returns False and shows code 1010 on any exception.
    ''' </summary>
    Private Function generateHWprofile() As Boolean
        ' This local FilePath hides the form-level field of the same name, so this method leaves
        ' that field unchanged.
        Dim FilePath As String
        Dim strDrivesSerialNumbers As String = ""
        Dim serial As String
        Dim DT As String
        Try
            FilePath = My.Computer.FileSystem.SpecialDirectories.MyDocuments & "\TaxMode\hw.hsd"
            ' The writer is opened before the WMI queries, so hw.hsd is truncated even if a later
            ' query throws.
            Dim myFstream As New StreamWriter(FilePath)
            Dim query As New System.Management.ManagementObjectSearcher("Select * from Win32_LogicalDisk")
            Dim queryCollection As System.Management.ManagementObjectCollection = query.Get()
            Dim m As System.Management.ManagementObject
            For Each m In queryCollection
                If Not IsNothing(m("Volumeserialnumber")) Then
                    serial = m("Volumeserialnumber").ToString()
                End If
                If Not IsNothing(m("DriveType")) Then
                    DT = m("DriveType").ToString()
                    ' Same DriveType 3 filter as chkValidityHW, so the saved serials are the ones
                    ' the check looks for.
                    If CDbl(DT) = 3 Then
                        strDrivesSerialNumbers = strDrivesSerialNumbers & serial
                    End If
                End If
            Next

            query = New System.Management.ManagementObjectSearcher("Select * from Win32_Processor")
            queryCollection = query.Get()
            For Each m In queryCollection
                Dim ProcessorId As String
                ProcessorId = m("ProcessorId").ToString()
                strDrivesSerialNumbers = strDrivesSerialNumbers & ProcessorId
            Next
            strDrivesSerialNumbers = strEncrypt(strDrivesSerialNumbers)
            myFstream.WriteLine(strDrivesSerialNumbers)
            myFstream.Close()
            Return True
        Catch ex As Exception
            txtMsgbox.Text = "Can't write file - code 1010" & ex.Message
            MessageBox()
            lblPremiumVer.ForeColor = Color.Red
            Return False

        End Try
    End Function
    ''' <summary>
    ''' Turns the result of handleActivation into UI. Each non-success case hides the activation
    ''' panel and shows the invalid-code panel with a different message. Activation marks the
    ''' session as premium and shows the success panel.
    ''' </summary>
    Private Sub btnOKActivationCode_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOKActivationCode.Click
        Dim RetActResult As String
        A = Me.txtActivationCode.Text
        RetActResult = handleActivation()
        Select Case RetActResult
            Case "Activated"
                PremiumCode = 1
                IsFree = False
                objtmpWriter.WriteLine("btnOKActivationCode_Click: Activated")
                objtmpWriter.Flush()
            Case "AlreadyActive"
                Me.pnlActivationCode.Visible = False
                Me.pnlInvalidCode.Left = 4 * SizeFactor
                Me.pnlInvalidCode.Top = 335 * SizeFactor
                Me.pnlInvalidCode.Height = 210 * SizeFactor
                Me.pnlInvalidCode.Width = 312 * SizeFactor
                Me.lblInvalideCodeMessage.Location = New Point(0, 80 * SizeFactor)
                Me.lblInvalideCodeMessage.Text = Centered("This code is already used", 125)
                Me.btnInvalidCode.Location = New Point(105 * SizeFactor, 145 * SizeFactor)
                Me.pnlInvalidCode.Visible = True
            Case "NotFound"
                Me.pnlActivationCode.Visible = False
                Me.pnlInvalidCode.Left = 4 * SizeFactor
                Me.pnlInvalidCode.Top = 335 * SizeFactor
                Me.pnlInvalidCode.Height = 210 * SizeFactor
                Me.pnlInvalidCode.Width = 312 * SizeFactor
                Me.lblInvalideCodeMessage.Location = New Point(0, 80 * SizeFactor)
                Me.lblInvalideCodeMessage.Text = Centered("The code cannot be found or invalid", 125)
                Me.btnInvalidCode.Location = New Point(105 * SizeFactor, 145 * SizeFactor)
                Me.pnlInvalidCode.Visible = True
            ' Covers "DBERR" and the empty string returned for unrecognised service replies.
            Case Else
                Me.pnlActivationCode.Visible = False
                Me.pnlInvalidCode.Left = 4 * SizeFactor
                Me.pnlInvalidCode.Top = 335 * SizeFactor
                Me.pnlInvalidCode.Height = 210 * SizeFactor
                Me.pnlInvalidCode.Width = 312 * SizeFactor
                Me.lblInvalideCodeMessage.Location = New Point(0, 80 * SizeFactor)
                Me.lblInvalideCodeMessage.Text = Centered("This code is invalid", 125)
                Me.btnInvalidCode.Location = New Point(105 * SizeFactor, 145 * SizeFactor)
                Me.pnlInvalidCode.Visible = True
        End Select
        ' Success layout is done after the Select so the premium state and panels are set in one
        ' place. PremiumCode and IsFree are also set in the Case above.
        If RetActResult = "Activated" Then
            PremiumCode = 1
            IsFree = False
            Me.pnlActivationCodeOK.Visible = True
            Me.pnlActivationCode.Visible = False
            Me.pnlActivationCode.Left = 4 * SizeFactor
            Me.pnlActivationCode.Top = 335 * SizeFactor
            Me.pnlActivationCode.Height = 220 * SizeFactor
            Me.pnlActivationCode.Width = 312 * SizeFactor
            Me.pnlActivationCodeOK.Location = New Point(5 * SizeFactor, 332 * SizeFactor)
            Me.pnlActivationCodeOK.Height = 220 * SizeFactor
            Me.pnlActivationCodeOK.Width = 310 * SizeFactor
            Me.lblPremiumCode.Visible = False
            Me.lblActivationCodeValue.Text = "Premium"
            Me.lblActivationCodeValue.Visible = True
            Me.Text = "TaxMode"
            Me.lblPremiumVer.ForeColor = Color.Green
            Me.btnAutoUpdateYes.Tag = "on"
            Me.btnAutoUpdateYes.Tag = "on"
            Me.chkCustomize.Enabled = True
        End If
    End Sub
    ''' <summary>
    ''' Reversible character mask that the licence files use both ways. Each character's code is
    ''' XORed with Asc("A"), which is 65, so applying it twice gives back the input. Example: "B"
    ''' (66) XOR 65 gives Chr(3), and 3 XOR 65 gives 66, "B" again. An empty or Nothing input gives
    ''' "", because Len of Nothing is 0.
    ''' </summary>
    Function strEncrypt(ByVal pWd As String) As String
        Dim Wd As String
        Dim i As Integer
        Dim C As Integer
        Wd = "A"
        strEncrypt = ""
        C = Asc(Wd)
        For i = 1 To Len(pWd)
            strEncrypt = strEncrypt & Chr(C Xor Asc(Mid(pWd, i, 1)))
        Next
    End Function

    ''' <summary>
    ''' Returns from the invalid-code panel to the settings panel, closing the activation panel too.
    ''' </summary>
    Private Sub btnInvalidCode_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInvalidCode.Click
        Me.pnlActivationCode.Visible = False
        Me.pnlInvalidCode.Visible = False
        Me.pnlSettings.Visible = True


    End Sub
    Private Sub btnActivationCodeSuccessful_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnActivationCodeSuccessful.Click
        Me.pnlActivationCodeOK.Visible = False

    End Sub
    Private Sub lblNeedActivation_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblNeedActivation.Click
        Dim url As String = "http://www.vendor.example/purchase_premium.htm"
        Process.Start(url)
    End Sub
    ''' <summary>
    ''' Shared by the menu item and btnUpdates. It shows the message panel and sets btnActionMode,
    ''' which btnAction_Click reads. The mode stays 0 for "no connection", "up to date" and "auto
    ''' updates disabled", so the button only closes the panel. It becomes 1 when chkUpdates reports
    ''' a newer version.
    ''' </summary>
    Private Sub CheckForUpdatesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckForUpdatesToolStripMenuItem.Click, btnUpdates.Click
        Me.pnlSettings.Visible = False
        Me.pnlMessage.Left = 4 * SizeFactor
        Me.pnlMessage.Top = 335 * SizeFactor
        Me.pnlMessage.Height = 182 * SizeFactor
        Me.pnlMessage.Width = 312 * SizeFactor
        Me.lblHeader.Location = New Point(0, 0)
        Me.pnlMessage.Visible = True
        btnActionMode = 0
        ' Without a connection no update check is attempted, and the panel only offers OK.
        If Not isConnected() Then
            Me.btnAction.Text = "OK"
            Me.btnAction.Visible = True
            Me.btnCancel.Visible = False
            A = "No Internet connectivity"
            Me.lblHeader.Text = "       No internet connection found       "
            Me.lblBodyMessage.Text = Centered("No internet connection found", 125)
            Me.lblBodyMessage.Visible = True
            Exit Sub
        End If
        Me.lblBodyMessage.Location = New Point(0, 75 * SizeFactor)
        ' An update check happens only when automatic updates are enabled, either through the flag
        ' or the button tag that btnAutoUpdateYes_Click sets.
        If Me.automaticUpdates Or Me.btnAutoUpdateYes.Tag Is "on" Then
            Me.lblBodyMessage.Visible = False
            Me.btnAction.Visible = True
            Me.btnAction.Location = New Point(40 * SizeFactor, 145 * SizeFactor)
            Me.btnCancel.Visible = True
            Me.btnCancel.Location = New Point(160 * SizeFactor, 145 * SizeFactor)
            If chkUpdates() Or Me.btnAutoUpdateYes Is "on" Then
                Me.lblBodyMessage.Text = "   Click to download and install the newer version"
                Me.lblBodyMessage.Visible = True
                Me.btnAction.Text = "Update Now"
                Me.btnCancel.Text = "Cancel"
                A = "New Taxmode updates available"
                Me.lblHeader.Text = "        New Taxmode updates available           "
                Me.btnAction.Visible = True
                btnActionMode = 1
            Else
                Me.btnAction.Text = "OK"
                Me.btnAction.Visible = True
                Me.btnCancel.Visible = False
                A = "No new Taxmode updates needed"
                Me.lblHeader.Text = "       No new Taxmode updates needed       "
                Me.lblBodyMessage.Text = Centered("Your TaxMode is up to date", 125)
                Me.lblBodyMessage.Visible = True
            End If
        Else
            Me.lblHeader.Text = Centered("Check for updates", 125)
            Me.lblBodyMessage.Text = "Enable Automatic Updates under Settings and retry"
            Me.btnAction.Visible = True
            Me.btnAction.Location = New Point(110 * SizeFactor, 145 * SizeFactor)
            Me.btnAction.Text = "Ok"
            Me.btnCancel.Visible = False
        End If

    End Sub
    ''' <summary>
    ''' Pads a message for a label of nominal width w by adding (w - length) / 4 spaces on each
    ''' side. Example: "This code is invalid" has length 20 and w is 125, so 105 / 4 = 26.25 and
    ''' CShort rounds this to 26 spaces on each side.
    ''' </summary>
    Function Centered(ByVal A As String, ByVal w As Short) As String
        Centered = Space(CShort(Int(w - Len(A)) / 4)) & A & Space(CShort(Int(w - Len(A)) / 4))
    End Function
    Private Sub btnAboutOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAboutOk.Click
        Me.pnlAbout.Visible = False
    End Sub
    ''' <summary>
    ''' Confirming the buy-premium prompt leads straight to the activation panel.
    ''' </summary>
    Private Sub btnBuyPremiumOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBuyPremiumOk.Click
        Me.pnlBuyPremium.Visible = False
        getActivation()
    End Sub
    Private Sub btnBuyPremiumCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBuyPremiumCancel.Click
        Me.pnlBuyPremium.Visible = False

    End Sub
    Private Sub lblRenewActivation_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        BuyPremium()
    End Sub
    ''' <summary>
    ''' Closes the message panel, and returns to settings when the panel was opened from there.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.pnlMessage.Visible = False
        If InSettings Then
            InSettings = False
            btnSettings_ClickButtonArea(Nothing, Nothing)
        End If
    End Sub
    ''' <summary>
    ''' Mode 2 reopens the activation panel. Any other mode downloads the installer, but only when
    ''' auto updates are on (Settings(12) = 0) and an update is known to exist. Otherwise it just
    ''' closes the panel.
    ''' </summary>
    Private Sub btnAction_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAction.Click
        If btnActionMode = 2 Then
            'renew activation
            Me.pnlMessage.Visible = False
            getActivation()
            If InSettings Then
                InSettings = False
                btnSettings_ClickButtonArea(Nothing, Nothing)
            End If
        Else
            If Settings(12) = 0 And updatesAvailability Then
                Me.lblBodyMessage.Text = "Please wait for newer version instalation to start"
                Dim wUpdatesURL As String = "https://www.vendor.example/Updates/"
                Dim wFile As String = "TaxModeSetup.msi"
                Dim LocalFile As String = My.Computer.FileSystem.SpecialDirectories.MyDocuments & "\TaxMode\" & wFile
                Dim WClient As New System.Net.WebClient()

                Try
                    ' Downloads TaxModeSetup.msi into Documents\TaxMode and then calls NormalExit.
                    ' A failed download shows the error and the app keeps running.
                    WClient.DownloadFile(wUpdatesURL & wFile, LocalFile)
                    NormalExit()
                Catch ex As Exception
                    txtMsgbox.Text = "Can't run TaxModeSetup.msi " & ex.Message
                    MessageBox()
                End Try
            Else
                Me.pnlMessage.Visible = False
            End If
            If InSettings Then
                InSettings = False
                btnSettings_ClickButtonArea(Nothing, Nothing)
            End If
        End If
    End Sub

    ''' <summary>
    ''' One-shot update check: it disables its own timer at the end, so it runs again only when
    ''' btnAutoUpdateYes_Click re-enables it. When auto updates are on and an update exists, the
    ''' background worker is started, but only if it is not already running.
    ''' </summary>
    Private Sub timerUpd_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerUpd.Tick
        chkUpdates()
        If automaticUpdates And updatesAvailability Then
            If Not bw.IsBusy = True Then
                bw.RunWorkerAsync()
            End If
        End If
        ' btnUpdates is shown only while updatesAvailability holds, as last set by chkUpdates.
        If updatesAvailability Then
            Me.btnUpdates.Visible = True
        Else
            Me.btnUpdates.Visible = False
        End If
        Me.TimerUpd.Enabled = False
    End Sub

    ''' <summary>
    ''' Switches auto updates on. It recolours both toggle buttons while keeping their existing
    ''' blend positions, and sets the flags that CheckForUpdatesToolStripMenuItem_Click and
    ''' btnAction_Click test.
    ''' </summary>
    Private Sub btnAutoUpdateYes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAutoUpdateYes.Click
        Me.btnAutoUpdateNo.ColorFillBlend = New CButtonLib.cBlendItems( _
            New Color() {Color.WhiteSmoke, Color.DarkGray}, _
            New Single() {Me.btnAutoUpdateNo.ColorFillBlend.iPoint(0), Me.btnAutoUpdateNo.ColorFillBlend.iPoint(1)})
        Me.btnAutoUpdateYes.ColorFillBlend = New CButtonLib.cBlendItems( _
       New Color() {Color.PaleTurquoise, Color.Blue}, _
       New Single() {Me.btnAutoUpdateYes.ColorFillBlend.iPoint(0), Me.btnAutoUpdateYes.ColorFillBlend.iPoint(1)})
        Me.btnAutoUpdateNo.ForeColor = Color.Black
        Me.btnAutoUpdateYes.ForeColor = Color.White
        Me.automaticUpdates = True
        ' btnAction_Click downloads an installer only when Settings(12) is 0. SettingsChanged
        ' flags the change so the new value can be persisted.
        Settings(12) = 0
        SettingsChanged = True
        Me.btnAutoUpdateYes.Tag = "on"

        Me.btnAutoUpdateNo.Tag = "off"
        ' Re-arms the one-shot timer so an update check runs on its next tick.
        Me.TimerUpd.Enabled = True
    End Sub

End Class
