Imports System.Data.OleDb
Imports System.Drawing.Printing
Imports System.Convert
Imports System.Drawing.Color
Imports Microsoft.VisualBasic.FileIO.FileSystem
Imports Microsoft.Win32
Imports System.Management
Imports System.ComponentModel

Partial Public Class TaxMode
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs on the BackgroundWorker's thread, so the blocking download below does not freeze the
    ''' form. Cancellation is checked only once, before the download starts; a download already
    ''' under way is not interrupted.
    ''' </summary>
    Private Sub bw_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bw.DoWork
        Dim worker As BackgroundWorker = CType(sender, BackgroundWorker)
        If worker.CancellationPending Then
            e.Cancel = True
        Else

            Dim updateFolderWebPath As String = "https://updates.example/Updates/"
            Dim fileName As String = "TaxModeSetup.msi"
            ' The target path is ProgDir joined directly to the file name with no separator added,
            ' so ProgDir is expected to end with one. An existing file of that name is replaced by
            ' the download.
            Dim lagFn As String = ProgDir & fileName
            ' The flag is raised before the attempt and lowered only in the Catch. After the
            ' worker finishes it therefore reads True exactly when DownloadFile returned without
            ' throwing.
            blnDownloadCompleted = True
            Try
                Dim myWebClient As New System.Net.WebClient()

                ' dette input fila får de fra nettet til sti og fil:
                myWebClient.DownloadFile(updateFolderWebPath + fileName, lagFn)
            Catch ex As Exception
                blnDownloadCompleted = False
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Asks the version web service for the published version and compares it with CurrentVersion.
    ''' It returns True and sets updatesAvailability, which TaxMode_FormClosed reads, only when the
    ''' two differ. Free copies, machines that fail the reachability test and replies without the
    ''' "ver:" marker all give False.
    ''' </summary>
    Private Function chkUpdates() As Boolean
        Dim tmp As String
        Dim pos As Integer ' posisjon for "-"
        Dim ws As New wschk.Service1

        ' Update checks run only when IsFree is False; the web service is never contacted for free
        ' copies.
        If IsFree = False Then
            If Not isConnected() Then
                Return False
            End If
            tmp = ws.getVersion
            If tmp.IndexOf("ver:") <> -1 Then
                pos = tmp.IndexOf("-")
                ' The version text is taken to lie between a leading four-character "ver:" prefix
                ' and the first "-". For a reply of "ver:12-x", pos is 6 and Substring(4, 2)
                ' yields "12". The reply must carry a "-" after the prefix for the length pos - 4
                ' to be valid.
                tmp = tmp.Substring(4, pos - 4)
                ' The comparison is textual, so any difference, whether the published version is
                ' older or newer, is treated as an update.
                If tmp <> CurrentVersion.ToString Then
                    updatesAvailability = True
                    Return True
                End If
            End If
        End If

        Return False
    End Function

    ''' <summary>
    ''' The temporary writer is flushed before it is closed so its buffered output reaches the file.
    ''' The updater is launched only when an update was found and automatic updates are on. The End
    ''' statement after it then terminates the whole application at once.
    ''' </summary>
    Private Sub TaxMode_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        objtmpWriter.Flush()
        objtmpWriter.Close()

        If updatesAvailability And automaticUpdates Then
            Process.Start(ProgDir & "txUpdater.exe")
        End If
        End
    End Sub

    ''' <summary>
    ''' Reachability is judged by pinging a fixed public host. Any exception from the ping, such as
    ''' a host name that cannot be resolved, gives False; otherwise the result is True.
    ''' </summary>
    Private Function isConnected() As Boolean
        Try
            My.Computer.Network.Ping("www.yahoo.com")
        Catch ex As Exception
            Return False
        End Try

        Return True

    End Function
    ''' <summary>
    ''' Resets the per-group starting positions and the loop and control counters. It clears every
    ''' group value box except the filing-status box txtValue1, clears every result box, and hides
    ''' the bracket caption.
    ''' </summary>
    Sub DefaultValues()

        ' OrigGroupRep is indexed by the group digit taken from the control names. Index 0
        ' therefore stands for the tenth group, txtValue0, which starts at position 120, and group
        ' 2 (exemptions) maps to 0.
        OrigGroupRep(1) = 1 'mapping group representation to the input vector -filing status
        OrigGroupRep(2) = 0
        OrigGroupRep(3) = 11 'first group
        OrigGroupRep(4) = 21 'first group
        OrigGroupRep(5) = 26 'first group
        OrigGroupRep(6) = 43 'first group
        OrigGroupRep(7) = 62 'first group
        OrigGroupRep(8) = 87 'first group
        OrigGroupRep(9) = 107 'first group
        OrigGroupRep(0) = 120 'first group


        i = 0
        j = 0
        k = 0
        ' i1 is shared scratch state: lstStatus_SelectedIndexChanged stores the old coded status
        ' in it, and Button_ClickButtonArea stores a list index in it.
        i1 = 0 'Default value for unset value for controls
        i2 = 0
        i3 = 0

        txtValue2.Text = ""
        txtValue3.Text = ""
        txtValue4.Text = ""
        txtValue5.Text = ""
        txtValue6.Text = ""
        txtValue7.Text = ""
        txtValue8.Text = ""
        txtValue9.Text = ""
        txtValue0.Text = ""
        TextAGI.Text = ""
        TextDeds.Text = ""
        TextQBID.Text = ""
        TextExemps.Text = ""
        TextTI.Text = ""
        textFICA.Text = ""
        textRegTax.Text = ""
        TextNIIT.Text = ""
        TextMedicareTax.Text = ""
        TextSETax.Text = ""
        textAMT.Text = ""
        TextTotFedTax.Text = ""
        TextLumpsum.Text = ""
        TextEIC.Text = ""
        TextCTC.Text = ""
        TextCredits.Text = ""
        textRefundOverpaid.Text = ""
        TextBracket.Text = ""
        TaxBracketText.Visible = False

    End Sub
    ''' <summary>
    ''' The two credit captions are relabelled only for tax year 2021 and later; for earlier years
    ''' this method leaves them as they are.
    ''' </summary>
    Sub YearBasedInputTitles()
        If TaxYear >= 2021 Then
            lblCTC.Text = "NONREFUNDBLE CRDT"
            lblCredits.Text = "REFUNDABLE CREDIT"
        End If
    End Sub
    Private Sub lstStatus_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstStatus.SelectedIndexChanged
        'This is a controlled change of filing status. if a new status is selected, we loop through all values to see
        'it their contribution to the tax has been changed or not. And the lstStatus changes, so we now ned to recompute 
        'the  taxes

        If lstStatus.SelectedItem Is "Single" Then
            ' "Is" compares object references, so a branch is taken only when the selected item is
            ' the very same string object as the literal. When no branch matches, FilingStatus
            ' keeps its previous value and the lines after the If still run.
            FilingStatus = "Single"
            txtValue1.Text = FilingStatus
            lstStatus.Visible = False
        ElseIf lstStatus.SelectedItem Is "Joint" Then
            FilingStatus = "Joint"
            txtValue1.Text = FilingStatus
            lstStatus.Visible = False
        ElseIf lstStatus.SelectedItem Is "Separate" Then
            FilingStatus = "Separate"
            txtValue1.Text = FilingStatus
            lstStatus.Visible = False
        ElseIf lstStatus.SelectedItem Is "HeadOfHous" Then
            FilingStatus = "HeadOfHous"
            txtValue1.Text = FilingStatus

            lstStatus.Visible = False

        ElseIf lstStatus.SelectedItem Is "QualWidow" Then
            FilingStatus = "QualWidow"
            txtValue1.Text = FilingStatus
            lstStatus.Visible = False

        End If
        ' Writing FilingStatus back keeps the list and txtValue1 in step even when no branch
        ' matched.
        lstStatus.SelectedItem = FilingStatus
        txtValue1.Text = FilingStatus
        ' The old coded status is kept in i1 so the tax is recomputed only when the newly coded
        ' value differs. Picking the status already in force does no work.
        i1 = CInt(InputValue(1))
        InputValue(1) = BaseOnFilingStatus(0, 1, 2, 3, 4)

        If i1 <> InputValue(1) Then

            ' The order matters: the status is applied first, then the year's tax tables and rate
            ' tables are loaded for it. Only then is the tax computed and the result window
            ' refreshed.
            SetFilingStatus(FilingStatus)
            TaxTables(TaxYear)
            TCWTaxTable(TaxYear)
            LumpsumTaxRates(TaxYear)
            ComputeTax()
            ResultWindow()

        End If
        lstStatus.Visible = False
        txtValue1.Text = FilingStatus
    End Sub
    ''' <summary>
    ''' Shared click handler for the ten group boxes. When the group is in Full mode, the results
    ''' panel opens and the group's detail items are loaded. Otherwise the box is edited in place;
    ''' groups 3 to 0 still go to GetData when the global Mode is Full.
    ''' </summary>
    Private Sub txtValue_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtValue0.Click, txtValue1.Click, txtValue2.Click, txtValue3.Click, txtValue4.Click, txtValue5.Click, txtValue6.Click, txtValue7.Click, txtValue8.Click, txtValue9.Click

        Dim TextBox As Control
        TextBox = CType(sender, Control)
        ' "txtValue" is eight characters, so the ninth character is the group digit; "txtValue7"
        ' gives group 7 and "txtValue0" gives group 0.
        CurrentGroup = CInt(Mid(TextBox.Name, 9, 1))

        If GroupMode(CurrentGroup) = "Full" Then

            ' Resetting prevRow and moving the panel back to its fixed spot makes every opening
            ' start from the same row and position.
            prevRow = 0 'ensure that the cursor starts at row 1 (Agi) within results pane
            pnlResults.Location = New Point(10, 32)
            pnlResults.Visible = True
            Select Case TextBox.Name
                Case "txtValue1" 'group 1 consists of filing status only, so at most a one bracket change
                    If txtValue1.CanFocus Then
                        txtValue1.Focus()
                    End If
                    FilingStatus = txtValue1.Text
                    CurrentGroup = 1
                Case "txtValue2" 'we group all exempotions as a separate group
                    CountryFlag.Visible = True
                    pnlExemptions.Visible = True
                    CurrentGroup = 2
                Case "txtValue3"
                    ' FirstItemInGroup and ItemsInGroup are set before GetData so it works on that
                    ' group's slice. Here group 3 covers items 11 through 20; group 7 later starts
                    ' at 45 and spans 20 items, ending at 64.
                    FirstItemInGroup = 11
                    ItemsInGroup = 10
                    GetData()
                    CurrentGroup = 3
                Case "txtValue4"
                    FirstItemInGroup = 21
                    ItemsInGroup = 4
                    GetData()
                    CurrentGroup = 4
                Case "txtValue5"
                    FirstItemInGroup = 25
                    ItemsInGroup = 6
                    GetData()
                    CurrentGroup = 5
                Case "txtValue6"
                    FirstItemInGroup = 31
                    ItemsInGroup = 14
                    GetData()
                    CurrentGroup = 6
                Case "txtValue7"
                    FirstItemInGroup = 45
                    ItemsInGroup = 20
                    GetData()
                    CurrentGroup = 7
                Case "txtValue8"
                    FirstItemInGroup = 71
                    ItemsInGroup = 19
                    GetData()
                    CurrentGroup = 8
                Case "txtValue9"
                    FirstItemInGroup = 101
                    ItemsInGroup = 18
                    GetData()
                    CurrentGroup = 9
                Case "txtValue0"
                    FirstItemInGroup = 120
                    ItemsInGroup = 11
                    GetData()
                    CurrentGroup = 0
            End Select
        Else
            Select Case TextBox.Name
                Case "txtValue1"
                    ' The design coordinates are multiplied by SizeFactor before the status list
                    ' is placed under the box.
                    lstStatus.Location = New Point(13 * SizeFactor, 356 * SizeFactor)
                    lstStatus.Visible = True
                    If lstStatus.CanFocus Then
                        lstStatus.Focus()
                    End If
                    FilingStatus = txtValue1.Text
                Case "txtValue2"
                    If txtValue2.CanFocus Then
                        txtValue2.Focus()
                    End If
                    ' The exemptions count is copied into InputValue(10) as soon as the box is
                    ' clicked; Val yields 0 for a blank box.
                    InputValue(10) = CLng(Val(txtValue2.Text))
                    ' The exemptions panel opens here when GroupMode(3) or the global Mode is
                    ' Full. The undo snapshot is taken first so Cancel can restore the boxes.
                    If GroupMode(3) = "Full" Or Mode = "Full" Then
                        SaveExemptionsUndo()
                        CountryFlag.Visible = True
                        pnlExemptions.Visible = True

                    Else
                        If txtValue2.CanFocus Then
                            txtValue2.Focus()
                        End If
                    End If
                Case "txtValue3"
                    FirstItemInGroup = 11
                    ItemsInGroup = 10
                    ' In Full mode the detail items are fetched through GetData. Otherwise the
                    ' results panel stays visible and the group's single box takes the value
                    ' directly.
                    If GroupMode(3) = "Full" Or Mode = "Full" Then
                        GetData()
                    Else
                        pnlResults.Visible = True
                        If txtValue3.CanFocus Then
                            txtValue3.Focus()
                        End If
                    End If
                Case "txtValue4"
                    FirstItemInGroup = 21
                    ItemsInGroup = 4
                    If GroupMode(4) = "Full" Or Mode = "Full" Then
                        GetData()
                    Else
                        pnlResults.Visible = True
                        If txtValue4.CanFocus Then
                            txtValue4.Focus()
                        End If
                    End If
                Case "txtValue5"
                    FirstItemInGroup = 25
                    ItemsInGroup = 6
                    If GroupMode(5) = "Full" Or Mode = "Full" Then
                        GetData()
                    Else
                        pnlResults.Visible = True
                        If txtValue5.CanFocus Then
                            txtValue5.Focus()
                        End If
                    End If
                Case "txtValue6"
                    FirstItemInGroup = 31
                    ItemsInGroup = 14
                    If GroupMode(6) = "Full" Or Mode = "Full" Then
                        GetData()
                    Else
                        pnlResults.Visible = True
                        If txtValue6.CanFocus Then
                            txtValue6.Focus()
                        End If
                    End If
                Case "txtValue7"
                    FirstItemInGroup = 45
                    ItemsInGroup = 20
                    If GroupMode(7) = "Full" Or Mode = "Full" Then
                        GetData()
                    Else
                        pnlResults.Visible = True
                        If txtValue7.CanFocus Then
                            txtValue7.Focus()
                        End If
                    End If
                Case "txtValue8"
                    FirstItemInGroup = 71
                    ItemsInGroup = 19
                    If GroupMode(8) = "Full" Or Mode = "Full" Then
                        GetData()
                    Else
                        pnlResults.Visible = True
                        If txtValue8.CanFocus Then
                            txtValue8.Focus()
                        End If
                    End If
                Case "txtValue9"
                    FirstItemInGroup = 101
                    ItemsInGroup = 18
                    If GroupMode(9) = "Full" Or Mode = "Full" Then
                        GetData()
                    Else
                        pnlResults.Visible = True
                        If txtValue9.CanFocus Then
                            txtValue9.Focus()
                        End If
                    End If
                Case "txtValue0"
                    FirstItemInGroup = 120
                    ItemsInGroup = 11
                    If GroupMode(0) = "Full" Or Mode = "Full" Then
                        GetData()
                    Else
                        pnlResults.Visible = True
                        If txtValue0.CanFocus Then
                            txtValue0.Focus()
                        End If
                    End If
            End Select
        End If
    End Sub
    Private Sub lstStatus_lostfocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstStatus.LostFocus
        lstStatus.Visible = False
    End Sub
    ''' <summary>
    ''' Filters keystrokes in every group box except txtValue1. Digits from the top row or keypad,
    ''' one decimal point, Delete and Backspace pass, Enter moves focus, and any other key is
    ''' swallowed. Because And binds tighter than Or, the non-empty-text test applies only to
    ''' Backspace.
    ''' </summary>
    Private Sub txtValue_keydown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtValue0.KeyDown, txtValue2.KeyDown, txtValue3.KeyDown, txtValue4.KeyDown, txtValue5.KeyDown, txtValue6.KeyDown, txtValue7.KeyDown, txtValue8.KeyDown, txtValue9.KeyDown
        Dim TextBox As Control
        TextBox = CType(sender, Control)
        If Char.IsDigit(Chr(e.KeyCode)) Or AscW(Chr(e.KeyCode)) = Keys.OemPeriod Or IsNumeric(Chr(e.KeyCode)) Or e.KeyData = Keys.Delete _
            Or e.KeyCode = Keys.NumPad0 Or e.KeyCode = Keys.NumPad1 Or e.KeyCode = Keys.NumPad2 _
            Or e.KeyCode = Keys.NumPad3 Or e.KeyCode = Keys.NumPad4 Or e.KeyCode = Keys.NumPad5 _
            Or e.KeyCode = Keys.NumPad6 Or e.KeyCode = Keys.NumPad7 Or e.KeyCode = Keys.NumPad8 _
            Or e.KeyCode = Keys.NumPad9 Or e.KeyData = Keys.Back And Len(TextBox.Text) > 0 Then
            ' A second period is suppressed when the text already has one, so "12.5" can be typed
            ' but "12.5." cannot.
            If AscW(Chr(e.KeyCode)) = Keys.OemPeriod Then 'accept only one decimal point for values
                If TextBox.Text.Contains(".") Then
                    e.SuppressKeyPress = True
                Else
                    e.SuppressKeyPress = False
                End If

            End If
        ElseIf e.KeyData = Keys.Enter Then
            e.SuppressKeyPress = True
            ' Enter is swallowed so nothing is inserted, and focus moves forward in tab order
            ' among tab-stop controls, wrapping past the last one.
            SelectNextControl(TextBox, True, True, True, True)

        Else
            e.SuppressKeyPress = True
        End If
        ' NoData is cleared on every key, including keys that were rejected.
        NoData = False
    End Sub
    ''' <summary>
    ''' Accepts the exemptions count only when it is a whole number no greater than 100 written
    ''' without extra characters; a blank box is left alone. Str puts a leading space before
    ''' positive numbers, which Trim removes. So "3" passes, while "03", "3.0" and "3x" fail: Val
    ''' turns each into 3, whose text differs from the input.
    ''' </summary>
    Private Sub txtValue2_Validating(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtValue2.Validating

        If Trim(txtValue2.Text) <> "" Then
            Dim number As Double

            number = Val(txtValue2.Text)

            If Trim(Str(number)) = txtValue2.Text And number <= 100 And number = Int(number) Then
                InputValue(10) = number
                ' After a valid count, the filing status and tax tables are applied again before
                ' recomputing, so the new count takes effect at once.
                SetFilingStatus(FilingStatus)
                TaxTables(TaxYear)
                ComputeTax()
                ResultWindow()

            Else
                txtMsgbox.Text = "Invalid entry. Only integers up to 100 allowed"
                MessageBox()
                ' A rejected entry is reported, then reset to 0 both in the box and in
                ' InputValue(10).
                txtValue2.Text = 0
                InputValue(10) = 0
            End If
        End If
    End Sub
    Private Sub txtValue_validating(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtValue0.Validating, txtValue3.Validating, txtValue4.Validating, txtValue5.Validating, txtValue6.Validating, txtValue7.Validating, txtValue8.Validating, txtValue9.Validating
        'This subrutine assigns a number to the input variable for which the textbox is used to enter a value
        'the userRep points to the correct efement in the inputVector array

        Dim txtName As String
        Dim number As Double
        Dim TextBox As Control
        TextBox = CType(sender, Control)
        ' The group digit comes from the ninth character of the control name, as in the click
        ' handler.
        CurrentGroup = CInt(Mid(TextBox.Name, 9, 1))
        txtName = Trim(TextBox.Name)
        ' Val reads only the leading numeric part, so "12abc" gives 12 and a blank box gives 0.
        number = Val(TextBox.Text)

        If Str(number) = "0" Or Len(txtName) = 0 Then
            Exit Sub
        End If

        ' The group's box is looked up by name and given the parsed number, so it shows the value
        ' actually used rather than the raw text.
        TextBox1 = CType(GetControlByName(Me, "txtValue" & CurrentGroup), TextBox) 'This line get the textbox name for the group in question
        TextBox1.Text = number

        ' The limit is beyond the Integer range, which is why number is held as a Double.
        If number <= 9999999999 Then

            ' Only in quick entry is the single value written into the input vector, at the
            ' position UserGroupRep gives for the group. In Full mode the group's items come from
            ' GetData. The tax is recomputed either way.
            If Mode <> "Full" And GroupMode(CurrentGroup) <> "Full" Then
                InputValue(UserGroupRep(CurrentGroup)) = number
            End If

            ComputeTax()
            ResultWindow()

        Else
            txtMsgbox.Text = "Positive integers upto 9.999.999.999 allowed"
            TextBox1.Text = ""
            MessageBox()
        End If

        ' DataChanged and NoData are updated even when the entry was rejected.
        DataChanged = 1
        NoData = False
    End Sub
    ''' <summary>
    ''' A box holding exactly "0" is shown blank on a white background. Validation writes the parsed
    ''' number back, so an entry that parses to zero ends up displayed blank; the same rule repeats
    ''' for each group box below.
    ''' </summary>
    Private Sub txtValue3_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtValue3.TextChanged
        If txtValue3.Text = "0" Then
            txtValue3.Text = ""
            txtValue3.BackColor = White
        End If
    End Sub
    Private Sub txtValue4_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtValue4.TextChanged
        If txtValue4.Text = "0" Then
            txtValue4.Text = ""
            txtValue4.BackColor = White
        End If
    End Sub
    Private Sub txtValue5_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtValue5.TextChanged
        If txtValue5.Text = "0" Then
            txtValue5.Text = ""
            txtValue5.BackColor = White
        End If
    End Sub
    Private Sub txtValue6_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtValue6.TextChanged
        If txtValue6.Text = "0" Then
            txtValue6.Text = ""
            txtValue6.BackColor = White
        End If
    End Sub
    Private Sub txtValue7_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtValue7.TextChanged
        If txtValue7.Text = "0" Then
            txtValue7.Text = ""
            txtValue7.BackColor = White
        End If
    End Sub
    Private Sub txtValue8_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtValue8.TextChanged
        If txtValue8.Text = "0" Then
            txtValue8.Text = ""
            txtValue8.BackColor = White
        End If
    End Sub
    Private Sub txtValue9_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtValue9.TextChanged
        If txtValue9.Text = "0" Then
            txtValue9.Text = ""
            txtValue9.BackColor = White
        End If
    End Sub
    Private Sub txtValue0_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtValue0.TextChanged
        If txtValue0.Text = "0" Then
            txtValue0.Text = ""
            txtValue0.BackColor = White
        End If

    End Sub
    ''' <summary>
    ''' Shared handler for the ten group buttons. It resets the results cursor and shows the results
    ''' panel, then opens the editor for the group: the status list for group 1 and the exemptions
    ''' panel for group 2. For groups 3 to 0 it either fetches detail items through GetData or, in
    ''' Quick mode when the group is not Full, focuses the group's box. Unlike the text box handler,
    ''' any Mode other than "Quick" leads to GetData.
    ''' </summary>
    Private Sub Button_ClickButtonArea(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button0.ClickButtonArea, Button1.ClickButtonArea, Button2.ClickButtonArea, Button3.ClickButtonArea, _
    Button4.ClickButtonArea, Button5.ClickButtonArea, Button6.ClickButtonArea, Button7.ClickButtonArea, Button8.ClickButtonArea, Button9.ClickButtonArea
        Dim clickedButton As Control
        clickedButton = CType(sender, Control)
        prevRow = 0 'ensure that the cursor starts at row 1 (Agi) within results pane
        pnlResults.Location = New Point(10, 32)
        pnlResults.Visible = True

        Select Case clickedButton.Name
            Case "Button1"
                FilingStatus = txtValue1.Text
                CurrentGroup = 1
                lstStatus.Location = New Point(13 * SizeFactor, 356 * SizeFactor)
                ' The value from BaseOnFilingStatus is used directly as the list index, so the
                ' item order of lstStatus must agree with it for the list to open on the status in
                ' force.
                i1 = BaseOnFilingStatus(0, 1, 2, 3, 4)
                lstStatus.SelectedIndex = i1
                lstStatus.Visible = True
                lstStatus.Focus()
            Case "Button2"
                CountryFlag.Visible = True
                pnlExemptions.Visible = True
                ' The snapshot is taken before the panel can change anything, so Cancel has the
                ' pre-edit state to return to.
                SaveExemptionsUndo()
                If btnCancelExemptions.CanFocus Then
                    btnCancelExemptions.Focus()
                End If
                CurrentGroup = 2
            Case "Button3"
                FirstItemInGroup = 11
                ItemsInGroup = 10
                CurrentGroup = 3
                If Mode = "Quick" And GroupMode(3) <> "Full" Then
                    pnlResults.Visible = True

                    If txtValue3.CanFocus Then
                        txtValue3.Focus()
                    End If
                Else
                    GetData()
                End If
            Case "Button4"
                FirstItemInGroup = 21
                ItemsInGroup = 4
                CurrentGroup = 4
                If Mode = "Quick" And GroupMode(4) <> "Full" Then
                    pnlResults.Visible = True

                    If txtValue4.CanFocus Then
                        txtValue4.Focus()
                    End If
                Else
                    GetData()
                End If
            Case "Button5"
                FirstItemInGroup = 25
                ItemsInGroup = 6
                CurrentGroup = 5
                If Mode = "Quick" And GroupMode(5) <> "Full" Then
                    pnlResults.Visible = True
                    If txtValue5.CanFocus Then
                        txtValue5.Focus()
                    End If
                Else
                    GetData()
                End If
            Case "Button6"
                FirstItemInGroup = 31
                ItemsInGroup = 14
                CurrentGroup = 6
                If Mode = "Quick" And GroupMode(6) <> "Full" Then
                    pnlResults.Visible = True
                    If txtValue6.CanFocus Then
                        txtValue6.Focus()
                    End If
                Else
                    GetData()
                End If
            Case "Button7"
                FirstItemInGroup = 45
                ItemsInGroup = 20
                CurrentGroup = 7
                ' Group 7 relabels its credit captions for the tax year before its data are shown.
                YearBasedInputTitles()
                If Mode = "Quick" And GroupMode(7) <> "Full" Then
                    pnlResults.Visible = True
                    If txtValue7.CanFocus Then
                        txtValue7.Focus()
                    End If
                Else
                    GetData()
                End If
            Case "Button8"
                FirstItemInGroup = 71
                ItemsInGroup = 19
                CurrentGroup = 8
                If Mode = "Quick" And GroupMode(8) <> "Full" Then
                    pnlResults.Visible = True
                    If txtValue8.CanFocus Then
                        txtValue8.Focus()
                    End If
                Else
                    GetData()
                End If
            Case "Button9"
                FirstItemInGroup = 101
                ItemsInGroup = 18
                CurrentGroup = 9
                If Mode = "Quick" And GroupMode(9) <> "Full" Then
                    pnlResults.Visible = True
                    If txtValue9.CanFocus Then
                        txtValue9.Focus()
                    End If
                Else
                    GetData()
                End If
            Case "Button0"
                FirstItemInGroup = 120
                ItemsInGroup = 11
                CurrentGroup = 0
                If Mode = "Quick" And GroupMode(0) <> "Full" Then
                    pnlResults.Visible = True
                    If txtValue0.CanFocus Then
                        txtValue0.Focus()
                    End If
                Else
                    GetData()
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Captures the exemptions panel into UndoTemp slots 1 to 20. CheckState converts to 0 for
    ''' unchecked, 1 for checked and 2 for indeterminate. The dropdowns go through Val, so a blank
    ''' choice is saved as 0. Any code that restores the panel has to read the same slot numbers.
    ''' </summary>
    Private Sub SaveExemptionsUndo()
        'this gives the user an option of starting over without loading default values
        UndoTemp(1) = CInt(chkTaxpayer.CheckState)
        UndoTemp(2) = CInt(chkTOver65.CheckState)
        UndoTemp(3) = CInt(chkTBlind.CheckState)
        UndoTemp(4) = CInt(chkSpouse.CheckState)
        UndoTemp(5) = CInt(chkSOver65.CheckState)
        UndoTemp(6) = CInt(chkSBlind.CheckState)
        UndoTemp(7) = Val(dropdownChildrenUnder18.Text)
        UndoTemp(8) = CInt(chkTunder25.CheckState)
        UndoTemp(9) = CInt(chkSunder25.CheckState)
        UndoTemp(10) = CInt(chkCanBeQualChild.CheckState)
        UndoTemp(11) = CInt(chkCanBeDependent.CheckState)
        UndoTemp(12) = CInt(chkLegalSpouses.CheckState)
        UndoTemp(13) = CInt(chkMustItemize.CheckState)
        UndoTemp(14) = CInt(chkAge18.CheckState)
        UndoTemp(15) = CInt(chkAge24.CheckState)
        UndoTemp(16) = CInt(chkStudent.CheckState)
        UndoTemp(17) = Val(dropdownDependents.Text)
        UndoTemp(18) = CInt(chkMustItemize.CheckState)
        UndoTemp(19) = CInt(chkNotOnOtherReturn.CheckState)
        UndoTemp(20) = Val(dropdownChildrenUnder6.Text)

    End Sub

End Class
