Partial Class TaxMode
    Inherits System.Windows.Forms.Form

    Public Sub New()
        prevRow = 0
        i = 0
        j = 0
        k = 0
        i1 = 0
        i2 = 0
        i3 = 0
        i4 = 0
        i5 = 0
        i6 = 0
        t = ""
        c = vbCrLf
        Tax = 0
        LumpsumTax = 0
        LumpsumDistTax = 0
        TotFedTax = 0
        TotFedTax0 = 0
        RefundOverpaid = 0
        RefundOverpaid0 = 0
        Bracket = 0
        NoData = True
        DefaultDisplay = "data"
        ChartToPrint = False
        ChartToSave = False
        DataChanged = 0
        Confirmed = 0
        ResultWindowPrepared = False
        TCWBracket = 0
        Divider = "  ***********************************"
        FormDisplayed = ""
        GroupMode = New String(10) {}
        OrigGroupRep = New Integer(10) {}
        UserGroupRep = New Integer(10) {}
        OrigButtonCaption = New String(10) {}
        UserButtonCaption = New String(10) {}
        Settings = New Integer(20) {}
        Temp = New Double(15) {}
        NewCaseInvoked = False
        automaticUpdates = False
        UndoTemp = New Integer(25) {}
        SizeFactor = 1.0F
        Line8960 = New Double(20) {}
        Item8960 = New String(30) {}
        FICA = New Double(30) {}
        FICAitem = New String(30) {}
        Item8959 = New String(20) {}
        Line8959 = New Double(20) {}
        LineStudentLoan = New Double(10) {}
        ItemStudentLoan = New String(10) {}
        Line8917 = New Double(10) {}
        Item8917 = New String(10) {}
        SSIWorksheetLine = New Double(20) {}
        SSIWorksheetItem = New String(20) {}
        IsFree = True
        InSettings = False
        IsInitialized = False
        SizeChange = False
        LogPath = My.Computer.FileSystem.SpecialDirectories.MyDocuments & "\TaxMode\desc.log"
        My.Computer.FileSystem.CreateDirectory(My.Computer.FileSystem.SpecialDirectories.MyDocuments & "\TaxMode")
        objtmpWriter = New System.IO.StreamWriter(LogPath)
        ItemOvertimeDed = New String(10) {}
        ItemTipDed = New String(10) {}
        LineOvertimeDed = New Double(10) {}
        LineTipDed = New Double(10) {}
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    Friend WithEvents txtCredits As System.Windows.Forms.Button
    Friend WithEvents DG As System.Windows.Forms.DataGridView
    Friend WithEvents pnlExemptions As System.Windows.Forms.Panel
    Friend WithEvents chkNotOnOtherReturn As System.Windows.Forms.CheckBox
    Friend WithEvents Exemptions As System.Windows.Forms.Label
    Friend WithEvents lblDependents As System.Windows.Forms.Label
    Friend WithEvents chkSBlind As System.Windows.Forms.CheckBox
    Friend WithEvents chkTBlind As System.Windows.Forms.CheckBox
    Friend WithEvents chkSOver65 As System.Windows.Forms.CheckBox
    Friend WithEvents chkSpouse As System.Windows.Forms.CheckBox
    Friend WithEvents chkTOver65 As System.Windows.Forms.CheckBox
    Friend WithEvents chkTaxpayer As System.Windows.Forms.CheckBox
    Friend WithEvents btnOkExemptions As System.Windows.Forms.Button
    Friend WithEvents dropdownDependents As System.Windows.Forms.ComboBox
    Friend WithEvents btnCancelExemptions As System.Windows.Forms.Button
    Friend WithEvents TxtSupport As System.Windows.Forms.TextBox
    Friend WithEvents pnlSettings As System.Windows.Forms.Panel
    Friend WithEvents Button1delet As System.Windows.Forms.Button
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents chkMustItemize As System.Windows.Forms.CheckBox
    Friend WithEvents chkStudent As System.Windows.Forms.CheckBox
    Friend WithEvents chkAge24 As System.Windows.Forms.CheckBox
    Friend WithEvents chkAge18 As System.Windows.Forms.CheckBox
    Friend WithEvents btnSettingsx As System.Windows.Forms.Button
    Friend WithEvents ListBox10 As System.Windows.Forms.ListBox
    Friend WithEvents dropdownChildrenUnder18 As System.Windows.Forms.ComboBox
    Friend WithEvents lblChildrenUnder18 As System.Windows.Forms.Label
    Friend WithEvents chkCanBeDependent As System.Windows.Forms.CheckBox
    Friend WithEvents chkCanBeQualChild As System.Windows.Forms.CheckBox
    Friend WithEvents chkSunder25 As System.Windows.Forms.CheckBox
    Friend WithEvents chkTunder25 As System.Windows.Forms.CheckBox
    Friend WithEvents chkLegalSpouses As System.Windows.Forms.CheckBox
    Friend WithEvents lstOptions As System.Windows.Forms.ListBox
    Friend WithEvents ListBox11 As System.Windows.Forms.ListBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents lstStatus As System.Windows.Forms.ListBox
    Friend WithEvents Chart1 As System.Windows.Forms.DataVisualization.Charting.Chart
    Friend WithEvents PrintDocument1 As System.Drawing.Printing.PrintDocument
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents boxShowFrame As System.Windows.Forms.GroupBox
    Friend WithEvents boxInputMode As System.Windows.Forms.GroupBox
    Friend WithEvents boxStartupCase As System.Windows.Forms.GroupBox
    Friend WithEvents boxTooltipsOption As System.Windows.Forms.GroupBox
    Friend WithEvents boxAppSize As System.Windows.Forms.GroupBox
    Friend WithEvents pnlMsgBox As System.Windows.Forms.Panel
    Friend WithEvents btnMsgboxOK As System.Windows.Forms.Button
    Friend WithEvents txtMsgbox As System.Windows.Forms.TextBox
    Friend WithEvents lblMsgbox As System.Windows.Forms.Label
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents FileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NewPlanToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LoadPlanToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SavePlanToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PrintToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents boxDefaultDisplay As System.Windows.Forms.GroupBox
    Friend WithEvents pnlYesNo As System.Windows.Forms.Panel
    Friend WithEvents btnPnlYesNoYES As System.Windows.Forms.Button
    Friend WithEvents txtPnlYesNo As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnPnlYesNoNO As System.Windows.Forms.Button
    Friend WithEvents DisplayToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PrintToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TaxModeUsingTaxModeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
End Class
