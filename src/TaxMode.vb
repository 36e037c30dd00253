' Declares the form's controls and the fields its code keeps between events: text boxes and labels
' for Medicare tax, CTC and QBID figures, a dropdown for children under six, and many numeric,
' text and flag values. Fields declared with Dim are private to each form instance. The Public
' Shared ones hold a single copy that any code can reach through the class name. Numeric fields
' start at zero, Booleans at False, and strings and arrays at Nothing, so anything read before it
' is assigned sees those defaults.
Imports System.Windows

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class TaxMode
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets methods with Handles clauses receive these controls' events. Assigning a
    ''' different control to one of these fields moves those handlers from the old control to the
    ''' new one.
    ''' </summary>
    Friend WithEvents lblAsterisk As System.Windows.Forms.Label
    Friend WithEvents TextMedicareTax0 As System.Windows.Forms.TextBox
    Friend WithEvents TextMedicareTax As System.Windows.Forms.TextBox
    Friend WithEvents lblMedicareTax As System.Windows.Forms.Label
    Friend WithEvents TextCTC0 As System.Windows.Forms.TextBox
    Friend WithEvents TextCTC As System.Windows.Forms.TextBox
    Friend WithEvents lblCTC As System.Windows.Forms.Label
    Friend WithEvents lblQBID As System.Windows.Forms.Label
    Friend WithEvents TextQBID0 As System.Windows.Forms.TextBox
    Friend WithEvents TextQBID As System.Windows.Forms.TextBox
    Friend WithEvents lblChildrenUnder6 As System.Windows.Forms.Label
    Friend WithEvents dropdownChildrenUnder6 As System.Windows.Forms.ComboBox

    Dim prevRow As Integer
    Dim j As Double
    Dim k As Double
    Dim i2 As Integer
    Dim i3 As Integer
    Dim i4 As Integer
    Dim i5 As Integer
    Dim i6 As Integer
    ''' <summary>
    ''' One As clause types all four names as String, and each starts as Nothing.
    ''' </summary>
    Dim t, s, ThisCopy, CurrentCopy As String
    Dim ReverseA As String
    Dim PremiumCode As Integer
    Dim DefaultYear As Integer
    Dim CurrentVersion As String
    Dim PersExemptions As Double
    Dim PerExemption As Double
    Dim LumpsumTax As Double
    Dim LumpsumDistTax As Double
    Dim TotFedTax As Double
    Dim TotFedTax0 As Double
    Dim RefundOverpaid As Double
    Dim RefundOverpaid0 As Double
    Dim TaxCredits As Double
    Dim TaxCredits0 As Double
    ''' <summary>
    ''' These widths are shared, so one set serves every TaxMode instance, and outside code can read
    ''' or change them through the class name.
    ''' </summary>
    Public Shared lblQBIDWidth As Integer
    Public Shared textQBIDWidth As Integer
    Public Shared textQBID0Width As Integer
    Dim Line61Comp As Double
    Dim Line61Comp0 As Double
    Dim Line73Comp As Double
    Dim Line73Comp0 As Double
    Dim LIne76Comp As Double
    Dim LIne76Comp0 As Double
    Dim AddToReportOnly As Boolean
    Dim btnActionMode As Short
    Dim NoData As Boolean
    Dim DefaultDisplay As String
    Dim ChartToPrint As Boolean
    Dim ChartToSave As Boolean
    Dim CurrentChartType As Integer
    Dim DataChanged As Integer
    Dim Confirmed As Integer
    Dim ResultWindowPrepared As Boolean
    Dim ResultLinesShown As Integer
    Dim TCWBracket As Integer
    ''' <summary>
    ''' One As clause types all six names as Double, and each starts at 0.
    ''' </summary>
    Dim ComparedTax, ComparedTax0, ComparedTaxRefund, ComparedTaxRefund0, ComparedTaxDue, ComparedTaxDue0 As Double
    Dim FilingStatus As String
    ''' <summary>
    ''' Typed as Object, this field accepts any value, but member calls on it bind only at run time
    ''' and compile only with Option Strict Off. A misspelled member therefore fails when the call
    ''' runs, not when the code is built.
    ''' </summary>
    Dim _cmbDependents As Object
    Dim Divider As String
    Dim CurrentGroup As Integer
    Dim Mode As String
    Dim Quick As Boolean
    Dim CaseFile As String
    ''' <summary>
    ''' Declared without bounds, these arrays are Nothing until a ReDim or an assignment gives them
    ''' storage. Indexing any of them before that throws a NullReferenceException.
    ''' </summary>
    Dim GroupMode() As String
    Dim OrigGroupRep() As Integer
    Dim UserGroupRep() As Integer
    Dim OrigButtonCaption() As String
    Dim UserButtonCaption() As String
    Dim Settings() As Integer
    Dim SettingsChanged As Boolean
    Dim Temp() As Double
    Dim ProgDir As String
    Dim NewCaseInvoked As Boolean
    Dim ver As String
    Dim CompareOn As Boolean
    Dim CompareOffTab As Integer
    Dim ExtraTab As Integer
    Dim ExtraTItab As Integer
    Dim DynamicCompare As Boolean
    Dim ChartOn As Integer
    Dim StringToPrint As String
    Dim ButtonGroup As Integer
    Public Shared CurrentItem As Integer
    Public Shared FirstItemInGroup As Integer
    Public Shared ItemsInGroup As Integer
    Dim FilePath As String
    Dim AddOnDeduction As Double
    Dim ExpirationDate As String
    Dim updatesAvailability As Boolean
    Dim automaticUpdates As Boolean
    Dim ActivationCode As String
    Dim blnDownloadCompleted As Boolean
    Dim UndoTemp() As Integer
    Dim SizeFactor As Single
    Dim Year1Name As String
    Dim Year2Name As String
    Dim Year3Name As String
    Dim Year1 As Integer
    Dim Year2 As Integer
    Dim Year3 As Integer
    Dim SEIncomeFactor As Double
    Dim FICAlimit As Integer
    Dim SocSecTaxRate As Double
    Dim MedicareTaxRate As Double
    Dim MedicareThreshold As Integer
    Dim MedicareSurchargeRate As Double
    Dim NIITaxRate As Double
    Dim AMTlowerTaxThreshold As Integer
    Dim AMTExemptionAmount As Integer
    Dim AMTItDedOverallLimit As Integer
    Dim AMTSeparateLowerThreshold As Integer
    Dim AMTSeparateHigherThreshold As Integer
    Dim AMTSeparateAdditionalAmountFactor As Integer
    Dim AMTHighendTaxAdjustingAmount As Integer
    Dim AMTExemptionThreshold As Integer
    Dim AMTphaseoutIncomeLevel As Integer
    Dim StdDedOfDependantEarnedIncomeCeiling As Integer
    Dim StdDedOfDependantBelowCeiling As Integer
    Dim StdDedOfDependantAboveCeiling As Integer
    Dim ExemptionCeiling As Integer
    Dim ExemptionDivisionFactor As Double
    Dim ExemptionMultiplyFactor As Double
    Dim ControlPass As Long
    Dim AMTKickInThreshold As Integer
    ''' <summary>
    ''' Each of these limits has one shared copy. A value set while one form instance is open is
    ''' seen by all instances and stays until it is reassigned.
    ''' </summary>
    Public Shared CTCThreshold As Double
    Public Shared CTCPhaseout As Double
    Public Shared QBIthresholdStart As Double
    Public Shared QBIthresholdEnd As Double
    Public Shared Deductionthreshold As Double
    Public Shared Exemptionthreshold As Double
    Public Shared CapGainthreshold As Double
    Public Shared NIITthreshold As Double
    Public Shared ExemptionPhaseoutStart As Double
    Public Shared ExemptionPhaseoutEnd As Double
    Public Shared DeductionsPhaseoutStart As Double
    Public Shared DeductionsPhaseoutEnd As Double
    Public Shared WithholdingAllowance As Double
    Public Shared NoWithholdingUpto As Double
    Public Shared WithholdingExemptions As Double
    ''' <summary>
    ''' The computed totals are shared too. If two TaxMode forms are open, a calculation in one
    ''' overwrites the figures the other reads.
    ''' </summary>
    Public Shared AGI As Double
    Public Shared Deds As Double
    Public Shared Exempts As Double
    Public Shared RegTax As Double
    Public Shared SETax As Double
    Public Shared AMT As Double
    Public Shared EICredit As Double
    Public Shared OtherTax As Double
    Public Shared Lumpsum As Double
    Public Shared FICAtax As Double
    Public Shared CTCredit As Double
    Public Shared VersionNumber As Double
    Public LogPath As String
    ''' <summary>
    ''' A StreamWriter buffers its text, so written lines reach the file only when the writer is
    ''' flushed or closed. Because the field is public, the code that opens the writer must also
    ''' close it, or the last lines are lost.
    ''' </summary>
    Public objtmpWriter As System.IO.StreamWriter
    Dim RefundableCTC As Double
    Dim STudentLoanPhaseoutBegin As Integer
    Dim STudentLoanPhaseoutEnds As Integer
    Dim ValueSent As Double
    Dim PrevValue2 As Double
    Dim ValueReturned As Double
    Dim MAGI As Double
    Dim SeniorsDeductionThreshold As Double
    Dim SeniorsDeduction As Double

    ''' <summary>
    ''' Like the arrays above, these four are Nothing until they are sized or assigned.
    ''' </summary>
    Dim ItemOvertimeDed() As String
    Dim ItemTipDed() As String
    Dim LineOvertimeDed() As Double
    Dim LineTipDed() As Double
    Dim Internal As Boolean
    ''' <summary>
    ''' These thresholds are instance fields, unlike the shared CapGainthreshold, so each form keeps
    ''' its own copy, starting at zero.
    ''' </summary>
    Dim CapGain0threshold As Double
    Dim CapGain15threshold As Double
    Dim SALTlimit As Integer
End Class
