' Holds the tax bracket tables and the calculations that read them. TCWTaxTable and
' LumpsumTaxRates fill shared arrays that TCWtax and ComputeLumpsumTax then walk, and FedTax walks
' bracket arrays that are loaded elsewhere. Many results come back through shared fields (Tax,
' Bracket, TCWBracket, LumpsumTax, j, i1) as well as return values, so callers read those fields
' after the call. EICcomp, AMTExemption and LumpsumDist build worksheet lines step by step. Text
' helpers lay amounts out as 35-column report lines, and the settings OK handler reruns the tax
' computation when settings change.
Option Explicit On

Partial Public Class TaxMode
    Inherits Form

    ' Input Tables for regular (income) tax

    ' Input Tables for lump-sum distribution tax

    ' Input Tables for the tax computation worksheet

    Public Sub TCWTaxTable(ByVal TaxYear As Integer)
       ' Tables are written only for 2020 and later; for an earlier TaxYear the TCW arrays keep
       ' whatever they already held. The branch is chosen by the FilingStatus field, so it must be
       ' set before this call. Each row holds a lower bound, an upper bound, a rate in percent and
       ' an amount to subtract, and TCWtax applies TI * rate / 100 - subtract within the row.
       If TaxYear >= 2020 Then
            If FilingStatus = "Single" Then
                ' Rows meet without a jump. For Single at 163300, row 1 gives 39192 - 5920 = 33272
                ' and row 2 gives 52256 - 18984 = 33272.
                TCWFrom(1) = 100000
                TCWTo(1) = 163300
                TCWSubtract(1) = 5920
                TCWRate(1) = 24

                TCWFrom(2) = 163300
                TCWTo(2) = 207500
                TCWSubtract(2) = 18984
                TCWRate(2) = 32

                TCWFrom(3) = 207500
                TCWTo(3) = 518400
                TCWSubtract(3) = 25209
                TCWRate(3) = 35

                TCWFrom(4) = 518400
                TCWTo(4) = 999999999999999999.0
                TCWSubtract(4) = 35577
                TCWRate(4) = 37
            ElseIf FilingStatus = "HeadOfHous" Then
                TCWFrom(1) = 100000
                TCWTo(1) = 163300
                TCWSubtract(1) = 7362
                TCWRate(1) = 24

                TCWFrom(2) = 163300
                TCWTo(2) = 207350
                TCWSubtract(2) = 20426
                TCWRate(2) = 32

                TCWFrom(3) = 207350
                TCWTo(3) = 518400
                TCWSubtract(3) = 26646.5
                TCWRate(3) = 35

                TCWFrom(4) = 518400
                TCWTo(4) = 999999999999999999.0
                TCWSubtract(4) = 37014
                TCWRate(4) = 37

                TCWFrom(5) = 518400
                TCWTo(5) = 999999999999999999.0
                TCWSubtract(5) = 37014
                TCWRate(5) = 37
            ElseIf FilingStatus = "Joint" Or FilingStatus = "QualWidow" Then
                ' The Joint and QualWidow table starts at 22 percent and uses five rows. For
                ' example, TI = 200000 falls in row 2, giving 48000 - 11841 = 36159.
                TCWFrom(1) = 100000
                TCWTo(1) = 171050
                TCWSubtract(1) = 8420
                TCWRate(1) = 22

                TCWFrom(2) = 171050
                TCWTo(2) = 326600
                TCWSubtract(2) = 11841
                TCWRate(2) = 24

                TCWFrom(3) = 326600
                TCWTo(3) = 414700
                TCWSubtract(3) = 37969
                TCWRate(3) = 32

                TCWFrom(4) = 414700
                TCWTo(4) = 622050
                TCWSubtract(4) = 50410
                TCWRate(4) = 35

                ' Qualifying widow has the Joint table
                TCWFrom(5) = 622050
                TCWTo(5) = 999999999999999999.0
                TCWSubtract(5) = 62850.5
                TCWRate(5) = 37
            Else  'Separate
                ' This branch also takes any FilingStatus text that is not matched above, and it
                ' fills only four rows.
                TCWFrom(1) = 100000
                TCWTo(1) = 163300
                TCWSubtract(1) = 5920
                TCWRate(1) = 24

                TCWFrom(2) = 163300
                TCWTo(2) = 207350
                TCWSubtract(2) = 18984
                TCWRate(2) = 32

                TCWFrom(3) = 207350
                TCWTo(3) = 311025
                TCWSubtract(3) = 25204.5
                TCWRate(3) = 35

                TCWFrom(4) = 311025
                TCWTo(4) = 999999999999999999.0
                TCWSubtract(4) = 31425
                TCWRate(4) = 37
            End If
        End If
    End Sub
    ''' <summary>
    ''' TaxYear is not read, so every call writes the same 15 rows. Each row starts where the
    ''' previous one ends. ComputeLumpsumTax reads these arrays, so this must run before it.
    ''' </summary>
    Public Sub LumpsumTaxRates(ByVal TaxYear As Integer)
        LumpsumFromAmount(1) = 0
        LumpsumToAmount(1) = 1190
        LumpsumTaxRate(1) = 11

        LumpsumFromAmount(2) = 1190
        LumpsumToAmount(2) = 2270
        LumpsumTaxRate(2) = 12

        LumpsumFromAmount(3) = 2270
        LumpsumToAmount(3) = 4530
        LumpsumTaxRate(3) = 14

        LumpsumFromAmount(4) = 4530
        LumpsumToAmount(4) = 6890
        LumpsumTaxRate(4) = 15

        LumpsumFromAmount(5) = 6890
        LumpsumToAmount(5) = 9170
        LumpsumTaxRate(5) = 16

        LumpsumFromAmount(6) = 9170
        LumpsumToAmount(6) = 11400
        LumpsumTaxRate(6) = 18

        LumpsumFromAmount(7) = 11400
        LumpsumToAmount(7) = 13710
        LumpsumTaxRate(7) = 20

        LumpsumFromAmount(8) = 13710
        LumpsumToAmount(8) = 17160
        LumpsumTaxRate(8) = 23

        LumpsumFromAmount(9) = 17160
        LumpsumToAmount(9) = 22880
        LumpsumTaxRate(9) = 26

        LumpsumFromAmount(10) = 22880
        LumpsumToAmount(10) = 26600
        LumpsumTaxRate(10) = 30

        LumpsumFromAmount(11) = 26600
        LumpsumToAmount(11) = 34320
        LumpsumTaxRate(11) = 34

        LumpsumFromAmount(12) = 34320
        LumpsumToAmount(12) = 42300
        LumpsumTaxRate(12) = 38

        LumpsumFromAmount(13) = 42300
        LumpsumToAmount(13) = 57190
        LumpsumTaxRate(13) = 42

        LumpsumFromAmount(14) = 57190
        LumpsumToAmount(14) = 85790
        LumpsumTaxRate(14) = 46

        LumpsumFromAmount(15) = 85790
        LumpsumToAmount(15) = 999999999999999999.0
        LumpsumTaxRate(15) = 50

    End Sub
    ''' <summary>
    ''' Computes progressive tax over seven brackets, adding the slice of TI that lies in each
    ''' bracket. Bracket is left at the index of the highest bracket reached, or 0 when TI is zero
    ''' or negative. The shared Tax field holds the same value as the result.
    ''' </summary>
    Public Function FedTax(ByVal TI As Double) As Double
        Bracket = 0
        If TI <= 0 Then
            FedTax = 0
            Exit Function
        End If

        ' The first bracket is taxed from zero, so FromAmount(1) is never read.
        Tax = SmallerOf(TI, ToAmount(1)) * TaxRate(1) / 100
        Bracket = 1
        If TI <= ToAmount(1) Then
            FedTax = Tax
            Exit Function
        End If

        Tax = Tax + (SmallerOf(TI, ToAmount(2)) - FromAmount(2)) * TaxRate(2) / 100
        Bracket = 2
        If TI <= ToAmount(2) Then
            FedTax = Tax
            Exit Function
        End If

        Tax = Tax + (SmallerOf(TI, ToAmount(3)) - FromAmount(3)) * TaxRate(3) / 100
        Bracket = 3
        If TI <= ToAmount(3) Then
            FedTax = Tax
            Exit Function
        End If

        Tax = Tax + (SmallerOf(TI, ToAmount(4)) - FromAmount(4)) * TaxRate(4) / 100
        Bracket = 4
        If TI <= ToAmount(4) Then
            FedTax = Tax
            Exit Function
        End If

        Tax = Tax + (SmallerOf(TI, ToAmount(5)) - FromAmount(5)) * TaxRate(5) / 100
        Bracket = 5
        If TI <= ToAmount(5) Then
            FedTax = Tax
            Exit Function
        End If

        Tax = Tax + (SmallerOf(TI, ToAmount(6)) - FromAmount(6)) * TaxRate(6) / 100
        Bracket = 6
        If TI <= ToAmount(6) Then
            FedTax = Tax
            Exit Function
        End If

        ' There is no upper check here. Any TI above ToAmount(6) has the whole remainder taxed at
        ' TaxRate(7).
        Tax = Tax + (SmallerOf(TI, ToAmount(7)) - FromAmount(7)) * TaxRate(7) / 100

        Bracket = 7
        FedTax = Tax
    End Function
    ''' <summary>
    ''' TI below TCWFrom(1) returns 0 and leaves TCWBracket at 0. Otherwise the first row whose
    ''' range contains TI is used. Because rows share end points, a boundary value takes the lower
    ''' row, which gives the same tax. TCWBracket holds the rate in percent, not a row index.
    ''' Example: Single, TI = 150000 is in row 1, giving 36000 - 5920 = 30080 with TCWBracket = 24.
    ''' </summary>
    Public Function TCWtax(ByVal TI As Double) As Double
        TCWBracket = 0
        If TI < TCWFrom(1) Then
            TCWtax = 0
            Exit Function
        ElseIf TI >= TCWFrom(1) And TI <= TCWTo(1) Then
            TCWBracket = TCWRate(1)
            TCWtax = TI * TCWRate(1) / 100 - TCWSubtract(1)
        ElseIf TI >= TCWFrom(2) And TI <= TCWTo(2) Then
            TCWBracket = TCWRate(2)
            TCWtax = TI * TCWRate(2) / 100 - TCWSubtract(2)
        ElseIf TI >= TCWFrom(3) And TI <= TCWTo(3) Then
            TCWBracket = TCWRate(3)
            TCWtax = TI * TCWRate(3) / 100 - TCWSubtract(3)
        ElseIf TI >= TCWFrom(4) And TI <= TCWTo(4) Then
            TCWBracket = TCWRate(4)
            TCWtax = TI * TCWRate(4) / 100 - TCWSubtract(4)
        ElseIf TI >= TCWFrom(5) And TI <= TCWTo(5) Then
            TCWBracket = TCWRate(5)
            TCWtax = TI * TCWRate(5) / 100 - TCWSubtract(5)
        Else
            TCWBracket = TCWRate(5)
            TCWtax = TI * TCWRate(5) / 100 - TCWSubtract(5)
        End If
    End Function
    ''' <summary>
    ''' Years before 2014 fall through and return the Double default of 0.
    ''' </summary>
    Public Function SETaxRate(ByVal TaxYear As Double) As Double

        If TaxYear >= 2014 Then
            SETaxRate = 0.124
        End If
    End Function
    ''' <summary>
    ''' Years before 2023 match no branch and return 0.
    ''' </summary>
    Public Function SEMaxIncome(ByVal TaxYear As Double) As Double
        ' This is for SS + HI portion of SE tax 
        If TaxYear >= 2025 Then
            SEMaxIncome = 174900
        ElseIf TaxYear = 2024 Then
            SEMaxIncome = 168600
        ElseIf TaxYear = 2023 Then
            SEMaxIncome = 160200
        End If
    End Function

    ''' <summary>
    ''' Reads the TaxYear field, not a parameter, and returns 0 before 2017. The arguments are given
    ''' in the order BaseOnFilingStatus expects: Single, Joint, Separate, HeadOfHous, QualWidow.
    ''' </summary>
    Public Function SSIThreshold() As Double
        If TaxYear >= 2017 Then
            SSIThreshold = BaseOnFilingStatus(25000, 32000, 25000, 25000, 32000)
        End If
    End Function
    Public Function SSIexclusion() As Double
        If TaxYear >= 2017 Then
            SSIexclusion = BaseOnFilingStatus(9000, 12000, 9000, 9000, 12000)
        End If
    End Function
    ''' <summary>
    ''' The result is left in LumpsumTax, not returned. Each step adds the slice of TI inside one
    ''' row of the table built by LumpsumTaxRates. Example: TI = 2000 gives 1190 * 11% = 130.9 plus
    ''' 810 * 12% = 97.2, for 228.1. On zero or negative TI this also resets the shared Tax field.
    ''' </summary>
    Public Sub ComputeLumpsumTax(ByVal TI As Double)
        If TI <= 0 Then
            Tax = 0
            LumpsumTax = 0
            Exit Sub
        End If

        LumpsumTax = SmallerOf(TI, LumpsumToAmount(1)) * LumpsumTaxRate(1) / 100
        ' Each early exit stops once TI lies inside the current row, so higher rows add nothing.
        If TI <= LumpsumToAmount(1) Then Exit Sub

        LumpsumTax = LumpsumTax + (SmallerOf(TI, LumpsumToAmount(2)) - LumpsumFromAmount(2)) * LumpsumTaxRate(2) / 100
        If TI <= LumpsumToAmount(2) Then Exit Sub

        LumpsumTax = LumpsumTax + (SmallerOf(TI, LumpsumToAmount(3)) - LumpsumFromAmount(3)) * LumpsumTaxRate(3) / 100
        If TI <= LumpsumToAmount(3) Then Exit Sub

        LumpsumTax = LumpsumTax + (SmallerOf(TI, LumpsumToAmount(4)) - LumpsumFromAmount(4)) * LumpsumTaxRate(4) / 100
        If TI <= LumpsumToAmount(4) Then Exit Sub

        LumpsumTax = LumpsumTax + (SmallerOf(TI, LumpsumToAmount(5)) - LumpsumFromAmount(5)) * LumpsumTaxRate(5) / 100
        If TI <= LumpsumToAmount(5) Then Exit Sub

        LumpsumTax = LumpsumTax + (SmallerOf(TI, LumpsumToAmount(6)) - LumpsumFromAmount(6)) * LumpsumTaxRate(6) / 100
        If TI <= LumpsumToAmount(6) Then Exit Sub

        LumpsumTax = LumpsumTax + (SmallerOf(TI, LumpsumToAmount(7)) - LumpsumFromAmount(7)) * LumpsumTaxRate(7) / 100
        If TI <= LumpsumToAmount(7) Then Exit Sub

        LumpsumTax = LumpsumTax + (SmallerOf(TI, LumpsumToAmount(8)) - LumpsumFromAmount(8)) * LumpsumTaxRate(8) / 100
        If TI <= LumpsumToAmount(8) Then Exit Sub

        LumpsumTax = LumpsumTax + (SmallerOf(TI, LumpsumToAmount(9)) - LumpsumFromAmount(9)) * LumpsumTaxRate(9) / 100
        If TI <= LumpsumToAmount(9) Then Exit Sub

        LumpsumTax = LumpsumTax + (SmallerOf(TI, LumpsumToAmount(10)) - LumpsumFromAmount(10)) * LumpsumTaxRate(10) / 100
        If TI <= LumpsumToAmount(10) Then Exit Sub

        LumpsumTax = LumpsumTax + (SmallerOf(TI, LumpsumToAmount(11)) - LumpsumFromAmount(11)) * LumpsumTaxRate(11) / 100
        If TI <= LumpsumToAmount(11) Then Exit Sub

        LumpsumTax = LumpsumTax + (SmallerOf(TI, LumpsumToAmount(12)) - LumpsumFromAmount(12)) * LumpsumTaxRate(12) / 100
        If TI <= LumpsumToAmount(12) Then Exit Sub

        LumpsumTax = LumpsumTax + (SmallerOf(TI, LumpsumToAmount(13)) - LumpsumFromAmount(13)) * LumpsumTaxRate(13) / 100
        If TI <= LumpsumToAmount(13) Then Exit Sub

        LumpsumTax = LumpsumTax + (SmallerOf(TI, LumpsumToAmount(14)) - LumpsumFromAmount(14)) * LumpsumTaxRate(14) / 100
        If TI <= LumpsumToAmount(14) Then Exit Sub

        ' Row 15 has no exit check, so everything above 85790 is taxed at 50 percent.
        LumpsumTax = LumpsumTax + (SmallerOf(TI, LumpsumToAmount(15)) - LumpsumFromAmount(15)) * LumpsumTaxRate(15) / 100

    End Sub
    ''' <summary>
    ''' Returns a whole-dollar credit for earned income EI, using four rows of phase-in rate,
    ''' plateau amount and phase-out rate. It writes the shared fields i1 and j.
    ''' </summary>
    Public Function EICcomp(ByVal EI As Double) As Double
        ' The index i1 is the bracket designation 1, 2, 3 or 4.
        If TaxYear < 2021 Then
            ' The rows are rebuilt only for years before 2021 and for these four statuses. For
            ' later years, or for Separate, the arrays keep whatever they held before.
            If FilingStatus = "Single" Or FilingStatus = "HeadOfHous" Or FilingStatus = "Joint" Or FilingStatus = "QualWidow" Then
                ' InputValue(131) selects one of four tables: 3 or more, exactly 2, exactly 1, or
                ' any other value.
                If InputValue(131) >= 3 Then

                    FromEIC(1) = 1
                    ToEIC(1) = 13870
                    EICPhaseIn(1) = 0.45
                    EICPlateau(1) = 0
                    EICPhaseOut(1) = 0

                    FromEIC(2) = 13871
                    ToEIC(2) = 18110
                    EICPhaseIn(2) = 0
                    EICPlateau(2) = 6242
                    EICPhaseOut(2) = 0

                    FromEIC(3) = 18111
                    ToEIC(3) = 47747
                    EICPhaseIn(3) = 0
                    EICPlateau(3) = 6242
                    EICPhaseOut(3) = 0.21

                    FromEIC(4) = 47748
                    ToEIC(4) = 999999999999999999.0
                    EICPhaseIn(4) = 0
                    EICPlateau(4) = 0
                    EICPhaseOut(4) = 0

                ElseIf InputValue(131) = 2 Then  'Two kids

                    FromEIC(1) = 1
                    ToEIC(1) = 13870
                    EICPhaseIn(1) = 0.4
                    EICPlateau(1) = 0
                    EICPhaseOut(1) = 0

                    FromEIC(2) = 13871
                    ToEIC(2) = 18110
                    EICPhaseIn(2) = 0
                    EICPlateau(2) = 5548
                    EICPhaseOut(2) = 0

                    FromEIC(3) = 18111
                    ToEIC(3) = 44454
                    EICPhaseIn(3) = 0
                    EICPlateau(3) = 5548
                    EICPhaseOut(3) = 0.21

                    FromEIC(4) = 44455
                    ToEIC(4) = 999999999999999999.0
                    EICPhaseIn(4) = 0
                    EICPlateau(4) = 0
                    EICPhaseOut(4) = 0
                ElseIf InputValue(131) = 1 Then   'One kid

                    FromEIC(1) = 1
                    ToEIC(1) = 9880
                    EICPhaseIn(1) = 0.34
                    EICPlateau(1) = 0
                    EICPhaseOut(1) = 0

                    FromEIC(2) = 9881
                    ToEIC(2) = 18110
                    EICPhaseIn(2) = 0
                    EICPlateau(2) = 3359
                    EICPhaseOut(2) = 0

                    FromEIC(3) = 18111
                    ToEIC(3) = 39131
                    EICPhaseIn(3) = 0
                    EICPlateau(3) = 3359
                    EICPhaseOut(3) = 0.16

                    FromEIC(4) = 39132
                    ToEIC(4) = 999999999999999999.0
                    EICPhaseIn(4) = 0
                    EICPlateau(4) = 0
                    EICPhaseOut(4) = 0
                Else
                    ' No kids or only young kids
                    FromEIC(1) = 1
                    ToEIC(1) = 6580
                    EICPhaseIn(1) = 0.0765
                    EICPlateau(1) = 0
                    EICPhaseOut(1) = 0

                    FromEIC(2) = 6581
                    ToEIC(2) = 8240
                    EICPhaseIn(2) = 0
                    EICPlateau(2) = 503
                    EICPhaseOut(2) = 0

                    FromEIC(3) = 8241
                    ToEIC(3) = 14820
                    EICPhaseIn(3) = 0
                    EICPlateau(3) = 503
                    EICPhaseOut(3) = 0.0765

                    FromEIC(4) = 14821
                    ToEIC(4) = 999999999999999999.0
                    EICPhaseIn(4) = 0
                    EICPlateau(4) = 0
                    EICPhaseOut(4) = 0

                End If

                ' For Joint and QualWidow, 5520 is added to the end of row 2 and to both bounds of
                ' rows 3 and 4, which lengthens the plateau. With three or more children, the
                ' plateau then runs to 23630 and the phase-out to 53267. Here i1 is only a
                ' temporary value and is overwritten below.
                If FilingStatus = "Joint" Or FilingStatus = "QualWidow" Then
                    i1 = 5520
                    ToEIC(2) = ToEIC(2) + i1
                    FromEIC(3) = FromEIC(3) + i1
                    ToEIC(3) = ToEIC(3) + i1
                    FromEIC(4) = FromEIC(4) + i1
                End If
            End If
        End If

        ' Earned income of 1 or more is moved to the middle of its 50-dollar band. For example,
        ' 10030 becomes 25 + 200 * 50 = 10025.
        If EI >= 1 Then EI = 25 + Int(EI / 50) * 50

        ' The row is chosen by upper bounds only. Anything above ToEIC(3) uses row 4, whose
        ' coefficients are all zero, so the credit there is 0.
        If EI <= ToEIC(1) Then
            i1 = 1
        ElseIf EI <= ToEIC(2) Then
            i1 = 2
        ElseIf EI <= ToEIC(3) Then
            i1 = 3
        Else
            i1 = 4
        End If
        ' Example with three or more children: EI 10025 in row 1 gives Int(10025 * 0.45) = 4511.
        ' EI 20025 in row 3 gives Int(6242 - 0.21 * (20025 - 18111)) = Int(5840.06) = 5840.
        j = Int(EI * EICPhaseIn(i1) + EICPlateau(i1) - EICPhaseOut(i1) * (EI - FromEIC(i1)))
        Return j
    End Function
    ''' <summary>
    ''' This returns 0 unless TaxYear is 2026 or later and AMT income (Line6251(4)) is below
    ''' AMTExemptionAmount.
    ''' </summary>
    Public Function AMTExemption(ByVal TaxYear As Integer) As Double
        If TaxYear >= 2026 Then
            If Line6251(4) < AMTExemptionAmount Then
                Line6251Exemption(1) = AMTExemptionAmount
                Item6251Exemption(1) = "1. Based on filing status"

                Line6251Exemption(2) = Line6251(4)
                Item6251Exemption(2) = "2. AMT income"
                Line6251Exemption(3) = AMTphaseoutIncomeLevel
                Item6251Exemption(3) = "3. Treshold on filing status"

                Line6251Exemption(4) = PositiveOnly(Line6251Exemption(2) - Line6251Exemption(3))
                Item6251Exemption(4) = "4. Line 2 - Line 3"

                Line6251Exemption(5) = Line6251Exemption(4) * 0.25
                Item6251Exemption(5) = "5. 25% of Line 4"

                Line6251Exemption(6) = PositiveOnly(Line6251Exemption(1) - Line6251Exemption(5))
                Item6251Exemption(6) = "6. AMT exemption (L1-L5)"

                ' The one below applies when Age thresholds are used for reduced exemption
                If Not chkAge18.Checked And Not chkAge24.Checked Then Return Line6251Exemption(6)


                ' This is reached only when either age checkbox is checked. The exemption is then
                ' capped at 7600 plus earned income.
                Line6251Exemption(7) = 7600
                Item6251Exemption(7) = "7. Exemption for <24 age"

                ' Earned income here is the sum of InputValue 11 through 16.
                Line6251Exemption(8) = SumInput(11, 16)
                Item6251Exemption(8) = "8. Earned income"

                Line6251Exemption(9) = Line6251Exemption(7) + Line6251Exemption(8)
                Item6251Exemption(9) = "9. Line 7 + Line 8"

                Line6251Exemption(10) = SmallerOf(Line6251Exemption(6), Line6251Exemption(9))
                Item6251Exemption(10) = "10. AMT exemption for <24"
                Return Line6251Exemption(10)
            End If
        End If
        Return 0
    End Function
    ''' <summary>
    ''' Fills numbered Form 4972 lines with a value in Line4972 and a label in Item4972, then puts
    ''' the total in LumpsumDistTax. ComputeLumpsumTax must find the rows from LumpsumTaxRates
    ''' already filled.
    ''' </summary>
    Public Sub LumpsumDist(ByVal j1 As Double)
        ' On entry j1 is line 2 of 4972
        ' Former routine to capture AGI (NTI) is collapsed back into the +
        ' regular tax routine The parameter j1 is line 2 of 4972 which is the ratio
        ' j = AGI / contributions
        Item4972(6) = "6. Capital gain part"
        Line4972(6) = InputValue(27)              ' Pens dist pensions Box 1g  
        Item4972(7) = "7. 20% of line 6"
        Line4972(7) = Line4972(6) * 0.2

        Item4972(8) = "8. Ordinary income part"
        Line4972(8) = InputValue(44)
        Item4972(10) = "10. Taxable amount"
        Line4972(10) = InputValue(44)

        Item4972(11) = "11. Current actuarial value"
        Line4972(11) = 1.0E-16                      ' Not explicitely shown on Form

        Item4972(12) = "12. Adjusted taxable amount"
        Line4972(12) = InputValue(44)
        If Line4972(12) > 70000 Then
            Line4972(16) = 0     ' No minimum distribution allowance above 70,000
        Else
            Item4972(13) = "13. 50% of line 12"
            Line4972(13) = SmallerOf(Line4972(12) * 0.5, 10000)
            ' Following 3 lines are somewhat speculative!!!
            Item4972(14) = "Line 13 less 20,000"
            Line4972(14) = PositiveOnly(Line4972(12) - 20000)
            Item4972(15) = "15. 20% of line 14"
            Line4972(15) = Line4972(14) * 0.2

            Line4972(16) = Line4972(13) - Line4972(15)
        End If

        Item4972(16) = "16. Minimum dist allowance"

        Item4972(17) = "17. Line 12 minus line 16"
        Line4972(17) = Line4972(12) - Line4972(16)

        Item4972(19) = "19. Line 17 - 18"
        Line4972(19) = Line4972(17)

        Line4972(20) = Line4972(11) / Line4972(17)
        Item4972(20) = "20. Line11/Line 12"
        If Line4972(11) + Line1040(17) < 1 Then
            Line4972(20) = 1.0E-11
        End If

        Item4972(21) = "21. Line 16 * Line 20"
        Line4972(21) = Line4972(16) * j1

        Item4972(22) = "22. Line 11 - Line 21"
        Line4972(22) = Line4972(11) - Line4972(21)

        Item4972(23) = "23. 10% of Line 19"
        Line4972(23) = Line4972(19) * 0.1

        'Consider separate tax table for the lump sum part of the excess distribution
        ComputeLumpsumTax(Line4972(23))
        ' ComputeLumpsumTax leaves its result in the shared LumpsumTax field, which is read here.
        Line4972(24) = LumpsumTax
        Item4972(24) = "24. Tax on line 23"

        Line4972(25) = Line4972(24) * 10
        Item4972(25) = "25. Line 24 * 10"
        Line4972(29) = Line4972(25)
        Item4972(29) = "29. Line 25 - line 28"

        Line4972(30) = Line4972(7) + Line4972(29)
        Item4972(30) = "30. Lumpsum tax, l7+l29"

        LumpsumDistTax = Line4972(30)
        ' The label and box are only made visible, never hidden, so a zero result leaves them as
        ' they were. The Double is converted to text by default conversion, not by Formatted.
        If LumpsumDistTax > 0 Then
            lblLumpsum.Visible = True
            TextLumpsum.Text = LumpsumDistTax
            TextLumpsum.Visible = True
        End If

    End Sub
    ''' <summary>
    ''' On a tie, Second is returned, which is the same value.
    ''' </summary>
    Public Function SmallerOf(ByVal First As Double, ByVal Second As Double) As Double
        If First < Second Then
            SmallerOf = First
        Else
            SmallerOf = Second
        End If
    End Function
    Public Function LargerOf(ByVal First As Double, ByVal Second As Double) As Double
        If First > Second Then
            LargerOf = First
        Else
            LargerOf = Second
        End If
    End Function
    ''' <summary>
    ''' Zero and negative values both become 0. This is used throughout to clamp worksheet
    ''' differences and padding widths.
    ''' </summary>
    Public Function PositiveOnly(ByVal First As Double) As Double
        If First <= 0 Then
            PositiveOnly = 0
        Else
            PositiveOnly = First
        End If
    End Function
    ''' <summary>
    ''' Keeps only negative values; zero and positive values become 0.
    ''' </summary>
    Public Function NegativeOnly(ByVal First As Double) As Double
        If First >= 0 Then
            NegativeOnly = 0
        Else
            NegativeOnly = First
        End If
    End Function
    ''' <summary>
    ''' Sums InputValue over an inclusive index range. A reversed range returns 0.
    ''' </summary>
    Public Function SumInput(ByVal FirstItem As Integer, ByVal LastItem As Integer) As Double
        Dim i As Integer
        Dim Sum As Double

        i = 0
        Sum = 0
        If FirstItem > LastItem Then
            SumInput = 0
            Exit Function
        End If
        For i = FirstItem To LastItem
            Sum = Sum + InputValue(i)
        Next

        SumInput = Sum
    End Function
    ''' <summary>
    ''' Counts how many inputs in the inclusive range are nonzero. It returns a count, not a yes or
    ''' no value.
    ''' </summary>
    Public Function Either(ByVal FirstItem As Integer, ByVal LastItem As Integer) As Integer

        Dim i As Integer
        Dim temp As Integer

        i = 0
        temp = 0
        For i = FirstItem To LastItem
            If InputValue(i) <> 0 Then temp = temp + 1
        Next i

        Either = temp
    End Function
    ''' <summary>
    ''' Maps FilingStatus to one of five values, given in the order Single, Joint, Separate,
    ''' HeadOfHous, QualWidow. An unmatched status returns the Double default of 0.
    ''' </summary>
    Public Function BaseOnFilingStatus(ByVal s As Double, ByVal j As Double, ByVal sp As Double, ByVal h As Double, ByVal q As Double) As Double
        If FilingStatus = "Single" Then
            Return s
        ElseIf FilingStatus = "Joint" Then
            Return j
        ElseIf FilingStatus = "Separate" Then
            Return sp
        ElseIf FilingStatus = "HeadOfHous" Then
            Return h
        ElseIf FilingStatus = "QualWidow" Then
            Return q
        End If
    End Function
    ''' <summary>
    ''' Year3 selects earliest, Year2 middle and Year1 latest. A TaxYear matching none of them
    ''' returns 0.
    ''' </summary>
    Public Function BaseOnYear(ByVal latest As Double, ByVal middle As Double, ByVal earliest As Double) As Double
        If TaxYear = Year3 Then
            Return earliest
        ElseIf TaxYear = Year2 Then
            Return middle
        ElseIf TaxYear = Year1 Then
            Return latest
        End If
    End Function
    ''' <summary>
    ''' The format rounds to whole units with thousands separators. Zero gives an empty string
    ''' instead of a digit.
    ''' </summary>
    Public Function Formatted(ByVal item As Double) As String
        Dim temp As String

        temp = item.ToString("###,###,###")
        If item <> 0 Then Return temp

        Return ""
    End Function
    Public Function vDescription(ByVal description As String) As String
        If description <> "" Then Return description & vbCrLf
        Return ""
    End Function
    ''' <summary>
    ''' Right-aligns the value so that the line ends at column 35. For "Wages" (5 characters) and
    ''' 12,345 (6 characters), 24 spaces are inserted. Text that is too long gets no padding. A zero
    ''' value prints nothing.
    ''' </summary>
    Public Function vPrint(ByVal item As Integer, ByVal description As String, ByVal iValue As Double) As String
        Dim temp As String

        temp = iValue.ToString("###,###,###")
        If iValue <> 0 Then Return description & Space(PositiveOnly(35 - Len(description) - Len(temp))) & temp & vbCrLf

        Return ""
    End Function
    ''' <summary>
    ''' Prints one row of the two-dimensional Line8995A for each of the Entities(0) entities, with
    ''' columns 1 to 5 shown as A to E.
    ''' </summary>
    Public Function vPrint8995A(ByVal item As Integer, ByVal description As String, ByVal row As Integer) As String

        Dim i As Integer
        Dim Sum As Double
        Dim temp As String
        Dim temp1 As String
        Dim temp2 As String
        Dim temp3 As String
        Dim temp4 As String
        Dim temp5 As String

        ' The row is skipped only when the entries sum to zero, so nonzero values that cancel out
        ' also print nothing.
        For i = 1 To Entities(0)
            Sum = Sum + Line8995A(row, i)
        Next

        If Sum = 0 Then
            Return ""
        End If


        temp1 = Line8995A(row, 1).ToString("###,###,###")

        ' With several entities, the 3-character "A: " label is placed inside the 35-column width
        ' by padding to 32, so the number still ends at column 35.
        If Entities(0) > 1 Then
            temp = description & Space(PositiveOnly(32 - Len(description) - Len(temp1))) & "A: " & temp1 & vbCrLf
        Else
            temp = description & Space(PositiveOnly(35 - Len(description) - Len(temp1))) & temp1 & vbCrLf
        End If

        ' Entities B to E each get their own indented line, and only when that entity's value is
        ' nonzero. Columns beyond 5 are not printed.
        If Entities(0) > 1 Then
            temp2 = Line8995A(row, 2).ToString("###,###,###")
            If Line8995A(row, 2) <> 0 Then temp = temp & "      B: " & temp2 & vbCrLf
        End If

        If Entities(0) > 2 Then
            temp3 = Line8995A(row, 3).ToString("###,###,###")
            If Line8995A(row, 3) <> 0 Then temp = temp & "      C: " & temp3 & vbCrLf
        End If

        If Entities(0) > 3 Then
            temp4 = Line8995A(row, 4).ToString("###,###,###")
            If Line8995A(row, 4) <> 0 Then temp = temp & "      D: " & temp4 & vbCrLf
        End If

        If Entities(0) > 4 Then
            temp5 = Line8995A(row, 5).ToString("###,###,###")
            If Line8995A(row, 5) <> 0 Then temp = temp & "      E: " & temp5 & vbCrLf
        End If

        Return temp
    End Function
    Public Function vPrint3(ByVal item As Integer, ByVal iValue As Double, ByVal description1 As String, ByVal description2 As String) As String
        Dim temp As String

        temp = iValue.ToString("###,###,###")
        ' Puts the number before both descriptions and adds no padding.
        If iValue <> 0 Then Return temp & description1 & description2 & vbCrLf

        Return ""
    End Function
    ''' <summary>
    ''' Always prints a line. A zero value, which formats to an empty string, is shown as "0".
    ''' </summary>
    Public Function vMustPrint(ByVal item As Integer, ByVal description As String, ByVal iValue As Double) As String
        Dim temp As String
        temp = iValue.ToString("###,###,###")
        If Trim(temp) = "" Then temp = "0"

        Return description & Space(PositiveOnly(35 - Len(description) - Len(temp))) & temp & vbCrLf

    End Function
    Public Function vPrintAlpha(ByVal item As Integer, ByVal description As String, ByVal val As String) As String
        ' Right-aligns a ready-made string to column 35, the same way vPrint does for numbers.
        Return description & Space(PositiveOnly(35 - Len(description) - Len(val))) & val & vbCrLf

    End Function
    ''' <summary>
    ''' Each part is followed by vbCrLf.
    ''' </summary>
    Public Function SupplementalDetailsCaption(ByVal caption As String) As String
        ' The caller's text comes first, followed by a three-line dashed banner.
        caption = caption & vbCrLf
        caption = caption & "--------------------" & vbCrLf
        caption = caption & "Supplemental details" & vbCrLf
        caption = caption & "--------------------" & vbCrLf

        Return caption
    End Function
    ''' <summary>
    ''' Pads the description to 25 columns and places the value after it, so the values line up on
    ''' the left rather than the right as in vPrint. Zero prints nothing.
    ''' </summary>
    Public Function vResultPrint(ByVal description As String, ByVal iValue As Double) As String
        Dim temp As String

        temp = iValue.ToString("###,###,###")
        If iValue <> 0 Then Return description & Space(PositiveOnly(25 - Len(description))) & temp & vbCrLf

        Return ""
    End Function
    ''' <summary>
    ''' Searches only the direct children of pobjParent, not nested containers. The first match is
    ''' returned, or Nothing if there is none.
    ''' </summary>
    Private Function GetControlByName(ByVal pobjParent As Control, ByVal pstrCtlName As String) As Control
        Dim obj As Control
        For Each obj In pobjParent.Controls
            If obj.Name = pstrCtlName Then
                Return obj
            End If
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Returns the text "1" or "0". Val reads a leading number, so non-numeric text counts as 0.
    ''' CompareText is only checked when CompareOn is set.
    ''' </summary>
    Private Function EitherHasValue(ByVal MainText As String, ByVal CompareText As String) As String
        Dim temp As String

        temp = "0"
        If Val(MainText) > 0 Then
            temp = "1"
            Return temp
        End If
        If CompareOn = True And Val(CompareText) > 0 Then temp = "1"
        Return temp
    End Function

    ''' <summary>
    ''' Layout is redrawn only if the size changed. On a settings change, the filing status is
    ''' applied before the tables for TaxYear are loaded and the tax is recomputed. The flag is
    ''' cleared before the result window, form location and settings are saved. InSettings is
    ''' cleared in every case.
    ''' </summary>
    Private Sub btnSettingsOK_Click(sender As Object, e As EventArgs) Handles btnSettingsOK.Click
        pnlSettings.Visible = False
        If SizeChange Then
            FormSize()
            DrawTaxMode()
        End If

        If SettingsChanged = True Then
            SetFilingStatus(FilingStatus)
            TaxTables(TaxYear)
            ComputeTax()
            SettingsChanged = False
            ResultWindow()
            GetFormLocation()
            SaveSettings()
        End If
        InSettings = False
        CountryFlag.Visible = True
    End Sub

    ''' <summary>
    ''' End stops the whole application at once, without running the form's closing code.
    ''' </summary>
    Private Sub Button10_Click_1(sender As Object, e As EventArgs)
        End
    End Sub
End Class
