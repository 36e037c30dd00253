' Handles the form's case lifecycle, its charts and its menus: it starts a blank case, loads and
' saves case files, prints text pages, draws the tax breakdown chart and routes menu clicks to the
' form's other routines. StartNewPlan zeroes every calculation array and hides the result
' controls. ReadFile calls StartNewPlan before it reads, so a loaded case starts from zero, and
' then it recomputes and redisplays the tax. SaveFile writes the sparse text format that ReadFile
' reads back: a marker line, the version, the indexes of groups in full mode, index/value pairs
' for nonzero inputs and an end marker. ChartDisplay turns the computed taxes into percentage
' slices and can save or print-preview the chart, driven by the shared ChartToSave and
' ChartToPrint flags.
Option Explicit On
Imports system.Management
Imports System.IO
Imports System.Drawing.Printing
Imports System.Windows.Forms.DataVisualization.Charting
Partial Public Class TaxMode
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Resets the form to an empty case. ReDim without Preserve allocates fresh arrays, so every
    ''' element starts at zero and nothing from the earlier case is kept. InputValue gets indexes 0
    ''' to 200, which matches the 201 values that ReadFile reads from old-format files.
    ''' </summary>
    Sub StartNewPlan()
        ReDim InputValue(200)
        ReDim Line1040(99)
        ReDim Line4972(30)
        ReDim Line1040A(61)
        ReDim Line4952(18)
        ReDim Line1040D(30)
        ReDim Line6251(80)
        ReDim Line1040Dworksheet(50)
        ReDim LineQDCGTWorksheet(41)
        ReDim Line1040SET(16)
        ReDim Line1040SES(33)
        ReDim undoValue(20)
        ReDim Line1040Dworksheet(40)
        ReDim Line6251Exemption(10)
        ReDim EIC(30)
        ReDim LineEIC(40)
        ReDim ItemCTC(14)
        ReDim LineCTC(14)
        ReDim Line8960(20)
        ReDim Line8959(20)
        ReDim Line8917(10)
        ReDim FICA(26)
        ReDim LineStudentLoan(10)
        ReDim Line8995A(45, 6)
        ReDim Line8812(61)
        ReDim Line8812Line5Worksheet(15)
        ReDim Line8812CreditLimitWorksheet(10)
        ReDim Entities(6)
        SwitchOffCharts()
        DefaultValues()
        DynamicCompare = False
        ' GroupMode is cleared for indexes 0 to 10. A blank entry means a group is not in full
        ' mode, and ReadFile sets "Full" only for the group indexes named in the file.
        For i1 As Integer = 0 To 10 : GroupMode(i1) = "" : Next
        FullModeAdjustments()
        TextAGI.Text = ""
        ExtraTab = 0
        pnlExemptions.Visible = False
        pnlSettings.Visible = False

        buttonOk.Visible = False
        buttonCancel.Visible = False
        TxtSupport.Visible = False
        ClickToContinue.Visible = False
        lblAGI.Visible = False
        TextAGI.Visible = False
        lblDeds.Visible = False
        TextDeds.Visible = False
        lblQBID.Visible = False
        TextQBID.Visible = False
        lblExemps.Visible = False
        TextExemps.Visible = False
        TextExemps0.Visible = False
        lblTI.Visible = False
        TextTI.Visible = False
        textFICA.Visible = False
        textFICA0.Visible = False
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
        lblRefundOverpaid.Visible = False
        textRefundOverpaid.Visible = False
        LblEIC.Visible = False
        lblCTC.Visible = False
        TextBracket.Visible = False
        TaxBracketText.Visible = False
        lstOptions.Visible = False
        lblDifference.Visible = False
        TextDifference.Visible = False
        lblFICA.Visible = False

        ' The compare point labels are hidden only when compare is off. With compare on they stay
        ' visible across a new case.
        If CompareOn = False Then
            lblCurrentPoint.Visible = False
            lblComparePoint.Visible = False
            lblCompare.ForeColor = System.Drawing.Color.DarkKhaki
        End If
        NewCaseInvoked = True
        DefaultDisplay = "data"
        lstOptions.Visible = False
        pnlMsgBox.Visible = False
        DynamicCompare = False
        ClearExemptions()
        ChartOn = 0
        ' The summary totals are zeroed here. TaxTables then loads the current TaxYear's tables
        ' before ResultWindow and ShowTaxYear redraw the empty case.
        Income = Line1040(22) + SumInput(123, 130) + EICredit
        AGI = 0
        Deds = 0
        Exempts = 0
        Income = 0
        TextExemps0.Text = ""
        TaxTables(TaxYear)
        ResultWindow()
        ShowTaxYear()
    End Sub

    ''' <summary>
    ''' Prints StringToPrint one page per event. MeasureString reports how many characters fit
    ''' inside the margins, and those are drawn. The rest is kept in StringToPrint and HasMorePages
    ''' is set, so the event fires again. For example, if 3000 characters remain and 2200 fit, this
    ''' page draws 2200, StringToPrint keeps the last 800 and a second page follows.
    ''' </summary>
    Private Sub PrintDocument1_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage
        Dim charFont As Font
        Dim rectMargin As RectangleF
        Dim sizeMeasure As SizeF
        Dim strFormat As New StringFormat()
        Dim intChars As Integer
        Dim intLines As Integer
        Dim strPrint As String
        ' The page is set in a monospaced font scaled by SizeFactor, borrowed through TextBox1.
        ' That font is replaced again at the end of the handler.
        TextBox1.Font = New Font("courier New", CInt(12 * SizeFactor))
        charFont = TextBox1.Font
        rectMargin = New RectangleF(e.MarginBounds.Left, e.MarginBounds.Top, e.MarginBounds.Width, e.MarginBounds.Height)
        ' The measuring area is one line height shorter than the margin box, which reserves a
        ' line's worth of space at the bottom of each page.
        sizeMeasure = New SizeF(e.MarginBounds.Width, e.MarginBounds.Height - charFont.GetHeight(e.Graphics))
        ' Word trimming makes the characters that fit end on a word boundary, so the next page
        ' starts on a whole word.
        strFormat.Trimming = StringTrimming.Word
        e.Graphics.MeasureString(StringToPrint, charFont, sizeMeasure, strFormat, intChars, intLines)
        strPrint = StringToPrint.Substring(0, intChars)
        e.Graphics.DrawString(strPrint, charFont, System.Drawing.Brushes.Black, rectMargin, strFormat)
        If (intChars < StringToPrint.Length) Then
            StringToPrint = StringToPrint.Substring(intChars)
            e.HasMorePages = True
        Else
            e.HasMorePages = False
        End If
        TextBox1.Font = New Font("Microsoft Sans Serif", 12, FontStyle.Bold)

    End Sub
    ''' <summary>
    ''' Draws the tax breakdown in Chart1: 0 gives a pie, 1 a doughnut and any other value a
    ''' pyramid. When the ChartToSave or ChartToPrint flag is set, it also saves the chart or
    ''' print-previews it once and then clears that flag. Nothing is drawn when AGI is zero or
    ''' negative.
    ''' </summary>
    Private Sub ChartDisplay(ByVal chartType As Int16)
        Dim Chart_Net_Income_Percent As Double
        Dim Chart_Net_Income_Label As String
        Dim Chart_AMT_Percent As Double
        Dim Chart_Lumpsum_Percent As Double
        Dim Chart_Social_Security_Percent As Double
        Dim Chart_Medicare_Tax_Percent As Double
        Dim Chart_NII_Tax_Percent As Double
        Dim Chart_Other_Tax_Percent As Double
        Dim Chart_Array() As Double
        Dim Chart_Other_Tax_Label As String
        Dim Chart_Social_Security_Label As String
        Dim Chart_Lumpsum_Label As String
        Dim Chart_AMT_Label As String
        Dim Chart_SE_Tax_Label As String
        Dim Chart_Reg_Tax_Label As String
        Dim Chart_Medicare_Tax_Label As String
        Dim Chart_NII_Tax_Label As String
        Dim Credits As Double

        If AGI <= 0 Then Exit Sub

        Chart1.Refresh()

        Credits = SumInput(101, 108)
        ' Income is taken from Line1040(7) for tax year 2019 and from Line1040(9) for other years,
        ' plus EICredit. It is the base that every percentage below divides by.
        If TaxYear = 2019 Then
            Income = Line1040(7) + EICredit
        Else
            Income = Line1040(9) + EICredit
        End If

        ' These lines replace the shared AGI, Deds and Exempts values with their text box amounts
        ' taken as fractions of Income.
        AGI = Val(TextAGI.Text) / Income
        Deds = Val(TextDeds.Text) / Income
        Exempts = Val(TextExemps.Text) / Income
        ' Each tax slice is rounded up to a whole percent, and the credits reduce only the regular
        ' tax slice. For example, a regular tax after credits of 10,050 on an income of 100,000 is
        ' 10.05 percent and shows as 11.
        Dim Chart_Reg_Tax_Percent = Math.Ceiling(100 * PositiveOnly(RegTax - Credits) / Income)
        Dim Chart_SE_Tax_Percent = Math.Ceiling(100 * SETax / Income)
        Chart_Lumpsum_Percent = Math.Ceiling(100 * Lumpsum / Income)
        Chart_Social_Security_Percent = Math.Ceiling(100 * FICAtax / Income)
        Chart_AMT_Percent = Math.Ceiling(100 * AMT / Income)
        Chart_NII_Tax_Percent = Math.Ceiling(100 * Line8960(17) / Income)
        Chart_Medicare_Tax_Percent = Math.Ceiling(100 * Line8959(18) / Income)
        Chart_Other_Tax_Percent = Math.Ceiling(100 * SumInput(110, 116) / Income)
        ' Net income takes whatever percentage the rounded-up tax slices leave, so all rounding
        ' lands on the net slice and the slices add up to 100. With only an 11 percent regular
        ' tax, net is 89.
        Chart_Net_Income_Percent = 100 - Chart_Reg_Tax_Percent - Chart_SE_Tax_Percent - Chart_AMT_Percent - Chart_Lumpsum_Percent - Chart_Other_Tax_Percent - Chart_Social_Security_Percent - Chart_NII_Tax_Percent - Chart_Medicare_Tax_Percent
        ' Str puts a leading space before a non-negative number, so "Net Inc" & Str(89) gives "Net
        ' Inc 89%". Plain concatenation adds no space, so "Other " & 3 gives "Other 3%".
        Chart_Net_Income_Label = "Net Inc" & Str(Chart_Net_Income_Percent) & "%"
        Chart_Reg_Tax_Label = "RegTax" & Str(Chart_Reg_Tax_Percent) & "%"
        Chart_SE_Tax_Label = "SETax " & Str(Chart_SE_Tax_Percent) & "%"
        Chart_AMT_Label = "AMT " & Str(Chart_AMT_Percent) & "%"
        Chart_Lumpsum_Label = "Lumpsum " & Str(Chart_Lumpsum_Percent) & "%"
        Chart_Social_Security_Label = "Soc Sec" & Str(Chart_Social_Security_Percent) & "%"
        Chart_Other_Tax_Label = "Other " & Chart_Other_Tax_Percent & "%"
        Chart_NII_Tax_Label = "NIITax " & Chart_NII_Tax_Percent & "%"
        Chart_Medicare_Tax_Label = "Medicare " & Chart_Medicare_Tax_Percent & "%"

        ' A slice of zero percent gets a blank label, so empty categories show no text on the
        ' chart.
        If Chart_Reg_Tax_Percent = 0 Then Chart_Reg_Tax_Label = " "
        If Chart_SE_Tax_Percent = 0 Then Chart_SE_Tax_Label = " "
        If Chart_AMT_Percent = 0 Then Chart_AMT_Label = " "
        If Chart_Social_Security_Percent = 0 Then Chart_Social_Security_Label = " "
        If Chart_Other_Tax_Percent = 0 Then Chart_Other_Tax_Label = " "
        If Chart_Lumpsum_Percent = 0 Then Chart_Lumpsum_Label = " "
        If Chart_NII_Tax_Percent = 0 Then Chart_NII_Tax_Label = " "
        If Chart_Medicare_Tax_Percent = 0 Then Chart_Medicare_Tax_Label = " "
        If chartType = 0 Then
            Chart1.Series(0).ChartType = DataVisualization.Charting.SeriesChartType.Pie
            Chart1.Titles(0).Text = "Net Income After Taxes"
        ElseIf chartType = 1 Then
            Chart1.Series(0).ChartType = DataVisualization.Charting.SeriesChartType.Doughnut
            Chart1.Titles(0).Text = "Net Income and Taxes"
        Else
            Chart1.Series(0).ChartType = DataVisualization.Charting.SeriesChartType.Pyramid
            Chart1.Titles(0).Text = "Net Income and Taxes"
        End If
        ' This title uses unrounded dollar amounts, so the net figure can differ slightly from the
        ' rounded net slice. As in the slices, the credits (inputs 101 to 108) come off the regular
        ' tax and the other taxes (inputs 110 to 116) are subtracted.
        Chart1.Titles(2).Text = "AGI = " & Formatted(Income) & vbCrLf & "Net inc " & Formatted(Income - PositiveOnly(RegTax - Credits) - SETax - Lumpsum - AMT - SumInput(110, 116) - FICAtax - Line8960(17) - Line8959(18))

        Chart1.BackColor = Color.Black
        Chart1.ChartAreas(0).BackColor = Color.Black
        Chart1.ForeColor = Color.White
        Chart1.ForeColor = Color.Black
        Chart1.Titles(0).ForeColor = Color.White
        Chart1.Titles(0).BackColor = Color.Black
        Chart1.Titles(2).ForeColor = Color.White
        Chart1.Titles(2).BackColor = Color.Black
        Chart1.Titles(0).Visible = True
        Chart1.Titles(1).Visible = True
        Chart1.Titles(2).Visible = True

        ' The values array and the labels array must stay in the same order. DataBindXY pairs them
        ' by position, and each label becomes that point's X value.
        Chart_Array = {Chart_Reg_Tax_Percent, Chart_Social_Security_Percent, Chart_SE_Tax_Percent, Chart_AMT_Percent, Chart_NII_Tax_Percent, Chart_Medicare_Tax_Percent, Chart_Other_Tax_Percent, Chart_Lumpsum_Percent, Chart_Net_Income_Percent}
        Dim Chart_Label_Array = {Chart_Reg_Tax_Label, Chart_Social_Security_Label, Chart_SE_Tax_Label, Chart_AMT_Label, Chart_NII_Tax_Label, Chart_Medicare_Tax_Label, Chart_Other_Tax_Label, Chart_Lumpsum_Label, Chart_Net_Income_Label}
        Chart1.Series(0).Points.DataBindXY(Chart_Label_Array, Chart_Array)

        Chart1.ChartAreas(0).Area3DStyle.Enable3D = True

        ' ChartOn records what is on screen: 1 for the pie, 2 for the doughnut or pyramid.
        ' SwitchOffCharts sets it back to 0.
        If chartType = 0 Then
            ChartOn = 1
        Else
            ChartOn = 2
        End If
        Chart1.Text = "Chart Title"

        Chart1.Font = New Font("Arial", CInt(25 * SizeFactor))
        Chart1.Size = New Size(295 * SizeFactor, 296 * SizeFactor)
        Chart1.Location = New Point(11 * SizeFactor, 33 * SizeFactor)
        Chart1.Visible = True
        ' Titles(1) is hidden while the image is saved and shown again afterwards, so it does not
        ' appear in the saved JPEG. The dialog opens in the TaxMode folder under My Documents.
        If ChartToSave Then

            Chart1.Titles(1).Visible = False
            Dim dlg As New SaveFileDialog
            Try
                FilePath = My.Computer.FileSystem.SpecialDirectories.MyDocuments & "\TaxMode\"
            Catch ex As Exception
                Throw ex
            End Try
            dlg.InitialDirectory = FilePath
            dlg.Filter = "Taxmode chart files (*.jpg)|*.jpg|All files (*.*)|*.*"
            dlg.FilterIndex = 1

            If dlg.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                With Chart1
                    .SaveImage(dlg.FileName, DataVisualization.Charting.ChartImageFormat.Jpeg)
                End With
            End If
            ' The save flag is cleared whether the user saved or cancelled, so the next redraw
            ' does not open the dialog again.
            ChartToSave = False
            Chart1.Titles(1).Visible = True
            Chart1.Refresh()
        End If

        ' For print preview the chart switches to a white background with navy text and hides
        ' Titles(1). After PrintPreview returns, the black screen colours are restored.
        If ChartToPrint Then
            Chart1.BackColor = Color.White
            Chart1.ChartAreas(0).BackColor = Color.White
            Chart1.ForeColor = Color.Navy
            Chart1.Titles(0).ForeColor = Color.Navy
            Chart1.Titles(0).BackColor = Color.White
            Chart1.Titles(1).Visible = False
            Chart1.Titles(2).ForeColor = Color.Navy
            Chart1.Titles(2).BackColor = Color.White
            Chart1.Titles(3).ForeColor = Color.Navy
            Chart1.Titles(3).BackColor = Color.White

            Chart1.Text = "Chart Title"
            Chart1.Printing.PrintPreview()
            ChartToPrint = False

            Chart1.BackColor = Color.Black
            Chart1.ChartAreas(0).BackColor = Color.Black
            Chart1.ForeColor = Color.White
            Chart1.ForeColor = Color.Black
            Chart1.Titles(0).ForeColor = Color.White
            Chart1.Titles(0).BackColor = Color.Black
            Chart1.Titles(1).Visible = True
            Chart1.Titles(2).ForeColor = Color.White
            Chart1.Titles(2).BackColor = Color.Black
            Chart1.Titles(3).ForeColor = Color.White
            Chart1.Titles(3).BackColor = Color.Black
            Chart1.Refresh()

        End If
    End Sub
    ''' <summary>
    ''' The options list closes as soon as it loses focus.
    ''' </summary>
    Private Sub lstOptions_lostfocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstOptions.LostFocus
        lstOptions.Visible = False
    End Sub
    ''' <summary>
    ''' DefaultDisplay holds "chart" or "data" and tells the rest of the form which view is current.
    ''' </summary>
    Sub SwitchOnCharts()
        DefaultDisplay = "chart"
        Chart1.Visible = True
        ClickToContinue.Visible = False
    End Sub
    Sub SwitchOffCharts()
        DefaultDisplay = "data"
        ' Switching charts off also sets ChartOn back to 0, so no chart type is recorded as
        ' showing.
        ChartOn = 0
        Chart1.Visible = False
        ClickToContinue.Visible = False
    End Sub
    ''' <summary>
    ''' Loads a .txm case chosen by the user. A version number above 13101701 means the sparse
    ''' format that SaveFile writes. Older files hold a fixed list of 201 values and go through
    ''' ModeEntryForOldFiles. After either branch, the case is recomputed and redisplayed.
    ''' </summary>
    Private Sub ReadFile()
        Dim OpenFileDialog1 As New OpenFileDialog
        Try
            FilePath = My.Computer.FileSystem.SpecialDirectories.MyDocuments & "\TaxMode"
        Catch ex As Exception
            Throw ex
        End Try
        OpenFileDialog1.InitialDirectory = FilePath
        OpenFileDialog1.Filter = "TaxMode Files (*.txm)|*.txm|All Files (*.*)|*.*"
        OpenFileDialog1.FilterIndex = 1
        OpenFileDialog1.Multiselect = False
        If OpenFileDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            ' Once a file is chosen, StartNewPlan runs before it is read. This zeroes every array, so values that the
            ' sparse format leaves out load as zero and nothing from the previous case survives.
            StartNewPlan()
            Dim FileStream As System.IO.Stream = OpenFileDialog1.OpenFile
            Dim groupLine As String
            Using reader As StreamReader = New StreamReader(FileStream)
                Dim Last As Int32, j2 As Int32, indexLine As String
                ' The loop walks back from the second-to-last character to the last backslash and
                ' takes the file name without its four-character extension. For "C:\x\case.txm",
                ' Last is 12, the backslash is at 5, and Mid(A, 6, 4) gives "case". Setting j2 to
                ' 1 ends the loop.
                A = OpenFileDialog1.FileName
                Last = Len(A) - 1
                For j2 = Last To 1 Step -1
                    If Mid(A, j2, 1) = "\" Then
                        CaseFile = Mid(A, j2 + 1, Last - j2 - 3)
                        j2 = 1
                    End If
                Next
                lblPlanFile.Text = CaseFile
                ' The first line is the marker word that SaveFile writes; only the version line
                ' after it is used.
                A = reader.ReadLine()
                ver = reader.ReadLine
                ' The version text is read as fixed character positions 1-2, 4-5 and 7-10, which
                ' are scaled and added. For example, "14.02.0005" becomes 14*1000000 + 2*10000 + 5
                ' = 14020005.
                VersionNumber = Val(Mid(ver, 1, 2)) * 1000000 + Val(Mid(ver, 4, 2)) * 10000 + Val(Mid(ver, 7, 4))
                If VersionNumber > 13101701 Then
                    ' Every line before "InputValues" is a group index, and each index read marks
                    ' that group as "Full". The loop also stops if the file ends early.
                    Do Until groupLine = "InputValues"
                        groupLine = reader.ReadLine()
                        If groupLine = "InputValues" Or groupLine Is Nothing Then Exit Do
                        i1 = Val(groupLine)
                        GroupMode(i1) = "Full"
                    Loop
                    ' The rest of the file is pairs of lines, an input index and then its value,
                    ' up to "End". Inputs that are not listed stay at the zero set by
                    ' StartNewPlan.
                    Do Until indexLine = "End"
                        indexLine = reader.ReadLine
                        If indexLine Is Nothing Then Exit Do
                        If indexLine <> "End" Then
                            i1 = Val(indexLine)
                            InputValue(i1) = Val(reader.ReadLine)
                        End If

                    Loop
                    ' The jump skips the old-format reader and ModeEntryForOldFiles. Leaving the
                    ' Using block this way still disposes the reader.
                    GoTo 1
                End If
                ' In the old format one line is skipped, then exactly 201 values fill
                ' InputValue(0) to InputValue(200) in order.
                A = reader.ReadLine()
                For i2 As Integer = 0 To 200
                    InputValue(i2) = Val(reader.ReadLine())
                Next
                ModeEntryForOldFiles()
            End Using

1:          QuickModeAdjustments()
            lblFilex.ForeColor = Color.Green

            GetFilingStatus()
            LoadExemptions()
            TaxTables(TaxYear)
            TCWTaxTable(TaxYear)
            LumpsumTaxRates(TaxYear)
            ComputeTax()
            ResultWindow()
        End If
    End Sub
    ''' <summary>
    ''' Decides whether an input group needs full entry mode by counting the nonzero inputs from
    ''' GroupStart to GroupEnd. Two or more nonzero inputs mean full mode, and none means not. A
    ''' single nonzero input also means full mode when the group's representative input,
    ''' UserGroupRep(groupIndex), is zero. For example, in a group 10 to 15 with representative 10,
    ''' a value only in item 12 returns True, and a value only in item 10 returns False.
    ''' </summary>
    Function IsFullMode(ByVal GroupStart As Integer, ByVal GroupEnd As Integer, ByVal groupIndex As Integer) As Boolean
        Dim itemIndex As Integer, NonZeroCount As Integer = 0
        For itemIndex = GroupStart To GroupEnd
            If InputValue(itemIndex) <> 0 Then NonZeroCount = NonZeroCount + 1
        Next
        If NonZeroCount = 1 And InputValue(UserGroupRep(groupIndex)) = 0 Then NonZeroCount = 2
        If NonZeroCount >= 2 Then IsFullMode = True Else IsFullMode = False
    End Function
    ''' <summary>
    ''' Returns the text after the first "." with a space in front. "12. Wages" becomes "  Wages",
    ''' and text with no "." comes back whole after the added space.
    ''' </summary>
    Function LineNumberStripped(ByVal s1 As String) As String
        LineNumberStripped = " " & Strings.Right(s1, s1.Length - s1.IndexOf(".") - 1)
    End Function

    ''' <summary>
    ''' Writes the current case in the sparse format that ReadFile reads: "ver", CurrentVersion, one
    ''' line per full-mode group, "InputValues", index/value line pairs for nonzero inputs, then
    ''' "End". The file name without its extension becomes CaseFile, the same way ReadFile derives
    ''' it.
    ''' </summary>
    Private Sub SaveFile()
        Dim SaveFileDialog1 As New SaveFileDialog
        Try
            FilePath = My.Computer.FileSystem.SpecialDirectories.MyDocuments & "\TaxMode\"
        Catch ex As Exception
            Throw ex
        End Try
        SaveFileDialog1.InitialDirectory = FilePath
        SaveFileDialog1.Filter = "Taxmode files (*.txm)|*.txm|All files (*.*)|*.*"

        If SaveFileDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            Dim FileStream As System.IO.FileStream
            FileStream = SaveFileDialog1.OpenFile
            Dim streamwriter As New IO.StreamWriter(FileStream)
            Dim Last As Int32, j2 As Int32
            A = SaveFileDialog1.FileName
            Last = Len(A) - 1
            For j2 = Last To 1 Step -1
                If Mid(A, j2, 1) = "\" Then
                    CaseFile = Mid(A, j2 + 1, Last - j2 - 3)
                    j2 = 1
                End If
            Next
            lblPlanFile.Text = CaseFile
            streamwriter.WriteLine("ver")
            streamwriter.WriteLine(CurrentVersion)
            GetFormLocation()
            ' Only groups 0 to 9 are written. Str adds a leading space to each index, and Val
            ' ignores it when the file is read back.
            For i1 As Integer = 0 To 9
                If GroupMode(i1) = "Full" Then
                    streamwriter.WriteLine(Str(i1))
                End If
            Next

            streamwriter.WriteLine("InputValues")
            ' Only inputs 0 to 149 that are nonzero are written. Each one takes two lines, its
            ' index and then its value.
            For i2 As Integer = 0 To 149
                If InputValue(i2) <> 0 Then
                    streamwriter.WriteLine(i2)
                    streamwriter.WriteLine(InputValue(i2))
                End If
            Next
            streamwriter.WriteLine("End")
            streamwriter.Close()
        End If
    End Sub

    Private Sub OpenFileDialog1_FileOk(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles OpenFileDialog1.FileOk

    End Sub

    Private Sub Button99_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' The New, Load, Save and Exit menu items each pass straight to the form routine of the same
    ''' purpose.
    ''' </summary>
    Private Sub NewCaseToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NewPlanToolStripMenuItem.Click
        NewPlan()
    End Sub

    Private Sub LoadCaseToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LoadPlanToolStripMenuItem.Click
        LoadPlan()
    End Sub

    Private Sub SaveCaseToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SavePlanToolStripMenuItem.Click
        SavePlan()
    End Sub

    Private Sub ExitToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem.Click
        NormalExit()
    End Sub
    ''' <summary>
    ''' Runs as the Analysis menu opens, setting the item captions to match the current state before
    ''' they are shown.
    ''' </summary>
    Private Sub AnalysisToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AnalysisToolStripMenuItem.Click
        ' The year offered in the menu caption follows SwitchYear: Year3 to Year1 to Year2 and back
        ' to Year3. For any other TaxYear, i1 keeps its earlier value.
        If TaxYear = Year3 Then i1 = Year1
        If TaxYear = Year1 Then i1 = Year2
        If TaxYear = Year2 Then i1 = Year3
        With SwitchTaxYearToolStripMenuItem
            ' The Mid statement overwrites the four characters starting at position 20 of the
            ' caption with the target year, so the caption must be at least 23 characters long.
            Mid(.Text, 20, 4) = Trim(Str(i1))
        End With
        ' The static item offers "off" only when compare is on in static mode. The dynamic item
        ' offers "off" only when compare is on in dynamic mode.
        If DynamicCompare = False Then
            If CompareOn Then
                TurnStaticCompareOnToolStripMenuItem.Text = "Turn static comapare off  (F4)"
                TurnDynamicCompareOnToolStripMenuItem.Text = "Turn dynamic comapare on  (F5)"
            Else
                TurnStaticCompareOnToolStripMenuItem.Text = "Turn static comapare on  (F4)"
                TurnDynamicCompareOnToolStripMenuItem.Text = "Turn dynamic comapare on  (F5)"
            End If
        Else
            If CompareOn Then
                TurnDynamicCompareOnToolStripMenuItem.Text = "Turn dynamic comapare off  (F5)"
                TurnStaticCompareOnToolStripMenuItem.Text = "Turn static comapare on  (F4)"
            Else
                TurnDynamicCompareOnToolStripMenuItem.Text = "Turn dynamic comapare on  (F5)"
                TurnStaticCompareOnToolStripMenuItem.Text = "Turn static comapare on  (F4)"
            End If
        End If
    End Sub

    Private Sub SwitchTaxYearToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SwitchTaxYearToolStripMenuItem.Click
        SwitchYear()
    End Sub

    ''' <summary>
    ''' DynamicCompare is set before CompareSwitch runs, so the switch acts on the mode chosen from
    ''' the menu.
    ''' </summary>
    Private Sub TurnStaticCompareOnToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TurnStaticCompareOnToolStripMenuItem.Click
        DynamicCompare = False
        CompareSwitch()
    End Sub

    Private Sub TurnDynamicCompareOnToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TurnDynamicCompareOnToolStripMenuItem.Click
        DynamicCompare = True
        CompareSwitch()
    End Sub

    Private Sub DisplayToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DisplayToolStripMenuItem.Click
        SwitchOffCharts()
        ReportDisplay()
    End Sub

    Private Sub PrintToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintToolStripMenuItem1.Click
        ' In the free edition this menu shows the upgrade offer and stops before any display
        ' change.
        If IsFree Then
            showUpgrade()
            Exit Sub
        End If
        ' Charts are switched off before the report is shown, so DefaultDisplay returns to "data"
        ' and Chart1 is hidden.
        SwitchOffCharts()
        SupportDisplay()
    End Sub

    Private Sub MainReportToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ReportPrint()
    End Sub

    Private Sub FullReportToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        SupportPrint()
    End Sub

    Private Sub TaxModeOverview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TaxModeOverview.Click
        ' Each help item clears the form's TopMost state before opening its page; 0 converts to
        ' False. The page path is ProgDir joined directly to the file name, so ProgDir must end
        ' with a path separator.
        TopMost = 0
        System.Windows.Forms.Help.ShowHelp(Me.Label1, ProgDir + "TaxModeHelp.htm")
        If Settings(9) = 0 Then
        End If
    End Sub
    Private Sub TaxModeFunctionKeys_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TaxModeFunctionkeys.Click
        TopMost = 0
        System.Windows.Forms.Help.ShowHelp(Me.Label1, ProgDir + "TaxModeFunctionKeys.htm")
        If Settings(9) = 0 Then
        End If
    End Sub
    Private Sub TaxModeUsingTaxModeToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TaxModeUsingTaxModeToolStripMenuItem.Click
        TopMost = 0
        System.Windows.Forms.Help.ShowHelp(Me.Label1, ProgDir + "TaxModeUsingProgram.htm")
        If Settings(9) = 0 Then
        End If
    End Sub
    Private Sub TaxModeContactUs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TaxModeContactUs.Click
        TopMost = 0
        System.Windows.Forms.Help.ShowHelp(Me.Label1, ProgDir + "TaxModeContactUs.htm")
        If Settings(9) = 0 Then
        End If
    End Sub
    Private Sub TaxModeAbout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TaxModeAbout.Click
        TopMost = False
        AboutHelp()
        If Settings(9) = 0 Then
        End If
    End Sub
    ''' <summary>
    ''' TopMost is cleared before the purchase routine runs, as it is for the help items.
    ''' </summary>
    Private Sub AddPremiumFunctionsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AddPremiumFunctionsToolStripMenuItem.Click
        TopMost = False
        BuyPremium()
    End Sub


    Private Shared Sub ShowHelpIndex(ByVal parent As Control, ByVal url As String)
    End Sub
    Private Sub TextEIC0_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextEIC0.TextChanged

    End Sub

    Private Sub TextCTC0_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextCTC0.TextChanged

    End Sub

    Private Sub TaxComputationsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TaxComputationsToolStripMenuItem.Click
        TopMost = 0
        System.Windows.Forms.Help.ShowHelp(Me.Label1, ProgDir + "TaxModeTaxComps.htm")
        If Settings(9) = 0 Then
        End If
    End Sub
    Private Sub HowToToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HowToToolStripMenuItem.Click
        TopMost = 0
        System.Windows.Forms.Help.ShowHelp(Me.Label1, ProgDir + "TaxModeFAQs.htm")
        If Settings(9) = 0 Then
        End If
    End Sub

    Private Sub QuickDataEntryToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles QuickDataEntryToolStripMenuItem.Click
        TopMost = 0
        System.Windows.Forms.Help.ShowHelp(Me.Label1, ProgDir + "TaxModeQuickInput.htm")
        If Settings(9) = 0 Then
        End If

    End Sub

    Private Sub DetailDataEntryToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DetailDataEntryToolStripMenuItem.Click
        TopMost = 0
        System.Windows.Forms.Help.ShowHelp(Me.Label1, ProgDir + "TaxModeDetailInput.htm")
        If Settings(9) = 0 Then
        End If

    End Sub

End Class
