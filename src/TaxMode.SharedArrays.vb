' Keeps tax data in Shared arrays, so every part of the program that uses TaxMode reads and writes
' one copy, whichever form instance is open. Most arrays come in pairs: a String array of item
' labels and a Double array of amounts, one pair per form or worksheet, with matching bounds so
' one index names both a label and its amount. Further groups of equal-length Double arrays hold
' rate tables, where index i across the group forms one row. A few per-instance properties hold
' window and printing settings.
Partial Public Class TaxMode
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Visual Basic sizes arrays by upper bound, so New String(20) gives 21 slots indexed 0 to 20.
    ''' Item8995 and Line8995 share that range.
    ''' </summary>
    Public Shared Item8995 As String() = New String(20) {} 'Дефиниране на променливи-масиви
    Public Shared Item8995A As String() = New String(45) {}
    Public Shared Line8995 As Double() = New Double(20) {}
    ''' <summary>
    ''' Two-dimensional: 46 rows by 7 columns, indexed (0..45, 0..6). The row range matches
    ''' Item8995A.
    ''' </summary>
    Public Shared Line8995A As Double(,) = New Double(45, 6) {}
    ''' <summary>
    ''' Seven Integer slots, indexed 0 to 6.
    ''' </summary>
    Public Shared Entities As Integer() = New Integer(6) {}

    ''' <summary>
    ''' InputItem, InputValue, InputType and InputItemToolTip all run 0 to 200, so one index
    ''' describes one input across the four arrays.
    ''' </summary>
    Public Shared InputItem As String() = New String(200) {} 'Name
    Public Shared InputValue As Double() = New Double(200) {} 'Value
    Public Shared InputType As Short() = New Short(200) {} '0-nop; 1-Amount; 2-Integer; 3-Combobox; 4-Checkbox; 5-Radiobox
    ''' <summary>
    ''' Holds only 21 values, indexed 0 to 20, unlike the 201-slot input arrays.
    ''' </summary>
    Public Shared undoValue As Double() = New Double(20) {} 'Value
    Public Shared InputItemToolTip As String() = New String(200) {}
    ''' <summary>
    ''' 101 Short slots, indexed 0 to 100.
    ''' </summary>
    Public Shared Attrib1 As Short() = New Short(100) {}
    ''' <summary>
    ''' OrigGroup and UserGroup have the same 10-by-2 shape, indexed (0..9, 0..1).
    ''' </summary>
    Public Shared OrigGroup As Short(,) = New Short(9, 1) {}
    Public Shared UserGroup As Short(,) = New Short(9, 1) {}
    ''' <summary>
    ''' FromAmount, ToAmount and TaxRate are parallel, each with 9 slots (0 to 8). Index i in all
    ''' three makes one table row.
    ''' </summary>
    Public Shared FromAmount As Double() = New Double(8) {} 'Дефиниране на променливи-масиви 
    Public Shared ToAmount As Double() = New Double(8) {}
    Public Shared TaxRate As Double() = New Double(8) {}
    ''' <summary>
    ''' Same layout as the table above, with 17 rows (0 to 16).
    ''' </summary>
    Public Shared LumpsumFromAmount As Double() = New Double(16) {} 'Дефиниране на променливи-масиви
    Public Shared LumpsumToAmount As Double() = New Double(16) {}
    Public Shared LumpsumTaxRate As Double() = New Double(16) {}
    ''' <summary>
    ''' Four parallel arrays of 6 slots (0 to 5). Each index gives a From, To, Subtract and Rate
    ''' value.
    ''' </summary>
    Public Shared TCWFrom As Double() = New Double(5) {} 'Дефиниране на променливи-масиви
    Public Shared TCWTo As Double() = New Double(5) {}
    Public Shared TCWSubtract As Double() = New Double(5) {}
    Public Shared TCWRate As Double() = New Double(5) {}
    Public Shared Item1040 As String() = New String(99) {} 'За Форма 1040
    Public Shared Line1040 As Double() = New Double(99) {}
    Public Shared Item1040D As String() = New String(30) {} 'За Форма 1040 - Дясна част
    Public Shared Line1040D As Double() = New Double(30) {}
    Public Shared Item4972 As String() = New String(30) {} 'За Форма 4972
    Public Shared Line4972 As Double() = New Double(30) {}
    Public Shared Line1040A As Double() = New Double(51) {} 'За Форма 1040A
    Public Shared Item1040A As String() = New String(51) {}
    Public Shared Line4952 As Double() = New Double(18) {} 'За Форма 4952
    Public Shared Line4952S As Double() = New Double(18) {}
    Public Shared Item4952 As String() = New String(18) {}
    Public Shared Line6251 As Double() = New Double(80) {} 'За Форма 6251
    Public Shared Item6251 As String() = New String(80) {}
    Public Shared Line1040Dworksheet As Double() = New Double(50) {} 'За Сheduke D worksheet
    Public Shared Item1040Dworksheet As String() = New String(50) {}
    Public Shared LineQDCGTWorksheet As Double() = New Double(41) {} 'За  QDCGT worksheet
    Public Shared ItemQDCGTWorksheet As String() = New String(41) {}
    Public Shared Item1040SET As String() = New String(16) {}
    Public Shared Line1040SET As Double() = New Double(16) {}
    Public Shared Item1040SES As String() = New String(22) {}
    Public Shared Line1040SES As Double() = New Double(22) {}
    Public Shared Line6251Exemption As Double() = New Double(10) {}
    Public Shared Item6251Exemption As String() = New String(10) {}
    ''' <summary>
    ''' EIC has its own range, 0 to 30. ItemEIC and LineEIC below share the wider range 0 to 40.
    ''' </summary>
    Public Shared EIC As Double() = New Double(30) {}
    Public Shared ItemEIC As String() = New String(40) {}
    Public Shared LineEIC As Double() = New Double(40) {}
    Public Shared ItemCTC As String() = New String(14) {}
    Public Shared LineCTC As Double() = New Double(14) {}
    Public Shared Item8812 As String() = New String(61) {}
    Public Shared Line8812 As Double() = New Double(61) {}
    Public Shared Item8812Line5Worksheet As String() = New String(15) {}
    Public Shared Line8812Line5Worksheet As Double() = New Double(15) {}
    Public Shared Item8812CreditLimitWorksheet As String() = New String(10) {}
    Public Shared Line8812CreditLimitWorksheet As Double() = New Double(10) {}
    ''' <summary>
    ''' Five parallel arrays of 7 slots (0 to 6). One index reads a From, To, PhaseIn, Plateau and
    ''' PhaseOut value together.
    ''' </summary>
    Public Shared FromEIC As Double() = New Double(6) {}
    Public Shared ToEIC As Double() = New Double(6) {}
    Public Shared EICPhaseIn As Double() = New Double(6) {}
    Public Shared EICPlateau As Double() = New Double(6) {}
    Public Shared EICPhaseOut As Double() = New Double(6) {}
    ''' <summary>
    ''' CharityItem and CharityValue pair labels with amounts over indices 0 to 21.
    ''' </summary>
    Public Shared CharityItem As String() = New String(21) {}
    Public Shared CharityValue As Double() = New Double(21) {}
    Public Shared MaxEICallowed As Double() = New Double(5) {}
    Public Shared LIne1040ES As Double() = New Double(61) {}
    Public Shared Item1040ES As String() = New String(61) {}
    Public Shared ItemQBIT As String() = New String(20) {}
    Public Shared ItemQBIS As String() = New String(20) {}
    Public Shared ItemQSBIT As String() = New String(20) {}
    Public Shared ItemQSBIS As String() = New String(20) {}
    Public Shared LineQBIT As Double() = New Double(20) {}
    Public Shared IItemQBIS As String() = New String(20) {}
    Public Shared LineQBIS As Double() = New Double(20) {}
    Public Shared LineQSBIT As Double() = New Double(20) {}
    Public Shared LineQSBIS As Double() = New Double(20) {}
    Public Shared Line1040S1 As Double() = New Double(40) {}
    Public Shared Item1040S1 As String() = New String(40) {}
    Public Shared Line1040S2 As Double() = New Double(50) {}
    Public Shared Line1040S3 As Double() = New Double(40) {}
    Public Shared Item1040S2 As String() = New String(50) {}
    Public Shared Item1040S3 As String() = New String(40) {}
    Public Shared LineQBID As Double() = New Double(30) {}
    Public Shared ItemQBID As String() = New String(30) {}
    ''' <summary>
    ''' A single Shared flag that starts as False and is seen by all users of the class.
    ''' </summary>
    Public Shared CommercialChecked As Boolean = False

    ''' <summary>
    ''' Unlike the Shared fields above, these properties belong to each form instance. The Boolean
    ''' ones start as False.
    ''' </summary>
    Public Property PrinterName As String
    Public Property IsFree As Boolean
    Public Property InSettings As Boolean
    Public Property IsInitialized As Boolean
    Public Property SizeChange As Boolean
End Class
