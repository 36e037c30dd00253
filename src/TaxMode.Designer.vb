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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DisplayToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PrintToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.IRSFormsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AnalysisToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NewPlanToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LoadPlanToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SavePlanToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MovePositionToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PieChartToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DoughnutChartToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.InputDataToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PrintToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripForm1040 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripForm1040A = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripForm1040D = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripForm1040SE = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripForm4952 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripForm4972 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripForm6251 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripForm8960 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripFormEIC = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripFormAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.TurnStaticCompareOnToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TurnDynamicCompareOnToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SwitchTaxYearToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TaxModeOverview = New System.Windows.Forms.ToolStripMenuItem()
        Me.TaxModeUsingTaxModeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TaxModeFunctionkeys = New System.Windows.Forms.ToolStripMenuItem()
        Me.TaxComputationsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.QuickDataEntryToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DetailDataEntryToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HowToToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TaxModeContactUs = New System.Windows.Forms.ToolStripMenuItem()
        Me.TaxModeAbout = New System.Windows.Forms.ToolStripMenuItem()
        Me.CheckForUpdatesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AddPremiumFunctionsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.pnlAbout = New System.Windows.Forms.Panel()
        Me.btnAboutOk = New System.Windows.Forms.Button()
        Me.txtAbout2 = New System.Windows.Forms.TextBox()
        Me.txtAbout1 = New System.Windows.Forms.TextBox()
        Me.txtAbout3 = New System.Windows.Forms.TextBox()
        Me.pnlBuyPremium = New System.Windows.Forms.Panel()
        Me.btnBuyPremiumOk = New System.Windows.Forms.Button()
        Me.btnBuyPremiumCancel = New System.Windows.Forms.Button()
        Me.txtBuyPremium = New System.Windows.Forms.TextBox()
        Me.pnlMsgBox = New System.Windows.Forms.Panel()
        Me.btnMsgboxOK = New System.Windows.Forms.Button()
        Me.txtMsgbox = New System.Windows.Forms.TextBox()
        Me.lblMsgbox = New System.Windows.Forms.Label()
        Me.pnlYesNo = New System.Windows.Forms.Panel()
        Me.btnPnlYesNoYES = New System.Windows.Forms.Button()
        Me.btnPnlYesNoNO = New System.Windows.Forms.Button()
        Me.txtPnlYesNo = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.pnlMessage = New System.Windows.Forms.Panel()
        Me.btnAction = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.lblFootnote = New System.Windows.Forms.Label()
        Me.lblBodyMessage = New System.Windows.Forms.Label()
        Me.lblHeader = New System.Windows.Forms.Label()
        Me.pnlActivationCode = New System.Windows.Forms.Panel()
        Me.btnOKActivationCode = New System.Windows.Forms.Button()
        Me.btnCancelActivation = New System.Windows.Forms.Button()
        Me.txtActivationCode = New System.Windows.Forms.TextBox()
        Me.lblActivationCode = New System.Windows.Forms.Label()
        Me.lblNeedActivation = New System.Windows.Forms.Label()
        Me.lblActivationPanelTop = New System.Windows.Forms.Label()
        Me.pnlInvalidCode = New System.Windows.Forms.Panel()
        Me.btnInvalidCode = New System.Windows.Forms.Button()
        Me.lblInvalideCodeMessage = New System.Windows.Forms.Label()
        Me.lblInactiveCode = New System.Windows.Forms.Label()
        Me.pnlActivationCodeOK = New System.Windows.Forms.Panel()
        Me.btnActivationCodeSuccessful = New System.Windows.Forms.Button()
        Me.lblActivationCodeSuccessful = New System.Windows.Forms.Label()
        Me.lblActivationOKPanelTop = New System.Windows.Forms.Label()
        Me.pnlButtonCaption = New System.Windows.Forms.Panel()
        Me.btnCaptionChangeOK = New System.Windows.Forms.Button()
        Me.btnCaptionChangeCancel = New System.Windows.Forms.Button()
        Me.btnCaptionChangeOrig = New System.Windows.Forms.Button()
        Me.btnChangeInputItems = New System.Windows.Forms.Button()
        Me.NewCaptionText = New System.Windows.Forms.TextBox()
        Me.lblCaptionLengthLimit = New System.Windows.Forms.Label()
        Me.lblChangeCaptionTo = New System.Windows.Forms.Label()
        Me.lblOrigCaptionValue = New System.Windows.Forms.Label()
        Me.lblOrigCaption = New System.Windows.Forms.Label()
        Me.lblCurrentCaptionValue = New System.Windows.Forms.Label()
        Me.lblCurrentCaption = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.pnlDefaultChangeMain = New System.Windows.Forms.Panel()
        Me.btnOKChangeInputItem = New System.Windows.Forms.Button()
        Me.btnCancelDefaultChangeMain = New System.Windows.Forms.Button()
        Me.btnOriginalDefaultChangeMain = New System.Windows.Forms.Button()
        Me.btnChangeButton = New System.Windows.Forms.Button()
        Me.ListBoxInputItems = New System.Windows.Forms.ListBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.lblOrigDefaultValue = New System.Windows.Forms.Label()
        Me.lblOrigDefault = New System.Windows.Forms.Label()
        Me.lblCurDefValue = New System.Windows.Forms.Label()
        Me.lblCurDefault = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.pnlChangeInputItems = New System.Windows.Forms.Panel()
        Me.btnOkInChangeItems = New System.Windows.Forms.Button()
        Me.btnCancelInChangeItems = New System.Windows.Forms.Button()
        Me.btnOrigInChangeItems = New System.Windows.Forms.Button()
        Me.ListBoxStart = New System.Windows.Forms.ListBox()
        Me.ListBoxEnd = New System.Windows.Forms.ListBox()
        Me.lblOrigStartInChangeItems = New System.Windows.Forms.Label()
        Me.lblOrigEndInChangeItems = New System.Windows.Forms.Label()
        Me.lblUserStartInChangeItems = New System.Windows.Forms.Label()
        Me.lblUserEndInChangeItems = New System.Windows.Forms.Label()
        Me.lblChangeToInChangeItems = New System.Windows.Forms.Label()
        Me.lblOriginalInChangeItems = New System.Windows.Forms.Label()
        Me.lblCurrentInChangeItems = New System.Windows.Forms.Label()
        Me.lblFirstItemInChangeItems = New System.Windows.Forms.Label()
        Me.lblLastItemInChangeItems = New System.Windows.Forms.Label()
        Me.lblButtonNameInChangeItems = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.pnlInputDefaults = New System.Windows.Forms.Panel()
        Me.btnDefaults1 = New System.Windows.Forms.Button()
        Me.btnDefaults2 = New System.Windows.Forms.Button()
        Me.btnDefaults4 = New System.Windows.Forms.Button()
        Me.btnDefaults3 = New System.Windows.Forms.Button()
        Me.btnDefaults5 = New System.Windows.Forms.Button()
        Me.btnDefaults6 = New System.Windows.Forms.Button()
        Me.btnDefaults7 = New System.Windows.Forms.Button()
        Me.btnDefaults8 = New System.Windows.Forms.Button()
        Me.btnDefaults9 = New System.Windows.Forms.Button()
        Me.btnDefaults0 = New System.Windows.Forms.Button()
        Me.btnRestoreInputDefaults = New System.Windows.Forms.Button()
        Me.btnOkInputDefaults = New System.Windows.Forms.Button()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.pnlSettings = New System.Windows.Forms.Panel()
        Me.lblPremiumCode = New System.Windows.Forms.Label()
        Me.lblActivationCodeValue = New System.Windows.Forms.Label()
        Me.lblVerNumber = New System.Windows.Forms.Label()
        Me.lblVer = New System.Windows.Forms.Label()
        Me.lblAsterisk = New System.Windows.Forms.Label()
        Me.btnSettingsOK = New CButtonLib.CButton()
        Me.lineInSettings = New System.Windows.Forms.Button()
        Me.boxCustomize = New System.Windows.Forms.GroupBox()
        Me.chkCustomize = New System.Windows.Forms.RadioButton()
        Me.boxTaxYear = New System.Windows.Forms.GroupBox()
        Me.btnYear3 = New CButtonLib.CButton()
        Me.btnYear2 = New CButtonLib.CButton()
        Me.btnYear1 = New CButtonLib.CButton()
        Me.boxStartupCase = New System.Windows.Forms.GroupBox()
        Me.btnStartWithLastCase = New CButtonLib.CButton()
        Me.btnStartWithNewCase = New CButtonLib.CButton()
        Me.boxShowFrame = New System.Windows.Forms.GroupBox()
        Me.btnShowMenuNo = New CButtonLib.CButton()
        Me.btnShowMenuYes = New CButtonLib.CButton()
        Me.boxDefaultDisplay = New System.Windows.Forms.GroupBox()
        Me.btnDefaultDisplayChart = New CButtonLib.CButton()
        Me.btnDefaultDisplayValues = New CButtonLib.CButton()
        Me.boxAppSize = New System.Windows.Forms.GroupBox()
        Me.btnSizeLarge = New CButtonLib.CButton()
        Me.btnSizeSmall = New CButtonLib.CButton()
        Me.boxInputMode = New System.Windows.Forms.GroupBox()
        Me.btnFlexMode = New CButtonLib.CButton()
        Me.btnFullMode = New CButtonLib.CButton()
        Me.btnQuickMode = New CButtonLib.CButton()
        Me.boxStartupLocation = New System.Windows.Forms.GroupBox()
        Me.btnStartupLocationDM = New CButtonLib.CButton()
        Me.btnStartupLocationNone = New CButtonLib.CButton()
        Me.btnStartupLocationLastRun = New CButtonLib.CButton()
        Me.boxTooltipsOption = New System.Windows.Forms.GroupBox()
        Me.btnTooltipOptionNo = New CButtonLib.CButton()
        Me.btnTooltipOptionYes = New CButtonLib.CButton()
        Me.boxStayOnTopOption = New System.Windows.Forms.GroupBox()
        Me.btnStayOnTopNo = New CButtonLib.CButton()
        Me.btnStayOnTopYes = New CButtonLib.CButton()
        Me.boxAutoUpdateOption = New System.Windows.Forms.GroupBox()
        Me.btnAutoUpdateNo = New CButtonLib.CButton()
        Me.btnAutoUpdateYes = New CButtonLib.CButton()
        Me.pnlSettingsBackground = New CButtonLib.CButton()
        Me.pnlFileOptions = New System.Windows.Forms.Panel()
        Me.btnNewPlan = New CButtonLib.CButton()
        Me.btnLoadPlan = New CButtonLib.CButton()
        Me.btnSavePlan = New CButtonLib.CButton()
        Me.btnDeletePlan = New CButtonLib.CButton()
        Me.btnBackFromFile = New CButtonLib.CButton()
        Me.pnlFileOptionsBackground = New CButtonLib.CButton()
        Me.pnlReportOptions = New System.Windows.Forms.Panel()
        Me.btnMainReport = New CButtonLib.CButton()
        Me.btnFullReport = New CButtonLib.CButton()
        Me.btnEstimatedTaxReport = New CButtonLib.CButton()
        Me.btnInputDataList = New CButtonLib.CButton()
        Me.btnPieChart = New CButtonLib.CButton()
        Me.btnDoughnutChart = New CButtonLib.CButton()
        Me.btnPyramidChart = New CButtonLib.CButton()
        Me.btnBackFromReports = New CButtonLib.CButton()
        Me.pnlReportOptionsBackground = New CButtonLib.CButton()
        Me.pnlTaxFormOptions = New System.Windows.Forms.Panel()
        Me.btnForm4972 = New CButtonLib.CButton()
        Me.btnForm1040 = New CButtonLib.CButton()
        Me.btnForm1040A = New CButtonLib.CButton()
        Me.btnForm1040D = New CButtonLib.CButton()
        Me.btnForm1040ES = New CButtonLib.CButton()
        Me.btnForm1040SE = New CButtonLib.CButton()
        Me.btnForm1040EIC = New CButtonLib.CButton()
        Me.btnForm4952 = New CButtonLib.CButton()
        Me.btnForm8960 = New CButtonLib.CButton()
        Me.btnForm6251 = New CButtonLib.CButton()
        Me.btnBackFromTaxForms = New CButtonLib.CButton()
        Me.pnlTaxFormOptionsBackground = New CButtonLib.CButton()
        Me.pnlCompareOptions = New System.Windows.Forms.Panel()
        Me.btnNormalComps = New CButtonLib.CButton()
        Me.btnStatic = New CButtonLib.CButton()
        Me.btnDynamic = New CButtonLib.CButton()
        Me.btnBackFromCompare = New CButtonLib.CButton()
        Me.pnlCompareOptionsBackground = New CButtonLib.CButton()
        Me.pnlHelpOptions = New System.Windows.Forms.Panel()
        Me.btnOverview = New CButtonLib.CButton()
        Me.btnUsingTaxMode = New CButtonLib.CButton()
        Me.btnFAQs = New CButtonLib.CButton()
        Me.btnDataInputItems = New CButtonLib.CButton()
        Me.btnTaxComputations = New CButtonLib.CButton()
        Me.btnAboutTaxMode = New CButtonLib.CButton()
        Me.btnBackFromHelp = New CButtonLib.CButton()
        Me.pnlHelpOptionsBackground = New CButtonLib.CButton()
        Me.pnlOptions = New System.Windows.Forms.Panel()
        Me.btnFileOptions = New CButtonLib.CButton()
        Me.btnReports = New CButtonLib.CButton()
        Me.btnTaxForms = New CButtonLib.CButton()
        Me.btnCompare = New CButtonLib.CButton()
        Me.btnPrint = New CButtonLib.CButton()
        Me.btnHelp = New CButtonLib.CButton()
        Me.btnInput = New CButtonLib.CButton()
        Me.btnSettings2 = New CButtonLib.CButton()
        Me.btnExit = New CButtonLib.CButton()
        Me.pnlOptionsBackground = New CButtonLib.CButton()
        Me.pnlExemptions = New System.Windows.Forms.Panel()
        Me.btnOkExemptions = New System.Windows.Forms.Button()
        Me.btnCancelExemptions = New System.Windows.Forms.Button()
        Me.dropdownDependents = New System.Windows.Forms.ComboBox()
        Me.dropdownChildrenUnder6 = New System.Windows.Forms.ComboBox()
        Me.dropdownChildrenUnder18 = New System.Windows.Forms.ComboBox()
        Me.lblDependents = New System.Windows.Forms.Label()
        Me.lblChildrenUnder6 = New System.Windows.Forms.Label()
        Me.lblChildrenUnder18 = New System.Windows.Forms.Label()
        Me.chkTunder25 = New System.Windows.Forms.CheckBox()
        Me.chkTBlind = New System.Windows.Forms.CheckBox()
        Me.chkTOver65 = New System.Windows.Forms.CheckBox()
        Me.chkTaxpayer = New System.Windows.Forms.CheckBox()
        Me.chkSunder25 = New System.Windows.Forms.CheckBox()
        Me.chkSBlind = New System.Windows.Forms.CheckBox()
        Me.chkSOver65 = New System.Windows.Forms.CheckBox()
        Me.chkSpouse = New System.Windows.Forms.CheckBox()
        Me.chkNotOnOtherReturn = New System.Windows.Forms.CheckBox()
        Me.chkCanBeQualChild = New System.Windows.Forms.CheckBox()
        Me.chkCanBeDependent = New System.Windows.Forms.CheckBox()
        Me.chkLegalSpouses = New System.Windows.Forms.CheckBox()
        Me.chkStudent = New System.Windows.Forms.CheckBox()
        Me.chkAge24 = New System.Windows.Forms.CheckBox()
        Me.chkAge18 = New System.Windows.Forms.CheckBox()
        Me.chkMustItemize = New System.Windows.Forms.CheckBox()
        Me.Exemptions = New System.Windows.Forms.Label()
        Me.lstStatus = New System.Windows.Forms.ListBox()
        Me.lstOptions = New System.Windows.Forms.ListBox()
        Me.buttonOk = New CButtonLib.CButton()
        Me.buttonCancel = New CButtonLib.CButton()
        Me.DG = New System.Windows.Forms.DataGridView()
        Me.ClickToContinue = New System.Windows.Forms.Label()
        Me.lblFilex = New System.Windows.Forms.Label()
        Me.lblInputMode = New System.Windows.Forms.Label()
        Me.lblContinuousComputations = New System.Windows.Forms.Label()
        Me.lblCompare = New System.Windows.Forms.Label()
        Me.lblPremiumVer = New System.Windows.Forms.Label()
        Me.TxtSupport = New System.Windows.Forms.TextBox()
        Me.Chart1 = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.lblX = New System.Windows.Forms.Label()
        Me.pnlResults = New System.Windows.Forms.Panel()
        Me.lblDifference = New System.Windows.Forms.Label()
        Me.TextDifference = New System.Windows.Forms.TextBox()
        Me.lblTaxYear = New System.Windows.Forms.Label()
        Me.lblCurrentPoint = New System.Windows.Forms.Label()
        Me.lblComparePoint = New System.Windows.Forms.Label()
        Me.TaxBracketText = New System.Windows.Forms.TextBox()
        Me.TextBracket = New System.Windows.Forms.TextBox()
        Me.TextAGI = New System.Windows.Forms.TextBox()
        Me.textAGI0 = New System.Windows.Forms.TextBox()
        Me.lblAGI = New System.Windows.Forms.Label()
        Me.TextDeds = New System.Windows.Forms.TextBox()
        Me.TextDeds0 = New System.Windows.Forms.TextBox()
        Me.lblDeds = New System.Windows.Forms.Label()
        Me.TextQBID = New System.Windows.Forms.TextBox()
        Me.TextQBID0 = New System.Windows.Forms.TextBox()
        Me.lblQBID = New System.Windows.Forms.Label()
        Me.TextExemps = New System.Windows.Forms.TextBox()
        Me.TextExemps0 = New System.Windows.Forms.TextBox()
        Me.lblExemps = New System.Windows.Forms.Label()
        Me.TextTI = New System.Windows.Forms.TextBox()
        Me.TextTI0 = New System.Windows.Forms.TextBox()
        Me.lblTI = New System.Windows.Forms.Label()
        Me.textRegTax = New System.Windows.Forms.TextBox()
        Me.TextRegTax0 = New System.Windows.Forms.TextBox()
        Me.lblRegTax = New System.Windows.Forms.Label()
        Me.TextSETax = New System.Windows.Forms.TextBox()
        Me.TextSETax0 = New System.Windows.Forms.TextBox()
        Me.lblSETax = New System.Windows.Forms.Label()
        Me.textAMT = New System.Windows.Forms.TextBox()
        Me.TextAMT0 = New System.Windows.Forms.TextBox()
        Me.lblAMT = New System.Windows.Forms.Label()
        Me.TextNIIT = New System.Windows.Forms.TextBox()
        Me.TextNIIT0 = New System.Windows.Forms.TextBox()
        Me.lblNIIT = New System.Windows.Forms.Label()
        Me.TextMedicareTax = New System.Windows.Forms.TextBox()
        Me.TextMedicareTax0 = New System.Windows.Forms.TextBox()
        Me.lblMedicareTax = New System.Windows.Forms.Label()
        Me.TextLumpsum = New System.Windows.Forms.TextBox()
        Me.TextLumpsum0 = New System.Windows.Forms.TextBox()
        Me.lblLumpsum = New System.Windows.Forms.Label()
        Me.TextCTC = New System.Windows.Forms.TextBox()
        Me.TextCTC0 = New System.Windows.Forms.TextBox()
        Me.lblCTC = New System.Windows.Forms.Label()
        Me.TextTotFedTax = New System.Windows.Forms.TextBox()
        Me.TextTotFedTax0 = New System.Windows.Forms.TextBox()
        Me.lblTotFedTax = New System.Windows.Forms.Label()
        Me.TextEIC = New System.Windows.Forms.TextBox()
        Me.TextEIC0 = New System.Windows.Forms.TextBox()
        Me.LblEIC = New System.Windows.Forms.Label()
        Me.TextCredits = New System.Windows.Forms.TextBox()
        Me.TextCredits0 = New System.Windows.Forms.TextBox()
        Me.lblCredits = New System.Windows.Forms.Label()
        Me.textRefundOverpaid = New System.Windows.Forms.TextBox()
        Me.textRefundOverpaid0 = New System.Windows.Forms.TextBox()
        Me.lblRefundOverpaid = New System.Windows.Forms.Label()
        Me.textFICA = New System.Windows.Forms.TextBox()
        Me.textFICA0 = New System.Windows.Forms.TextBox()
        Me.lblFICA = New System.Windows.Forms.Label()
        Me.txtValue1 = New System.Windows.Forms.TextBox()
        Me.txtValue2 = New System.Windows.Forms.TextBox()
        Me.txtValue4 = New System.Windows.Forms.TextBox()
        Me.txtValue3 = New System.Windows.Forms.TextBox()
        Me.txtValue5 = New System.Windows.Forms.TextBox()
        Me.txtValue6 = New System.Windows.Forms.TextBox()
        Me.txtValue7 = New System.Windows.Forms.TextBox()
        Me.txtValue8 = New System.Windows.Forms.TextBox()
        Me.txtValue9 = New System.Windows.Forms.TextBox()
        Me.txtValue0 = New System.Windows.Forms.TextBox()
        Me.Button1 = New CButtonLib.CButton()
        Me.Button2 = New CButtonLib.CButton()
        Me.Button4 = New CButtonLib.CButton()
        Me.Button3 = New CButtonLib.CButton()
        Me.Button5 = New CButtonLib.CButton()
        Me.Button6 = New CButtonLib.CButton()
        Me.Button7 = New CButtonLib.CButton()
        Me.Button8 = New CButtonLib.CButton()
        Me.Button9 = New CButtonLib.CButton()
        Me.Button0 = New CButtonLib.CButton()
        Me.btnSettings = New CButtonLib.CButton()
        Me.btnOptions = New CButtonLib.CButton()
        Me.CountryFlag = New System.Windows.Forms.PictureBox()
        Me.lblPlanFile = New System.Windows.Forms.Label()
        Me.btnUpdates = New System.Windows.Forms.Button()
        Me.lblF10ToPrint = New System.Windows.Forms.Label()
        Me.ChartHeader = New System.Windows.Forms.Label()
        Me.lblTaxYearx = New CButtonLib.CButton()
        Me.btnOptionsx = New System.Windows.Forms.Button()
        Me.btnSettingsx = New System.Windows.Forms.Button()
        Me.Button1delet = New System.Windows.Forms.Button()
        Me.txtCredits = New System.Windows.Forms.Button()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.ListBox10 = New System.Windows.Forms.ListBox()
        Me.ListBox11 = New System.Windows.Forms.ListBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Button99 = New CButtonLib.CButton()
        Me.Item = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Value = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.TimerUpd = New System.Windows.Forms.Timer(Me.components)
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider()
        Me.bw = New System.ComponentModel.BackgroundWorker()
        Me.PrintDocument1 = New System.Drawing.Printing.PrintDocument()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.MenuStrip1.SuspendLayout()
        Me.pnlAbout.SuspendLayout()
        Me.pnlBuyPremium.SuspendLayout()
        Me.pnlMsgBox.SuspendLayout()
        Me.pnlYesNo.SuspendLayout()
        Me.pnlMessage.SuspendLayout()
        Me.pnlActivationCode.SuspendLayout()
        Me.pnlInvalidCode.SuspendLayout()
        Me.pnlActivationCodeOK.SuspendLayout()
        Me.pnlButtonCaption.SuspendLayout()
        Me.pnlDefaultChangeMain.SuspendLayout()
        Me.pnlChangeInputItems.SuspendLayout()
        Me.pnlInputDefaults.SuspendLayout()
        Me.pnlSettings.SuspendLayout()
        Me.boxCustomize.SuspendLayout()
        Me.boxTaxYear.SuspendLayout()
        Me.boxStartupCase.SuspendLayout()
        Me.boxShowFrame.SuspendLayout()
        Me.boxDefaultDisplay.SuspendLayout()
        Me.boxAppSize.SuspendLayout()
        Me.boxInputMode.SuspendLayout()
        Me.boxStartupLocation.SuspendLayout()
        Me.boxTooltipsOption.SuspendLayout()
        Me.boxStayOnTopOption.SuspendLayout()
        Me.boxAutoUpdateOption.SuspendLayout()
        Me.pnlFileOptions.SuspendLayout()
        Me.pnlReportOptions.SuspendLayout()
        Me.pnlTaxFormOptions.SuspendLayout()
        Me.pnlCompareOptions.SuspendLayout()
        Me.pnlHelpOptions.SuspendLayout()
        Me.pnlOptions.SuspendLayout()
        Me.pnlExemptions.SuspendLayout()
        Me.pnlResults.SuspendLayout()
        CType(Me.DG, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CountryFlag, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnlAbout
        '
        Me.pnlAbout.BackColor = System.Drawing.Color.White
        Me.pnlAbout.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlAbout.Controls.Add(Me.btnAboutOk)
        Me.pnlAbout.Controls.Add(Me.txtAbout2)
        Me.pnlAbout.Controls.Add(Me.txtAbout1)
        Me.pnlAbout.Controls.Add(Me.txtAbout3)
        Me.pnlAbout.Location = New System.Drawing.Point(1, 1)
        Me.pnlAbout.Name = "pnlAbout"
        Me.pnlAbout.Size = New System.Drawing.Size(318, 520)
        Me.pnlAbout.TabIndex = 0
        Me.pnlAbout.Visible = False
        '
        'btnAboutOk
        '
        Me.btnAboutOk.Location = New System.Drawing.Point(110, 490)
        Me.btnAboutOk.Name = "btnAboutOk"
        Me.btnAboutOk.Size = New System.Drawing.Size(85, 29)
        Me.btnAboutOk.TabIndex = 0
        Me.btnAboutOk.Text = "OK"
        Me.btnAboutOk.UseVisualStyleBackColor = True
        '
        'txtAbout2
        '
        Me.txtAbout2.BackColor = System.Drawing.Color.White
        Me.txtAbout2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtAbout2.Location = New System.Drawing.Point(2, 80)
        Me.txtAbout2.Multiline = True
        Me.txtAbout2.Name = "txtAbout2"
        Me.txtAbout2.ReadOnly = True
        Me.txtAbout2.Size = New System.Drawing.Size(406, 70)
        Me.txtAbout2.TabIndex = 1
        Me.txtAbout2.TabStop = False
        '
        'txtAbout1
        '
        Me.txtAbout1.BackColor = System.Drawing.Color.White
        Me.txtAbout1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtAbout1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAbout1.Location = New System.Drawing.Point(2, 10)
        Me.txtAbout1.Multiline = True
        Me.txtAbout1.Name = "txtAbout1"
        Me.txtAbout1.ReadOnly = True
        Me.txtAbout1.Size = New System.Drawing.Size(406, 100)
        Me.txtAbout1.TabIndex = 2
        Me.txtAbout1.TabStop = False
        Me.txtAbout1.Text = "" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                         TaxMode" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "      Federal income tax planning calculator"
        '
        'txtAbout3
        '
        Me.txtAbout3.BackColor = System.Drawing.Color.White
        Me.txtAbout3.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtAbout3.Location = New System.Drawing.Point(2, 150)
        Me.txtAbout3.Multiline = True
        Me.txtAbout3.Name = "txtAbout3"
        Me.txtAbout3.ReadOnly = True
        Me.txtAbout3.Size = New System.Drawing.Size(406, 410)
        Me.txtAbout3.TabIndex = 3
        Me.txtAbout3.TabStop = False
        Me.txtAbout3.Text = " TaxMode computes the federal income tax of one case" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & " from a few totals typed on its ten input buttons." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & " Click a button to enter a value, or click a result" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & " label to see how that result was computed." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & " Function keys:" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "   F1   Help" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "   F2   New case" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "   F3   Switch tax year" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "   F4   Static compare on/off" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "   F5   Dynamic compare on/off" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "   F6   Pie chart" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "   F7   Doughnut chart" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "   F8   Main report" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "   F9   Full report" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "   F10  Print" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "   F11  Save chart" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & " The results are estimates for planning only." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & " They are not a tax return."
        '
        'pnlBuyPremium
        '
        Me.pnlBuyPremium.BackColor = System.Drawing.Color.White
        Me.pnlBuyPremium.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlBuyPremium.Controls.Add(Me.btnBuyPremiumOk)
        Me.pnlBuyPremium.Controls.Add(Me.btnBuyPremiumCancel)
        Me.pnlBuyPremium.Controls.Add(Me.txtBuyPremium)
        Me.pnlBuyPremium.Location = New System.Drawing.Point(1, 1)
        Me.pnlBuyPremium.Name = "pnlBuyPremium"
        Me.pnlBuyPremium.Size = New System.Drawing.Size(318, 520)
        Me.pnlBuyPremium.TabIndex = 1
        Me.pnlBuyPremium.Visible = False
        '
        'btnBuyPremiumOk
        '
        Me.btnBuyPremiumOk.Location = New System.Drawing.Point(60, 480)
        Me.btnBuyPremiumOk.Name = "btnBuyPremiumOk"
        Me.btnBuyPremiumOk.Size = New System.Drawing.Size(85, 29)
        Me.btnBuyPremiumOk.TabIndex = 0
        Me.btnBuyPremiumOk.Text = "Upgrade"
        Me.btnBuyPremiumOk.UseVisualStyleBackColor = True
        '
        'btnBuyPremiumCancel
        '
        Me.btnBuyPremiumCancel.Location = New System.Drawing.Point(180, 480)
        Me.btnBuyPremiumCancel.Name = "btnBuyPremiumCancel"
        Me.btnBuyPremiumCancel.Size = New System.Drawing.Size(85, 29)
        Me.btnBuyPremiumCancel.TabIndex = 1
        Me.btnBuyPremiumCancel.Text = "Cancel"
        Me.btnBuyPremiumCancel.UseVisualStyleBackColor = True
        '
        'txtBuyPremium
        '
        Me.txtBuyPremium.BackColor = System.Drawing.Color.White
        Me.txtBuyPremium.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtBuyPremium.Location = New System.Drawing.Point(2, 10)
        Me.txtBuyPremium.Multiline = True
        Me.txtBuyPremium.Name = "txtBuyPremium"
        Me.txtBuyPremium.ReadOnly = True
        Me.txtBuyPremium.Size = New System.Drawing.Size(404, 520)
        Me.txtBuyPremium.TabIndex = 2
        Me.txtBuyPremium.TabStop = False
        '
        'pnlMsgBox
        '
        Me.pnlMsgBox.BackColor = System.Drawing.Color.WhiteSmoke
        Me.pnlMsgBox.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlMsgBox.Controls.Add(Me.btnMsgboxOK)
        Me.pnlMsgBox.Controls.Add(Me.txtMsgbox)
        Me.pnlMsgBox.Controls.Add(Me.lblMsgbox)
        Me.pnlMsgBox.Location = New System.Drawing.Point(4, 335)
        Me.pnlMsgBox.Name = "pnlMsgBox"
        Me.pnlMsgBox.Size = New System.Drawing.Size(312, 182)
        Me.pnlMsgBox.TabIndex = 2
        Me.pnlMsgBox.Visible = False
        '
        'btnMsgboxOK
        '
        Me.btnMsgboxOK.Location = New System.Drawing.Point(116, 142)
        Me.btnMsgboxOK.Name = "btnMsgboxOK"
        Me.btnMsgboxOK.Size = New System.Drawing.Size(80, 28)
        Me.btnMsgboxOK.TabIndex = 0
        Me.btnMsgboxOK.Text = "OK"
        Me.btnMsgboxOK.UseVisualStyleBackColor = True
        '
        'txtMsgbox
        '
        Me.txtMsgbox.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtMsgbox.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtMsgbox.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMsgbox.Location = New System.Drawing.Point(10, 30)
        Me.txtMsgbox.Multiline = True
        Me.txtMsgbox.Name = "txtMsgbox"
        Me.txtMsgbox.ReadOnly = True
        Me.txtMsgbox.Size = New System.Drawing.Size(290, 104)
        Me.txtMsgbox.TabIndex = 1
        Me.txtMsgbox.TabStop = False
        '
        'lblMsgbox
        '
        Me.lblMsgbox.AutoSize = False
        Me.lblMsgbox.BackColor = System.Drawing.Color.SteelBlue
        Me.lblMsgbox.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMsgbox.ForeColor = System.Drawing.Color.White
        Me.lblMsgbox.Location = New System.Drawing.Point(0, 0)
        Me.lblMsgbox.Name = "lblMsgbox"
        Me.lblMsgbox.Size = New System.Drawing.Size(310, 22)
        Me.lblMsgbox.Text = "Message"
        Me.lblMsgbox.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pnlYesNo
        '
        Me.pnlYesNo.BackColor = System.Drawing.Color.WhiteSmoke
        Me.pnlYesNo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlYesNo.Controls.Add(Me.btnPnlYesNoYES)
        Me.pnlYesNo.Controls.Add(Me.btnPnlYesNoNO)
        Me.pnlYesNo.Controls.Add(Me.txtPnlYesNo)
        Me.pnlYesNo.Controls.Add(Me.Label1)
        Me.pnlYesNo.Location = New System.Drawing.Point(4, 335)
        Me.pnlYesNo.Name = "pnlYesNo"
        Me.pnlYesNo.Size = New System.Drawing.Size(312, 182)
        Me.pnlYesNo.TabIndex = 3
        Me.pnlYesNo.Visible = False
        '
        'btnPnlYesNoYES
        '
        Me.btnPnlYesNoYES.Location = New System.Drawing.Point(60, 142)
        Me.btnPnlYesNoYES.Name = "btnPnlYesNoYES"
        Me.btnPnlYesNoYES.Size = New System.Drawing.Size(80, 28)
        Me.btnPnlYesNoYES.TabIndex = 0
        Me.btnPnlYesNoYES.Text = "Yes"
        Me.btnPnlYesNoYES.UseVisualStyleBackColor = True
        '
        'btnPnlYesNoNO
        '
        Me.btnPnlYesNoNO.Location = New System.Drawing.Point(172, 142)
        Me.btnPnlYesNoNO.Name = "btnPnlYesNoNO"
        Me.btnPnlYesNoNO.Size = New System.Drawing.Size(80, 28)
        Me.btnPnlYesNoNO.TabIndex = 1
        Me.btnPnlYesNoNO.Text = "No"
        Me.btnPnlYesNoNO.UseVisualStyleBackColor = True
        '
        'txtPnlYesNo
        '
        Me.txtPnlYesNo.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtPnlYesNo.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtPnlYesNo.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPnlYesNo.Location = New System.Drawing.Point(10, 30)
        Me.txtPnlYesNo.Multiline = True
        Me.txtPnlYesNo.Name = "txtPnlYesNo"
        Me.txtPnlYesNo.ReadOnly = True
        Me.txtPnlYesNo.Size = New System.Drawing.Size(290, 104)
        Me.txtPnlYesNo.TabIndex = 2
        Me.txtPnlYesNo.TabStop = False
        '
        'Label1
        '
        Me.Label1.AutoSize = False
        Me.Label1.BackColor = System.Drawing.Color.SteelBlue
        Me.Label1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(0, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(310, 22)
        Me.Label1.Text = "Please confirm"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pnlMessage
        '
        Me.pnlMessage.BackColor = System.Drawing.Color.WhiteSmoke
        Me.pnlMessage.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlMessage.Controls.Add(Me.btnAction)
        Me.pnlMessage.Controls.Add(Me.btnCancel)
        Me.pnlMessage.Controls.Add(Me.lblFootnote)
        Me.pnlMessage.Controls.Add(Me.lblBodyMessage)
        Me.pnlMessage.Controls.Add(Me.lblHeader)
        Me.pnlMessage.Location = New System.Drawing.Point(4, 335)
        Me.pnlMessage.Name = "pnlMessage"
        Me.pnlMessage.Size = New System.Drawing.Size(312, 182)
        Me.pnlMessage.TabIndex = 4
        Me.pnlMessage.Visible = False
        '
        'btnAction
        '
        Me.btnAction.Location = New System.Drawing.Point(40, 145)
        Me.btnAction.Name = "btnAction"
        Me.btnAction.Size = New System.Drawing.Size(110, 28)
        Me.btnAction.TabIndex = 0
        Me.btnAction.Text = "OK"
        Me.btnAction.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(160, 145)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(110, 28)
        Me.btnCancel.TabIndex = 1
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'lblFootnote
        '
        Me.lblFootnote.AutoSize = False
        Me.lblFootnote.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFootnote.ForeColor = System.Drawing.Color.DimGray
        Me.lblFootnote.Location = New System.Drawing.Point(0, 120)
        Me.lblFootnote.Name = "lblFootnote"
        Me.lblFootnote.Size = New System.Drawing.Size(310, 16)
        Me.lblFootnote.Text = "Premium functions need an activation code"
        Me.lblFootnote.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblBodyMessage
        '
        Me.lblBodyMessage.AutoSize = False
        Me.lblBodyMessage.Font = New System.Drawing.Font("Arial", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBodyMessage.Location = New System.Drawing.Point(0, 75)
        Me.lblBodyMessage.Name = "lblBodyMessage"
        Me.lblBodyMessage.Size = New System.Drawing.Size(310, 40)
        Me.lblBodyMessage.Text = "Message"
        Me.lblBodyMessage.TextAlign = System.Drawing.ContentAlignment.TopLeft
        '
        'lblHeader
        '
        Me.lblHeader.AutoSize = False
        Me.lblHeader.BackColor = System.Drawing.Color.SteelBlue
        Me.lblHeader.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHeader.ForeColor = System.Drawing.Color.White
        Me.lblHeader.Location = New System.Drawing.Point(0, 0)
        Me.lblHeader.Name = "lblHeader"
        Me.lblHeader.Size = New System.Drawing.Size(310, 22)
        Me.lblHeader.Text = "Message"
        Me.lblHeader.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pnlActivationCode
        '
        Me.pnlActivationCode.BackColor = System.Drawing.Color.WhiteSmoke
        Me.pnlActivationCode.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlActivationCode.Controls.Add(Me.btnOKActivationCode)
        Me.pnlActivationCode.Controls.Add(Me.btnCancelActivation)
        Me.pnlActivationCode.Controls.Add(Me.txtActivationCode)
        Me.pnlActivationCode.Controls.Add(Me.lblActivationCode)
        Me.pnlActivationCode.Controls.Add(Me.lblNeedActivation)
        Me.pnlActivationCode.Controls.Add(Me.lblActivationPanelTop)
        Me.pnlActivationCode.Location = New System.Drawing.Point(4, 335)
        Me.pnlActivationCode.Name = "pnlActivationCode"
        Me.pnlActivationCode.Size = New System.Drawing.Size(312, 182)
        Me.pnlActivationCode.TabIndex = 5
        Me.pnlActivationCode.Visible = False
        '
        'btnOKActivationCode
        '
        Me.btnOKActivationCode.Location = New System.Drawing.Point(60, 140)
        Me.btnOKActivationCode.Name = "btnOKActivationCode"
        Me.btnOKActivationCode.Size = New System.Drawing.Size(85, 28)
        Me.btnOKActivationCode.TabIndex = 0
        Me.btnOKActivationCode.Text = "OK"
        Me.btnOKActivationCode.UseVisualStyleBackColor = True
        '
        'btnCancelActivation
        '
        Me.btnCancelActivation.Location = New System.Drawing.Point(167, 140)
        Me.btnCancelActivation.Name = "btnCancelActivation"
        Me.btnCancelActivation.Size = New System.Drawing.Size(85, 28)
        Me.btnCancelActivation.TabIndex = 1
        Me.btnCancelActivation.Text = "Cancel"
        Me.btnCancelActivation.UseVisualStyleBackColor = True
        '
        'txtActivationCode
        '
        Me.txtActivationCode.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtActivationCode.Location = New System.Drawing.Point(20, 64)
        Me.txtActivationCode.Name = "txtActivationCode"
        Me.txtActivationCode.Size = New System.Drawing.Size(272, 20)
        Me.txtActivationCode.TabIndex = 2
        '
        'lblActivationCode
        '
        Me.lblActivationCode.AutoSize = True
        Me.lblActivationCode.Location = New System.Drawing.Point(20, 45)
        Me.lblActivationCode.Name = "lblActivationCode"
        Me.lblActivationCode.Text = "Enter your activation code:"
        '
        'lblNeedActivation
        '
        Me.lblNeedActivation.AutoSize = True
        Me.lblNeedActivation.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblNeedActivation.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNeedActivation.ForeColor = System.Drawing.Color.Blue
        Me.lblNeedActivation.Location = New System.Drawing.Point(20, 98)
        Me.lblNeedActivation.Name = "lblNeedActivation"
        Me.lblNeedActivation.Text = "Need a code? Click here to buy premium"
        '
        'lblActivationPanelTop
        '
        Me.lblActivationPanelTop.AutoSize = False
        Me.lblActivationPanelTop.BackColor = System.Drawing.Color.SteelBlue
        Me.lblActivationPanelTop.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblActivationPanelTop.ForeColor = System.Drawing.Color.White
        Me.lblActivationPanelTop.Location = New System.Drawing.Point(0, 0)
        Me.lblActivationPanelTop.Name = "lblActivationPanelTop"
        Me.lblActivationPanelTop.Size = New System.Drawing.Size(380, 22)
        Me.lblActivationPanelTop.Text = "  Premium activation"
        Me.lblActivationPanelTop.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlInvalidCode
        '
        Me.pnlInvalidCode.BackColor = System.Drawing.Color.WhiteSmoke
        Me.pnlInvalidCode.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlInvalidCode.Controls.Add(Me.btnInvalidCode)
        Me.pnlInvalidCode.Controls.Add(Me.lblInvalideCodeMessage)
        Me.pnlInvalidCode.Controls.Add(Me.lblInactiveCode)
        Me.pnlInvalidCode.Location = New System.Drawing.Point(4, 335)
        Me.pnlInvalidCode.Name = "pnlInvalidCode"
        Me.pnlInvalidCode.Size = New System.Drawing.Size(312, 182)
        Me.pnlInvalidCode.TabIndex = 6
        Me.pnlInvalidCode.Visible = False
        '
        'btnInvalidCode
        '
        Me.btnInvalidCode.Location = New System.Drawing.Point(105, 145)
        Me.btnInvalidCode.Name = "btnInvalidCode"
        Me.btnInvalidCode.Size = New System.Drawing.Size(100, 28)
        Me.btnInvalidCode.TabIndex = 0
        Me.btnInvalidCode.Text = "OK"
        Me.btnInvalidCode.UseVisualStyleBackColor = True
        '
        'lblInvalideCodeMessage
        '
        Me.lblInvalideCodeMessage.AutoSize = False
        Me.lblInvalideCodeMessage.Font = New System.Drawing.Font("Arial", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInvalideCodeMessage.Location = New System.Drawing.Point(0, 80)
        Me.lblInvalideCodeMessage.Name = "lblInvalideCodeMessage"
        Me.lblInvalideCodeMessage.Size = New System.Drawing.Size(310, 20)
        Me.lblInvalideCodeMessage.Text = "This code is invalid"
        Me.lblInvalideCodeMessage.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblInactiveCode
        '
        Me.lblInactiveCode.AutoSize = False
        Me.lblInactiveCode.BackColor = System.Drawing.Color.SteelBlue
        Me.lblInactiveCode.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInactiveCode.ForeColor = System.Drawing.Color.White
        Me.lblInactiveCode.Location = New System.Drawing.Point(0, 0)
        Me.lblInactiveCode.Name = "lblInactiveCode"
        Me.lblInactiveCode.Size = New System.Drawing.Size(310, 22)
        Me.lblInactiveCode.Text = "Activation failed"
        Me.lblInactiveCode.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pnlActivationCodeOK
        '
        Me.pnlActivationCodeOK.BackColor = System.Drawing.Color.WhiteSmoke
        Me.pnlActivationCodeOK.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlActivationCodeOK.Controls.Add(Me.btnActivationCodeSuccessful)
        Me.pnlActivationCodeOK.Controls.Add(Me.lblActivationCodeSuccessful)
        Me.pnlActivationCodeOK.Controls.Add(Me.lblActivationOKPanelTop)
        Me.pnlActivationCodeOK.Location = New System.Drawing.Point(5, 332)
        Me.pnlActivationCodeOK.Name = "pnlActivationCodeOK"
        Me.pnlActivationCodeOK.Size = New System.Drawing.Size(310, 182)
        Me.pnlActivationCodeOK.TabIndex = 7
        Me.pnlActivationCodeOK.Visible = False
        '
        'btnActivationCodeSuccessful
        '
        Me.btnActivationCodeSuccessful.Location = New System.Drawing.Point(105, 145)
        Me.btnActivationCodeSuccessful.Name = "btnActivationCodeSuccessful"
        Me.btnActivationCodeSuccessful.Size = New System.Drawing.Size(100, 28)
        Me.btnActivationCodeSuccessful.TabIndex = 0
        Me.btnActivationCodeSuccessful.Text = "OK"
        Me.btnActivationCodeSuccessful.UseVisualStyleBackColor = True
        '
        'lblActivationCodeSuccessful
        '
        Me.lblActivationCodeSuccessful.AutoSize = False
        Me.lblActivationCodeSuccessful.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblActivationCodeSuccessful.ForeColor = System.Drawing.Color.Green
        Me.lblActivationCodeSuccessful.Location = New System.Drawing.Point(0, 70)
        Me.lblActivationCodeSuccessful.Name = "lblActivationCodeSuccessful"
        Me.lblActivationCodeSuccessful.Size = New System.Drawing.Size(308, 24)
        Me.lblActivationCodeSuccessful.Text = "Activation successful"
        Me.lblActivationCodeSuccessful.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblActivationOKPanelTop
        '
        Me.lblActivationOKPanelTop.AutoSize = False
        Me.lblActivationOKPanelTop.BackColor = System.Drawing.Color.SteelBlue
        Me.lblActivationOKPanelTop.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblActivationOKPanelTop.ForeColor = System.Drawing.Color.White
        Me.lblActivationOKPanelTop.Location = New System.Drawing.Point(0, 0)
        Me.lblActivationOKPanelTop.Name = "lblActivationOKPanelTop"
        Me.lblActivationOKPanelTop.Size = New System.Drawing.Size(308, 22)
        Me.lblActivationOKPanelTop.Text = "Premium activation"
        Me.lblActivationOKPanelTop.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pnlButtonCaption
        '
        Me.pnlButtonCaption.BackColor = System.Drawing.Color.WhiteSmoke
        Me.pnlButtonCaption.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlButtonCaption.Controls.Add(Me.btnCaptionChangeOK)
        Me.pnlButtonCaption.Controls.Add(Me.btnCaptionChangeCancel)
        Me.pnlButtonCaption.Controls.Add(Me.btnCaptionChangeOrig)
        Me.pnlButtonCaption.Controls.Add(Me.btnChangeInputItems)
        Me.pnlButtonCaption.Controls.Add(Me.NewCaptionText)
        Me.pnlButtonCaption.Controls.Add(Me.lblCaptionLengthLimit)
        Me.pnlButtonCaption.Controls.Add(Me.lblChangeCaptionTo)
        Me.pnlButtonCaption.Controls.Add(Me.lblOrigCaptionValue)
        Me.pnlButtonCaption.Controls.Add(Me.lblOrigCaption)
        Me.pnlButtonCaption.Controls.Add(Me.lblCurrentCaptionValue)
        Me.pnlButtonCaption.Controls.Add(Me.lblCurrentCaption)
        Me.pnlButtonCaption.Controls.Add(Me.Label10)
        Me.pnlButtonCaption.Location = New System.Drawing.Point(4, 335)
        Me.pnlButtonCaption.Name = "pnlButtonCaption"
        Me.pnlButtonCaption.Size = New System.Drawing.Size(312, 182)
        Me.pnlButtonCaption.TabIndex = 8
        Me.pnlButtonCaption.Visible = False
        '
        'btnCaptionChangeOK
        '
        Me.btnCaptionChangeOK.Location = New System.Drawing.Point(4, 150)
        Me.btnCaptionChangeOK.Name = "btnCaptionChangeOK"
        Me.btnCaptionChangeOK.Size = New System.Drawing.Size(70, 26)
        Me.btnCaptionChangeOK.TabIndex = 0
        Me.btnCaptionChangeOK.Text = "OK"
        Me.btnCaptionChangeOK.UseVisualStyleBackColor = True
        '
        'btnCaptionChangeCancel
        '
        Me.btnCaptionChangeCancel.Location = New System.Drawing.Point(80, 150)
        Me.btnCaptionChangeCancel.Name = "btnCaptionChangeCancel"
        Me.btnCaptionChangeCancel.Size = New System.Drawing.Size(70, 26)
        Me.btnCaptionChangeCancel.TabIndex = 1
        Me.btnCaptionChangeCancel.Text = "Cancel"
        Me.btnCaptionChangeCancel.UseVisualStyleBackColor = True
        '
        'btnCaptionChangeOrig
        '
        Me.btnCaptionChangeOrig.Location = New System.Drawing.Point(156, 150)
        Me.btnCaptionChangeOrig.Name = "btnCaptionChangeOrig"
        Me.btnCaptionChangeOrig.Size = New System.Drawing.Size(70, 26)
        Me.btnCaptionChangeOrig.TabIndex = 2
        Me.btnCaptionChangeOrig.Text = "Original"
        Me.btnCaptionChangeOrig.UseVisualStyleBackColor = True
        '
        'btnChangeInputItems
        '
        Me.btnChangeInputItems.Location = New System.Drawing.Point(232, 150)
        Me.btnChangeInputItems.Name = "btnChangeInputItems"
        Me.btnChangeInputItems.Size = New System.Drawing.Size(74, 26)
        Me.btnChangeInputItems.TabIndex = 3
        Me.btnChangeInputItems.Text = "Input items"
        Me.btnChangeInputItems.UseVisualStyleBackColor = True
        '
        'NewCaptionText
        '
        Me.NewCaptionText.Location = New System.Drawing.Point(110, 70)
        Me.NewCaptionText.MaxLength = 20
        Me.NewCaptionText.Name = "NewCaptionText"
        Me.NewCaptionText.Size = New System.Drawing.Size(150, 20)
        Me.NewCaptionText.TabIndex = 4
        '
        'lblCaptionLengthLimit
        '
        Me.lblCaptionLengthLimit.AutoSize = True
        Me.lblCaptionLengthLimit.ForeColor = System.Drawing.Color.DimGray
        Me.lblCaptionLengthLimit.Location = New System.Drawing.Point(110, 95)
        Me.lblCaptionLengthLimit.Name = "lblCaptionLengthLimit"
        Me.lblCaptionLengthLimit.Text = "(13 characters at most)"
        '
        'lblChangeCaptionTo
        '
        Me.lblChangeCaptionTo.AutoSize = True
        Me.lblChangeCaptionTo.Location = New System.Drawing.Point(6, 73)
        Me.lblChangeCaptionTo.Name = "lblChangeCaptionTo"
        Me.lblChangeCaptionTo.Text = "New caption:"
        '
        'lblOrigCaptionValue
        '
        Me.lblOrigCaptionValue.AutoSize = False
        Me.lblOrigCaptionValue.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOrigCaptionValue.Location = New System.Drawing.Point(110, 48)
        Me.lblOrigCaptionValue.Name = "lblOrigCaptionValue"
        Me.lblOrigCaptionValue.Size = New System.Drawing.Size(196, 15)
        Me.lblOrigCaptionValue.Text = ""
        '
        'lblOrigCaption
        '
        Me.lblOrigCaption.AutoSize = True
        Me.lblOrigCaption.Location = New System.Drawing.Point(6, 48)
        Me.lblOrigCaption.Name = "lblOrigCaption"
        Me.lblOrigCaption.Text = "Original caption:"
        '
        'lblCurrentCaptionValue
        '
        Me.lblCurrentCaptionValue.AutoSize = False
        Me.lblCurrentCaptionValue.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCurrentCaptionValue.Location = New System.Drawing.Point(110, 28)
        Me.lblCurrentCaptionValue.Name = "lblCurrentCaptionValue"
        Me.lblCurrentCaptionValue.Size = New System.Drawing.Size(196, 15)
        Me.lblCurrentCaptionValue.Text = ""
        '
        'lblCurrentCaption
        '
        Me.lblCurrentCaption.AutoSize = True
        Me.lblCurrentCaption.Location = New System.Drawing.Point(6, 28)
        Me.lblCurrentCaption.Name = "lblCurrentCaption"
        Me.lblCurrentCaption.Text = "Current caption:"
        '
        'Label10
        '
        Me.Label10.AutoSize = False
        Me.Label10.BackColor = System.Drawing.Color.SteelBlue
        Me.Label10.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.Color.White
        Me.Label10.Location = New System.Drawing.Point(0, 0)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(310, 22)
        Me.Label10.Text = "Change button caption"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pnlDefaultChangeMain
        '
        Me.pnlDefaultChangeMain.BackColor = System.Drawing.Color.WhiteSmoke
        Me.pnlDefaultChangeMain.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlDefaultChangeMain.Controls.Add(Me.btnOKChangeInputItem)
        Me.pnlDefaultChangeMain.Controls.Add(Me.btnCancelDefaultChangeMain)
        Me.pnlDefaultChangeMain.Controls.Add(Me.btnOriginalDefaultChangeMain)
        Me.pnlDefaultChangeMain.Controls.Add(Me.btnChangeButton)
        Me.pnlDefaultChangeMain.Controls.Add(Me.ListBoxInputItems)
        Me.pnlDefaultChangeMain.Controls.Add(Me.Label9)
        Me.pnlDefaultChangeMain.Controls.Add(Me.lblOrigDefaultValue)
        Me.pnlDefaultChangeMain.Controls.Add(Me.lblOrigDefault)
        Me.pnlDefaultChangeMain.Controls.Add(Me.lblCurDefValue)
        Me.pnlDefaultChangeMain.Controls.Add(Me.lblCurDefault)
        Me.pnlDefaultChangeMain.Controls.Add(Me.Label6)
        Me.pnlDefaultChangeMain.Location = New System.Drawing.Point(4, 335)
        Me.pnlDefaultChangeMain.Name = "pnlDefaultChangeMain"
        Me.pnlDefaultChangeMain.Size = New System.Drawing.Size(312, 182)
        Me.pnlDefaultChangeMain.TabIndex = 9
        Me.pnlDefaultChangeMain.Visible = False
        '
        'btnOKChangeInputItem
        '
        Me.btnOKChangeInputItem.Location = New System.Drawing.Point(4, 150)
        Me.btnOKChangeInputItem.Name = "btnOKChangeInputItem"
        Me.btnOKChangeInputItem.Size = New System.Drawing.Size(70, 26)
        Me.btnOKChangeInputItem.TabIndex = 0
        Me.btnOKChangeInputItem.Text = "OK"
        Me.btnOKChangeInputItem.UseVisualStyleBackColor = True
        '
        'btnCancelDefaultChangeMain
        '
        Me.btnCancelDefaultChangeMain.Location = New System.Drawing.Point(80, 150)
        Me.btnCancelDefaultChangeMain.Name = "btnCancelDefaultChangeMain"
        Me.btnCancelDefaultChangeMain.Size = New System.Drawing.Size(70, 26)
        Me.btnCancelDefaultChangeMain.TabIndex = 1
        Me.btnCancelDefaultChangeMain.Text = "Cancel"
        Me.btnCancelDefaultChangeMain.UseVisualStyleBackColor = True
        '
        'btnOriginalDefaultChangeMain
        '
        Me.btnOriginalDefaultChangeMain.Location = New System.Drawing.Point(156, 150)
        Me.btnOriginalDefaultChangeMain.Name = "btnOriginalDefaultChangeMain"
        Me.btnOriginalDefaultChangeMain.Size = New System.Drawing.Size(70, 26)
        Me.btnOriginalDefaultChangeMain.TabIndex = 2
        Me.btnOriginalDefaultChangeMain.Text = "Original"
        Me.btnOriginalDefaultChangeMain.UseVisualStyleBackColor = True
        '
        'btnChangeButton
        '
        Me.btnChangeButton.Location = New System.Drawing.Point(232, 150)
        Me.btnChangeButton.Name = "btnChangeButton"
        Me.btnChangeButton.Size = New System.Drawing.Size(74, 26)
        Me.btnChangeButton.TabIndex = 3
        Me.btnChangeButton.Text = "Caption"
        Me.btnChangeButton.UseVisualStyleBackColor = True
        '
        'ListBoxInputItems
        '
        Me.ListBoxInputItems.FormattingEnabled = True
        Me.ListBoxInputItems.Location = New System.Drawing.Point(100, 62)
        Me.ListBoxInputItems.Name = "ListBoxInputItems"
        Me.ListBoxInputItems.Size = New System.Drawing.Size(206, 82)
        Me.ListBoxInputItems.TabIndex = 4
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(6, 62)
        Me.Label9.Name = "Label9"
        Me.Label9.Text = "Change to:"
        '
        'lblOrigDefaultValue
        '
        Me.lblOrigDefaultValue.AutoSize = False
        Me.lblOrigDefaultValue.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOrigDefaultValue.Location = New System.Drawing.Point(100, 44)
        Me.lblOrigDefaultValue.Name = "lblOrigDefaultValue"
        Me.lblOrigDefaultValue.Size = New System.Drawing.Size(206, 15)
        Me.lblOrigDefaultValue.Text = ""
        Me.lblOrigDefaultValue.UseMnemonic = False
        '
        'lblOrigDefault
        '
        Me.lblOrigDefault.AutoSize = True
        Me.lblOrigDefault.Location = New System.Drawing.Point(6, 44)
        Me.lblOrigDefault.Name = "lblOrigDefault"
        Me.lblOrigDefault.Text = "Original item:"
        '
        'lblCurDefValue
        '
        Me.lblCurDefValue.AutoSize = False
        Me.lblCurDefValue.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCurDefValue.Location = New System.Drawing.Point(100, 26)
        Me.lblCurDefValue.Name = "lblCurDefValue"
        Me.lblCurDefValue.Size = New System.Drawing.Size(206, 15)
        Me.lblCurDefValue.Text = ""
        Me.lblCurDefValue.UseMnemonic = False
        '
        'lblCurDefault
        '
        Me.lblCurDefault.AutoSize = True
        Me.lblCurDefault.Location = New System.Drawing.Point(6, 26)
        Me.lblCurDefault.Name = "lblCurDefault"
        Me.lblCurDefault.Text = "Current item:"
        '
        'Label6
        '
        Me.Label6.AutoSize = False
        Me.Label6.BackColor = System.Drawing.Color.SteelBlue
        Me.Label6.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.White
        Me.Label6.Location = New System.Drawing.Point(0, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(310, 22)
        Me.Label6.Text = "Change button input item"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pnlChangeInputItems
        '
        Me.pnlChangeInputItems.BackColor = System.Drawing.Color.WhiteSmoke
        Me.pnlChangeInputItems.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlChangeInputItems.Controls.Add(Me.btnOkInChangeItems)
        Me.pnlChangeInputItems.Controls.Add(Me.btnCancelInChangeItems)
        Me.pnlChangeInputItems.Controls.Add(Me.btnOrigInChangeItems)
        Me.pnlChangeInputItems.Controls.Add(Me.ListBoxStart)
        Me.pnlChangeInputItems.Controls.Add(Me.ListBoxEnd)
        Me.pnlChangeInputItems.Controls.Add(Me.lblOrigStartInChangeItems)
        Me.pnlChangeInputItems.Controls.Add(Me.lblOrigEndInChangeItems)
        Me.pnlChangeInputItems.Controls.Add(Me.lblUserStartInChangeItems)
        Me.pnlChangeInputItems.Controls.Add(Me.lblUserEndInChangeItems)
        Me.pnlChangeInputItems.Controls.Add(Me.lblChangeToInChangeItems)
        Me.pnlChangeInputItems.Controls.Add(Me.lblOriginalInChangeItems)
        Me.pnlChangeInputItems.Controls.Add(Me.lblCurrentInChangeItems)
        Me.pnlChangeInputItems.Controls.Add(Me.lblFirstItemInChangeItems)
        Me.pnlChangeInputItems.Controls.Add(Me.lblLastItemInChangeItems)
        Me.pnlChangeInputItems.Controls.Add(Me.lblButtonNameInChangeItems)
        Me.pnlChangeInputItems.Controls.Add(Me.Label11)
        Me.pnlChangeInputItems.Location = New System.Drawing.Point(4, 335)
        Me.pnlChangeInputItems.Name = "pnlChangeInputItems"
        Me.pnlChangeInputItems.Size = New System.Drawing.Size(312, 182)
        Me.pnlChangeInputItems.TabIndex = 10
        Me.pnlChangeInputItems.Visible = False
        '
        'btnOkInChangeItems
        '
        Me.btnOkInChangeItems.Location = New System.Drawing.Point(4, 150)
        Me.btnOkInChangeItems.Name = "btnOkInChangeItems"
        Me.btnOkInChangeItems.Size = New System.Drawing.Size(96, 26)
        Me.btnOkInChangeItems.TabIndex = 0
        Me.btnOkInChangeItems.Text = "OK"
        Me.btnOkInChangeItems.UseVisualStyleBackColor = True
        '
        'btnCancelInChangeItems
        '
        Me.btnCancelInChangeItems.Location = New System.Drawing.Point(108, 150)
        Me.btnCancelInChangeItems.Name = "btnCancelInChangeItems"
        Me.btnCancelInChangeItems.Size = New System.Drawing.Size(96, 26)
        Me.btnCancelInChangeItems.TabIndex = 1
        Me.btnCancelInChangeItems.Text = "Cancel"
        Me.btnCancelInChangeItems.UseVisualStyleBackColor = True
        '
        'btnOrigInChangeItems
        '
        Me.btnOrigInChangeItems.Location = New System.Drawing.Point(212, 150)
        Me.btnOrigInChangeItems.Name = "btnOrigInChangeItems"
        Me.btnOrigInChangeItems.Size = New System.Drawing.Size(94, 26)
        Me.btnOrigInChangeItems.TabIndex = 2
        Me.btnOrigInChangeItems.Text = "Original"
        Me.btnOrigInChangeItems.UseVisualStyleBackColor = True
        '
        'ListBoxStart
        '
        Me.ListBoxStart.FormattingEnabled = True
        Me.ListBoxStart.Location = New System.Drawing.Point(70, 100)
        Me.ListBoxStart.Name = "ListBoxStart"
        Me.ListBoxStart.Size = New System.Drawing.Size(116, 43)
        Me.ListBoxStart.TabIndex = 3
        '
        'ListBoxEnd
        '
        Me.ListBoxEnd.FormattingEnabled = True
        Me.ListBoxEnd.Location = New System.Drawing.Point(190, 100)
        Me.ListBoxEnd.Name = "ListBoxEnd"
        Me.ListBoxEnd.Size = New System.Drawing.Size(116, 43)
        Me.ListBoxEnd.TabIndex = 4
        '
        'lblOrigStartInChangeItems
        '
        Me.lblOrigStartInChangeItems.AutoSize = False
        Me.lblOrigStartInChangeItems.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOrigStartInChangeItems.Location = New System.Drawing.Point(70, 70)
        Me.lblOrigStartInChangeItems.Name = "lblOrigStartInChangeItems"
        Me.lblOrigStartInChangeItems.Size = New System.Drawing.Size(116, 26)
        Me.lblOrigStartInChangeItems.Text = ""
        Me.lblOrigStartInChangeItems.UseMnemonic = False
        '
        'lblOrigEndInChangeItems
        '
        Me.lblOrigEndInChangeItems.AutoSize = False
        Me.lblOrigEndInChangeItems.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOrigEndInChangeItems.Location = New System.Drawing.Point(190, 70)
        Me.lblOrigEndInChangeItems.Name = "lblOrigEndInChangeItems"
        Me.lblOrigEndInChangeItems.Size = New System.Drawing.Size(116, 26)
        Me.lblOrigEndInChangeItems.Text = ""
        Me.lblOrigEndInChangeItems.UseMnemonic = False
        '
        'lblUserStartInChangeItems
        '
        Me.lblUserStartInChangeItems.AutoSize = False
        Me.lblUserStartInChangeItems.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUserStartInChangeItems.Location = New System.Drawing.Point(70, 42)
        Me.lblUserStartInChangeItems.Name = "lblUserStartInChangeItems"
        Me.lblUserStartInChangeItems.Size = New System.Drawing.Size(116, 26)
        Me.lblUserStartInChangeItems.Text = ""
        Me.lblUserStartInChangeItems.UseMnemonic = False
        '
        'lblUserEndInChangeItems
        '
        Me.lblUserEndInChangeItems.AutoSize = False
        Me.lblUserEndInChangeItems.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUserEndInChangeItems.Location = New System.Drawing.Point(190, 42)
        Me.lblUserEndInChangeItems.Name = "lblUserEndInChangeItems"
        Me.lblUserEndInChangeItems.Size = New System.Drawing.Size(116, 26)
        Me.lblUserEndInChangeItems.Text = ""
        Me.lblUserEndInChangeItems.UseMnemonic = False
        '
        'lblChangeToInChangeItems
        '
        Me.lblChangeToInChangeItems.AutoSize = True
        Me.lblChangeToInChangeItems.Location = New System.Drawing.Point(4, 100)
        Me.lblChangeToInChangeItems.Name = "lblChangeToInChangeItems"
        Me.lblChangeToInChangeItems.Text = "Change to:"
        '
        'lblOriginalInChangeItems
        '
        Me.lblOriginalInChangeItems.AutoSize = True
        Me.lblOriginalInChangeItems.Location = New System.Drawing.Point(4, 70)
        Me.lblOriginalInChangeItems.Name = "lblOriginalInChangeItems"
        Me.lblOriginalInChangeItems.Text = "Original:"
        '
        'lblCurrentInChangeItems
        '
        Me.lblCurrentInChangeItems.AutoSize = True
        Me.lblCurrentInChangeItems.Location = New System.Drawing.Point(4, 42)
        Me.lblCurrentInChangeItems.Name = "lblCurrentInChangeItems"
        Me.lblCurrentInChangeItems.Text = "Current:"
        '
        'lblFirstItemInChangeItems
        '
        Me.lblFirstItemInChangeItems.AutoSize = True
        Me.lblFirstItemInChangeItems.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFirstItemInChangeItems.Location = New System.Drawing.Point(70, 26)
        Me.lblFirstItemInChangeItems.Name = "lblFirstItemInChangeItems"
        Me.lblFirstItemInChangeItems.Text = "First item"
        '
        'lblLastItemInChangeItems
        '
        Me.lblLastItemInChangeItems.AutoSize = True
        Me.lblLastItemInChangeItems.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLastItemInChangeItems.Location = New System.Drawing.Point(190, 26)
        Me.lblLastItemInChangeItems.Name = "lblLastItemInChangeItems"
        Me.lblLastItemInChangeItems.Text = "Last item"
        '
        'lblButtonNameInChangeItems
        '
        Me.lblButtonNameInChangeItems.AutoSize = False
        Me.lblButtonNameInChangeItems.BackColor = System.Drawing.Color.SteelBlue
        Me.lblButtonNameInChangeItems.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblButtonNameInChangeItems.ForeColor = System.Drawing.Color.White
        Me.lblButtonNameInChangeItems.Location = New System.Drawing.Point(162, 0)
        Me.lblButtonNameInChangeItems.Name = "lblButtonNameInChangeItems"
        Me.lblButtonNameInChangeItems.Size = New System.Drawing.Size(148, 22)
        Me.lblButtonNameInChangeItems.Text = ""
        Me.lblButtonNameInChangeItems.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label11
        '
        Me.Label11.AutoSize = False
        Me.Label11.BackColor = System.Drawing.Color.SteelBlue
        Me.Label11.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ForeColor = System.Drawing.Color.White
        Me.Label11.Location = New System.Drawing.Point(0, 0)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(162, 22)
        Me.Label11.Text = "Input items of button:"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'pnlInputDefaults
        '
        Me.pnlInputDefaults.BackColor = System.Drawing.Color.WhiteSmoke
        Me.pnlInputDefaults.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlInputDefaults.Controls.Add(Me.btnDefaults1)
        Me.pnlInputDefaults.Controls.Add(Me.btnDefaults2)
        Me.pnlInputDefaults.Controls.Add(Me.btnDefaults4)
        Me.pnlInputDefaults.Controls.Add(Me.btnDefaults3)
        Me.pnlInputDefaults.Controls.Add(Me.btnDefaults5)
        Me.pnlInputDefaults.Controls.Add(Me.btnDefaults6)
        Me.pnlInputDefaults.Controls.Add(Me.btnDefaults7)
        Me.pnlInputDefaults.Controls.Add(Me.btnDefaults8)
        Me.pnlInputDefaults.Controls.Add(Me.btnDefaults9)
        Me.pnlInputDefaults.Controls.Add(Me.btnDefaults0)
        Me.pnlInputDefaults.Controls.Add(Me.btnRestoreInputDefaults)
        Me.pnlInputDefaults.Controls.Add(Me.btnOkInputDefaults)
        Me.pnlInputDefaults.Controls.Add(Me.Label5)
        Me.pnlInputDefaults.Location = New System.Drawing.Point(4, 335)
        Me.pnlInputDefaults.Name = "pnlInputDefaults"
        Me.pnlInputDefaults.Size = New System.Drawing.Size(312, 182)
        Me.pnlInputDefaults.TabIndex = 11
        Me.pnlInputDefaults.Visible = False
        '
        'btnDefaults1
        '
        Me.btnDefaults1.Location = New System.Drawing.Point(4, 24)
        Me.btnDefaults1.Name = "btnDefaults1"
        Me.btnDefaults1.Size = New System.Drawing.Size(98, 36)
        Me.btnDefaults1.TabIndex = 0
        Me.btnDefaults1.Text = "Filing status"
        Me.btnDefaults1.UseVisualStyleBackColor = True
        '
        'btnDefaults2
        '
        Me.btnDefaults2.Location = New System.Drawing.Point(4, 63)
        Me.btnDefaults2.Name = "btnDefaults2"
        Me.btnDefaults2.Size = New System.Drawing.Size(98, 36)
        Me.btnDefaults2.TabIndex = 1
        Me.btnDefaults2.Text = "Dependents"
        Me.btnDefaults2.UseVisualStyleBackColor = True
        '
        'btnDefaults4
        '
        Me.btnDefaults4.Location = New System.Drawing.Point(4, 102)
        Me.btnDefaults4.Name = "btnDefaults4"
        Me.btnDefaults4.Size = New System.Drawing.Size(98, 36)
        Me.btnDefaults4.TabIndex = 2
        Me.btnDefaults4.Text = "Int && divs"
        Me.btnDefaults4.UseVisualStyleBackColor = True
        '
        'btnDefaults3
        '
        Me.btnDefaults3.Location = New System.Drawing.Point(107, 24)
        Me.btnDefaults3.Name = "btnDefaults3"
        Me.btnDefaults3.Size = New System.Drawing.Size(98, 36)
        Me.btnDefaults3.TabIndex = 3
        Me.btnDefaults3.Text = "Earned inc"
        Me.btnDefaults3.UseVisualStyleBackColor = True
        '
        'btnDefaults5
        '
        Me.btnDefaults5.Location = New System.Drawing.Point(107, 63)
        Me.btnDefaults5.Name = "btnDefaults5"
        Me.btnDefaults5.Size = New System.Drawing.Size(98, 36)
        Me.btnDefaults5.TabIndex = 4
        Me.btnDefaults5.Text = "Cap gains"
        Me.btnDefaults5.UseVisualStyleBackColor = True
        '
        'btnDefaults6
        '
        Me.btnDefaults6.Location = New System.Drawing.Point(107, 102)
        Me.btnDefaults6.Name = "btnDefaults6"
        Me.btnDefaults6.Size = New System.Drawing.Size(98, 36)
        Me.btnDefaults6.TabIndex = 5
        Me.btnDefaults6.Text = "Other inc"
        Me.btnDefaults6.UseVisualStyleBackColor = True
        '
        'btnDefaults7
        '
        Me.btnDefaults7.Location = New System.Drawing.Point(107, 141)
        Me.btnDefaults7.Name = "btnDefaults7"
        Me.btnDefaults7.Size = New System.Drawing.Size(98, 36)
        Me.btnDefaults7.TabIndex = 6
        Me.btnDefaults7.Text = "Income adj"
        Me.btnDefaults7.UseVisualStyleBackColor = True
        '
        'btnDefaults8
        '
        Me.btnDefaults8.Location = New System.Drawing.Point(210, 24)
        Me.btnDefaults8.Name = "btnDefaults8"
        Me.btnDefaults8.Size = New System.Drawing.Size(98, 36)
        Me.btnDefaults8.TabIndex = 7
        Me.btnDefaults8.Text = "Deductions"
        Me.btnDefaults8.UseVisualStyleBackColor = True
        '
        'btnDefaults9
        '
        Me.btnDefaults9.Location = New System.Drawing.Point(210, 63)
        Me.btnDefaults9.Name = "btnDefaults9"
        Me.btnDefaults9.Size = New System.Drawing.Size(98, 36)
        Me.btnDefaults9.TabIndex = 8
        Me.btnDefaults9.Text = "Tax && credits"
        Me.btnDefaults9.UseVisualStyleBackColor = True
        '
        'btnDefaults0
        '
        Me.btnDefaults0.Location = New System.Drawing.Point(210, 102)
        Me.btnDefaults0.Name = "btnDefaults0"
        Me.btnDefaults0.Size = New System.Drawing.Size(98, 36)
        Me.btnDefaults0.TabIndex = 9
        Me.btnDefaults0.Text = "Tax payments"
        Me.btnDefaults0.UseVisualStyleBackColor = True
        '
        'btnRestoreInputDefaults
        '
        Me.btnRestoreInputDefaults.Location = New System.Drawing.Point(4, 141)
        Me.btnRestoreInputDefaults.Name = "btnRestoreInputDefaults"
        Me.btnRestoreInputDefaults.Size = New System.Drawing.Size(98, 36)
        Me.btnRestoreInputDefaults.TabIndex = 10
        Me.btnRestoreInputDefaults.Text = "Restore all"
        Me.btnRestoreInputDefaults.UseVisualStyleBackColor = True
        '
        'btnOkInputDefaults
        '
        Me.btnOkInputDefaults.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOkInputDefaults.Location = New System.Drawing.Point(210, 141)
        Me.btnOkInputDefaults.Name = "btnOkInputDefaults"
        Me.btnOkInputDefaults.Size = New System.Drawing.Size(98, 36)
        Me.btnOkInputDefaults.TabIndex = 11
        Me.btnOkInputDefaults.Text = "OK"
        Me.btnOkInputDefaults.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = False
        Me.Label5.BackColor = System.Drawing.Color.SteelBlue
        Me.Label5.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.White
        Me.Label5.Location = New System.Drawing.Point(0, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(310, 22)
        Me.Label5.Text = "Customize input buttons"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pnlSettings
        '
        Me.pnlSettings.Controls.Add(Me.lblPremiumCode)
        Me.pnlSettings.Controls.Add(Me.lblActivationCodeValue)
        Me.pnlSettings.Controls.Add(Me.lblVerNumber)
        Me.pnlSettings.Controls.Add(Me.lblVer)
        Me.pnlSettings.Controls.Add(Me.lblAsterisk)
        Me.pnlSettings.Controls.Add(Me.btnSettingsOK)
        Me.pnlSettings.Controls.Add(Me.lineInSettings)
        Me.pnlSettings.Controls.Add(Me.boxCustomize)
        Me.pnlSettings.Controls.Add(Me.boxTaxYear)
        Me.pnlSettings.Controls.Add(Me.boxStartupCase)
        Me.pnlSettings.Controls.Add(Me.boxShowFrame)
        Me.pnlSettings.Controls.Add(Me.boxDefaultDisplay)
        Me.pnlSettings.Controls.Add(Me.boxAppSize)
        Me.pnlSettings.Controls.Add(Me.boxInputMode)
        Me.pnlSettings.Controls.Add(Me.boxStartupLocation)
        Me.pnlSettings.Controls.Add(Me.boxTooltipsOption)
        Me.pnlSettings.Controls.Add(Me.boxStayOnTopOption)
        Me.pnlSettings.Controls.Add(Me.boxAutoUpdateOption)
        Me.pnlSettings.Controls.Add(Me.pnlSettingsBackground)
        Me.pnlSettings.Location = New System.Drawing.Point(5, 332)
        Me.pnlSettings.Name = "pnlSettings"
        Me.pnlSettings.Size = New System.Drawing.Size(310, 210)
        Me.pnlSettings.TabIndex = 12
        Me.pnlSettings.Visible = False
        '
        'lblPremiumCode
        '
        Me.lblPremiumCode.AutoSize = True
        Me.lblPremiumCode.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblPremiumCode.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPremiumCode.ForeColor = System.Drawing.Color.Blue
        Me.lblPremiumCode.Location = New System.Drawing.Point(254, 3)
        Me.lblPremiumCode.Name = "lblPremiumCode"
        Me.lblPremiumCode.Text = "Enter code"
        '
        'lblActivationCodeValue
        '
        Me.lblActivationCodeValue.AutoSize = True
        Me.lblActivationCodeValue.Location = New System.Drawing.Point(260, 2)
        Me.lblActivationCodeValue.Name = "lblActivationCodeValue"
        Me.lblActivationCodeValue.Text = "Premium"
        Me.lblActivationCodeValue.Visible = False
        '
        'lblVerNumber
        '
        Me.lblVerNumber.AutoSize = True
        Me.lblVerNumber.Location = New System.Drawing.Point(248, 195)
        Me.lblVerNumber.Name = "lblVerNumber"
        Me.lblVerNumber.Text = ""
        '
        'lblVer
        '
        Me.lblVer.AutoSize = True
        Me.lblVer.Location = New System.Drawing.Point(196, 195)
        Me.lblVer.Name = "lblVer"
        Me.lblVer.Text = "Version"
        '
        'lblAsterisk
        '
        Me.lblAsterisk.AutoSize = True
        Me.lblAsterisk.Location = New System.Drawing.Point(5, 195)
        Me.lblAsterisk.Name = "lblAsterisk"
        Me.lblAsterisk.Text = "* Premium function"
        Me.lblAsterisk.Visible = False
        '
        'btnSettingsOK
        '
        Me.btnSettingsOK.Location = New System.Drawing.Point(120, 181)
        Me.btnSettingsOK.Name = "btnSettingsOK"
        Me.btnSettingsOK.Size = New System.Drawing.Size(70, 21)
        Me.btnSettingsOK.TabIndex = 5
        Me.btnSettingsOK.Text = "OK"
        '
        'lineInSettings
        '
        Me.lineInSettings.BackColor = System.Drawing.Color.DimGray
        Me.lineInSettings.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lineInSettings.Location = New System.Drawing.Point(152, 26)
        Me.lineInSettings.Name = "lineInSettings"
        Me.lineInSettings.Size = New System.Drawing.Size(3, 148)
        Me.lineInSettings.TabIndex = 6
        Me.lineInSettings.TabStop = False
        Me.lineInSettings.Text = ""
        '
        'boxCustomize
        '
        Me.boxCustomize.Controls.Add(Me.chkCustomize)
        Me.boxCustomize.Location = New System.Drawing.Point(7, 175)
        Me.boxCustomize.Name = "boxCustomize"
        Me.boxCustomize.Size = New System.Drawing.Size(110, 33)
        Me.boxCustomize.TabIndex = 7
        Me.boxCustomize.Text = "Customize"
        '
        'chkCustomize
        '
        Me.chkCustomize.Location = New System.Drawing.Point(6, 13)
        Me.chkCustomize.Name = "chkCustomize"
        Me.chkCustomize.Size = New System.Drawing.Size(100, 17)
        Me.chkCustomize.TabIndex = 0
        Me.chkCustomize.Text = "Input buttons"
        Me.chkCustomize.UseVisualStyleBackColor = True
        '
        'boxTaxYear
        '
        Me.boxTaxYear.Controls.Add(Me.btnYear3)
        Me.boxTaxYear.Controls.Add(Me.btnYear2)
        Me.boxTaxYear.Controls.Add(Me.btnYear1)
        Me.boxTaxYear.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.boxTaxYear.Location = New System.Drawing.Point(7, 18)
        Me.boxTaxYear.Name = "boxTaxYear"
        Me.boxTaxYear.Size = New System.Drawing.Size(137, 26)
        Me.boxTaxYear.TabIndex = 8
        Me.boxTaxYear.Text = "Tax year"
        '
        'btnYear3
        '
        Me.btnYear3.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnYear3.Location = New System.Drawing.Point(99, 14)
        Me.btnYear3.Name = "btnYear3"
        Me.btnYear3.Size = New System.Drawing.Size(50, 13)
        Me.btnYear3.TabIndex = 0
        Me.btnYear3.Tag = "off"
        '
        'btnYear2
        '
        Me.btnYear2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnYear2.Location = New System.Drawing.Point(49, 14)
        Me.btnYear2.Name = "btnYear2"
        Me.btnYear2.Size = New System.Drawing.Size(50, 13)
        Me.btnYear2.TabIndex = 1
        Me.btnYear2.Tag = "off"
        '
        'btnYear1
        '
        Me.btnYear1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnYear1.Location = New System.Drawing.Point(-1, 14)
        Me.btnYear1.Name = "btnYear1"
        Me.btnYear1.Size = New System.Drawing.Size(50, 13)
        Me.btnYear1.TabIndex = 2
        Me.btnYear1.Tag = "off"
        '
        'boxStartupCase
        '
        Me.boxStartupCase.Controls.Add(Me.btnStartWithLastCase)
        Me.boxStartupCase.Controls.Add(Me.btnStartWithNewCase)
        Me.boxStartupCase.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.boxStartupCase.Location = New System.Drawing.Point(7, 48)
        Me.boxStartupCase.Name = "boxStartupCase"
        Me.boxStartupCase.Size = New System.Drawing.Size(137, 26)
        Me.boxStartupCase.TabIndex = 9
        Me.boxStartupCase.Text = "Start with"
        '
        'btnStartWithLastCase
        '
        Me.btnStartWithLastCase.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnStartWithLastCase.Location = New System.Drawing.Point(68, 13)
        Me.btnStartWithLastCase.Name = "btnStartWithLastCase"
        Me.btnStartWithLastCase.Size = New System.Drawing.Size(67, 13)
        Me.btnStartWithLastCase.TabIndex = 0
        Me.btnStartWithLastCase.Tag = "off"
        Me.btnStartWithLastCase.Text = "Last case"
        '
        'btnStartWithNewCase
        '
        Me.btnStartWithNewCase.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnStartWithNewCase.Location = New System.Drawing.Point(-1, 13)
        Me.btnStartWithNewCase.Name = "btnStartWithNewCase"
        Me.btnStartWithNewCase.Size = New System.Drawing.Size(67, 13)
        Me.btnStartWithNewCase.TabIndex = 1
        Me.btnStartWithNewCase.Tag = "on"
        Me.btnStartWithNewCase.Text = "New case"
        '
        'boxShowFrame
        '
        Me.boxShowFrame.Controls.Add(Me.btnShowMenuNo)
        Me.boxShowFrame.Controls.Add(Me.btnShowMenuYes)
        Me.boxShowFrame.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.boxShowFrame.Location = New System.Drawing.Point(7, 82)
        Me.boxShowFrame.Name = "boxShowFrame"
        Me.boxShowFrame.Size = New System.Drawing.Size(137, 26)
        Me.boxShowFrame.TabIndex = 10
        Me.boxShowFrame.Text = "Show menu"
        '
        'btnShowMenuNo
        '
        Me.btnShowMenuNo.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnShowMenuNo.Location = New System.Drawing.Point(68, 13)
        Me.btnShowMenuNo.Name = "btnShowMenuNo"
        Me.btnShowMenuNo.Size = New System.Drawing.Size(67, 13)
        Me.btnShowMenuNo.TabIndex = 0
        Me.btnShowMenuNo.Tag = "off"
        Me.btnShowMenuNo.Text = "No"
        '
        'btnShowMenuYes
        '
        Me.btnShowMenuYes.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnShowMenuYes.Location = New System.Drawing.Point(-1, 13)
        Me.btnShowMenuYes.Name = "btnShowMenuYes"
        Me.btnShowMenuYes.Size = New System.Drawing.Size(67, 13)
        Me.btnShowMenuYes.TabIndex = 1
        Me.btnShowMenuYes.Tag = "off"
        Me.btnShowMenuYes.Text = "Yes"
        '
        'boxDefaultDisplay
        '
        Me.boxDefaultDisplay.Controls.Add(Me.btnDefaultDisplayChart)
        Me.boxDefaultDisplay.Controls.Add(Me.btnDefaultDisplayValues)
        Me.boxDefaultDisplay.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.boxDefaultDisplay.Location = New System.Drawing.Point(7, 116)
        Me.boxDefaultDisplay.Name = "boxDefaultDisplay"
        Me.boxDefaultDisplay.Size = New System.Drawing.Size(137, 26)
        Me.boxDefaultDisplay.TabIndex = 11
        Me.boxDefaultDisplay.Text = "Default display"
        '
        'btnDefaultDisplayChart
        '
        Me.btnDefaultDisplayChart.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDefaultDisplayChart.Location = New System.Drawing.Point(68, 13)
        Me.btnDefaultDisplayChart.Name = "btnDefaultDisplayChart"
        Me.btnDefaultDisplayChart.Size = New System.Drawing.Size(67, 13)
        Me.btnDefaultDisplayChart.TabIndex = 0
        Me.btnDefaultDisplayChart.Tag = "off"
        Me.btnDefaultDisplayChart.Text = "Chart"
        '
        'btnDefaultDisplayValues
        '
        Me.btnDefaultDisplayValues.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDefaultDisplayValues.Location = New System.Drawing.Point(-1, 13)
        Me.btnDefaultDisplayValues.Name = "btnDefaultDisplayValues"
        Me.btnDefaultDisplayValues.Size = New System.Drawing.Size(67, 13)
        Me.btnDefaultDisplayValues.TabIndex = 1
        Me.btnDefaultDisplayValues.Tag = "off"
        Me.btnDefaultDisplayValues.Text = "Values"
        '
        'boxAppSize
        '
        Me.boxAppSize.Controls.Add(Me.btnSizeLarge)
        Me.boxAppSize.Controls.Add(Me.btnSizeSmall)
        Me.boxAppSize.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.boxAppSize.Location = New System.Drawing.Point(7, 148)
        Me.boxAppSize.Name = "boxAppSize"
        Me.boxAppSize.Size = New System.Drawing.Size(137, 26)
        Me.boxAppSize.TabIndex = 12
        Me.boxAppSize.Text = "Size"
        '
        'btnSizeLarge
        '
        Me.btnSizeLarge.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSizeLarge.Location = New System.Drawing.Point(68, 13)
        Me.btnSizeLarge.Name = "btnSizeLarge"
        Me.btnSizeLarge.Size = New System.Drawing.Size(67, 13)
        Me.btnSizeLarge.TabIndex = 0
        Me.btnSizeLarge.Tag = "off"
        Me.btnSizeLarge.Text = "Large"
        '
        'btnSizeSmall
        '
        Me.btnSizeSmall.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSizeSmall.Location = New System.Drawing.Point(-1, 13)
        Me.btnSizeSmall.Name = "btnSizeSmall"
        Me.btnSizeSmall.Size = New System.Drawing.Size(67, 13)
        Me.btnSizeSmall.TabIndex = 1
        Me.btnSizeSmall.Tag = "off"
        Me.btnSizeSmall.Text = "Small"
        '
        'boxInputMode
        '
        Me.boxInputMode.Controls.Add(Me.btnFlexMode)
        Me.boxInputMode.Controls.Add(Me.btnFullMode)
        Me.boxInputMode.Controls.Add(Me.btnQuickMode)
        Me.boxInputMode.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.boxInputMode.Location = New System.Drawing.Point(166, 18)
        Me.boxInputMode.Name = "boxInputMode"
        Me.boxInputMode.Size = New System.Drawing.Size(137, 26)
        Me.boxInputMode.TabIndex = 13
        Me.boxInputMode.Text = "Input mode"
        '
        'btnFlexMode
        '
        Me.btnFlexMode.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnFlexMode.Location = New System.Drawing.Point(99, 14)
        Me.btnFlexMode.Name = "btnFlexMode"
        Me.btnFlexMode.Size = New System.Drawing.Size(50, 13)
        Me.btnFlexMode.TabIndex = 0
        Me.btnFlexMode.Tag = "off"
        Me.btnFlexMode.Text = "Flex"
        '
        'btnFullMode
        '
        Me.btnFullMode.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnFullMode.Location = New System.Drawing.Point(49, 14)
        Me.btnFullMode.Name = "btnFullMode"
        Me.btnFullMode.Size = New System.Drawing.Size(50, 13)
        Me.btnFullMode.TabIndex = 1
        Me.btnFullMode.Tag = "off"
        Me.btnFullMode.Text = "Full"
        '
        'btnQuickMode
        '
        Me.btnQuickMode.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnQuickMode.Location = New System.Drawing.Point(-1, 14)
        Me.btnQuickMode.Name = "btnQuickMode"
        Me.btnQuickMode.Size = New System.Drawing.Size(50, 13)
        Me.btnQuickMode.TabIndex = 2
        Me.btnQuickMode.Tag = "off"
        Me.btnQuickMode.Text = "Quick"
        '
        'boxStartupLocation
        '
        Me.boxStartupLocation.Controls.Add(Me.btnStartupLocationDM)
        Me.boxStartupLocation.Controls.Add(Me.btnStartupLocationNone)
        Me.boxStartupLocation.Controls.Add(Me.btnStartupLocationLastRun)
        Me.boxStartupLocation.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.boxStartupLocation.Location = New System.Drawing.Point(166, 48)
        Me.boxStartupLocation.Name = "boxStartupLocation"
        Me.boxStartupLocation.Size = New System.Drawing.Size(137, 26)
        Me.boxStartupLocation.TabIndex = 14
        Me.boxStartupLocation.Text = "Startup location"
        '
        'btnStartupLocationDM
        '
        Me.btnStartupLocationDM.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnStartupLocationDM.Location = New System.Drawing.Point(99, 14)
        Me.btnStartupLocationDM.Name = "btnStartupLocationDM"
        Me.btnStartupLocationDM.Size = New System.Drawing.Size(50, 13)
        Me.btnStartupLocationDM.TabIndex = 0
        Me.btnStartupLocationDM.Tag = "off"
        Me.btnStartupLocationDM.Text = "DM"
        '
        'btnStartupLocationNone
        '
        Me.btnStartupLocationNone.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnStartupLocationNone.Location = New System.Drawing.Point(49, 14)
        Me.btnStartupLocationNone.Name = "btnStartupLocationNone"
        Me.btnStartupLocationNone.Size = New System.Drawing.Size(50, 13)
        Me.btnStartupLocationNone.TabIndex = 1
        Me.btnStartupLocationNone.Tag = "on"
        Me.btnStartupLocationNone.Text = "None"
        '
        'btnStartupLocationLastRun
        '
        Me.btnStartupLocationLastRun.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnStartupLocationLastRun.Location = New System.Drawing.Point(-1, 14)
        Me.btnStartupLocationLastRun.Name = "btnStartupLocationLastRun"
        Me.btnStartupLocationLastRun.Size = New System.Drawing.Size(50, 13)
        Me.btnStartupLocationLastRun.TabIndex = 2
        Me.btnStartupLocationLastRun.Tag = "off"
        Me.btnStartupLocationLastRun.Text = "Last run"
        '
        'boxTooltipsOption
        '
        Me.boxTooltipsOption.Controls.Add(Me.btnTooltipOptionNo)
        Me.boxTooltipsOption.Controls.Add(Me.btnTooltipOptionYes)
        Me.boxTooltipsOption.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.boxTooltipsOption.Location = New System.Drawing.Point(166, 82)
        Me.boxTooltipsOption.Name = "boxTooltipsOption"
        Me.boxTooltipsOption.Size = New System.Drawing.Size(137, 26)
        Me.boxTooltipsOption.TabIndex = 15
        Me.boxTooltipsOption.Text = "Tooltips"
        '
        'btnTooltipOptionNo
        '
        Me.btnTooltipOptionNo.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTooltipOptionNo.Location = New System.Drawing.Point(68, 13)
        Me.btnTooltipOptionNo.Name = "btnTooltipOptionNo"
        Me.btnTooltipOptionNo.Size = New System.Drawing.Size(67, 13)
        Me.btnTooltipOptionNo.TabIndex = 0
        Me.btnTooltipOptionNo.Tag = "off"
        Me.btnTooltipOptionNo.Text = "No"
        '
        'btnTooltipOptionYes
        '
        Me.btnTooltipOptionYes.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTooltipOptionYes.Location = New System.Drawing.Point(-1, 13)
        Me.btnTooltipOptionYes.Name = "btnTooltipOptionYes"
        Me.btnTooltipOptionYes.Size = New System.Drawing.Size(67, 13)
        Me.btnTooltipOptionYes.TabIndex = 1
        Me.btnTooltipOptionYes.Tag = "off"
        Me.btnTooltipOptionYes.Text = "Yes"
        '
        'boxStayOnTopOption
        '
        Me.boxStayOnTopOption.Controls.Add(Me.btnStayOnTopNo)
        Me.boxStayOnTopOption.Controls.Add(Me.btnStayOnTopYes)
        Me.boxStayOnTopOption.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.boxStayOnTopOption.Location = New System.Drawing.Point(166, 116)
        Me.boxStayOnTopOption.Name = "boxStayOnTopOption"
        Me.boxStayOnTopOption.Size = New System.Drawing.Size(137, 26)
        Me.boxStayOnTopOption.TabIndex = 16
        Me.boxStayOnTopOption.Text = "Stay on top"
        '
        'btnStayOnTopNo
        '
        Me.btnStayOnTopNo.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnStayOnTopNo.Location = New System.Drawing.Point(68, 13)
        Me.btnStayOnTopNo.Name = "btnStayOnTopNo"
        Me.btnStayOnTopNo.Size = New System.Drawing.Size(67, 13)
        Me.btnStayOnTopNo.TabIndex = 0
        Me.btnStayOnTopNo.Tag = "off"
        Me.btnStayOnTopNo.Text = "No"
        '
        'btnStayOnTopYes
        '
        Me.btnStayOnTopYes.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnStayOnTopYes.Location = New System.Drawing.Point(-1, 13)
        Me.btnStayOnTopYes.Name = "btnStayOnTopYes"
        Me.btnStayOnTopYes.Size = New System.Drawing.Size(67, 13)
        Me.btnStayOnTopYes.TabIndex = 1
        Me.btnStayOnTopYes.Tag = "off"
        Me.btnStayOnTopYes.Text = "Yes"
        '
        'boxAutoUpdateOption
        '
        Me.boxAutoUpdateOption.Controls.Add(Me.btnAutoUpdateNo)
        Me.boxAutoUpdateOption.Controls.Add(Me.btnAutoUpdateYes)
        Me.boxAutoUpdateOption.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.boxAutoUpdateOption.Location = New System.Drawing.Point(166, 148)
        Me.boxAutoUpdateOption.Name = "boxAutoUpdateOption"
        Me.boxAutoUpdateOption.Size = New System.Drawing.Size(137, 26)
        Me.boxAutoUpdateOption.TabIndex = 17
        Me.boxAutoUpdateOption.Text = "Automatic updates"
        '
        'btnAutoUpdateNo
        '
        Me.btnAutoUpdateNo.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAutoUpdateNo.Location = New System.Drawing.Point(68, 13)
        Me.btnAutoUpdateNo.Name = "btnAutoUpdateNo"
        Me.btnAutoUpdateNo.Size = New System.Drawing.Size(67, 13)
        Me.btnAutoUpdateNo.TabIndex = 0
        Me.btnAutoUpdateNo.Tag = "off"
        Me.btnAutoUpdateNo.Text = "No"
        '
        'btnAutoUpdateYes
        '
        Me.btnAutoUpdateYes.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAutoUpdateYes.Location = New System.Drawing.Point(-1, 13)
        Me.btnAutoUpdateYes.Name = "btnAutoUpdateYes"
        Me.btnAutoUpdateYes.Size = New System.Drawing.Size(67, 13)
        Me.btnAutoUpdateYes.TabIndex = 1
        Me.btnAutoUpdateYes.Tag = "on"
        Me.btnAutoUpdateYes.Text = "Yes"
        '
        'pnlSettingsBackground
        '
        Me.pnlSettingsBackground.Font = New System.Drawing.Font("Arial", 12!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pnlSettingsBackground.Location = New System.Drawing.Point(-2, 0)
        Me.pnlSettingsBackground.Name = "pnlSettingsBackground"
        Me.pnlSettingsBackground.Size = New System.Drawing.Size(371, 229)
        Me.pnlSettingsBackground.TabIndex = 18
        Me.pnlSettingsBackground.TabStop = False
        Me.pnlSettingsBackground.Text = ""
        '
        'pnlFileOptions
        '
        Me.pnlFileOptions.Controls.Add(Me.btnNewPlan)
        Me.pnlFileOptions.Controls.Add(Me.btnLoadPlan)
        Me.pnlFileOptions.Controls.Add(Me.btnSavePlan)
        Me.pnlFileOptions.Controls.Add(Me.btnDeletePlan)
        Me.pnlFileOptions.Controls.Add(Me.btnBackFromFile)
        Me.pnlFileOptions.Controls.Add(Me.pnlFileOptionsBackground)
        Me.pnlFileOptions.Location = New System.Drawing.Point(8, 332)
        Me.pnlFileOptions.Name = "pnlFileOptions"
        Me.pnlFileOptions.Size = New System.Drawing.Size(303, 188)
        Me.pnlFileOptions.TabIndex = 13
        Me.pnlFileOptions.Visible = False
        '
        'btnNewPlan
        '
        Me.btnNewPlan.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnNewPlan.Location = New System.Drawing.Point(80, 32)
        Me.btnNewPlan.Name = "btnNewPlan"
        Me.btnNewPlan.Size = New System.Drawing.Size(150, 25)
        Me.btnNewPlan.TabIndex = 0
        Me.btnNewPlan.Text = "New case"
        '
        'btnLoadPlan
        '
        Me.btnLoadPlan.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnLoadPlan.Location = New System.Drawing.Point(80, 61)
        Me.btnLoadPlan.Name = "btnLoadPlan"
        Me.btnLoadPlan.Size = New System.Drawing.Size(150, 25)
        Me.btnLoadPlan.TabIndex = 1
        Me.btnLoadPlan.Text = "Load case"
        '
        'btnSavePlan
        '
        Me.btnSavePlan.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSavePlan.Location = New System.Drawing.Point(80, 90)
        Me.btnSavePlan.Name = "btnSavePlan"
        Me.btnSavePlan.Size = New System.Drawing.Size(150, 25)
        Me.btnSavePlan.TabIndex = 2
        Me.btnSavePlan.Text = "Save case"
        '
        'btnDeletePlan
        '
        Me.btnDeletePlan.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDeletePlan.Location = New System.Drawing.Point(80, 119)
        Me.btnDeletePlan.Name = "btnDeletePlan"
        Me.btnDeletePlan.Size = New System.Drawing.Size(150, 25)
        Me.btnDeletePlan.TabIndex = 3
        Me.btnDeletePlan.Text = "Delete case"
        '
        'btnBackFromFile
        '
        Me.btnBackFromFile.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnBackFromFile.Location = New System.Drawing.Point(80, 148)
        Me.btnBackFromFile.Name = "btnBackFromFile"
        Me.btnBackFromFile.Size = New System.Drawing.Size(150, 25)
        Me.btnBackFromFile.TabIndex = 4
        Me.btnBackFromFile.Text = "Back"
        '
        'pnlFileOptionsBackground
        '
        Me.pnlFileOptionsBackground.Location = New System.Drawing.Point(0, 0)
        Me.pnlFileOptionsBackground.Name = "pnlFileOptionsBackground"
        Me.pnlFileOptionsBackground.Size = New System.Drawing.Size(303, 189)
        Me.pnlFileOptionsBackground.TabIndex = 5
        Me.pnlFileOptionsBackground.TabStop = False
        Me.pnlFileOptionsBackground.Text = ""
        '
        'pnlReportOptions
        '
        Me.pnlReportOptions.Controls.Add(Me.btnMainReport)
        Me.pnlReportOptions.Controls.Add(Me.btnFullReport)
        Me.pnlReportOptions.Controls.Add(Me.btnEstimatedTaxReport)
        Me.pnlReportOptions.Controls.Add(Me.btnInputDataList)
        Me.pnlReportOptions.Controls.Add(Me.btnPieChart)
        Me.pnlReportOptions.Controls.Add(Me.btnDoughnutChart)
        Me.pnlReportOptions.Controls.Add(Me.btnPyramidChart)
        Me.pnlReportOptions.Controls.Add(Me.btnBackFromReports)
        Me.pnlReportOptions.Controls.Add(Me.pnlReportOptionsBackground)
        Me.pnlReportOptions.Location = New System.Drawing.Point(8, 332)
        Me.pnlReportOptions.Name = "pnlReportOptions"
        Me.pnlReportOptions.Size = New System.Drawing.Size(303, 188)
        Me.pnlReportOptions.TabIndex = 14
        Me.pnlReportOptions.Visible = False
        '
        'btnMainReport
        '
        Me.btnMainReport.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnMainReport.Location = New System.Drawing.Point(17, 36)
        Me.btnMainReport.Name = "btnMainReport"
        Me.btnMainReport.Size = New System.Drawing.Size(125, 30)
        Me.btnMainReport.TabIndex = 0
        Me.btnMainReport.Text = "Main report"
        '
        'btnFullReport
        '
        Me.btnFullReport.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnFullReport.Location = New System.Drawing.Point(17, 71)
        Me.btnFullReport.Name = "btnFullReport"
        Me.btnFullReport.Size = New System.Drawing.Size(125, 30)
        Me.btnFullReport.TabIndex = 1
        Me.btnFullReport.Text = "Full report"
        '
        'btnEstimatedTaxReport
        '
        Me.btnEstimatedTaxReport.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnEstimatedTaxReport.Location = New System.Drawing.Point(17, 106)
        Me.btnEstimatedTaxReport.Name = "btnEstimatedTaxReport"
        Me.btnEstimatedTaxReport.Size = New System.Drawing.Size(125, 30)
        Me.btnEstimatedTaxReport.TabIndex = 2
        Me.btnEstimatedTaxReport.Text = "Estimated tax"
        '
        'btnInputDataList
        '
        Me.btnInputDataList.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnInputDataList.Location = New System.Drawing.Point(17, 141)
        Me.btnInputDataList.Name = "btnInputDataList"
        Me.btnInputDataList.Size = New System.Drawing.Size(125, 30)
        Me.btnInputDataList.TabIndex = 3
        Me.btnInputDataList.Text = "Input data list"
        '
        'btnPieChart
        '
        Me.btnPieChart.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPieChart.Location = New System.Drawing.Point(160, 36)
        Me.btnPieChart.Name = "btnPieChart"
        Me.btnPieChart.Size = New System.Drawing.Size(125, 30)
        Me.btnPieChart.TabIndex = 4
        Me.btnPieChart.Text = "Pie chart"
        '
        'btnDoughnutChart
        '
        Me.btnDoughnutChart.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDoughnutChart.Location = New System.Drawing.Point(160, 71)
        Me.btnDoughnutChart.Name = "btnDoughnutChart"
        Me.btnDoughnutChart.Size = New System.Drawing.Size(125, 30)
        Me.btnDoughnutChart.TabIndex = 5
        Me.btnDoughnutChart.Text = "Doughnut chart"
        '
        'btnPyramidChart
        '
        Me.btnPyramidChart.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPyramidChart.Location = New System.Drawing.Point(160, 106)
        Me.btnPyramidChart.Name = "btnPyramidChart"
        Me.btnPyramidChart.Size = New System.Drawing.Size(125, 30)
        Me.btnPyramidChart.TabIndex = 6
        Me.btnPyramidChart.Text = "Pyramid chart"
        '
        'btnBackFromReports
        '
        Me.btnBackFromReports.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnBackFromReports.Location = New System.Drawing.Point(160, 141)
        Me.btnBackFromReports.Name = "btnBackFromReports"
        Me.btnBackFromReports.Size = New System.Drawing.Size(125, 30)
        Me.btnBackFromReports.TabIndex = 7
        Me.btnBackFromReports.Text = "Back"
        '
        'pnlReportOptionsBackground
        '
        Me.pnlReportOptionsBackground.Location = New System.Drawing.Point(0, 0)
        Me.pnlReportOptionsBackground.Name = "pnlReportOptionsBackground"
        Me.pnlReportOptionsBackground.Size = New System.Drawing.Size(303, 189)
        Me.pnlReportOptionsBackground.TabIndex = 8
        Me.pnlReportOptionsBackground.TabStop = False
        Me.pnlReportOptionsBackground.Text = ""
        '
        'pnlTaxFormOptions
        '
        Me.pnlTaxFormOptions.Controls.Add(Me.btnForm4972)
        Me.pnlTaxFormOptions.Controls.Add(Me.btnForm1040)
        Me.pnlTaxFormOptions.Controls.Add(Me.btnForm1040A)
        Me.pnlTaxFormOptions.Controls.Add(Me.btnForm1040D)
        Me.pnlTaxFormOptions.Controls.Add(Me.btnForm1040ES)
        Me.pnlTaxFormOptions.Controls.Add(Me.btnForm1040SE)
        Me.pnlTaxFormOptions.Controls.Add(Me.btnForm1040EIC)
        Me.pnlTaxFormOptions.Controls.Add(Me.btnForm4952)
        Me.pnlTaxFormOptions.Controls.Add(Me.btnForm8960)
        Me.pnlTaxFormOptions.Controls.Add(Me.btnForm6251)
        Me.pnlTaxFormOptions.Controls.Add(Me.btnBackFromTaxForms)
        Me.pnlTaxFormOptions.Controls.Add(Me.pnlTaxFormOptionsBackground)
        Me.pnlTaxFormOptions.Location = New System.Drawing.Point(8, 332)
        Me.pnlTaxFormOptions.Name = "pnlTaxFormOptions"
        Me.pnlTaxFormOptions.Size = New System.Drawing.Size(303, 188)
        Me.pnlTaxFormOptions.TabIndex = 15
        Me.pnlTaxFormOptions.Visible = False
        '
        'btnForm4972
        '
        Me.btnForm4972.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnForm4972.Location = New System.Drawing.Point(89, 6)
        Me.btnForm4972.Name = "btnForm4972"
        Me.btnForm4972.Size = New System.Drawing.Size(125, 25)
        Me.btnForm4972.TabIndex = 0
        Me.btnForm4972.Text = "Form 4972"
        '
        'btnForm1040
        '
        Me.btnForm1040.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnForm1040.Location = New System.Drawing.Point(17, 36)
        Me.btnForm1040.Name = "btnForm1040"
        Me.btnForm1040.Size = New System.Drawing.Size(125, 25)
        Me.btnForm1040.TabIndex = 1
        Me.btnForm1040.Text = "Form 1040"
        '
        'btnForm1040A
        '
        Me.btnForm1040A.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnForm1040A.Location = New System.Drawing.Point(17, 63)
        Me.btnForm1040A.Name = "btnForm1040A"
        Me.btnForm1040A.Size = New System.Drawing.Size(125, 25)
        Me.btnForm1040A.TabIndex = 2
        Me.btnForm1040A.Text = "Form 1040A"
        '
        'btnForm1040D
        '
        Me.btnForm1040D.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnForm1040D.Location = New System.Drawing.Point(17, 90)
        Me.btnForm1040D.Name = "btnForm1040D"
        Me.btnForm1040D.Size = New System.Drawing.Size(125, 25)
        Me.btnForm1040D.TabIndex = 3
        Me.btnForm1040D.Text = "Form 1040 D"
        '
        'btnForm1040ES
        '
        Me.btnForm1040ES.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnForm1040ES.Location = New System.Drawing.Point(17, 117)
        Me.btnForm1040ES.Name = "btnForm1040ES"
        Me.btnForm1040ES.Size = New System.Drawing.Size(125, 25)
        Me.btnForm1040ES.TabIndex = 4
        Me.btnForm1040ES.Text = "Form 1040 ES"
        '
        'btnForm1040SE
        '
        Me.btnForm1040SE.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnForm1040SE.Location = New System.Drawing.Point(17, 144)
        Me.btnForm1040SE.Name = "btnForm1040SE"
        Me.btnForm1040SE.Size = New System.Drawing.Size(125, 25)
        Me.btnForm1040SE.TabIndex = 5
        Me.btnForm1040SE.Text = "Form 1040 SE"
        '
        'btnForm1040EIC
        '
        Me.btnForm1040EIC.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnForm1040EIC.Location = New System.Drawing.Point(160, 36)
        Me.btnForm1040EIC.Name = "btnForm1040EIC"
        Me.btnForm1040EIC.Size = New System.Drawing.Size(125, 25)
        Me.btnForm1040EIC.TabIndex = 6
        Me.btnForm1040EIC.Text = "Form 1040 EIC"
        '
        'btnForm4952
        '
        Me.btnForm4952.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnForm4952.Location = New System.Drawing.Point(160, 63)
        Me.btnForm4952.Name = "btnForm4952"
        Me.btnForm4952.Size = New System.Drawing.Size(125, 25)
        Me.btnForm4952.TabIndex = 7
        Me.btnForm4952.Text = "Form 4952"
        '
        'btnForm8960
        '
        Me.btnForm8960.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnForm8960.Location = New System.Drawing.Point(160, 90)
        Me.btnForm8960.Name = "btnForm8960"
        Me.btnForm8960.Size = New System.Drawing.Size(125, 25)
        Me.btnForm8960.TabIndex = 8
        Me.btnForm8960.Text = "Form 8960"
        '
        'btnForm6251
        '
        Me.btnForm6251.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnForm6251.Location = New System.Drawing.Point(160, 117)
        Me.btnForm6251.Name = "btnForm6251"
        Me.btnForm6251.Size = New System.Drawing.Size(125, 25)
        Me.btnForm6251.TabIndex = 9
        Me.btnForm6251.Text = "Form 6251"
        '
        'btnBackFromTaxForms
        '
        Me.btnBackFromTaxForms.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnBackFromTaxForms.Location = New System.Drawing.Point(160, 144)
        Me.btnBackFromTaxForms.Name = "btnBackFromTaxForms"
        Me.btnBackFromTaxForms.Size = New System.Drawing.Size(125, 25)
        Me.btnBackFromTaxForms.TabIndex = 10
        Me.btnBackFromTaxForms.Text = "Back"
        '
        'pnlTaxFormOptionsBackground
        '
        Me.pnlTaxFormOptionsBackground.Location = New System.Drawing.Point(0, 0)
        Me.pnlTaxFormOptionsBackground.Name = "pnlTaxFormOptionsBackground"
        Me.pnlTaxFormOptionsBackground.Size = New System.Drawing.Size(303, 189)
        Me.pnlTaxFormOptionsBackground.TabIndex = 11
        Me.pnlTaxFormOptionsBackground.TabStop = False
        Me.pnlTaxFormOptionsBackground.Text = ""
        '
        'pnlCompareOptions
        '
        Me.pnlCompareOptions.Controls.Add(Me.btnNormalComps)
        Me.pnlCompareOptions.Controls.Add(Me.btnStatic)
        Me.pnlCompareOptions.Controls.Add(Me.btnDynamic)
        Me.pnlCompareOptions.Controls.Add(Me.btnBackFromCompare)
        Me.pnlCompareOptions.Controls.Add(Me.pnlCompareOptionsBackground)
        Me.pnlCompareOptions.Location = New System.Drawing.Point(8, 332)
        Me.pnlCompareOptions.Name = "pnlCompareOptions"
        Me.pnlCompareOptions.Size = New System.Drawing.Size(303, 188)
        Me.pnlCompareOptions.TabIndex = 16
        Me.pnlCompareOptions.Visible = False
        '
        'btnNormalComps
        '
        Me.btnNormalComps.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnNormalComps.Location = New System.Drawing.Point(55, 31)
        Me.btnNormalComps.Name = "btnNormalComps"
        Me.btnNormalComps.Size = New System.Drawing.Size(200, 30)
        Me.btnNormalComps.TabIndex = 0
        Me.btnNormalComps.Text = "Normal computations"
        '
        'btnStatic
        '
        Me.btnStatic.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnStatic.Location = New System.Drawing.Point(55, 66)
        Me.btnStatic.Name = "btnStatic"
        Me.btnStatic.Size = New System.Drawing.Size(200, 30)
        Me.btnStatic.TabIndex = 1
        Me.btnStatic.Text = "Static compare"
        '
        'btnDynamic
        '
        Me.btnDynamic.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDynamic.Location = New System.Drawing.Point(55, 102)
        Me.btnDynamic.Name = "btnDynamic"
        Me.btnDynamic.Size = New System.Drawing.Size(200, 30)
        Me.btnDynamic.TabIndex = 2
        Me.btnDynamic.Text = "Dynamic compare"
        '
        'btnBackFromCompare
        '
        Me.btnBackFromCompare.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnBackFromCompare.Location = New System.Drawing.Point(55, 138)
        Me.btnBackFromCompare.Name = "btnBackFromCompare"
        Me.btnBackFromCompare.Size = New System.Drawing.Size(200, 30)
        Me.btnBackFromCompare.TabIndex = 3
        Me.btnBackFromCompare.Text = "Back"
        '
        'pnlCompareOptionsBackground
        '
        Me.pnlCompareOptionsBackground.Location = New System.Drawing.Point(0, 0)
        Me.pnlCompareOptionsBackground.Name = "pnlCompareOptionsBackground"
        Me.pnlCompareOptionsBackground.Size = New System.Drawing.Size(303, 189)
        Me.pnlCompareOptionsBackground.TabIndex = 4
        Me.pnlCompareOptionsBackground.TabStop = False
        Me.pnlCompareOptionsBackground.Text = ""
        '
        'pnlHelpOptions
        '
        Me.pnlHelpOptions.Controls.Add(Me.btnOverview)
        Me.pnlHelpOptions.Controls.Add(Me.btnUsingTaxMode)
        Me.pnlHelpOptions.Controls.Add(Me.btnFAQs)
        Me.pnlHelpOptions.Controls.Add(Me.btnDataInputItems)
        Me.pnlHelpOptions.Controls.Add(Me.btnTaxComputations)
        Me.pnlHelpOptions.Controls.Add(Me.btnAboutTaxMode)
        Me.pnlHelpOptions.Controls.Add(Me.btnBackFromHelp)
        Me.pnlHelpOptions.Controls.Add(Me.pnlHelpOptionsBackground)
        Me.pnlHelpOptions.Location = New System.Drawing.Point(8, 332)
        Me.pnlHelpOptions.Name = "pnlHelpOptions"
        Me.pnlHelpOptions.Size = New System.Drawing.Size(303, 188)
        Me.pnlHelpOptions.TabIndex = 17
        Me.pnlHelpOptions.Visible = False
        '
        'btnOverview
        '
        Me.btnOverview.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOverview.Location = New System.Drawing.Point(17, 39)
        Me.btnOverview.Name = "btnOverview"
        Me.btnOverview.Size = New System.Drawing.Size(125, 30)
        Me.btnOverview.TabIndex = 0
        Me.btnOverview.Text = "Overview"
        '
        'btnUsingTaxMode
        '
        Me.btnUsingTaxMode.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnUsingTaxMode.Location = New System.Drawing.Point(17, 74)
        Me.btnUsingTaxMode.Name = "btnUsingTaxMode"
        Me.btnUsingTaxMode.Size = New System.Drawing.Size(125, 30)
        Me.btnUsingTaxMode.TabIndex = 1
        Me.btnUsingTaxMode.Text = "Using TaxMode"
        '
        'btnFAQs
        '
        Me.btnFAQs.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnFAQs.Location = New System.Drawing.Point(17, 109)
        Me.btnFAQs.Name = "btnFAQs"
        Me.btnFAQs.Size = New System.Drawing.Size(125, 30)
        Me.btnFAQs.TabIndex = 2
        Me.btnFAQs.Text = "FAQs"
        '
        'btnDataInputItems
        '
        Me.btnDataInputItems.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDataInputItems.Location = New System.Drawing.Point(160, 39)
        Me.btnDataInputItems.Name = "btnDataInputItems"
        Me.btnDataInputItems.Size = New System.Drawing.Size(125, 30)
        Me.btnDataInputItems.TabIndex = 3
        Me.btnDataInputItems.Text = "Data input items"
        '
        'btnTaxComputations
        '
        Me.btnTaxComputations.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTaxComputations.Location = New System.Drawing.Point(160, 74)
        Me.btnTaxComputations.Name = "btnTaxComputations"
        Me.btnTaxComputations.Size = New System.Drawing.Size(125, 30)
        Me.btnTaxComputations.TabIndex = 4
        Me.btnTaxComputations.Text = "Tax computations"
        '
        'btnAboutTaxMode
        '
        Me.btnAboutTaxMode.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAboutTaxMode.Location = New System.Drawing.Point(160, 109)
        Me.btnAboutTaxMode.Name = "btnAboutTaxMode"
        Me.btnAboutTaxMode.Size = New System.Drawing.Size(125, 30)
        Me.btnAboutTaxMode.TabIndex = 5
        Me.btnAboutTaxMode.Text = "About TaxMode"
        '
        'btnBackFromHelp
        '
        Me.btnBackFromHelp.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnBackFromHelp.Location = New System.Drawing.Point(89, 147)
        Me.btnBackFromHelp.Name = "btnBackFromHelp"
        Me.btnBackFromHelp.Size = New System.Drawing.Size(125, 30)
        Me.btnBackFromHelp.TabIndex = 6
        Me.btnBackFromHelp.Text = "Back"
        '
        'pnlHelpOptionsBackground
        '
        Me.pnlHelpOptionsBackground.Location = New System.Drawing.Point(0, 0)
        Me.pnlHelpOptionsBackground.Name = "pnlHelpOptionsBackground"
        Me.pnlHelpOptionsBackground.Size = New System.Drawing.Size(303, 189)
        Me.pnlHelpOptionsBackground.TabIndex = 7
        Me.pnlHelpOptionsBackground.TabStop = False
        Me.pnlHelpOptionsBackground.Text = ""
        '
        'pnlOptions
        '
        Me.pnlOptions.Controls.Add(Me.btnFileOptions)
        Me.pnlOptions.Controls.Add(Me.btnReports)
        Me.pnlOptions.Controls.Add(Me.btnTaxForms)
        Me.pnlOptions.Controls.Add(Me.btnCompare)
        Me.pnlOptions.Controls.Add(Me.btnPrint)
        Me.pnlOptions.Controls.Add(Me.btnHelp)
        Me.pnlOptions.Controls.Add(Me.btnInput)
        Me.pnlOptions.Controls.Add(Me.btnSettings2)
        Me.pnlOptions.Controls.Add(Me.btnExit)
        Me.pnlOptions.Controls.Add(Me.pnlOptionsBackground)
        Me.pnlOptions.Location = New System.Drawing.Point(8, 332)
        Me.pnlOptions.Name = "pnlOptions"
        Me.pnlOptions.Size = New System.Drawing.Size(303, 188)
        Me.pnlOptions.TabIndex = 18
        Me.pnlOptions.Visible = False
        '
        'btnFileOptions
        '
        Me.btnFileOptions.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnFileOptions.Location = New System.Drawing.Point(19, 43)
        Me.btnFileOptions.Name = "btnFileOptions"
        Me.btnFileOptions.Size = New System.Drawing.Size(75, 28)
        Me.btnFileOptions.TabIndex = 0
        Me.btnFileOptions.Text = "File"
        '
        'btnReports
        '
        Me.btnReports.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnReports.Location = New System.Drawing.Point(121, 43)
        Me.btnReports.Name = "btnReports"
        Me.btnReports.Size = New System.Drawing.Size(75, 28)
        Me.btnReports.TabIndex = 1
        Me.btnReports.Text = "Reports"
        '
        'btnTaxForms
        '
        Me.btnTaxForms.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTaxForms.Location = New System.Drawing.Point(218, 43)
        Me.btnTaxForms.Name = "btnTaxForms"
        Me.btnTaxForms.Size = New System.Drawing.Size(75, 28)
        Me.btnTaxForms.TabIndex = 2
        Me.btnTaxForms.Text = "Tax forms"
        '
        'btnCompare
        '
        Me.btnCompare.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCompare.Location = New System.Drawing.Point(19, 88)
        Me.btnCompare.Name = "btnCompare"
        Me.btnCompare.Size = New System.Drawing.Size(75, 28)
        Me.btnCompare.TabIndex = 3
        Me.btnCompare.Text = "Compare"
        '
        'btnPrint
        '
        Me.btnPrint.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPrint.Location = New System.Drawing.Point(121, 88)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(75, 28)
        Me.btnPrint.TabIndex = 4
        Me.btnPrint.Text = "Print"
        '
        'btnHelp
        '
        Me.btnHelp.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnHelp.Location = New System.Drawing.Point(218, 88)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(75, 28)
        Me.btnHelp.TabIndex = 5
        Me.btnHelp.Text = "Help"
        '
        'btnInput
        '
        Me.btnInput.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnInput.Location = New System.Drawing.Point(19, 133)
        Me.btnInput.Name = "btnInput"
        Me.btnInput.Size = New System.Drawing.Size(75, 28)
        Me.btnInput.TabIndex = 6
        Me.btnInput.Text = "Input"
        '
        'btnSettings2
        '
        Me.btnSettings2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSettings2.Location = New System.Drawing.Point(121, 133)
        Me.btnSettings2.Name = "btnSettings2"
        Me.btnSettings2.Size = New System.Drawing.Size(75, 28)
        Me.btnSettings2.TabIndex = 7
        Me.btnSettings2.Text = "Settings"
        '
        'btnExit
        '
        Me.btnExit.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnExit.Location = New System.Drawing.Point(218, 133)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(75, 28)
        Me.btnExit.TabIndex = 8
        Me.btnExit.Text = "Exit"
        '
        'pnlOptionsBackground
        '
        Me.pnlOptionsBackground.Location = New System.Drawing.Point(0, 0)
        Me.pnlOptionsBackground.Name = "pnlOptionsBackground"
        Me.pnlOptionsBackground.Size = New System.Drawing.Size(303, 189)
        Me.pnlOptionsBackground.TabIndex = 9
        Me.pnlOptionsBackground.TabStop = False
        Me.pnlOptionsBackground.Text = ""
        '
        'pnlExemptions
        '
        Me.pnlExemptions.BackColor = System.Drawing.Color.WhiteSmoke
        Me.pnlExemptions.Controls.Add(Me.btnOkExemptions)
        Me.pnlExemptions.Controls.Add(Me.btnCancelExemptions)
        Me.pnlExemptions.Controls.Add(Me.dropdownDependents)
        Me.pnlExemptions.Controls.Add(Me.dropdownChildrenUnder6)
        Me.pnlExemptions.Controls.Add(Me.dropdownChildrenUnder18)
        Me.pnlExemptions.Controls.Add(Me.lblDependents)
        Me.pnlExemptions.Controls.Add(Me.lblChildrenUnder6)
        Me.pnlExemptions.Controls.Add(Me.lblChildrenUnder18)
        Me.pnlExemptions.Controls.Add(Me.chkTunder25)
        Me.pnlExemptions.Controls.Add(Me.chkTBlind)
        Me.pnlExemptions.Controls.Add(Me.chkTOver65)
        Me.pnlExemptions.Controls.Add(Me.chkTaxpayer)
        Me.pnlExemptions.Controls.Add(Me.chkSunder25)
        Me.pnlExemptions.Controls.Add(Me.chkSBlind)
        Me.pnlExemptions.Controls.Add(Me.chkSOver65)
        Me.pnlExemptions.Controls.Add(Me.chkSpouse)
        Me.pnlExemptions.Controls.Add(Me.chkNotOnOtherReturn)
        Me.pnlExemptions.Controls.Add(Me.chkCanBeQualChild)
        Me.pnlExemptions.Controls.Add(Me.chkCanBeDependent)
        Me.pnlExemptions.Controls.Add(Me.chkLegalSpouses)
        Me.pnlExemptions.Controls.Add(Me.chkStudent)
        Me.pnlExemptions.Controls.Add(Me.chkAge24)
        Me.pnlExemptions.Controls.Add(Me.chkAge18)
        Me.pnlExemptions.Controls.Add(Me.chkMustItemize)
        Me.pnlExemptions.Controls.Add(Me.Exemptions)
        Me.pnlExemptions.Location = New System.Drawing.Point(4, 335)
        Me.pnlExemptions.Name = "pnlExemptions"
        Me.pnlExemptions.Size = New System.Drawing.Size(312, 182)
        Me.pnlExemptions.TabIndex = 19
        Me.pnlExemptions.Visible = False
        '
        'btnOkExemptions
        '
        Me.btnOkExemptions.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOkExemptions.Location = New System.Drawing.Point(77, 159)
        Me.btnOkExemptions.Name = "btnOkExemptions"
        Me.btnOkExemptions.Size = New System.Drawing.Size(60, 20)
        Me.btnOkExemptions.TabIndex = 0
        Me.btnOkExemptions.Text = "OK"
        Me.btnOkExemptions.UseVisualStyleBackColor = True
        '
        'btnCancelExemptions
        '
        Me.btnCancelExemptions.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancelExemptions.Location = New System.Drawing.Point(163, 159)
        Me.btnCancelExemptions.Name = "btnCancelExemptions"
        Me.btnCancelExemptions.Size = New System.Drawing.Size(60, 20)
        Me.btnCancelExemptions.TabIndex = 1
        Me.btnCancelExemptions.Text = "Cancel"
        Me.btnCancelExemptions.UseVisualStyleBackColor = True
        '
        'dropdownDependents
        '
        Me.dropdownDependents.Font = New System.Drawing.Font("Arial Narrow", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dropdownDependents.FormattingEnabled = True
        Me.dropdownDependents.Location = New System.Drawing.Point(201, 46)
        Me.dropdownDependents.Name = "dropdownDependents"
        Me.dropdownDependents.Size = New System.Drawing.Size(35, 20)
        Me.dropdownDependents.TabIndex = 2
        '
        'dropdownChildrenUnder6
        '
        Me.dropdownChildrenUnder6.Font = New System.Drawing.Font("Arial Narrow", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dropdownChildrenUnder6.FormattingEnabled = True
        Me.dropdownChildrenUnder6.Location = New System.Drawing.Point(120, 46)
        Me.dropdownChildrenUnder6.Name = "dropdownChildrenUnder6"
        Me.dropdownChildrenUnder6.Size = New System.Drawing.Size(35, 20)
        Me.dropdownChildrenUnder6.TabIndex = 3
        '
        'dropdownChildrenUnder18
        '
        Me.dropdownChildrenUnder18.Font = New System.Drawing.Font("Arial Narrow", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dropdownChildrenUnder18.FormattingEnabled = True
        Me.dropdownChildrenUnder18.Location = New System.Drawing.Point(7, 46)
        Me.dropdownChildrenUnder18.Name = "dropdownChildrenUnder18"
        Me.dropdownChildrenUnder18.Size = New System.Drawing.Size(35, 20)
        Me.dropdownChildrenUnder18.TabIndex = 4
        '
        'lblDependents
        '
        Me.lblDependents.AutoSize = False
        Me.lblDependents.Font = New System.Drawing.Font("Arial Narrow", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDependents.Location = New System.Drawing.Point(233, 50)
        Me.lblDependents.Name = "lblDependents"
        Me.lblDependents.Size = New System.Drawing.Size(79, 20)
        Me.lblDependents.Text = "Dependents"
        '
        'lblChildrenUnder6
        '
        Me.lblChildrenUnder6.AutoSize = True
        Me.lblChildrenUnder6.Font = New System.Drawing.Font("Arial Narrow", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblChildrenUnder6.Location = New System.Drawing.Point(155, 50)
        Me.lblChildrenUnder6.Name = "lblChildrenUnder6"
        Me.lblChildrenUnder6.Text = "Under 6"
        '
        'lblChildrenUnder18
        '
        Me.lblChildrenUnder18.AutoSize = False
        Me.lblChildrenUnder18.Font = New System.Drawing.Font("Arial Narrow", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblChildrenUnder18.Location = New System.Drawing.Point(41, 50)
        Me.lblChildrenUnder18.Name = "lblChildrenUnder18"
        Me.lblChildrenUnder18.Size = New System.Drawing.Size(79, 20)
        Me.lblChildrenUnder18.Text = "Children under 18"
        '
        'chkTunder25
        '
        Me.chkTunder25.AutoSize = True
        Me.chkTunder25.Font = New System.Drawing.Font("Arial Narrow", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkTunder25.Location = New System.Drawing.Point(229, 13)
        Me.chkTunder25.Name = "chkTunder25"
        Me.chkTunder25.TabIndex = 8
        Me.chkTunder25.Text = "Under 25"
        Me.chkTunder25.UseVisualStyleBackColor = True
        '
        'chkTBlind
        '
        Me.chkTBlind.AutoSize = True
        Me.chkTBlind.Font = New System.Drawing.Font("Arial Narrow", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkTBlind.Location = New System.Drawing.Point(167, 13)
        Me.chkTBlind.Name = "chkTBlind"
        Me.chkTBlind.TabIndex = 9
        Me.chkTBlind.Text = "Blind"
        Me.chkTBlind.UseVisualStyleBackColor = True
        '
        'chkTOver65
        '
        Me.chkTOver65.AutoSize = True
        Me.chkTOver65.Font = New System.Drawing.Font("Arial Narrow", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkTOver65.Location = New System.Drawing.Point(88, 13)
        Me.chkTOver65.Name = "chkTOver65"
        Me.chkTOver65.TabIndex = 10
        Me.chkTOver65.Text = "65 or over"
        Me.chkTOver65.UseVisualStyleBackColor = True
        '
        'chkTaxpayer
        '
        Me.chkTaxpayer.AutoSize = True
        Me.chkTaxpayer.Font = New System.Drawing.Font("Arial Narrow", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkTaxpayer.Location = New System.Drawing.Point(7, 13)
        Me.chkTaxpayer.Name = "chkTaxpayer"
        Me.chkTaxpayer.TabIndex = 11
        Me.chkTaxpayer.Text = "Taxpayer"
        Me.chkTaxpayer.UseVisualStyleBackColor = True
        '
        'chkSunder25
        '
        Me.chkSunder25.AutoSize = True
        Me.chkSunder25.Font = New System.Drawing.Font("Arial Narrow", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSunder25.Location = New System.Drawing.Point(229, 28)
        Me.chkSunder25.Name = "chkSunder25"
        Me.chkSunder25.TabIndex = 12
        Me.chkSunder25.Text = "Under 25"
        Me.chkSunder25.UseVisualStyleBackColor = True
        '
        'chkSBlind
        '
        Me.chkSBlind.AutoSize = True
        Me.chkSBlind.Font = New System.Drawing.Font("Arial Narrow", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSBlind.Location = New System.Drawing.Point(167, 28)
        Me.chkSBlind.Name = "chkSBlind"
        Me.chkSBlind.TabIndex = 13
        Me.chkSBlind.Text = "Blind"
        Me.chkSBlind.UseVisualStyleBackColor = True
        '
        'chkSOver65
        '
        Me.chkSOver65.AutoSize = True
        Me.chkSOver65.Font = New System.Drawing.Font("Arial Narrow", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSOver65.Location = New System.Drawing.Point(88, 28)
        Me.chkSOver65.Name = "chkSOver65"
        Me.chkSOver65.TabIndex = 14
        Me.chkSOver65.Text = "65 or over"
        Me.chkSOver65.UseVisualStyleBackColor = True
        '
        'chkSpouse
        '
        Me.chkSpouse.AutoSize = True
        Me.chkSpouse.Font = New System.Drawing.Font("Arial Narrow", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSpouse.Location = New System.Drawing.Point(7, 28)
        Me.chkSpouse.Name = "chkSpouse"
        Me.chkSpouse.TabIndex = 15
        Me.chkSpouse.Text = "Spouse"
        Me.chkSpouse.UseVisualStyleBackColor = True
        '
        'chkNotOnOtherReturn
        '
        Me.chkNotOnOtherReturn.AutoSize = True
        Me.chkNotOnOtherReturn.Font = New System.Drawing.Font("Arial Narrow", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkNotOnOtherReturn.Location = New System.Drawing.Point(7, 66)
        Me.chkNotOnOtherReturn.Name = "chkNotOnOtherReturn"
        Me.chkNotOnOtherReturn.TabIndex = 16
        Me.chkNotOnOtherReturn.Text = "Not claimed on another return"
        Me.chkNotOnOtherReturn.UseVisualStyleBackColor = True
        '
        'chkCanBeQualChild
        '
        Me.chkCanBeQualChild.AutoSize = True
        Me.chkCanBeQualChild.Font = New System.Drawing.Font("Arial Narrow", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkCanBeQualChild.Location = New System.Drawing.Point(7, 83)
        Me.chkCanBeQualChild.Name = "chkCanBeQualChild"
        Me.chkCanBeQualChild.TabIndex = 17
        Me.chkCanBeQualChild.Text = "Can be a qualifying child of another taxpayer"
        Me.chkCanBeQualChild.UseVisualStyleBackColor = True
        '
        'chkCanBeDependent
        '
        Me.chkCanBeDependent.AutoSize = True
        Me.chkCanBeDependent.Font = New System.Drawing.Font("Arial Narrow", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkCanBeDependent.Location = New System.Drawing.Point(7, 100)
        Me.chkCanBeDependent.Name = "chkCanBeDependent"
        Me.chkCanBeDependent.TabIndex = 18
        Me.chkCanBeDependent.Text = "Can be claimed as a dependent by another taxpayer"
        Me.chkCanBeDependent.UseVisualStyleBackColor = True
        '
        'chkLegalSpouses
        '
        Me.chkLegalSpouses.AutoSize = True
        Me.chkLegalSpouses.Font = New System.Drawing.Font("Arial Narrow", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkLegalSpouses.Location = New System.Drawing.Point(7, 118)
        Me.chkLegalSpouses.Name = "chkLegalSpouses"
        Me.chkLegalSpouses.TabIndex = 19
        Me.chkLegalSpouses.Text = "Spouse not legal in US or here under 6 months"
        Me.chkLegalSpouses.UseVisualStyleBackColor = True
        '
        'chkStudent
        '
        Me.chkStudent.AutoSize = True
        Me.chkStudent.Font = New System.Drawing.Font("Arial Narrow", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkStudent.Location = New System.Drawing.Point(234, 138)
        Me.chkStudent.Name = "chkStudent"
        Me.chkStudent.TabIndex = 20
        Me.chkStudent.Text = "Student"
        Me.chkStudent.UseVisualStyleBackColor = True
        '
        'chkAge24
        '
        Me.chkAge24.AutoSize = True
        Me.chkAge24.Font = New System.Drawing.Font("Arial Narrow", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkAge24.Location = New System.Drawing.Point(162, 138)
        Me.chkAge24.Name = "chkAge24"
        Me.chkAge24.TabIndex = 21
        Me.chkAge24.Text = "Under 24"
        Me.chkAge24.UseVisualStyleBackColor = True
        '
        'chkAge18
        '
        Me.chkAge18.AutoSize = True
        Me.chkAge18.Font = New System.Drawing.Font("Arial Narrow", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkAge18.Location = New System.Drawing.Point(92, 138)
        Me.chkAge18.Name = "chkAge18"
        Me.chkAge18.TabIndex = 22
        Me.chkAge18.Text = "Under 18"
        Me.chkAge18.UseVisualStyleBackColor = True
        '
        'chkMustItemize
        '
        Me.chkMustItemize.AutoSize = True
        Me.chkMustItemize.Font = New System.Drawing.Font("Arial Narrow", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkMustItemize.Location = New System.Drawing.Point(7, 138)
        Me.chkMustItemize.Name = "chkMustItemize"
        Me.chkMustItemize.TabIndex = 23
        Me.chkMustItemize.Text = "Must itemize"
        Me.chkMustItemize.UseVisualStyleBackColor = True
        '
        'Exemptions
        '
        Me.Exemptions.AutoSize = True
        Me.Exemptions.Font = New System.Drawing.Font("Arial", 6.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Exemptions.ForeColor = System.Drawing.Color.Navy
        Me.Exemptions.Location = New System.Drawing.Point(7, 0)
        Me.Exemptions.Name = "Exemptions"
        Me.Exemptions.Text = "EXEMPTIONS"
        '
        'lstStatus
        '
        Me.lstStatus.Items.AddRange(New Object() {"Single", "Joint", "Separate", "HeadOfHous", "QualWidow"})
        Me.lstStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstStatus.FormattingEnabled = True
        Me.lstStatus.Location = New System.Drawing.Point(13, 356)
        Me.lstStatus.Name = "lstStatus"
        Me.lstStatus.Size = New System.Drawing.Size(120, 76)
        Me.lstStatus.TabIndex = 20
        Me.lstStatus.Visible = False
        '
        'lstOptions
        '
        Me.lstOptions.Items.AddRange(New Object() {"New case                               F2", "Load case", "Save case", "Move position", "Switch tax year                      F3", "Compute/recompute now", "Static compare on/off            F4", "Dynamic compare on/off       F5", "Display pie chart on/off         F6", "Doughnut chart on/off         F7", "Main report display                 F8", "Full report display                   F9", "Results on IRS tax form lines", "Full report print", "Help                                       F1", "Add premium functions", "About", "Exit"})
        Me.lstOptions.FormattingEnabled = True
        Me.lstOptions.Location = New System.Drawing.Point(12, 40)
        Me.lstOptions.Name = "lstOptions"
        Me.lstOptions.Size = New System.Drawing.Size(296, 264)
        Me.lstOptions.TabIndex = 21
        Me.lstOptions.Visible = False
        '
        'buttonOk
        '
        Me.buttonOk.Location = New System.Drawing.Point(105, 524)
        Me.buttonOk.Name = "buttonOk"
        Me.buttonOk.Size = New System.Drawing.Size(50, 20)
        Me.buttonOk.TabIndex = 22
        Me.buttonOk.Text = "OK"
        Me.buttonOk.UseVisualStyleBackColor = True
        Me.buttonOk.Visible = False
        '
        'buttonCancel
        '
        Me.buttonCancel.Location = New System.Drawing.Point(172, 523)
        Me.buttonCancel.Name = "buttonCancel"
        Me.buttonCancel.Size = New System.Drawing.Size(55, 20)
        Me.buttonCancel.TabIndex = 23
        Me.buttonCancel.Text = "Cancel"
        Me.buttonCancel.UseVisualStyleBackColor = True
        Me.buttonCancel.Visible = False
        '
        'DG
        '
        Me.DG.AllowUserToAddRows = False
        Me.DG.AllowUserToResizeRows = False
        Me.DG.BackgroundColor = System.Drawing.Color.White
        Me.DG.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DG.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Item, Me.Value})
        Me.DG.Location = New System.Drawing.Point(8, 334)
        Me.DG.Name = "DG"
        Me.DG.Size = New System.Drawing.Size(310, 186)
        Me.DG.TabIndex = 24
        Me.DG.Visible = False
        '
        'ClickToContinue
        '
        Me.ClickToContinue.AutoSize = True
        Me.ClickToContinue.BackColor = System.Drawing.Color.White
        Me.ClickToContinue.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ClickToContinue.ForeColor = System.Drawing.Color.Blue
        Me.ClickToContinue.Location = New System.Drawing.Point(25, 280)
        Me.ClickToContinue.Name = "ClickToContinue"
        Me.ClickToContinue.Text = "Click on the report to continue"
        Me.ClickToContinue.Visible = False
        '
        'lblFilex
        '
        Me.lblFilex.AutoSize = False
        Me.lblFilex.BackColor = System.Drawing.Color.White
        Me.lblFilex.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFilex.ForeColor = System.Drawing.Color.DarkRed
        Me.lblFilex.Location = New System.Drawing.Point(276, 284)
        Me.lblFilex.Name = "lblFilex"
        Me.lblFilex.Size = New System.Drawing.Size(10, 13)
        Me.lblFilex.Text = "•"
        Me.lblFilex.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblInputMode
        '
        Me.lblInputMode.AutoSize = False
        Me.lblInputMode.BackColor = System.Drawing.Color.White
        Me.lblInputMode.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInputMode.ForeColor = System.Drawing.Color.DarkKhaki
        Me.lblInputMode.Location = New System.Drawing.Point(266, 284)
        Me.lblInputMode.Name = "lblInputMode"
        Me.lblInputMode.Size = New System.Drawing.Size(10, 13)
        Me.lblInputMode.Text = "•"
        Me.lblInputMode.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblContinuousComputations
        '
        Me.lblContinuousComputations.AutoSize = False
        Me.lblContinuousComputations.BackColor = System.Drawing.Color.White
        Me.lblContinuousComputations.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblContinuousComputations.ForeColor = System.Drawing.Color.DarkKhaki
        Me.lblContinuousComputations.Location = New System.Drawing.Point(256, 284)
        Me.lblContinuousComputations.Name = "lblContinuousComputations"
        Me.lblContinuousComputations.Size = New System.Drawing.Size(10, 13)
        Me.lblContinuousComputations.Text = "•"
        Me.lblContinuousComputations.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblCompare
        '
        Me.lblCompare.AutoSize = False
        Me.lblCompare.BackColor = System.Drawing.Color.White
        Me.lblCompare.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCompare.ForeColor = System.Drawing.Color.DarkKhaki
        Me.lblCompare.Location = New System.Drawing.Point(246, 284)
        Me.lblCompare.Name = "lblCompare"
        Me.lblCompare.Size = New System.Drawing.Size(10, 13)
        Me.lblCompare.Text = "•"
        Me.lblCompare.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblPremiumVer
        '
        Me.lblPremiumVer.AutoSize = False
        Me.lblPremiumVer.BackColor = System.Drawing.Color.White
        Me.lblPremiumVer.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPremiumVer.ForeColor = System.Drawing.Color.DarkKhaki
        Me.lblPremiumVer.Location = New System.Drawing.Point(236, 284)
        Me.lblPremiumVer.Name = "lblPremiumVer"
        Me.lblPremiumVer.Size = New System.Drawing.Size(10, 13)
        Me.lblPremiumVer.Text = "•"
        Me.lblPremiumVer.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TxtSupport
        '
        Me.TxtSupport.BackColor = System.Drawing.Color.White
        Me.TxtSupport.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtSupport.Location = New System.Drawing.Point(11, 33)
        Me.TxtSupport.Multiline = True
        Me.TxtSupport.Name = "TxtSupport"
        Me.TxtSupport.ReadOnly = True
        Me.TxtSupport.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TxtSupport.Size = New System.Drawing.Size(306, 283)
        Me.TxtSupport.TabIndex = 31
        Me.TxtSupport.Visible = False
        '
        'Chart1
        '
        Me.Chart1.ChartAreas.Add(New System.Windows.Forms.DataVisualization.Charting.ChartArea())
        Me.Chart1.Series.Add(New System.Windows.Forms.DataVisualization.Charting.Series())
        Me.Chart1.Titles.Add(New System.Windows.Forms.DataVisualization.Charting.Title())
        Me.Chart1.Titles.Add(New System.Windows.Forms.DataVisualization.Charting.Title("F10 Print   F11 Save") With {.ForeColor = System.Drawing.Color.White, .BackColor = System.Drawing.Color.Black})
        Me.Chart1.Titles.Add(New System.Windows.Forms.DataVisualization.Charting.Title())
        Me.Chart1.Titles.Add(New System.Windows.Forms.DataVisualization.Charting.Title("TaxMode") With {.ForeColor = System.Drawing.Color.White, .BackColor = System.Drawing.Color.Black})
        Me.Chart1.Location = New System.Drawing.Point(11, 33)
        Me.Chart1.Name = "Chart1"
        Me.Chart1.Size = New System.Drawing.Size(295, 296)
        Me.Chart1.TabIndex = 32
        Me.Chart1.Visible = False
        '
        'lblX
        '
        Me.lblX.AutoSize = True
        Me.lblX.BackColor = System.Drawing.Color.White
        Me.lblX.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblX.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblX.Location = New System.Drawing.Point(298, 7)
        Me.lblX.Name = "lblX"
        Me.lblX.Text = "X"
        '
        'pnlResults
        '
        Me.pnlResults.BackColor = System.Drawing.Color.White
        Me.pnlResults.Controls.Add(Me.lblDifference)
        Me.pnlResults.Controls.Add(Me.TextDifference)
        Me.pnlResults.Controls.Add(Me.lblTaxYear)
        Me.pnlResults.Controls.Add(Me.lblCurrentPoint)
        Me.pnlResults.Controls.Add(Me.lblComparePoint)
        Me.pnlResults.Controls.Add(Me.TaxBracketText)
        Me.pnlResults.Controls.Add(Me.TextBracket)
        Me.pnlResults.Controls.Add(Me.TextAGI)
        Me.pnlResults.Controls.Add(Me.textAGI0)
        Me.pnlResults.Controls.Add(Me.lblAGI)
        Me.pnlResults.Controls.Add(Me.TextDeds)
        Me.pnlResults.Controls.Add(Me.TextDeds0)
        Me.pnlResults.Controls.Add(Me.lblDeds)
        Me.pnlResults.Controls.Add(Me.TextQBID)
        Me.pnlResults.Controls.Add(Me.TextQBID0)
        Me.pnlResults.Controls.Add(Me.lblQBID)
        Me.pnlResults.Controls.Add(Me.TextExemps)
        Me.pnlResults.Controls.Add(Me.TextExemps0)
        Me.pnlResults.Controls.Add(Me.lblExemps)
        Me.pnlResults.Controls.Add(Me.TextTI)
        Me.pnlResults.Controls.Add(Me.TextTI0)
        Me.pnlResults.Controls.Add(Me.lblTI)
        Me.pnlResults.Controls.Add(Me.textRegTax)
        Me.pnlResults.Controls.Add(Me.TextRegTax0)
        Me.pnlResults.Controls.Add(Me.lblRegTax)
        Me.pnlResults.Controls.Add(Me.TextSETax)
        Me.pnlResults.Controls.Add(Me.TextSETax0)
        Me.pnlResults.Controls.Add(Me.lblSETax)
        Me.pnlResults.Controls.Add(Me.textAMT)
        Me.pnlResults.Controls.Add(Me.TextAMT0)
        Me.pnlResults.Controls.Add(Me.lblAMT)
        Me.pnlResults.Controls.Add(Me.TextNIIT)
        Me.pnlResults.Controls.Add(Me.TextNIIT0)
        Me.pnlResults.Controls.Add(Me.lblNIIT)
        Me.pnlResults.Controls.Add(Me.TextMedicareTax)
        Me.pnlResults.Controls.Add(Me.TextMedicareTax0)
        Me.pnlResults.Controls.Add(Me.lblMedicareTax)
        Me.pnlResults.Controls.Add(Me.TextLumpsum)
        Me.pnlResults.Controls.Add(Me.TextLumpsum0)
        Me.pnlResults.Controls.Add(Me.lblLumpsum)
        Me.pnlResults.Controls.Add(Me.TextCTC)
        Me.pnlResults.Controls.Add(Me.TextCTC0)
        Me.pnlResults.Controls.Add(Me.lblCTC)
        Me.pnlResults.Controls.Add(Me.TextTotFedTax)
        Me.pnlResults.Controls.Add(Me.TextTotFedTax0)
        Me.pnlResults.Controls.Add(Me.lblTotFedTax)
        Me.pnlResults.Controls.Add(Me.TextEIC)
        Me.pnlResults.Controls.Add(Me.TextEIC0)
        Me.pnlResults.Controls.Add(Me.LblEIC)
        Me.pnlResults.Controls.Add(Me.TextCredits)
        Me.pnlResults.Controls.Add(Me.TextCredits0)
        Me.pnlResults.Controls.Add(Me.lblCredits)
        Me.pnlResults.Controls.Add(Me.textRefundOverpaid)
        Me.pnlResults.Controls.Add(Me.textRefundOverpaid0)
        Me.pnlResults.Controls.Add(Me.lblRefundOverpaid)
        Me.pnlResults.Controls.Add(Me.textFICA)
        Me.pnlResults.Controls.Add(Me.textFICA0)
        Me.pnlResults.Controls.Add(Me.lblFICA)
        Me.pnlResults.Location = New System.Drawing.Point(10, 32)
        Me.pnlResults.Name = "pnlResults"
        Me.pnlResults.Size = New System.Drawing.Size(300, 300)
        Me.pnlResults.TabIndex = 34
        '
        'lblDifference
        '
        Me.lblDifference.AutoSize = False
        Me.lblDifference.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDifference.Location = New System.Drawing.Point(0, 280)
        Me.lblDifference.Name = "lblDifference"
        Me.lblDifference.Size = New System.Drawing.Size(300, 18)
        Me.lblDifference.Text = ""
        Me.lblDifference.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblDifference.Visible = False
        '
        'TextDifference
        '
        Me.TextDifference.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextDifference.Location = New System.Drawing.Point(200, 256)
        Me.TextDifference.Name = "TextDifference"
        Me.TextDifference.ReadOnly = True
        Me.TextDifference.Size = New System.Drawing.Size(95, 20)
        Me.TextDifference.TabIndex = 1
        Me.TextDifference.TabStop = False
        Me.TextDifference.Visible = False
        '
        'lblTaxYear
        '
        Me.lblTaxYear.AutoSize = True
        Me.lblTaxYear.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblTaxYear.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTaxYear.Location = New System.Drawing.Point(101, 10)
        Me.lblTaxYear.Name = "lblTaxYear"
        Me.lblTaxYear.Text = "TAX YEAR"
        '
        'lblCurrentPoint
        '
        Me.lblCurrentPoint.AutoSize = True
        Me.lblCurrentPoint.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCurrentPoint.Location = New System.Drawing.Point(111, 2)
        Me.lblCurrentPoint.Name = "lblCurrentPoint"
        Me.lblCurrentPoint.Text = "Current point"
        Me.lblCurrentPoint.Visible = False
        '
        'lblComparePoint
        '
        Me.lblComparePoint.AutoSize = True
        Me.lblComparePoint.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblComparePoint.Location = New System.Drawing.Point(200, 2)
        Me.lblComparePoint.Name = "lblComparePoint"
        Me.lblComparePoint.Text = "Compare point"
        Me.lblComparePoint.Visible = False
        '
        'TaxBracketText
        '
        Me.TaxBracketText.BackColor = System.Drawing.Color.White
        Me.TaxBracketText.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TaxBracketText.Cursor = System.Windows.Forms.Cursors.Hand
        Me.TaxBracketText.Font = New System.Drawing.Font("Arial Narrow", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TaxBracketText.ForeColor = System.Drawing.Color.DimGray
        Me.TaxBracketText.Location = New System.Drawing.Point(245, 143)
        Me.TaxBracketText.Name = "TaxBracketText"
        Me.TaxBracketText.ReadOnly = True
        Me.TaxBracketText.Size = New System.Drawing.Size(47, 13)
        Me.TaxBracketText.TabIndex = 5
        Me.TaxBracketText.TabStop = False
        Me.TaxBracketText.Text = "Bracket"
        Me.TaxBracketText.Visible = False
        '
        'TextBracket
        '
        Me.TextBracket.BackColor = System.Drawing.Color.White
        Me.TextBracket.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBracket.Font = New System.Drawing.Font("Arial Narrow", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBracket.ForeColor = System.Drawing.Color.DimGray
        Me.TextBracket.Location = New System.Drawing.Point(220, 143)
        Me.TextBracket.Name = "TextBracket"
        Me.TextBracket.ReadOnly = True
        Me.TextBracket.Size = New System.Drawing.Size(62, 13)
        Me.TextBracket.TabIndex = 6
        Me.TextBracket.TabStop = False
        Me.TextBracket.Visible = False
        '
        'TextAGI
        '
        Me.TextAGI.BackColor = System.Drawing.Color.White
        Me.TextAGI.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextAGI.Font = New System.Drawing.Font("Arial", 12!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextAGI.Location = New System.Drawing.Point(155, 30)
        Me.TextAGI.Name = "TextAGI"
        Me.TextAGI.ReadOnly = True
        Me.TextAGI.Size = New System.Drawing.Size(100, 19)
        Me.TextAGI.TabIndex = 7
        Me.TextAGI.TabStop = False
        Me.TextAGI.Visible = False
        '
        'textAGI0
        '
        Me.textAGI0.BackColor = System.Drawing.Color.White
        Me.textAGI0.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.textAGI0.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.textAGI0.ForeColor = System.Drawing.Color.DimGray
        Me.textAGI0.Location = New System.Drawing.Point(211, 30)
        Me.textAGI0.Name = "textAGI0"
        Me.textAGI0.ReadOnly = True
        Me.textAGI0.Size = New System.Drawing.Size(112, 19)
        Me.textAGI0.TabIndex = 8
        Me.textAGI0.TabStop = False
        Me.textAGI0.Visible = False
        '
        'lblAGI
        '
        Me.lblAGI.AutoSize = True
        Me.lblAGI.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblAGI.Font = New System.Drawing.Font("Arial Narrow", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAGI.ForeColor = System.Drawing.Color.Navy
        Me.lblAGI.Location = New System.Drawing.Point(40, 31)
        Me.lblAGI.Name = "lblAGI"
        Me.lblAGI.Text = "AGI"
        Me.lblAGI.Visible = False
        '
        'TextDeds
        '
        Me.TextDeds.BackColor = System.Drawing.Color.White
        Me.TextDeds.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextDeds.Font = New System.Drawing.Font("Arial", 12!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextDeds.Location = New System.Drawing.Point(155, 45)
        Me.TextDeds.Name = "TextDeds"
        Me.TextDeds.ReadOnly = True
        Me.TextDeds.Size = New System.Drawing.Size(100, 19)
        Me.TextDeds.TabIndex = 10
        Me.TextDeds.TabStop = False
        Me.TextDeds.Visible = False
        '
        'TextDeds0
        '
        Me.TextDeds0.BackColor = System.Drawing.Color.White
        Me.TextDeds0.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextDeds0.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextDeds0.ForeColor = System.Drawing.Color.DimGray
        Me.TextDeds0.Location = New System.Drawing.Point(211, 45)
        Me.TextDeds0.Name = "TextDeds0"
        Me.TextDeds0.ReadOnly = True
        Me.TextDeds0.Size = New System.Drawing.Size(112, 19)
        Me.TextDeds0.TabIndex = 11
        Me.TextDeds0.TabStop = False
        Me.TextDeds0.Visible = False
        '
        'lblDeds
        '
        Me.lblDeds.AutoSize = True
        Me.lblDeds.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblDeds.Font = New System.Drawing.Font("Arial Narrow", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDeds.ForeColor = System.Drawing.Color.Navy
        Me.lblDeds.Location = New System.Drawing.Point(52, 46)
        Me.lblDeds.Name = "lblDeds"
        Me.lblDeds.Text = "DEDUCTIONS"
        Me.lblDeds.Visible = False
        '
        'TextQBID
        '
        Me.TextQBID.BackColor = System.Drawing.Color.White
        Me.TextQBID.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextQBID.Font = New System.Drawing.Font("Arial", 12!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextQBID.Location = New System.Drawing.Point(155, 60)
        Me.TextQBID.Name = "TextQBID"
        Me.TextQBID.ReadOnly = True
        Me.TextQBID.Size = New System.Drawing.Size(100, 19)
        Me.TextQBID.TabIndex = 13
        Me.TextQBID.TabStop = False
        Me.TextQBID.Visible = False
        '
        'TextQBID0
        '
        Me.TextQBID0.BackColor = System.Drawing.Color.White
        Me.TextQBID0.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextQBID0.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextQBID0.ForeColor = System.Drawing.Color.DimGray
        Me.TextQBID0.Location = New System.Drawing.Point(211, 60)
        Me.TextQBID0.Name = "TextQBID0"
        Me.TextQBID0.ReadOnly = True
        Me.TextQBID0.Size = New System.Drawing.Size(112, 19)
        Me.TextQBID0.TabIndex = 14
        Me.TextQBID0.TabStop = False
        Me.TextQBID0.Visible = False
        '
        'lblQBID
        '
        Me.lblQBID.AutoSize = True
        Me.lblQBID.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblQBID.Font = New System.Drawing.Font("Arial Narrow", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblQBID.ForeColor = System.Drawing.Color.Navy
        Me.lblQBID.Location = New System.Drawing.Point(34, 61)
        Me.lblQBID.Name = "lblQBID"
        Me.lblQBID.Text = "QBI DEDUCTION"
        Me.lblQBID.Visible = False
        '
        'TextExemps
        '
        Me.TextExemps.BackColor = System.Drawing.Color.White
        Me.TextExemps.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextExemps.Font = New System.Drawing.Font("Arial", 12!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextExemps.Location = New System.Drawing.Point(155, 75)
        Me.TextExemps.Name = "TextExemps"
        Me.TextExemps.ReadOnly = True
        Me.TextExemps.Size = New System.Drawing.Size(100, 19)
        Me.TextExemps.TabIndex = 16
        Me.TextExemps.TabStop = False
        Me.TextExemps.Visible = False
        '
        'TextExemps0
        '
        Me.TextExemps0.BackColor = System.Drawing.Color.White
        Me.TextExemps0.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextExemps0.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextExemps0.ForeColor = System.Drawing.Color.DimGray
        Me.TextExemps0.Location = New System.Drawing.Point(211, 75)
        Me.TextExemps0.Name = "TextExemps0"
        Me.TextExemps0.ReadOnly = True
        Me.TextExemps0.Size = New System.Drawing.Size(112, 19)
        Me.TextExemps0.TabIndex = 17
        Me.TextExemps0.TabStop = False
        Me.TextExemps0.Visible = False
        '
        'lblExemps
        '
        Me.lblExemps.AutoSize = True
        Me.lblExemps.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblExemps.Font = New System.Drawing.Font("Arial Narrow", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblExemps.ForeColor = System.Drawing.Color.Navy
        Me.lblExemps.Location = New System.Drawing.Point(54, 76)
        Me.lblExemps.Name = "lblExemps"
        Me.lblExemps.Text = "EXEMPTIONS"
        Me.lblExemps.Visible = False
        '
        'TextTI
        '
        Me.TextTI.BackColor = System.Drawing.Color.White
        Me.TextTI.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextTI.Font = New System.Drawing.Font("Arial", 12!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextTI.Location = New System.Drawing.Point(155, 90)
        Me.TextTI.Name = "TextTI"
        Me.TextTI.ReadOnly = True
        Me.TextTI.Size = New System.Drawing.Size(100, 19)
        Me.TextTI.TabIndex = 19
        Me.TextTI.TabStop = False
        Me.TextTI.Visible = False
        '
        'TextTI0
        '
        Me.TextTI0.BackColor = System.Drawing.Color.White
        Me.TextTI0.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextTI0.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextTI0.ForeColor = System.Drawing.Color.DimGray
        Me.TextTI0.Location = New System.Drawing.Point(211, 90)
        Me.TextTI0.Name = "TextTI0"
        Me.TextTI0.ReadOnly = True
        Me.TextTI0.Size = New System.Drawing.Size(112, 19)
        Me.TextTI0.TabIndex = 20
        Me.TextTI0.TabStop = False
        Me.TextTI0.Visible = False
        '
        'lblTI
        '
        Me.lblTI.AutoSize = True
        Me.lblTI.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblTI.Font = New System.Drawing.Font("Arial Narrow", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTI.ForeColor = System.Drawing.Color.Navy
        Me.lblTI.Location = New System.Drawing.Point(25, 91)
        Me.lblTI.Name = "lblTI"
        Me.lblTI.Text = "TAXABLE INCOME"
        Me.lblTI.Visible = False
        '
        'textRegTax
        '
        Me.textRegTax.BackColor = System.Drawing.Color.White
        Me.textRegTax.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.textRegTax.Font = New System.Drawing.Font("Arial", 12!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.textRegTax.Location = New System.Drawing.Point(155, 105)
        Me.textRegTax.Name = "textRegTax"
        Me.textRegTax.ReadOnly = True
        Me.textRegTax.Size = New System.Drawing.Size(100, 19)
        Me.textRegTax.TabIndex = 22
        Me.textRegTax.TabStop = False
        Me.textRegTax.Visible = False
        '
        'TextRegTax0
        '
        Me.TextRegTax0.BackColor = System.Drawing.Color.White
        Me.TextRegTax0.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextRegTax0.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextRegTax0.ForeColor = System.Drawing.Color.DimGray
        Me.TextRegTax0.Location = New System.Drawing.Point(211, 105)
        Me.TextRegTax0.Name = "TextRegTax0"
        Me.TextRegTax0.ReadOnly = True
        Me.TextRegTax0.Size = New System.Drawing.Size(112, 19)
        Me.TextRegTax0.TabIndex = 23
        Me.TextRegTax0.TabStop = False
        Me.TextRegTax0.Visible = False
        '
        'lblRegTax
        '
        Me.lblRegTax.AutoSize = True
        Me.lblRegTax.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblRegTax.Font = New System.Drawing.Font("Arial Narrow", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRegTax.ForeColor = System.Drawing.Color.Navy
        Me.lblRegTax.Location = New System.Drawing.Point(46, 106)
        Me.lblRegTax.Name = "lblRegTax"
        Me.lblRegTax.Text = "REGULAR TAX"
        Me.lblRegTax.Visible = False
        '
        'TextSETax
        '
        Me.TextSETax.BackColor = System.Drawing.Color.White
        Me.TextSETax.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextSETax.Font = New System.Drawing.Font("Arial", 12!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextSETax.Location = New System.Drawing.Point(155, 120)
        Me.TextSETax.Name = "TextSETax"
        Me.TextSETax.ReadOnly = True
        Me.TextSETax.Size = New System.Drawing.Size(100, 19)
        Me.TextSETax.TabIndex = 25
        Me.TextSETax.TabStop = False
        Me.TextSETax.Visible = False
        '
        'TextSETax0
        '
        Me.TextSETax0.BackColor = System.Drawing.Color.White
        Me.TextSETax0.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextSETax0.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextSETax0.ForeColor = System.Drawing.Color.DimGray
        Me.TextSETax0.Location = New System.Drawing.Point(211, 120)
        Me.TextSETax0.Name = "TextSETax0"
        Me.TextSETax0.ReadOnly = True
        Me.TextSETax0.Size = New System.Drawing.Size(112, 19)
        Me.TextSETax0.TabIndex = 26
        Me.TextSETax0.TabStop = False
        Me.TextSETax0.Visible = False
        '
        'lblSETax
        '
        Me.lblSETax.AutoSize = True
        Me.lblSETax.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblSETax.Font = New System.Drawing.Font("Arial Narrow", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSETax.ForeColor = System.Drawing.Color.Navy
        Me.lblSETax.Location = New System.Drawing.Point(45, 121)
        Me.lblSETax.Name = "lblSETax"
        Me.lblSETax.Text = "SE TAX"
        Me.lblSETax.Visible = False
        '
        'textAMT
        '
        Me.textAMT.BackColor = System.Drawing.Color.White
        Me.textAMT.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.textAMT.Font = New System.Drawing.Font("Arial", 12!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.textAMT.Location = New System.Drawing.Point(155, 135)
        Me.textAMT.Name = "textAMT"
        Me.textAMT.ReadOnly = True
        Me.textAMT.Size = New System.Drawing.Size(100, 19)
        Me.textAMT.TabIndex = 28
        Me.textAMT.TabStop = False
        Me.textAMT.Visible = False
        '
        'TextAMT0
        '
        Me.TextAMT0.BackColor = System.Drawing.Color.White
        Me.TextAMT0.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextAMT0.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextAMT0.ForeColor = System.Drawing.Color.DimGray
        Me.TextAMT0.Location = New System.Drawing.Point(211, 135)
        Me.TextAMT0.Name = "TextAMT0"
        Me.TextAMT0.ReadOnly = True
        Me.TextAMT0.Size = New System.Drawing.Size(112, 19)
        Me.TextAMT0.TabIndex = 29
        Me.TextAMT0.TabStop = False
        Me.TextAMT0.Visible = False
        '
        'lblAMT
        '
        Me.lblAMT.AutoSize = True
        Me.lblAMT.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblAMT.Font = New System.Drawing.Font("Arial Narrow", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAMT.ForeColor = System.Drawing.Color.Navy
        Me.lblAMT.Location = New System.Drawing.Point(54, 136)
        Me.lblAMT.Name = "lblAMT"
        Me.lblAMT.Text = "AMT"
        Me.lblAMT.Visible = False
        '
        'TextNIIT
        '
        Me.TextNIIT.BackColor = System.Drawing.Color.White
        Me.TextNIIT.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextNIIT.Font = New System.Drawing.Font("Arial", 12!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextNIIT.Location = New System.Drawing.Point(155, 150)
        Me.TextNIIT.Name = "TextNIIT"
        Me.TextNIIT.ReadOnly = True
        Me.TextNIIT.Size = New System.Drawing.Size(100, 19)
        Me.TextNIIT.TabIndex = 31
        Me.TextNIIT.TabStop = False
        Me.TextNIIT.Visible = False
        '
        'TextNIIT0
        '
        Me.TextNIIT0.BackColor = System.Drawing.Color.White
        Me.TextNIIT0.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextNIIT0.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextNIIT0.ForeColor = System.Drawing.Color.DimGray
        Me.TextNIIT0.Location = New System.Drawing.Point(211, 150)
        Me.TextNIIT0.Name = "TextNIIT0"
        Me.TextNIIT0.ReadOnly = True
        Me.TextNIIT0.Size = New System.Drawing.Size(112, 19)
        Me.TextNIIT0.TabIndex = 32
        Me.TextNIIT0.TabStop = False
        Me.TextNIIT0.Visible = False
        '
        'lblNIIT
        '
        Me.lblNIIT.AutoSize = True
        Me.lblNIIT.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblNIIT.Font = New System.Drawing.Font("Arial Narrow", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNIIT.ForeColor = System.Drawing.Color.Navy
        Me.lblNIIT.Location = New System.Drawing.Point(34, 151)
        Me.lblNIIT.Name = "lblNIIT"
        Me.lblNIIT.Text = "NIIT"
        Me.lblNIIT.Visible = False
        '
        'TextMedicareTax
        '
        Me.TextMedicareTax.BackColor = System.Drawing.Color.White
        Me.TextMedicareTax.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextMedicareTax.Font = New System.Drawing.Font("Arial", 12!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextMedicareTax.Location = New System.Drawing.Point(155, 165)
        Me.TextMedicareTax.Name = "TextMedicareTax"
        Me.TextMedicareTax.ReadOnly = True
        Me.TextMedicareTax.Size = New System.Drawing.Size(100, 19)
        Me.TextMedicareTax.TabIndex = 34
        Me.TextMedicareTax.TabStop = False
        Me.TextMedicareTax.Visible = False
        '
        'TextMedicareTax0
        '
        Me.TextMedicareTax0.BackColor = System.Drawing.Color.White
        Me.TextMedicareTax0.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextMedicareTax0.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextMedicareTax0.ForeColor = System.Drawing.Color.DimGray
        Me.TextMedicareTax0.Location = New System.Drawing.Point(211, 165)
        Me.TextMedicareTax0.Name = "TextMedicareTax0"
        Me.TextMedicareTax0.ReadOnly = True
        Me.TextMedicareTax0.Size = New System.Drawing.Size(112, 19)
        Me.TextMedicareTax0.TabIndex = 35
        Me.TextMedicareTax0.TabStop = False
        Me.TextMedicareTax0.Visible = False
        '
        'lblMedicareTax
        '
        Me.lblMedicareTax.AutoSize = True
        Me.lblMedicareTax.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblMedicareTax.Font = New System.Drawing.Font("Arial Narrow", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMedicareTax.ForeColor = System.Drawing.Color.Navy
        Me.lblMedicareTax.Location = New System.Drawing.Point(34, 166)
        Me.lblMedicareTax.Name = "lblMedicareTax"
        Me.lblMedicareTax.Text = "MEDICARE TAX"
        Me.lblMedicareTax.Visible = False
        '
        'TextLumpsum
        '
        Me.TextLumpsum.BackColor = System.Drawing.Color.White
        Me.TextLumpsum.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextLumpsum.Font = New System.Drawing.Font("Arial", 12!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextLumpsum.Location = New System.Drawing.Point(155, 180)
        Me.TextLumpsum.Name = "TextLumpsum"
        Me.TextLumpsum.ReadOnly = True
        Me.TextLumpsum.Size = New System.Drawing.Size(100, 19)
        Me.TextLumpsum.TabIndex = 37
        Me.TextLumpsum.TabStop = False
        Me.TextLumpsum.Visible = False
        '
        'TextLumpsum0
        '
        Me.TextLumpsum0.BackColor = System.Drawing.Color.White
        Me.TextLumpsum0.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextLumpsum0.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextLumpsum0.ForeColor = System.Drawing.Color.DimGray
        Me.TextLumpsum0.Location = New System.Drawing.Point(211, 180)
        Me.TextLumpsum0.Name = "TextLumpsum0"
        Me.TextLumpsum0.ReadOnly = True
        Me.TextLumpsum0.Size = New System.Drawing.Size(112, 19)
        Me.TextLumpsum0.TabIndex = 38
        Me.TextLumpsum0.TabStop = False
        Me.TextLumpsum0.Visible = False
        '
        'lblLumpsum
        '
        Me.lblLumpsum.AutoSize = True
        Me.lblLumpsum.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblLumpsum.Font = New System.Drawing.Font("Arial Narrow", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLumpsum.ForeColor = System.Drawing.Color.Navy
        Me.lblLumpsum.Location = New System.Drawing.Point(41, 181)
        Me.lblLumpsum.Name = "lblLumpsum"
        Me.lblLumpsum.Text = "LUMPSUM TAX"
        Me.lblLumpsum.Visible = False
        '
        'TextCTC
        '
        Me.TextCTC.BackColor = System.Drawing.Color.White
        Me.TextCTC.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextCTC.Font = New System.Drawing.Font("Arial", 12!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextCTC.Location = New System.Drawing.Point(155, 195)
        Me.TextCTC.Name = "TextCTC"
        Me.TextCTC.ReadOnly = True
        Me.TextCTC.Size = New System.Drawing.Size(100, 19)
        Me.TextCTC.TabIndex = 40
        Me.TextCTC.TabStop = False
        Me.TextCTC.Visible = False
        '
        'TextCTC0
        '
        Me.TextCTC0.BackColor = System.Drawing.Color.White
        Me.TextCTC0.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextCTC0.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextCTC0.ForeColor = System.Drawing.Color.DimGray
        Me.TextCTC0.Location = New System.Drawing.Point(211, 195)
        Me.TextCTC0.Name = "TextCTC0"
        Me.TextCTC0.ReadOnly = True
        Me.TextCTC0.Size = New System.Drawing.Size(112, 19)
        Me.TextCTC0.TabIndex = 41
        Me.TextCTC0.TabStop = False
        Me.TextCTC0.Visible = False
        '
        'lblCTC
        '
        Me.lblCTC.AutoSize = True
        Me.lblCTC.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblCTC.Font = New System.Drawing.Font("Arial Narrow", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCTC.ForeColor = System.Drawing.Color.Navy
        Me.lblCTC.Location = New System.Drawing.Point(5, 196)
        Me.lblCTC.Name = "lblCTC"
        Me.lblCTC.Text = "CTC"
        Me.lblCTC.Visible = False
        '
        'TextTotFedTax
        '
        Me.TextTotFedTax.BackColor = System.Drawing.Color.White
        Me.TextTotFedTax.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextTotFedTax.Font = New System.Drawing.Font("Arial", 12!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextTotFedTax.Location = New System.Drawing.Point(155, 210)
        Me.TextTotFedTax.Name = "TextTotFedTax"
        Me.TextTotFedTax.ReadOnly = True
        Me.TextTotFedTax.Size = New System.Drawing.Size(100, 19)
        Me.TextTotFedTax.TabIndex = 43
        Me.TextTotFedTax.TabStop = False
        Me.TextTotFedTax.Visible = False
        '
        'TextTotFedTax0
        '
        Me.TextTotFedTax0.BackColor = System.Drawing.Color.White
        Me.TextTotFedTax0.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextTotFedTax0.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextTotFedTax0.ForeColor = System.Drawing.Color.DimGray
        Me.TextTotFedTax0.Location = New System.Drawing.Point(211, 210)
        Me.TextTotFedTax0.Name = "TextTotFedTax0"
        Me.TextTotFedTax0.ReadOnly = True
        Me.TextTotFedTax0.Size = New System.Drawing.Size(112, 19)
        Me.TextTotFedTax0.TabIndex = 44
        Me.TextTotFedTax0.TabStop = False
        Me.TextTotFedTax0.Visible = False
        '
        'lblTotFedTax
        '
        Me.lblTotFedTax.AutoSize = True
        Me.lblTotFedTax.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblTotFedTax.Font = New System.Drawing.Font("Arial Narrow", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotFedTax.ForeColor = System.Drawing.Color.Navy
        Me.lblTotFedTax.Location = New System.Drawing.Point(31, 211)
        Me.lblTotFedTax.Name = "lblTotFedTax"
        Me.lblTotFedTax.Text = "TOTAL FED TAX"
        Me.lblTotFedTax.Visible = False
        '
        'TextEIC
        '
        Me.TextEIC.BackColor = System.Drawing.Color.White
        Me.TextEIC.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextEIC.Font = New System.Drawing.Font("Arial", 12!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextEIC.Location = New System.Drawing.Point(155, 225)
        Me.TextEIC.Name = "TextEIC"
        Me.TextEIC.ReadOnly = True
        Me.TextEIC.Size = New System.Drawing.Size(100, 19)
        Me.TextEIC.TabIndex = 46
        Me.TextEIC.TabStop = False
        Me.TextEIC.Visible = False
        '
        'TextEIC0
        '
        Me.TextEIC0.BackColor = System.Drawing.Color.White
        Me.TextEIC0.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextEIC0.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextEIC0.ForeColor = System.Drawing.Color.DimGray
        Me.TextEIC0.Location = New System.Drawing.Point(211, 225)
        Me.TextEIC0.Name = "TextEIC0"
        Me.TextEIC0.ReadOnly = True
        Me.TextEIC0.Size = New System.Drawing.Size(112, 19)
        Me.TextEIC0.TabIndex = 47
        Me.TextEIC0.TabStop = False
        Me.TextEIC0.Visible = False
        '
        'LblEIC
        '
        Me.LblEIC.AutoSize = True
        Me.LblEIC.Cursor = System.Windows.Forms.Cursors.Hand
        Me.LblEIC.Font = New System.Drawing.Font("Arial Narrow", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblEIC.ForeColor = System.Drawing.Color.Navy
        Me.LblEIC.Location = New System.Drawing.Point(50, 226)
        Me.LblEIC.Name = "LblEIC"
        Me.LblEIC.Text = "EIC"
        Me.LblEIC.Visible = False
        '
        'TextCredits
        '
        Me.TextCredits.BackColor = System.Drawing.Color.White
        Me.TextCredits.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextCredits.Font = New System.Drawing.Font("Arial", 12!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextCredits.Location = New System.Drawing.Point(155, 240)
        Me.TextCredits.Name = "TextCredits"
        Me.TextCredits.ReadOnly = True
        Me.TextCredits.Size = New System.Drawing.Size(100, 19)
        Me.TextCredits.TabIndex = 49
        Me.TextCredits.TabStop = False
        Me.TextCredits.Visible = False
        '
        'TextCredits0
        '
        Me.TextCredits0.BackColor = System.Drawing.Color.White
        Me.TextCredits0.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextCredits0.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextCredits0.ForeColor = System.Drawing.Color.DimGray
        Me.TextCredits0.Location = New System.Drawing.Point(211, 240)
        Me.TextCredits0.Name = "TextCredits0"
        Me.TextCredits0.ReadOnly = True
        Me.TextCredits0.Size = New System.Drawing.Size(112, 19)
        Me.TextCredits0.TabIndex = 50
        Me.TextCredits0.TabStop = False
        Me.TextCredits0.Visible = False
        '
        'lblCredits
        '
        Me.lblCredits.AutoSize = True
        Me.lblCredits.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblCredits.Font = New System.Drawing.Font("Arial Narrow", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCredits.ForeColor = System.Drawing.Color.Navy
        Me.lblCredits.Location = New System.Drawing.Point(10, 241)
        Me.lblCredits.Name = "lblCredits"
        Me.lblCredits.Text = "CREDITS"
        Me.lblCredits.Visible = False
        '
        'textRefundOverpaid
        '
        Me.textRefundOverpaid.BackColor = System.Drawing.Color.White
        Me.textRefundOverpaid.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.textRefundOverpaid.Font = New System.Drawing.Font("Arial", 12!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.textRefundOverpaid.Location = New System.Drawing.Point(155, 255)
        Me.textRefundOverpaid.Name = "textRefundOverpaid"
        Me.textRefundOverpaid.ReadOnly = True
        Me.textRefundOverpaid.Size = New System.Drawing.Size(100, 19)
        Me.textRefundOverpaid.TabIndex = 52
        Me.textRefundOverpaid.TabStop = False
        Me.textRefundOverpaid.Visible = False
        '
        'textRefundOverpaid0
        '
        Me.textRefundOverpaid0.BackColor = System.Drawing.Color.White
        Me.textRefundOverpaid0.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.textRefundOverpaid0.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.textRefundOverpaid0.ForeColor = System.Drawing.Color.DimGray
        Me.textRefundOverpaid0.Location = New System.Drawing.Point(211, 255)
        Me.textRefundOverpaid0.Name = "textRefundOverpaid0"
        Me.textRefundOverpaid0.ReadOnly = True
        Me.textRefundOverpaid0.Size = New System.Drawing.Size(112, 19)
        Me.textRefundOverpaid0.TabIndex = 53
        Me.textRefundOverpaid0.TabStop = False
        Me.textRefundOverpaid0.Visible = False
        '
        'lblRefundOverpaid
        '
        Me.lblRefundOverpaid.AutoSize = True
        Me.lblRefundOverpaid.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblRefundOverpaid.Font = New System.Drawing.Font("Arial Narrow", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRefundOverpaid.ForeColor = System.Drawing.Color.Navy
        Me.lblRefundOverpaid.Location = New System.Drawing.Point(43, 256)
        Me.lblRefundOverpaid.Name = "lblRefundOverpaid"
        Me.lblRefundOverpaid.Text = "REFUND"
        Me.lblRefundOverpaid.Visible = False
        '
        'textFICA
        '
        Me.textFICA.BackColor = System.Drawing.Color.White
        Me.textFICA.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.textFICA.Font = New System.Drawing.Font("Arial", 12!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.textFICA.Location = New System.Drawing.Point(155, 270)
        Me.textFICA.Name = "textFICA"
        Me.textFICA.ReadOnly = True
        Me.textFICA.Size = New System.Drawing.Size(100, 19)
        Me.textFICA.TabIndex = 55
        Me.textFICA.TabStop = False
        Me.textFICA.Visible = False
        '
        'textFICA0
        '
        Me.textFICA0.BackColor = System.Drawing.Color.White
        Me.textFICA0.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.textFICA0.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.textFICA0.ForeColor = System.Drawing.Color.DimGray
        Me.textFICA0.Location = New System.Drawing.Point(211, 270)
        Me.textFICA0.Name = "textFICA0"
        Me.textFICA0.ReadOnly = True
        Me.textFICA0.Size = New System.Drawing.Size(112, 19)
        Me.textFICA0.TabIndex = 56
        Me.textFICA0.TabStop = False
        Me.textFICA0.Visible = False
        '
        'lblFICA
        '
        Me.lblFICA.AutoSize = True
        Me.lblFICA.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblFICA.Font = New System.Drawing.Font("Arial Narrow", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFICA.ForeColor = System.Drawing.Color.Navy
        Me.lblFICA.Location = New System.Drawing.Point(46, 271)
        Me.lblFICA.Name = "lblFICA"
        Me.lblFICA.Text = "FICA"
        Me.lblFICA.Visible = False
        '
        'txtValue1
        '
        Me.txtValue1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtValue1.Location = New System.Drawing.Point(12, 354)
        Me.txtValue1.Name = "txtValue1"
        Me.txtValue1.Size = New System.Drawing.Size(93, 16)
        Me.txtValue1.TabIndex = 35
        Me.txtValue1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtValue2
        '
        Me.txtValue2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtValue2.Location = New System.Drawing.Point(12, 401)
        Me.txtValue2.Name = "txtValue2"
        Me.txtValue2.Size = New System.Drawing.Size(93, 16)
        Me.txtValue2.TabIndex = 36
        Me.txtValue2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtValue4
        '
        Me.txtValue4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtValue4.Location = New System.Drawing.Point(12, 446)
        Me.txtValue4.Name = "txtValue4"
        Me.txtValue4.Size = New System.Drawing.Size(93, 16)
        Me.txtValue4.TabIndex = 37
        Me.txtValue4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtValue3
        '
        Me.txtValue3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtValue3.Location = New System.Drawing.Point(113, 355)
        Me.txtValue3.Name = "txtValue3"
        Me.txtValue3.Size = New System.Drawing.Size(93, 16)
        Me.txtValue3.TabIndex = 38
        Me.txtValue3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtValue5
        '
        Me.txtValue5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtValue5.Location = New System.Drawing.Point(113, 402)
        Me.txtValue5.Name = "txtValue5"
        Me.txtValue5.Size = New System.Drawing.Size(93, 16)
        Me.txtValue5.TabIndex = 39
        Me.txtValue5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtValue6
        '
        Me.txtValue6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtValue6.Location = New System.Drawing.Point(114, 446)
        Me.txtValue6.Name = "txtValue6"
        Me.txtValue6.Size = New System.Drawing.Size(93, 16)
        Me.txtValue6.TabIndex = 40
        Me.txtValue6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtValue7
        '
        Me.txtValue7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtValue7.Location = New System.Drawing.Point(113, 492)
        Me.txtValue7.Name = "txtValue7"
        Me.txtValue7.Size = New System.Drawing.Size(93, 16)
        Me.txtValue7.TabIndex = 41
        Me.txtValue7.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtValue8
        '
        Me.txtValue8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtValue8.Location = New System.Drawing.Point(216, 354)
        Me.txtValue8.Name = "txtValue8"
        Me.txtValue8.Size = New System.Drawing.Size(93, 16)
        Me.txtValue8.TabIndex = 42
        Me.txtValue8.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtValue9
        '
        Me.txtValue9.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtValue9.Location = New System.Drawing.Point(216, 402)
        Me.txtValue9.Name = "txtValue9"
        Me.txtValue9.Size = New System.Drawing.Size(93, 16)
        Me.txtValue9.TabIndex = 43
        Me.txtValue9.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtValue0
        '
        Me.txtValue0.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtValue0.Location = New System.Drawing.Point(216, 446)
        Me.txtValue0.Name = "txtValue0"
        Me.txtValue0.Size = New System.Drawing.Size(93, 16)
        Me.txtValue0.TabIndex = 44
        Me.txtValue0.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Button1
        '
        Me.Button1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button1.Location = New System.Drawing.Point(8, 337)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(100, 42)
        Me.Button1.TabIndex = 45
        Me.Button1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Button2
        '
        Me.Button2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button2.Location = New System.Drawing.Point(8, 383)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(100, 42)
        Me.Button2.TabIndex = 46
        Me.Button2.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Button4
        '
        Me.Button4.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button4.Location = New System.Drawing.Point(8, 428)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(100, 42)
        Me.Button4.TabIndex = 47
        Me.Button4.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Button3
        '
        Me.Button3.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button3.Location = New System.Drawing.Point(110, 337)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(100, 42)
        Me.Button3.TabIndex = 48
        Me.Button3.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Button5
        '
        Me.Button5.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button5.Location = New System.Drawing.Point(110, 384)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(100, 42)
        Me.Button5.TabIndex = 49
        Me.Button5.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Button6
        '
        Me.Button6.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button6.Location = New System.Drawing.Point(111, 428)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(100, 42)
        Me.Button6.TabIndex = 50
        Me.Button6.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Button7
        '
        Me.Button7.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button7.Location = New System.Drawing.Point(110, 474)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(100, 42)
        Me.Button7.TabIndex = 51
        Me.Button7.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Button8
        '
        Me.Button8.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button8.Location = New System.Drawing.Point(213, 337)
        Me.Button8.Name = "Button8"
        Me.Button8.Size = New System.Drawing.Size(99, 42)
        Me.Button8.TabIndex = 52
        Me.Button8.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Button9
        '
        Me.Button9.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button9.Location = New System.Drawing.Point(213, 384)
        Me.Button9.Name = "Button9"
        Me.Button9.Size = New System.Drawing.Size(99, 42)
        Me.Button9.TabIndex = 53
        Me.Button9.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Button0
        '
        Me.Button0.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button0.Location = New System.Drawing.Point(213, 428)
        Me.Button0.Name = "Button0"
        Me.Button0.Size = New System.Drawing.Size(99, 42)
        Me.Button0.TabIndex = 54
        Me.Button0.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'btnSettings
        '
        Me.btnSettings.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSettings.Location = New System.Drawing.Point(8, 474)
        Me.btnSettings.Name = "btnSettings"
        Me.btnSettings.Size = New System.Drawing.Size(100, 42)
        Me.btnSettings.TabIndex = 55
        Me.btnSettings.Text = "Settings"
        '
        'btnOptions
        '
        Me.btnOptions.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOptions.Location = New System.Drawing.Point(213, 474)
        Me.btnOptions.Name = "btnOptions"
        Me.btnOptions.Size = New System.Drawing.Size(99, 42)
        Me.btnOptions.TabIndex = 56
        Me.btnOptions.Text = "Options"
        '
        'CountryFlag
        '
        Me.CountryFlag.BackColor = System.Drawing.Color.SteelBlue
        Me.CountryFlag.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CountryFlag.Cursor = System.Windows.Forms.Cursors.Hand
        Me.CountryFlag.Location = New System.Drawing.Point(150, 525)
        Me.CountryFlag.Name = "CountryFlag"
        Me.CountryFlag.Size = New System.Drawing.Size(24, 16)
        Me.CountryFlag.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.CountryFlag.TabStop = False
        '
        'lblPlanFile
        '
        Me.lblPlanFile.AutoSize = False
        Me.lblPlanFile.BackColor = System.Drawing.Color.DarkGray
        Me.lblPlanFile.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPlanFile.Location = New System.Drawing.Point(8, 527)
        Me.lblPlanFile.Name = "lblPlanFile"
        Me.lblPlanFile.Size = New System.Drawing.Size(95, 14)
        Me.lblPlanFile.Text = "New case"
        '
        'btnUpdates
        '
        Me.btnUpdates.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnUpdates.Location = New System.Drawing.Point(220, 522)
        Me.btnUpdates.Name = "btnUpdates"
        Me.btnUpdates.Size = New System.Drawing.Size(95, 22)
        Me.btnUpdates.TabIndex = 59
        Me.btnUpdates.Text = "Updates"
        Me.btnUpdates.UseVisualStyleBackColor = True
        Me.btnUpdates.Visible = False
        '
        'lblF10ToPrint
        '
        Me.lblF10ToPrint.AutoSize = True
        Me.lblF10ToPrint.Location = New System.Drawing.Point(10, 318)
        Me.lblF10ToPrint.Name = "lblF10ToPrint"
        Me.lblF10ToPrint.Text = "F10 to print"
        Me.lblF10ToPrint.Visible = False
        '
        'ChartHeader
        '
        Me.ChartHeader.AutoSize = True
        Me.ChartHeader.Location = New System.Drawing.Point(11, 14)
        Me.ChartHeader.Name = "ChartHeader"
        Me.ChartHeader.Text = "Chart"
        Me.ChartHeader.Visible = False
        '
        'lblTaxYearx
        '
        Me.lblTaxYearx.Location = New System.Drawing.Point(111, 14)
        Me.lblTaxYearx.Name = "lblTaxYearx"
        Me.lblTaxYearx.TabIndex = 62
        Me.lblTaxYearx.Text = "Tax year"
        Me.lblTaxYearx.Visible = False
        '
        'btnOptionsx
        '
        Me.btnOptionsx.Location = New System.Drawing.Point(213, 474)
        Me.btnOptionsx.Name = "btnOptionsx"
        Me.btnOptionsx.Size = New System.Drawing.Size(99, 42)
        Me.btnOptionsx.TabIndex = 63
        Me.btnOptionsx.Text = "Options"
        Me.btnOptionsx.UseVisualStyleBackColor = True
        Me.btnOptionsx.Visible = False
        '
        'btnSettingsx
        '
        Me.btnSettingsx.Location = New System.Drawing.Point(8, 474)
        Me.btnSettingsx.Name = "btnSettingsx"
        Me.btnSettingsx.Size = New System.Drawing.Size(100, 42)
        Me.btnSettingsx.TabIndex = 64
        Me.btnSettingsx.Text = "Settings"
        Me.btnSettingsx.UseVisualStyleBackColor = True
        Me.btnSettingsx.Visible = False
        '
        'Button1delet
        '
        Me.Button1delet.Location = New System.Drawing.Point(8, 337)
        Me.Button1delet.Name = "Button1delet"
        Me.Button1delet.Size = New System.Drawing.Size(100, 42)
        Me.Button1delet.TabIndex = 65
        Me.Button1delet.Text = "Delete"
        Me.Button1delet.UseVisualStyleBackColor = True
        Me.Button1delet.Visible = False
        '
        'txtCredits
        '
        Me.txtCredits.Location = New System.Drawing.Point(110, 474)
        Me.txtCredits.Name = "txtCredits"
        Me.txtCredits.Size = New System.Drawing.Size(100, 42)
        Me.txtCredits.TabIndex = 66
        Me.txtCredits.Text = "Credits"
        Me.txtCredits.UseVisualStyleBackColor = True
        Me.txtCredits.Visible = False
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(12, 300)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(93, 20)
        Me.TextBox1.TabIndex = 67
        Me.TextBox1.Visible = False
        '
        'ListBox10
        '
        Me.ListBox10.FormattingEnabled = True
        Me.ListBox10.Location = New System.Drawing.Point(12, 40)
        Me.ListBox10.Name = "ListBox10"
        Me.ListBox10.Size = New System.Drawing.Size(120, 95)
        Me.ListBox10.TabIndex = 68
        Me.ListBox10.Visible = False
        '
        'ListBox11
        '
        Me.ListBox11.FormattingEnabled = True
        Me.ListBox11.Location = New System.Drawing.Point(140, 40)
        Me.ListBox11.Name = "ListBox11"
        Me.ListBox11.Size = New System.Drawing.Size(120, 95)
        Me.ListBox11.TabIndex = 69
        Me.ListBox11.Visible = False
        '
        'PictureBox1
        '
        Me.PictureBox1.Location = New System.Drawing.Point(280, 525)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(24, 16)
        Me.PictureBox1.TabStop = False
        Me.PictureBox1.Visible = False
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem, Me.DisplayToolStripMenuItem, Me.PrintToolStripMenuItem, Me.IRSFormsToolStripMenuItem, Me.AnalysisToolStripMenuItem, Me.HelpToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Padding = New System.Windows.Forms.Padding(2, 2, 0, 2)
        Me.MenuStrip1.Size = New System.Drawing.Size(322, 24)
        Me.MenuStrip1.TabIndex = 71
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'FileToolStripMenuItem
        '
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NewPlanToolStripMenuItem, Me.LoadPlanToolStripMenuItem, Me.SavePlanToolStripMenuItem, Me.MovePositionToolStripMenuItem, Me.ExitToolStripMenuItem})
        Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        Me.FileToolStripMenuItem.Padding = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.FileToolStripMenuItem.Size = New System.Drawing.Size(36, 20)
        Me.FileToolStripMenuItem.Text = "File"
        '
        'NewPlanToolStripMenuItem
        '
        Me.NewPlanToolStripMenuItem.Name = "NewPlanToolStripMenuItem"
        Me.NewPlanToolStripMenuItem.Size = New System.Drawing.Size(240, 22)
        Me.NewPlanToolStripMenuItem.Text = "New case  (F2)"
        '
        'LoadPlanToolStripMenuItem
        '
        Me.LoadPlanToolStripMenuItem.Name = "LoadPlanToolStripMenuItem"
        Me.LoadPlanToolStripMenuItem.Size = New System.Drawing.Size(240, 22)
        Me.LoadPlanToolStripMenuItem.Text = "Load case"
        '
        'SavePlanToolStripMenuItem
        '
        Me.SavePlanToolStripMenuItem.Name = "SavePlanToolStripMenuItem"
        Me.SavePlanToolStripMenuItem.Size = New System.Drawing.Size(240, 22)
        Me.SavePlanToolStripMenuItem.Text = "Save case"
        '
        'MovePositionToolStripMenuItem
        '
        Me.MovePositionToolStripMenuItem.Name = "MovePositionToolStripMenuItem"
        Me.MovePositionToolStripMenuItem.Size = New System.Drawing.Size(240, 22)
        Me.MovePositionToolStripMenuItem.Text = "Move position"
        '
        'ExitToolStripMenuItem
        '
        Me.ExitToolStripMenuItem.Name = "ExitToolStripMenuItem"
        Me.ExitToolStripMenuItem.Size = New System.Drawing.Size(240, 22)
        Me.ExitToolStripMenuItem.Text = "Exit"
        '
        'DisplayToolStripMenuItem
        '
        Me.DisplayToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PieChartToolStripMenuItem, Me.DoughnutChartToolStripMenuItem, Me.InputDataToolStripMenuItem})
        Me.DisplayToolStripMenuItem.Name = "DisplayToolStripMenuItem"
        Me.DisplayToolStripMenuItem.Padding = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.DisplayToolStripMenuItem.Size = New System.Drawing.Size(57, 20)
        Me.DisplayToolStripMenuItem.Text = "Display"
        '
        'PieChartToolStripMenuItem
        '
        Me.PieChartToolStripMenuItem.Name = "PieChartToolStripMenuItem"
        Me.PieChartToolStripMenuItem.Size = New System.Drawing.Size(240, 22)
        Me.PieChartToolStripMenuItem.Text = "Pie chart  (F6)"
        '
        'DoughnutChartToolStripMenuItem
        '
        Me.DoughnutChartToolStripMenuItem.Name = "DoughnutChartToolStripMenuItem"
        Me.DoughnutChartToolStripMenuItem.Size = New System.Drawing.Size(240, 22)
        Me.DoughnutChartToolStripMenuItem.Text = "Doughnut chart  (F7)"
        '
        'InputDataToolStripMenuItem
        '
        Me.InputDataToolStripMenuItem.Name = "InputDataToolStripMenuItem"
        Me.InputDataToolStripMenuItem.Size = New System.Drawing.Size(240, 22)
        Me.InputDataToolStripMenuItem.Text = "Input data"
        '
        'PrintToolStripMenuItem
        '
        Me.PrintToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PrintToolStripMenuItem1})
        Me.PrintToolStripMenuItem.Name = "PrintToolStripMenuItem"
        Me.PrintToolStripMenuItem.Padding = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.PrintToolStripMenuItem.Size = New System.Drawing.Size(43, 20)
        Me.PrintToolStripMenuItem.Text = "Print"
        '
        'PrintToolStripMenuItem1
        '
        Me.PrintToolStripMenuItem1.Name = "PrintToolStripMenuItem1"
        Me.PrintToolStripMenuItem1.Size = New System.Drawing.Size(240, 22)
        Me.PrintToolStripMenuItem1.Text = "Full report  (F9)"
        '
        'IRSFormsToolStripMenuItem
        '
        Me.IRSFormsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripForm1040, Me.ToolStripForm1040A, Me.ToolStripForm1040D, Me.ToolStripForm1040SE, Me.ToolStripForm4952, Me.ToolStripForm4972, Me.ToolStripForm6251, Me.ToolStripForm8960, Me.ToolStripFormEIC, Me.ToolStripFormAll})
        Me.IRSFormsToolStripMenuItem.Name = "IRSFormsToolStripMenuItem"
        Me.IRSFormsToolStripMenuItem.Padding = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.IRSFormsToolStripMenuItem.Size = New System.Drawing.Size(71, 20)
        Me.IRSFormsToolStripMenuItem.Text = "IRS forms"
        '
        'ToolStripForm1040
        '
        Me.ToolStripForm1040.Name = "ToolStripForm1040"
        Me.ToolStripForm1040.Size = New System.Drawing.Size(240, 22)
        Me.ToolStripForm1040.Text = "Form 1040"
        '
        'ToolStripForm1040A
        '
        Me.ToolStripForm1040A.Name = "ToolStripForm1040A"
        Me.ToolStripForm1040A.Size = New System.Drawing.Size(240, 22)
        Me.ToolStripForm1040A.Text = "Form 1040A"
        '
        'ToolStripForm1040D
        '
        Me.ToolStripForm1040D.Name = "ToolStripForm1040D"
        Me.ToolStripForm1040D.Size = New System.Drawing.Size(240, 22)
        Me.ToolStripForm1040D.Text = "Form 1040 D"
        '
        'ToolStripForm1040SE
        '
        Me.ToolStripForm1040SE.Name = "ToolStripForm1040SE"
        Me.ToolStripForm1040SE.Size = New System.Drawing.Size(240, 22)
        Me.ToolStripForm1040SE.Text = "Form 1040 SE"
        '
        'ToolStripForm4952
        '
        Me.ToolStripForm4952.Name = "ToolStripForm4952"
        Me.ToolStripForm4952.Size = New System.Drawing.Size(240, 22)
        Me.ToolStripForm4952.Text = "Form 4952"
        '
        'ToolStripForm4972
        '
        Me.ToolStripForm4972.Name = "ToolStripForm4972"
        Me.ToolStripForm4972.Size = New System.Drawing.Size(240, 22)
        Me.ToolStripForm4972.Text = "Form 4972"
        '
        'ToolStripForm6251
        '
        Me.ToolStripForm6251.Name = "ToolStripForm6251"
        Me.ToolStripForm6251.Size = New System.Drawing.Size(240, 22)
        Me.ToolStripForm6251.Text = "Form 6251"
        '
        'ToolStripForm8960
        '
        Me.ToolStripForm8960.Name = "ToolStripForm8960"
        Me.ToolStripForm8960.Size = New System.Drawing.Size(240, 22)
        Me.ToolStripForm8960.Text = "Form 8960"
        '
        'ToolStripFormEIC
        '
        Me.ToolStripFormEIC.Name = "ToolStripFormEIC"
        Me.ToolStripFormEIC.Size = New System.Drawing.Size(240, 22)
        Me.ToolStripFormEIC.Text = "Form EIC"
        '
        'ToolStripFormAll
        '
        Me.ToolStripFormAll.Name = "ToolStripFormAll"
        Me.ToolStripFormAll.Size = New System.Drawing.Size(240, 22)
        Me.ToolStripFormAll.Text = "All of the above"
        '
        'AnalysisToolStripMenuItem
        '
        Me.AnalysisToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TurnStaticCompareOnToolStripMenuItem, Me.TurnDynamicCompareOnToolStripMenuItem, Me.SwitchTaxYearToolStripMenuItem})
        Me.AnalysisToolStripMenuItem.Name = "AnalysisToolStripMenuItem"
        Me.AnalysisToolStripMenuItem.Padding = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.AnalysisToolStripMenuItem.Size = New System.Drawing.Size(64, 20)
        Me.AnalysisToolStripMenuItem.Text = "Analysis"
        '
        'TurnStaticCompareOnToolStripMenuItem
        '
        Me.TurnStaticCompareOnToolStripMenuItem.Name = "TurnStaticCompareOnToolStripMenuItem"
        Me.TurnStaticCompareOnToolStripMenuItem.Size = New System.Drawing.Size(240, 22)
        Me.TurnStaticCompareOnToolStripMenuItem.Text = "Turn static compare on  (F4)"
        '
        'TurnDynamicCompareOnToolStripMenuItem
        '
        Me.TurnDynamicCompareOnToolStripMenuItem.Name = "TurnDynamicCompareOnToolStripMenuItem"
        Me.TurnDynamicCompareOnToolStripMenuItem.Size = New System.Drawing.Size(240, 22)
        Me.TurnDynamicCompareOnToolStripMenuItem.Text = "Turn dynamic compare on  (F5)"
        '
        'SwitchTaxYearToolStripMenuItem
        '
        Me.SwitchTaxYearToolStripMenuItem.Name = "SwitchTaxYearToolStripMenuItem"
        Me.SwitchTaxYearToolStripMenuItem.Size = New System.Drawing.Size(240, 22)
        Me.SwitchTaxYearToolStripMenuItem.Text = "Switch tax year to 2024  (F3)"
        '
        'HelpToolStripMenuItem
        '
        Me.HelpToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TaxModeOverview, Me.TaxModeUsingTaxModeToolStripMenuItem, Me.TaxModeFunctionkeys, Me.TaxComputationsToolStripMenuItem, Me.QuickDataEntryToolStripMenuItem, Me.DetailDataEntryToolStripMenuItem, Me.HowToToolStripMenuItem, Me.TaxModeContactUs, Me.TaxModeAbout, Me.CheckForUpdatesToolStripMenuItem, Me.AddPremiumFunctionsToolStripMenuItem})
        Me.HelpToolStripMenuItem.Name = "HelpToolStripMenuItem"
        Me.HelpToolStripMenuItem.Padding = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.HelpToolStripMenuItem.Size = New System.Drawing.Size(36, 20)
        Me.HelpToolStripMenuItem.Text = "Help"
        '
        'TaxModeOverview
        '
        Me.TaxModeOverview.Name = "TaxModeOverview"
        Me.TaxModeOverview.Size = New System.Drawing.Size(240, 22)
        Me.TaxModeOverview.Text = "TaxMode overview  (F1)"
        '
        'TaxModeUsingTaxModeToolStripMenuItem
        '
        Me.TaxModeUsingTaxModeToolStripMenuItem.Name = "TaxModeUsingTaxModeToolStripMenuItem"
        Me.TaxModeUsingTaxModeToolStripMenuItem.Size = New System.Drawing.Size(240, 22)
        Me.TaxModeUsingTaxModeToolStripMenuItem.Text = "Using TaxMode"
        '
        'TaxModeFunctionkeys
        '
        Me.TaxModeFunctionkeys.Name = "TaxModeFunctionkeys"
        Me.TaxModeFunctionkeys.Size = New System.Drawing.Size(240, 22)
        Me.TaxModeFunctionkeys.Text = "Function keys"
        '
        'TaxComputationsToolStripMenuItem
        '
        Me.TaxComputationsToolStripMenuItem.Name = "TaxComputationsToolStripMenuItem"
        Me.TaxComputationsToolStripMenuItem.Size = New System.Drawing.Size(240, 22)
        Me.TaxComputationsToolStripMenuItem.Text = "Tax computations"
        '
        'QuickDataEntryToolStripMenuItem
        '
        Me.QuickDataEntryToolStripMenuItem.Name = "QuickDataEntryToolStripMenuItem"
        Me.QuickDataEntryToolStripMenuItem.Size = New System.Drawing.Size(240, 22)
        Me.QuickDataEntryToolStripMenuItem.Text = "Quick data entry"
        '
        'DetailDataEntryToolStripMenuItem
        '
        Me.DetailDataEntryToolStripMenuItem.Name = "DetailDataEntryToolStripMenuItem"
        Me.DetailDataEntryToolStripMenuItem.Size = New System.Drawing.Size(240, 22)
        Me.DetailDataEntryToolStripMenuItem.Text = "Detail data entry"
        '
        'HowToToolStripMenuItem
        '
        Me.HowToToolStripMenuItem.Name = "HowToToolStripMenuItem"
        Me.HowToToolStripMenuItem.Size = New System.Drawing.Size(240, 22)
        Me.HowToToolStripMenuItem.Text = "How to"
        '
        'TaxModeContactUs
        '
        Me.TaxModeContactUs.Name = "TaxModeContactUs"
        Me.TaxModeContactUs.Size = New System.Drawing.Size(240, 22)
        Me.TaxModeContactUs.Text = "Contact us"
        '
        'TaxModeAbout
        '
        Me.TaxModeAbout.Name = "TaxModeAbout"
        Me.TaxModeAbout.Size = New System.Drawing.Size(240, 22)
        Me.TaxModeAbout.Text = "About TaxMode"
        '
        'CheckForUpdatesToolStripMenuItem
        '
        Me.CheckForUpdatesToolStripMenuItem.Name = "CheckForUpdatesToolStripMenuItem"
        Me.CheckForUpdatesToolStripMenuItem.Size = New System.Drawing.Size(240, 22)
        Me.CheckForUpdatesToolStripMenuItem.Text = "Check for updates"
        '
        'AddPremiumFunctionsToolStripMenuItem
        '
        Me.AddPremiumFunctionsToolStripMenuItem.Name = "AddPremiumFunctionsToolStripMenuItem"
        Me.AddPremiumFunctionsToolStripMenuItem.Size = New System.Drawing.Size(240, 22)
        Me.AddPremiumFunctionsToolStripMenuItem.Text = "Add premium functions"
        '
        'Button99
        '
        Me.Button99.Location = New System.Drawing.Point(0, 0)
        Me.Button99.Name = "Button99"
        Me.Button99.Size = New System.Drawing.Size(322, 550)
        Me.Button99.TabIndex = 72
        Me.Button99.TabStop = False
        Me.Button99.Text = ""
        '
        'Item
        '
        Me.Item.HeaderText = "Item"
        Me.Item.Name = "Item"
        Me.Item.ReadOnly = True
        '
        'Value
        '
        Me.Value.HeaderText = "Value"
        Me.Value.Name = "Value"
        '
        'TimerUpd
        '
        Me.TimerUpd.Enabled = True
        Me.TimerUpd.Interval = 10000
        '
        'bw
        '
        Me.bw.WorkerSupportsCancellation = True
        '
        'SaveFileDialog1
        '
        Me.SaveFileDialog1.Filter = "TaxMode case files (*.txm)|*.txm|All files (*.*)|*.*"
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.Filter = "TaxMode case files (*.txm)|*.txm|All files (*.*)|*.*"
        '
        'TaxMode
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.Gainsboro
        Me.ClientSize = New System.Drawing.Size(322, 549)
        Me.Controls.Add(Me.pnlAbout)
        Me.Controls.Add(Me.pnlBuyPremium)
        Me.Controls.Add(Me.pnlMsgBox)
        Me.Controls.Add(Me.pnlYesNo)
        Me.Controls.Add(Me.pnlMessage)
        Me.Controls.Add(Me.pnlActivationCode)
        Me.Controls.Add(Me.pnlInvalidCode)
        Me.Controls.Add(Me.pnlActivationCodeOK)
        Me.Controls.Add(Me.pnlButtonCaption)
        Me.Controls.Add(Me.pnlDefaultChangeMain)
        Me.Controls.Add(Me.pnlChangeInputItems)
        Me.Controls.Add(Me.pnlInputDefaults)
        Me.Controls.Add(Me.pnlSettings)
        Me.Controls.Add(Me.pnlFileOptions)
        Me.Controls.Add(Me.pnlReportOptions)
        Me.Controls.Add(Me.pnlTaxFormOptions)
        Me.Controls.Add(Me.pnlCompareOptions)
        Me.Controls.Add(Me.pnlHelpOptions)
        Me.Controls.Add(Me.pnlOptions)
        Me.Controls.Add(Me.pnlExemptions)
        Me.Controls.Add(Me.lstStatus)
        Me.Controls.Add(Me.lstOptions)
        Me.Controls.Add(Me.buttonOk)
        Me.Controls.Add(Me.buttonCancel)
        Me.Controls.Add(Me.DG)
        Me.Controls.Add(Me.ClickToContinue)
        Me.Controls.Add(Me.lblFilex)
        Me.Controls.Add(Me.lblInputMode)
        Me.Controls.Add(Me.lblContinuousComputations)
        Me.Controls.Add(Me.lblCompare)
        Me.Controls.Add(Me.lblPremiumVer)
        Me.Controls.Add(Me.Chart1)
        Me.Controls.Add(Me.TxtSupport)
        Me.Controls.Add(Me.lblX)
        Me.Controls.Add(Me.pnlResults)
        Me.Controls.Add(Me.txtValue1)
        Me.Controls.Add(Me.txtValue2)
        Me.Controls.Add(Me.txtValue4)
        Me.Controls.Add(Me.txtValue3)
        Me.Controls.Add(Me.txtValue5)
        Me.Controls.Add(Me.txtValue6)
        Me.Controls.Add(Me.txtValue7)
        Me.Controls.Add(Me.txtValue8)
        Me.Controls.Add(Me.txtValue9)
        Me.Controls.Add(Me.txtValue0)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Button4)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.Button5)
        Me.Controls.Add(Me.Button6)
        Me.Controls.Add(Me.Button7)
        Me.Controls.Add(Me.Button8)
        Me.Controls.Add(Me.Button9)
        Me.Controls.Add(Me.Button0)
        Me.Controls.Add(Me.btnSettings)
        Me.Controls.Add(Me.btnOptions)
        Me.Controls.Add(Me.CountryFlag)
        Me.Controls.Add(Me.lblPlanFile)
        Me.Controls.Add(Me.btnUpdates)
        Me.Controls.Add(Me.lblF10ToPrint)
        Me.Controls.Add(Me.ChartHeader)
        Me.Controls.Add(Me.lblTaxYearx)
        Me.Controls.Add(Me.btnOptionsx)
        Me.Controls.Add(Me.btnSettingsx)
        Me.Controls.Add(Me.Button1delet)
        Me.Controls.Add(Me.txtCredits)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.ListBox10)
        Me.Controls.Add(Me.ListBox11)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Controls.Add(Me.Button99)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.MainMenuStrip = Me.MenuStrip1
        Me.MaximizeBox = False
        Me.Name = "TaxMode"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "TaxMode"
        Me.ToolTip1.SetToolTip(Me.btnSettings, "Settings: tax year, input mode, size and other options")
        Me.ToolTip1.SetToolTip(Me.btnOptions, "Reports, charts, tax forms, compare, help and exit")
        Me.ToolTip1.SetToolTip(Me.lblTaxYear, "Click to change the tax year and other settings")
        Me.ToolTip1.SetToolTip(Me.CountryFlag, "Click to show or hide the window frame")
        Me.ToolTip1.SetToolTip(Me.lblX, "Exit")
        Me.ToolTip1.SetToolTip(Me.btnUpdates, "A newer version is available")
        CType(Me.DG, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CountryFlag, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.pnlAbout.ResumeLayout(False)
        Me.pnlAbout.PerformLayout()
        Me.pnlBuyPremium.ResumeLayout(False)
        Me.pnlBuyPremium.PerformLayout()
        Me.pnlMsgBox.ResumeLayout(False)
        Me.pnlMsgBox.PerformLayout()
        Me.pnlYesNo.ResumeLayout(False)
        Me.pnlYesNo.PerformLayout()
        Me.pnlMessage.ResumeLayout(False)
        Me.pnlMessage.PerformLayout()
        Me.pnlActivationCode.ResumeLayout(False)
        Me.pnlActivationCode.PerformLayout()
        Me.pnlInvalidCode.ResumeLayout(False)
        Me.pnlInvalidCode.PerformLayout()
        Me.pnlActivationCodeOK.ResumeLayout(False)
        Me.pnlActivationCodeOK.PerformLayout()
        Me.pnlButtonCaption.ResumeLayout(False)
        Me.pnlButtonCaption.PerformLayout()
        Me.pnlDefaultChangeMain.ResumeLayout(False)
        Me.pnlDefaultChangeMain.PerformLayout()
        Me.pnlChangeInputItems.ResumeLayout(False)
        Me.pnlChangeInputItems.PerformLayout()
        Me.pnlInputDefaults.ResumeLayout(False)
        Me.pnlInputDefaults.PerformLayout()
        Me.pnlSettings.ResumeLayout(False)
        Me.pnlSettings.PerformLayout()
        Me.boxCustomize.ResumeLayout(False)
        Me.boxCustomize.PerformLayout()
        Me.boxTaxYear.ResumeLayout(False)
        Me.boxTaxYear.PerformLayout()
        Me.boxStartupCase.ResumeLayout(False)
        Me.boxStartupCase.PerformLayout()
        Me.boxShowFrame.ResumeLayout(False)
        Me.boxShowFrame.PerformLayout()
        Me.boxDefaultDisplay.ResumeLayout(False)
        Me.boxDefaultDisplay.PerformLayout()
        Me.boxAppSize.ResumeLayout(False)
        Me.boxAppSize.PerformLayout()
        Me.boxInputMode.ResumeLayout(False)
        Me.boxInputMode.PerformLayout()
        Me.boxStartupLocation.ResumeLayout(False)
        Me.boxStartupLocation.PerformLayout()
        Me.boxTooltipsOption.ResumeLayout(False)
        Me.boxTooltipsOption.PerformLayout()
        Me.boxStayOnTopOption.ResumeLayout(False)
        Me.boxStayOnTopOption.PerformLayout()
        Me.boxAutoUpdateOption.ResumeLayout(False)
        Me.boxAutoUpdateOption.PerformLayout()
        Me.pnlFileOptions.ResumeLayout(False)
        Me.pnlFileOptions.PerformLayout()
        Me.pnlReportOptions.ResumeLayout(False)
        Me.pnlReportOptions.PerformLayout()
        Me.pnlTaxFormOptions.ResumeLayout(False)
        Me.pnlTaxFormOptions.PerformLayout()
        Me.pnlCompareOptions.ResumeLayout(False)
        Me.pnlCompareOptions.PerformLayout()
        Me.pnlHelpOptions.ResumeLayout(False)
        Me.pnlHelpOptions.PerformLayout()
        Me.pnlOptions.ResumeLayout(False)
        Me.pnlOptions.PerformLayout()
        Me.pnlExemptions.ResumeLayout(False)
        Me.pnlExemptions.PerformLayout()
        Me.pnlResults.ResumeLayout(False)
        Me.pnlResults.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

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
