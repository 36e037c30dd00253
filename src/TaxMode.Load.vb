' Initializes the main tax form when it loads. It upgrades saved user settings and fills fixed
' tables: input item labels, input types, button captions and item ranges for each input group. It
' then reads program settings and, if enabled, the last saved case from disk. Each ini file is
' looked for first under Documents\TaxMode and then in the program folder, and lblFilex turns
' green, dark khaki or dark red to show which one was read or that none was found. The loaded
' InputValue entries set the filing status and exemption controls, the tax year and the input
' mode. Last, the panels are sized and hidden, and the tax for the chosen year is computed and
' shown.
Imports System.Web
Imports System.Web.Services
Imports System.Runtime.InteropServices
Imports System.IO
Imports System.Net.Sockets
Imports Microsoft.VisualBasic.FileIO

Partial Public Class TaxMode
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs once as the form loads, before it is first shown; every step works on form-level fields
    ''' rather than locals, so later steps depend on the values set by earlier ones.
    ''' </summary>
    Private Sub TaxMode_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'when changing any of the setting, increase "settings.default" of the application design
        'and manually rebuild the project
        If My.Settings.UpgradeRequired Then
            ' Upgrade copies user settings saved by the previous application version. Clearing
            ' UpgradeRequired and saving right away makes this happen only once after each new
            ' version is installed.
            My.Settings.Upgrade()
            My.Settings.UpgradeRequired = False
            My.Settings.Save()
        End If
        ' Loop counter reused by every For loop in the handler.
        Dim i As Integer
        ' The form starts at 1 by 1 pixel until the layout calls further down.
        Me.Size = New Size(1, 1)

        ' Called again near the end if CommercialChecked is still False at that point.
        CommercialCheck()

        ' The trailing backslash lets file names be appended directly, as in ProgDir &
        ' "taxmode.ini".
        ProgDir = Application.StartupPath & "\"
        CurrentVersion = "26.02.0001"
        ' Only a starting value: reading either taxmode.ini or LastCase.ini overwrites ver with
        ' the second line of that file.
        ver = CurrentVersion
        lblVerNumber.Text = CurrentVersion

        'Set original group definitions necessary for customized caption
        OrigGroupRep(1) = 1
        ' Index 0 belongs to the tenth button, Tax payments, so these arrays run 0..9 with 0 last.
        ' From slot 3 on, each value lies inside the matching OrigGroup item range set below (for
        ' example 62 lies in 45..64), while slots 1 and 2 hold 1 and 0.
        OrigGroupRep(2) = 0
        OrigGroupRep(3) = 11
        OrigGroupRep(4) = 21
        OrigGroupRep(5) = 26
        OrigGroupRep(6) = 43
        OrigGroupRep(7) = 62
        OrigGroupRep(8) = 87
        OrigGroupRep(9) = 107
        OrigGroupRep(0) = 120

        'Set original button captions
        OrigButtonCaption(1) = "Filing status"
        ' A doubled ampersand shows as one literal "&" on a WinForms control, since a single "&"
        ' marks the keyboard mnemonic.
        OrigButtonCaption(2) = "Dependents"      'Number and type of dependents
        OrigButtonCaption(3) = "Earned inc"       'Taxable Wage, business, and other earned inc.
        OrigButtonCaption(4) = "Int && divs"    'Taxable interest, qual and
        OrigButtonCaption(5) = "Cap gains"       'Short-term or long-term cap gains.
        OrigButtonCaption(6) = "Other inc"       'Ord inc incl ira dist, pension dist, annuities
        OrigButtonCaption(7) = "Income adj"
        OrigButtonCaption(8) = "Deductions"      'Item deductions, standard  deduction and exemption
        OrigButtonCaption(9) = "Tax && credits"  'Tax credits,
        OrigButtonCaption(0) = "Tax payments"    'Income tax payments and withholding

        'Set default user button captions
        UserButtonCaption(1) = "Filing status"
        ' Starts equal to the original captions. Blank entries are refilled from OrigButtonCaption
        ' further down, after the settings have been applied.
        UserButtonCaption(2) = "Dependents"      'Number and type of dependents
        UserButtonCaption(3) = "Earned inc"       'Taxable Wage, business, and other earned inc.
        UserButtonCaption(4) = "Int && divs"    'Taxable interest, qual and
        UserButtonCaption(5) = "Cap gains"       'Short-term or long-term cap gains.
        UserButtonCaption(6) = "Other inc"       'Ord inc incl ira dist, pension dist, annuities
        UserButtonCaption(7) = "Income adj"
        UserButtonCaption(8) = "Deductions"      'Item deductions, standard  deduction and exemption
        UserButtonCaption(9) = "Tax && credits"  'Tax credits,
        UserButtonCaption(0) = "Tax payments"    'Income tax payments and withholding

        'Set default mode
        Mode = "Flex"
        ' Mode and Quick start as Flex and False. If no mode button is tagged on later, Quick mode
        ' is forced instead.
        Quick = False

        'Set default group definitions
        UserGroupRep(1) = OrigGroupRep(1)
        UserGroupRep(2) = OrigGroupRep(2)
        UserGroupRep(3) = OrigGroupRep(3)
        UserGroupRep(4) = OrigGroupRep(4)
        UserGroupRep(5) = OrigGroupRep(5)
        UserGroupRep(6) = OrigGroupRep(6)
        UserGroupRep(7) = OrigGroupRep(7)
        UserGroupRep(8) = OrigGroupRep(8)
        UserGroupRep(9) = OrigGroupRep(9)
        UserGroupRep(0) = OrigGroupRep(0)

        Quick = False
        For i = 1 To 140
            ' Every item from 1 to 140 starts with input type 1. The exceptions set below are 24
            ' (type 0) and 29, 30 and 101 through 108 (type -1). Entries past 140 keep the array's
            ' default.
            InputType(i) = 1
        Next i

        InputType(24) = 0
        'Assign descriptions to input values
        InputItem(1) = "Reserved"
        InputItem(2) = "Reserved"
        InputItem(3) = "Reserved"
        InputItem(4) = "Reserved"
        InputItem(5) = "Reserved"
        InputItem(6) = "Reserved"
        InputItem(7) = "Reserved"
        InputItem(8) = "Reserved"
        InputItem(9) = "Reserved"
        ' InputItem(i) labels InputValue(i). Slots 1 to 9 are marked Reserved here, but further
        ' down they hold the filing status and the checkbox flags.
        InputItem(10) = "Total exemptions"
        'Earned inclome group (if no fringe benifit possible)
        InputItem(11) = "Salary & Other W-2 Income-T"
        InputItem(12) = "QB Income (SSTB)-T"
        InputItem(13) = "QB Income (General) -T"
        InputItem(14) = "Non-Qual Bus Inc & SE Inc-T"
        InputItem(15) = "Foreign Earned Inc-T"

        ' Items 16 to 20 repeat items 11 to 15 with the -S suffix, so item n and item n+5 form a
        ' pair.
        InputItem(16) = "Salary & Other W-2 Income-S"
        InputItem(17) = "QB Income (SSTB)-S"
        InputItem(18) = "QB Income (General) -S"
        InputItem(19) = "Non-Qual Bus Inc & SE Inc-S"
        InputItem(20) = "Foreign Earned Inc-S"
        'Interest and dividend income group
        InputItem(21) = "Taxable Interest"
        InputItem(22) = "Tax-exempt Interest"
        InputItem(23) = "Total Dividends"
        InputItem(24) = "Qualified Dividends included above"
        InputType(24) = 0
        'Capital gain group
        InputItem(25) = "Short Term Gain/Loss"
        InputItem(26) = "Long Term Gain/Loss"
        InputItem(27) = "lump-sum Dist Cap Gain"
        InputItem(28) = "Gain from Inv Prop Sale*"
        InputItem(29) = "Past ST Loss Carryover*"
        InputItem(30) = "Past LT Loss Carryover*"
        InputType(29) = -1
        InputType(30) = -1

        'Ord Other Income group
        InputItem(31) = "Taxable IRA Dist"
        InputItem(32) = "Taxable Pensions"
        InputItem(33) = "Taxable Annuity Dist"
        InputItem(34) = "Rent and Royalties"
        InputItem(35) = "Farm Income - Passive"
        InputItem(36) = "Unemployement Comp"
        InputItem(37) = "Social Security Income"
        InputItem(38) = "Alimony Received"
        InputItem(39) = "State/Local Tax Refund"
        InputItem(40) = "Partnership Income - Passive"
        InputItem(41) = "S Corp Income (non SSTB)"
        InputItem(42) = "Other Passive Investment Inc"
        InputItem(43) = "Other Income"
        InputItem(44) = "Lumpsum Ord Inc (4792)"

        'Bus Carryovers and REIT and PTP

        InputItem(45) = "QB Basis (SSTB)-T"
        InputItem(46) = "QB W-2 Wages (SSTB)-T"
        InputItem(47) = "QB Basis (General)-T"
        InputItem(48) = "QB W-2 Wages (General)-T"
        InputItem(49) = "QB Basis (SSTB)-S"
        InputItem(50) = "QB W-2 Wages (SSTB)-S"
        InputItem(51) = "QB Basis (General)-S"
        InputItem(52) = "QB W-2 Wages (General)-S"
        InputItem(53) = "Qual REIT Dividends"
        InputItem(54) = "Qual PTP Income"

        'Income adjustments group
        InputItem(55) = "SEP, SIMPLE, and Qual Plans"
        InputItem(56) = "Self-employed health insurance"
        InputItem(57) = "Penalty on Early Withdrawal"
        InputItem(58) = "Alimony Paid"
        InputItem(59) = "IRA Deduction"
        InputItem(60) = "Student Loan Interest"
        InputItem(61) = "Educator Expenses"
        InputItem(62) = "Business Expenses (2106)"
        InputItem(63) = "Health Savings Account"
        InputItem(64) = "Moving Expenses"
        ' Slots marked Unused still get a label, so the list box filled at the end has no gaps.
        InputItem(65) = "Unused"
        InputItem(66) = "Unused"
        InputItem(67) = "Unused"
        InputItem(68) = "Unused"
        InputItem(69) = "Unused"
        InputItem(70) = "Unused"
        'Deductions group
        InputItem(71) = "Medical & Dental Expense"
        InputItem(72) = "State & City Inc Tax Paid"
        InputItem(73) = "General Sales Taxes"
        InputItem(74) = "Real Estate Taxes"
        InputItem(75) = "Other Taxes Paid"
        InputItem(76) = "Home Mortgage Interest"
        InputItem(77) = "Mortgage Insurance Premium"
        InputItem(78) = "Investment Interest Expense"
        InputItem(79) = "Charitable Gifts - 60% AGI limit"
        InputItem(80) = "Charitable Gifts - 30% AGI limit"
        InputItem(81) = "Charitable Gifts - 20% AGI limit"
        InputItem(82) = "Casualty & Theft Losses"
        InputItem(83) = "Unreimbursed Employee Expenses"
        InputItem(84) = "Job Search Expense"
        InputItem(85) = "Tax Preparation fees"
        InputItem(86) = "Other Expenses"
        InputItem(87) = "Other Misc Deductions"
        InputItem(88) = "Investment Interest Carried Over"
        InputItem(89) = "Adjustment to AMT Taxable Inc"
        InputItem(90) = "Unused"
        InputItem(91) = "Unused"
        InputItem(92) = "Unused"
        InputItem(93) = "Unused"
        InputItem(94) = "Unused"
        InputItem(95) = "Unused"
        InputItem(96) = "Unused"
        InputItem(97) = "Unused"
        InputItem(98) = "Unused"
        InputItem(99) = "Unused"
        InputItem(100) = "Unused"

        'Group Credits
        InputItem(101) = "Foreign Tax Credit (1116)"
        InputItem(102) = "Child/Dep Care Credit (2441)"
        InputItem(103) = "Education Credit (Form 8863)"
        InputItem(104) = "Retirmt Savings Credit (8880)"
        InputItem(105) = "Additional Child Tax Credit"
        InputItem(106) = "Res Energy Credit (Form 5695)"
        InputItem(107) = "Other Credit (Form 3800)"
        InputItem(108) = "Other Credit (Form 8801)"
        InputItem(109) = "Ignore this item"
        InputItem(110) = "Unreported Soc Sec Tax (4137)"
        InputItem(111) = "Unreported Medicare Tax (8919)"
        InputItem(112) = "Additional Tax on IRAs (5329)"
        InputItem(113) = "Adl Tax on Qual Plans (5329)"
        InputItem(114) = "Advanced EIC Tax W-2 box 9"
        InputItem(115) = "Household empl taxes (sch H)"
        InputItem(116) = "RepayPast Tax Credits (5405)"
        InputItem(117) = "FICA income adjustment - T"
        InputItem(118) = "FICA income adjustment - S"
        InputItem(119) = "Unused"

        ' Items 101 to 108 get input type -1, like the carryovers at 29 and 30. The other credit
        ' and tax items up to 119 keep type 1.
        InputType(101) = -1
        InputType(102) = -1
        InputType(103) = -1
        InputType(104) = -1
        InputType(105) = -1
        InputType(106) = -1
        InputType(107) = -1
        InputType(108) = -1

        'Group Payments
        InputItem(120) = "Fed Tax Withheld on W2s"
        InputItem(121) = "Refund from prior year"
        InputItem(122) = "Estimated Tax Payments"
        InputItem(123) = "Taxes Withheld (non W2)"
        InputItem(124) = "Additional Child Tax Cr (8812)"
        InputItem(125) = "American Opportunity Cr (8863)"
        InputItem(126) = "First time Home Buyer Cr (5405)"
        InputItem(127) = "Amount Paid with Extension"
        InputItem(128) = "Excess Soc Sec & RRTA Withheld"
        InputItem(129) = "Cr for Fed Tax on Fuels (4136)"
        InputItem(130) = "Cr from  2439, 8639,8801, 8885"
        ' Slots 131 to 141 hold the dependent count, the age and student flags, and the
        ' children-under-6 count. They are copied into the exemption controls when a last case is
        ' loaded.
        InputItem(131) = "Used in exemptions"
        InputItem(132) = "Used in exemptions"
        InputItem(133) = "Used in exemptions"
        InputItem(134) = "Used in exemptions"
        InputItem(135) = "Used in exemptions"
        InputItem(136) = "Used in exemptions"
        InputItem(137) = "Used in exemptions"
        InputItem(138) = "Used in exemptions"
        InputItem(139) = "Used in exemptions"
        InputItem(140) = "Used in exemptions"
        InputItem(141) = "Used in exemptions"
        InputItem(142) = "Unused"
        InputItem(143) = "Unused"
        InputItem(144) = "Unused"
        InputItem(145) = "Unused"
        InputItem(146) = "Unused"
        InputItem(147) = "Unused"
        InputItem(148) = "Unused"
        InputItem(149) = "Unused"
        InputItem(150) = "Unused"

        'Default group for user categories
        UserGroupRep(1) = 1
        UserGroupRep(2) = 0
        UserGroupRep(3) = 11
        UserGroupRep(4) = 21
        UserGroupRep(5) = 26
        UserGroupRep(6) = 43
        UserGroupRep(7) = 62
        UserGroupRep(8) = 87
        UserGroupRep(9) = 107
        UserGroupRep(0) = 120

        'Group of input items to use each default mode
        OrigGroup(2, 0) = 10
        OrigGroup(2, 1) = 10
        OrigGroup(3, 0) = 11
        OrigGroup(3, 1) = 20
        OrigGroup(4, 0) = 21
        OrigGroup(4, 1) = 24
        OrigGroup(5, 0) = 25
        OrigGroup(5, 1) = 30
        OrigGroup(6, 0) = 31
        OrigGroup(6, 1) = 44
        OrigGroup(7, 0) = 45
        OrigGroup(7, 1) = 64
        OrigGroup(8, 0) = 71
        OrigGroup(8, 1) = 89
        OrigGroup(9, 0) = 101
        OrigGroup(9, 1) = 118
        OrigGroup(0, 0) = 120
        OrigGroup(0, 1) = 130

        ' The user ranges start as copies of the original ranges.
        UserGroup(2, 0) = 10
        UserGroup(2, 1) = 10
        UserGroup(3, 0) = 11
        UserGroup(3, 1) = 20
        UserGroup(4, 0) = 21
        UserGroup(4, 1) = 24
        UserGroup(5, 0) = 25
        UserGroup(5, 1) = 30
        UserGroup(6, 0) = 31
        UserGroup(6, 1) = 44
        UserGroup(7, 0) = 45
        UserGroup(7, 1) = 64
        UserGroup(8, 0) = 71
        UserGroup(8, 1) = 89
        UserGroup(9, 0) = 101
        UserGroup(9, 1) = 118
        UserGroup(0, 0) = 120
        UserGroup(0, 1) = 130

        'Determine computer's clock reading to be used in input mode
        ' updating function
        i1 = Date.Today.Year
        i2 = Date.Today.Month
        i3 = Date.Today.Day
        i4 = (i2 + i3) * 100
        ' Packs today's date into one integer. For 15 March 2026: i1 = 2026, i2 = 3, i3 = 15, i4 =
        ' (3 + 15) * 100 = 1800. ControlPass = (2026 + 1800) * 10000 + 300 + 15 = 38260315.
        ControlPass = ((i1 + i4) * 10000) + (i2 * 100) + i3

        Try
            ' If the Documents folder cannot be resolved, the exception propagates out of the Load
            ' handler.
            FilePath = My.Computer.FileSystem.SpecialDirectories.MyDocuments & "\TaxMode\TaxMode.ini"
        Catch ex As Exception
            Throw (ex)
        End Try

        If (File.Exists(FilePath)) Then
            Dim reader As New System.IO.StreamReader(FilePath)
            A = reader.ReadLine
            ver = reader.ReadLine
            A = reader.ReadLine
            For i = 0 To 20
                Settings(i) = reader.ReadLine
            Next
            ' Settings(1) chooses between starting with a new case (0) and reloading the last case
            ' (1).
            If Settings(1) = 0 Then
                NewCaseInvoked = True
            End If
            reader.Close()
            ' Green means the settings came from Documents, dark khaki from the program folder,
            ' and dark red that neither file was found.
            lblFilex.ForeColor = Color.Green
        ElseIf (File.Exists(ProgDir & "taxmode.ini")) Then
            Dim reader As New System.IO.StreamReader(ProgDir & "taxmode.ini")
            A = reader.ReadLine
            ver = reader.ReadLine
            A = reader.ReadLine
            For i = 0 To 20
                Settings(i) = reader.ReadLine
            Next
            If Settings(1) = 0 Then
                NewCaseInvoked = True
            End If
            reader.Close()
            lblFilex.ForeColor = Color.DarkKhaki
        Else
            lblFilex.ForeColor = Color.DarkRed
        End If

        ' Settings(5) values of 0 or 10 keep normal size; any other value enlarges panels by half.
        ' For example, pnlResults becomes 300 * 1.5 = 450 pixels wide.
        If Settings(5) = 0 Or Settings(5) = 10 Then
            SizeFactor = 1.0
        Else
            SizeFactor = 1.5
        End If

        lblFilex.BringToFront()
        lblInputMode.BringToFront()
        lblContinuousComputations.BringToFront()
        lblContinuousComputations.ForeColor = Color.Green
        lblCompare.BringToFront()
        lblCompare.ForeColor = Color.DarkKhaki
        lblPremiumVer.BringToFront()

        ' The free edition never reloads a last case and clears the mode of groups 0 to 10. Later
        ' it also fixes the tax year at 2025.
        If IsFree Then
            Settings(1) = 0
            For i = 0 To 10
                GroupMode(i) = ""
            Next
        End If

        If Settings(1) = 1 Then
            'Check if there is a lastcase.ini in Documents\TaxMode or
            ' in the program folder and load it if it exists
            Try
                ' LastCase.ini is looked for in the same two places, in the same order, as
                ' taxmode.ini.
                FilePath = My.Computer.FileSystem.SpecialDirectories.MyDocuments & "\TaxMode\LastCase.ini"
            Catch ex As Exception
                Throw (ex)
            End Try

            If (File.Exists(FilePath)) Then
                Dim reader As New System.IO.StreamReader(FilePath)
                A = reader.ReadLine
                ver = reader.ReadLine
                ' Turns the "yy.mm.bbbb" version string into a number. For "26.02.0001": 26 *
                ' 1000000 + 2 * 10000 + 1 = 26020001. That is above 13101701, so the sparse layout
                ' is read, and it is not below 20010101, so no slots are moved.
                VersionNumber = Val(Mid(ver, 1, 2)) * 1000000 + Val(Mid(ver, 4, 2)) * 10000 + Val(Mid(ver, 7, 4))
                ' Files above 13101701 are sparse: group numbers one per line until the
                ' "InputValues" line, then index/value line pairs until "End". These loops end at
                ' the marker lines, or at the end of a file that lacks them.
                If VersionNumber > 13101701 Then
                    Dim line As String
                    Dim v As String
                    Do
                        line = reader.ReadLine
                        If line = "InputValues" Or line Is Nothing Then
                            Exit Do
                        End If
                        i1 = Val(line)
                        ' Each group number listed before "InputValues" marks that group's mode as
                        ' Full.
                        GroupMode(i1) = "Full"
                    Loop
                    Do
                        v = reader.ReadLine
                        If v <> "End" Then
                            i1 = Val(v)
                            InputValue(i1) = Val(reader.ReadLine)
                        End If
                    Loop Until v = "End" Or v Is Nothing
                Else
                    ' The older dense layout skips one line, then reads exactly 201 values into
                    ' InputValue(0) to InputValue(200), one per line. ModeEntryForOldFiles then
                    ' runs, since this layout has no group-mode lines.
                    A = reader.ReadLine
                    For i = 0 To 200
                        InputValue(i) = Val(reader.ReadLine)
                    Next
                    ModeEntryForOldFiles()
                End If
                If VersionNumber < 20010101 Then
                    ' Files older than 20010101 hold these two amounts in slots 53 and 54. They
                    ' are moved to 63 and 64, and 53 and 54 are cleared.
                    InputValue(63) = InputValue(53)
                    InputValue(64) = InputValue(54)
                    InputValue(53) = 0
                    InputValue(54) = 0
                End If
                reader.Close()
                lblFilex.ForeColor = Color.Green
            ElseIf (File.Exists(ProgDir & "LastCase.ini")) Then
                Dim reader As New System.IO.StreamReader(ProgDir & "LastCase.ini")
                A = reader.ReadLine
                ver = reader.ReadLine
                ' Same parsing as the Documents copy above; only the file path and the lblFilex
                ' color differ.
                VersionNumber = Val(Mid(ver, 1, 2)) * 1000000 + Val(Mid(ver, 4, 2)) * 10000 + Val(Mid(ver, 7, 4))
                If VersionNumber > 13101701 Then
                    Dim line As String
                    Dim v As String
                    Do
                        line = reader.ReadLine
                        If line = "InputValues" Or line Is Nothing Then
                            Exit Do
                        End If
                        i1 = Val(line)
                        GroupMode(i1) = "Full"
                    Loop
                    Do
                        v = reader.ReadLine
                        If v <> "End" Then
                            i1 = Val(v)
                            InputValue(i1) = Val(reader.ReadLine)
                        End If
                    Loop Until v = "End" Or v Is Nothing
                Else
                    A = reader.ReadLine
                    For i = 0 To 200
                        InputValue(i) = Val(reader.ReadLine)
                    Next
                    ModeEntryForOldFiles()
                End If
                If VersionNumber < 20010101 Then
                    InputValue(63) = InputValue(53)
                    InputValue(64) = InputValue(54)
                    InputValue(53) = 0
                    InputValue(54) = 0
                End If
                reader.Close()
                lblFilex.ForeColor = Color.DarkKhaki
            Else
                lblFilex.ForeColor = Color.DarkRed
            End If
        Else
            ' Set default start with new case
            btnStartWithNewCase.Tag = "on"
            btnStartWithLastCase.Tag = "off"
        End If

        ' The range 11 to 140 leaves out the filing-status and checkbox flags in slots 1 to 9 and
        ' the exemption total in 10. A case holding only those counts as having no data.
        If SumInput(11, 140) = 0 Then
            NoData = True
        Else
            NoData = False
        End If

        ' The three selectable tax years, newest first. Settings(2) is matched against the numeric
        ' values below.
        Year1Name = "2026"
        Year2Name = "2025"
        Year3Name = "2024"
        Year1 = 2026
        Year2 = 2025
        Year3 = 2024
        btnYear1.Text = Year1Name
        btnYear2.Text = Year2Name
        btnYear3.Text = Year3Name

        'Determine input mode and display mode on handbrake screen
        If Mode = "Quick" Then
            lblInputMode.ForeColor = Color.DarkKhaki
        ElseIf Mode = "Full" Then
            lblInputMode.ForeColor = Color.Green
        Else
            lblInputMode.ForeColor = Color.WhiteSmoke
        End If
        'change captions in input buttons
        DynamicCompare = False    'When this variable is true, no call to
        'CustomizedButtonCaptions is made from
        'populate..(AGI-moneydiff).
        CustomizedButtonCaptions()
        ' SetSettings runs after the file values are loaded. Settings(20) then goes up by one on
        ' every form load.
        SetSettings()
        Settings(20) = Settings(20) + 1
        QuickModeAdjustments()
        If CommercialChecked = False Then
            CommercialCheck()
        End If
        ' ReDim without Preserve replaces InputValue with a new array of 201 zeros, so a new case
        ' never keeps reloaded values.
        If Settings(1) = 0 Then
            ReDim InputValue(0 To 200)
        Else
            ' Filing status codes: 0 Single, 1 Joint, 2 Separate, 3 HeadOfHous, 4 QualWidow. Any
            ' other code leaves FilingStatus unchanged.
            If Me.InputValue(1) = 0 Then
                FilingStatus = "Single"
            ElseIf Me.InputValue(1) = 1 Then
                FilingStatus = "Joint"
            ElseIf Me.InputValue(1) = 2 Then
                FilingStatus = "Separate"
            ElseIf Me.InputValue(1) = 3 Then
                FilingStatus = "HeadOfHous"
            ElseIf Me.InputValue(1) = 4 Then
                FilingStatus = "QualWidow"
            End If
            ' Flags equal to 1 check the matching box. Any other value leaves the box as designed.
            If Me.InputValue(2) = 1 Then Me.chkTaxpayer.Checked = True
            If Me.InputValue(3) = 1 Then Me.chkTOver65.Checked = True
            If Me.InputValue(4) = 1 Then Me.chkTBlind.Checked = True
            If Me.InputValue(5) = 1 Then Me.chkSpouse.Checked = True
            If Me.InputValue(6) = 1 Then Me.chkSOver65.Checked = True
            If Me.InputValue(7) = 1 Then Me.chkSBlind.Checked = True
            ' The dropdown text is set before its 0 to 100 items are added at the end of this
            ' handler.
            If Me.InputValue(131) > 0 Then Me.dropdownDependents.Text = Str(InputValue(131))
            If Me.InputValue(9) = 1 Then Me.chkNotOnOtherReturn.Checked = True
            If Me.InputValue(8) > 0 Then Me.dropdownChildrenUnder18.Text = Str(InputValue(8))
            If Me.InputValue(132) = 1 Then Me.chkTunder25.Checked = True
            If Me.InputValue(133) = 1 Then Me.chkSunder25.Checked = True
            If Me.InputValue(134) = 1 Then Me.chkCanBeQualChild.Checked = True
            If Me.InputValue(135) = 1 Then Me.chkCanBeDependent.Checked = True
            If Me.InputValue(136) = 1 Then Me.chkLegalSpouses.Checked = True
            If Me.InputValue(137) = 1 Then Me.chkMustItemize.Checked = True
            If Me.InputValue(138) = 1 Then Me.chkAge18.Checked = True
            If Me.InputValue(139) = 1 Then Me.chkAge24.Checked = True
            If Me.InputValue(140) = 1 Then Me.chkStudent.Checked = True
            If Me.InputValue(141) > 0 Then Me.dropdownChildrenUnder6.Text = Str(InputValue(141))
        End If

        GetFilingStatus()

        ' Settings(9) = 1 keeps the window above other windows.
        If Settings(9) = 1 Then Me.TopMost = True
        If IsFree Then
            ' The free edition overrides the saved year with 2025, which selects the Year2 button
            ' below.
            DefaultYear = 2025
            Settings(2) = DefaultYear
            TaxYear = DefaultYear
        End If
        ' Any Settings(2) value other than Year1 or Year2, including a missing or zero value,
        ' selects Year3. The click handlers are called with Nothing for sender and e, so they must
        ' not use those arguments.
        If Settings(2) = Year1 Then
            btnYear1.Tag = "on"
            btnYear2.Tag = "off"
            btnYear3.Tag = "off"
            TaxYear = Year1
            btnYear1_click(Nothing, Nothing)
        ElseIf Settings(2) = Year2 Then
            btnYear1.Tag = "off"
            btnYear2.Tag = "on"
            btnYear3.Tag = "off"
            TaxYear = Year2
            btnYear2_click(Nothing, Nothing)
        Else
            btnYear1.Tag = "off"
            btnYear2.Tag = "off"
            btnYear3.Tag = "on"
            TaxYear = Year3
            btnYear3_click(Nothing, Nothing)
        End If

        ShowTaxYear()

        YearBasedInputTitles()

        ExtraTab = 0
        CompareOffTab = 30
        ' Val of blank or non-numeric AGI text gives 0, which takes the narrower layout. AGI below
        ' 1000000 gives CompareOffTab 40 and ExtraTab 10; otherwise it is 30 and 0.
        If Val(TextAGI.Text) < 1000000 Then
            CompareOffTab = 40
            ExtraTab = 10
        End If

        DrawTaxMode()

        ' The grid wraps cell text and hides the row headers and the extra new row; users cannot
        ' add rows or change row heights.
        DG.DefaultCellStyle.WrapMode = DataGridViewTriState.True
        DG.EnableHeadersVisualStyles = True
        DG.RowHeadersVisible = False
        DG.AllowUserToAddRows = False
        DG.AllowUserToResizeRows = False

        pnlExemptions.Visible = False

        pnlSettings.Visible = False

        ' Sized by SizeFactor, which is set from Settings(5) above.
        pnlResults.Width = 300 * SizeFactor
        pnlResults.Height = 300 * SizeFactor
        pnlResults.Visible = True

        buttonOk.Visible = False
        buttonCancel.Visible = False

        ' All result labels and boxes start hidden; only the flag and lblX stay visible.
        TxtSupport.Visible = False
        ClickToContinue.Visible = False
        lblAGI.Visible = False
        TextAGI.Visible = False
        lblDeds.Visible = False
        lblQBID.Visible = False
        TextDeds.Visible = False
        TextQBID.Visible = False
        lblExemps.Visible = False
        TextExemps.Visible = False
        lblTI.Visible = False
        TextTI.Visible = False
        lblFICA.Visible = False
        lblRegTax.Visible = False
        textRegTax.Visible = False
        lblNIIT.Visible = False
        TextNIIT.Visible = False
        lblMedicareTax.Visible = False
        TextMedicareTax.Visible = False
        lblAMT.Visible = False
        textAMT.Visible = False
        lblSETax.Visible = False
        TextSETax.Visible = False
        lblLumpsum.Visible = False
        TextLumpsum.Visible = False
        lblTotFedTax.Visible = False
        TextTotFedTax.Visible = False
        lblCredits.Visible = False
        TextCredits.Visible = False
        TextBracket.Visible = False
        textRefundOverpaid.Visible = False
        lblRefundOverpaid.Visible = False
        TaxBracketText.Visible = False
        lblFICA.Visible = False
        textFICA.Visible = False
        lstOptions.Visible = False
        CountryFlag.Visible = True
        lblX.Visible = True
        ' The comparison point label stays as designed only while CompareOn is True.
        If CompareOn = False Then
            lblComparePoint.Visible = False
        End If
        lstOptions.Visible = False
        pnlMsgBox.Visible = False

        ' FormSize runs after every panel's size and visibility are set, replacing the 1 by 1
        ' start size.
        FormSize()

        HideDG()

        ' VB compares Nothing as equal to "", so both blank and unset captions
        ' fall back to the originals.
        If UserButtonCaption(1) = "" Then
            UserButtonCaption(1) = OrigButtonCaption(1)
        End If
        If UserButtonCaption(2) = "" Then
            UserButtonCaption(2) = OrigButtonCaption(2)
        End If
        If UserButtonCaption(3) = "" Then
            UserButtonCaption(3) = OrigButtonCaption(3)
        End If
        If UserButtonCaption(4) = "" Then
            UserButtonCaption(4) = OrigButtonCaption(4)
        End If
        If UserButtonCaption(5) = "" Then
            UserButtonCaption(5) = OrigButtonCaption(5)
        End If
        If UserButtonCaption(6) = "" Then
            UserButtonCaption(6) = OrigButtonCaption(6)
        End If
        If UserButtonCaption(7) = "" Then
            UserButtonCaption(7) = OrigButtonCaption(7)
        End If
        If UserButtonCaption(8) = "" Then
            UserButtonCaption(8) = OrigButtonCaption(8)
        End If
        If UserButtonCaption(9) = "" Then
            UserButtonCaption(9) = OrigButtonCaption(9)
        End If
        If UserButtonCaption(0) = "" Then
            UserButtonCaption(0) = OrigButtonCaption(0)
        End If

        ' If the saved settings left no mode button on, Quick mode is forced as the default.
        If btnQuickMode.Tag Is "off" And btnFullMode.Tag Is "off" And btnFlexMode.Tag Is "off" Then
            btnQuickMode.Tag = "on"
            Mode = "Quick"
            Quick = True
        End If

        ' The filing status now comes from the txtValue1 text, replacing the value mapped from
        ' InputValue(1) above. A blank box means Single, and InputValue(1) = 0 keeps the stored
        ' code in line with that.
        FilingStatus = Trim(txtValue1.Text)
        If FilingStatus = "" Then
            FilingStatus = "Single"
            InputValue(1) = 0
        End If

        ' The rate tables are loaded for the final TaxYear before ComputeTax and ResultWindow run,
        ' so the first result uses the year chosen above.
        SetFilingStatus(FilingStatus)
        TaxTables(TaxYear)
        TCWTaxTable(TaxYear)
        LumpsumTaxRates(TaxYear)
        ComputeTax()
        ResultWindow()
        ' Each dropdown offers counts from 0 to 100, and the item index equals the count.
        For i = 0 To 100
            dropdownDependents.Items.Add(i)
            dropdownChildrenUnder18.Items.Add(i)
            dropdownChildrenUnder6.Items.Add(i)
        Next i
        ' The list holds labels 1 to 150, so list index k shows InputItem(k + 1).
        For i = 1 To 150
            ListBoxInputItems.Items.Add(InputItem(i))
        Next
    End Sub

End Class
