Imports System.Math
Imports System.Drawing.Printing
Imports Microsoft.VisualBasic
Partial Public Class TaxMode
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Builds the 8995A worksheet column by column: column i (1 to Entities(0)) belongs to entity i
	''' and column 0 holds single totals. The path taken depends on where TempTaxableIncome falls
	''' against QBIthresholdStart and QBIthresholdEnd: at or below the start, above the start up to
	''' the end, or above the end.
	''' </summary>
	Sub Comps_8995A_2026()
		'8995-2026
		ReDim Line8995(20)
		' Each slot 1 to 5 holds the InputValue indexes for one entity: QBIInput its QBI, BasisInput its
		' property basis, W2WagesInput its W-2 wages. Slot 0 is never filled.
		Dim BasisInput(6), QBIInput(6), W2WagesInput(6), i As Integer
		Dim Percent, PercentPhase As Double
		' Entities is filled in the fixed order of inputs 12, 13, 17, 18, 41, so entity slot i and
		' QBIInput slot i refer to the same input.
		Entities(0) = 0 'Entities(0) is total entities
		' Each positive input adds one entity. The inner loop stores the three index numbers in
		' the first empty slot, and setting i = 5 ends the For after that one fill. Example: if
		' only inputs 13 and 41 are positive, Entities(0) = 2, slot 1 gets 13/47/48 and slot 2
		' gets 41.
		If InputValue(12) > 0 Then
			Entities(0) += 1
			Entities(Entities(0)) = 1 'Entities(i) = 1 is individual 
			For i = 1 To 5
				If QBIInput(i) = 0 Then
					QBIInput(i) = 12
					BasisInput(i) = 45
					W2WagesInput(i) = 46
					i = 5
				End If
			Next
		End If
		If InputValue(13) > 0 Then
			Entities(0) += 1
			Entities(Entities(0)) = 0 'Entities(i) = 0 is S-corp
			For i = 1 To 5
				If QBIInput(i) = 0 Then
					QBIInput(i) = 13
					BasisInput(i) = 47
					W2WagesInput(i) = 48
					i = 5
				End If
			Next
		End If
		If InputValue(17) > 0 Then
			Entities(0) += 1
			Entities(Entities(0)) = 1
			For i = 1 To 5
				If QBIInput(i) = 0 Then
					QBIInput(i) = 17
					BasisInput(i) = 49
					W2WagesInput(i) = 50
					i = 5
				End If
			Next
		End If
		If InputValue(18) > 0 Then
			Entities(0) += 1
			Entities(Entities(0)) = 0
			For i = 1 To 5
				If QBIInput(i) = 0 Then
					QBIInput(i) = 18
					BasisInput(i) = 51
					W2WagesInput(i) = 52
					i = 5
				End If
			Next
		End If
		' This entity gets no BasisInput or W2WagesInput entry, so those slots stay 0 and later
		' reads of them go to InputValue(0).
		If InputValue(41) > 0 Then
			Entities(0) += 1
			Entities(Entities(0)) = 0
			For i = 1 To 5
				If QBIInput(i) = 0 Then
					QBIInput(i) = 41
					i = 5
				End If
			Next
		End If

		Item8995A(2) = "2. QBI trade, business, aggrgtn"
		For i = 1 To 5
			Line8995A(2, i) = InputValue(QBIInput(i))
		Next
		Item8995A(3) = "3. 20% of line 2"
		Item8995A(13) = "13. QBI deduction for Entity"
		For i = 1 To Entities(0)
			Line8995A(3, i) = Line8995A(2, i) * 0.2
			Percent = 0
			PercentPhase = 0
			If TempTaxableIncome > QBIthresholdStart Then
				If TempTaxableIncome - QBIthresholdStart <= QBIthresholdEnd - QBIthresholdStart Then
					If Entities(i) = 0 Then 'eliminate part of qbi & w-2 wages of partnerships not tax rates
						Percent = 1
					Else
						PercentPhase = (TempTaxableIncome - QBIthresholdStart) / (QBIthresholdEnd - QBIthresholdStart)
						Percent = 1 - PercentPhase
						Line8995A(3, i) = Line8995A(3, i) * Percent
						Line8995A(2, i) = Line8995A(2, i) * Percent
						Item8995A(2) = "2. QBI with phase-in adj"
					End If
				End If
			End If
		Next
		For i = 1 To Entities(0)
			If TempTaxableIncome <= QBIthresholdStart Then
				Line8995A(13, i) = Line8995A(3, i)
			End If
		Next
		Item8995A(4) = "4. Allocable W-2 wages"
		If TempTaxableIncome > QBIthresholdStart Then
			For i = 1 To 4
				Line8995A(4, i) = InputValue(W2WagesInput(i))
			Next
			Item8995A(5) = "5. Multiply line 4 by 50%"
			Item8995A(6) = "6. Multiply line 4 by 25%"
			For i = 1 To Entities(0)
				If Line8995A(2, i) = 0 Then
					Line8995A(4, i) = 0
				End If
				Line8995A(5, i) = Line8995A(4, i) * 0.5
				Line8995A(6, i) = Line8995A(4, i) * 0.25
			Next
			Item8995A(7) = "7. Basis of qualified property"
			For i = 1 To 4
				Line8995A(7, i) = InputValue(BasisInput(i))
			Next
			Item8995A(8) = "8. Multiply line 4 by 2.5%"
			For i = 1 To Entities(0)
				Line8995A(8, i) = Line8995A(7, i) * 0.025
			Next
			Item8995A(9) = "9. Add lines 6 & 8"
			For i = 1 To Entities(0)
				Line8995A(9, i) = Line8995A(6, i) + Line8995A(8, i)
			Next
			Item8995A(10) = "10. Greater of line 5 & 8"
			For i = 1 To Entities(0)
				Line8995A(10, i) = LargerOf(Line8995A(5, i), Line8995A(9, i))
			Next
			Item8995A(11) = "11. Smaller of line 3 & 10"
			For i = 1 To Entities(0)
				Line8995A(11, i) = SmallerOf(Line8995A(3, i), Line8995A(10, i))
			Next
			If TempTaxableIncome > QBIthresholdStart And TempTaxableIncome <= QBIthresholdEnd Then
				Item8995A(17) = "17. Amounts from line 3"
				Item8995A(18) = "18. Amounts from line 10"
				Item8995A(19) = "19. Line 17 - line 18"
				For i = 1 To Entities(0)
					If Entities(i) = 0 Then 'eliminate part of qbi & w-2 wages of partnerships not tax rates
						Line8995A(17, i) = Line8995A(3, i)
						Line8995A(18, i) = Line8995A(10, i)
						Line8995A(19, i) = Line8995A(17, i) - Line8995A(18, i)
					End If
				Next
				Item8995A(20) = "20. Taxable inc before QBD"
				Line8995A(20, 0) = TempTaxableIncome
				Item8995A(21) = "21. Threshold"
				Line8995A(21, 0) = QBIthresholdStart
				Item8995A(22) = "22. Subtract 21 from 20"
				Line8995A(22, 0) = Line8995A(20, 0) - QBIthresholdStart
				Item8995A(23) = "23. Phase-in range"
				Line8995A(23, 0) = QBIthresholdEnd - QBIthresholdStart
				Item8995A(24) = "24. Phase-in percentage"
				Line8995A(24, 0) = Line8995A(22, 0) / Line8995A(23, 0)
				Item8995A(25) = "25. Phase-in reduction"
				Item8995A(26) = "26. QBI after phase-in"
				Item8995A(12) = "12. Phased-in reduction"
				For i = 1 To Entities(0)
					Line8995A(25, i) = Line8995A(19, i) * Line8995A(24, 0)
					Line8995A(26, i) = Line8995A(17, i) - Line8995A(25, i)
					Line8995A(12, i) = Line8995A(26, i)
					If Entities(i) = 0 Then 'eliminate part of qbi & w-2 wages of partnerships not tax rates
						Percent = 1
					Else
						Percent = 1 - Line8995A(24, 0)
						Line8995A(25, i) = Line8995A(2, i) * Line8995A(24, 0)
						Line8995A(26, i) = Line8995A(3, i) * Percent
						Line8995A(12, i) = Line8995A(26, i)
					End If
				Next
				Line8995A(24, 0) = Line8995A(24, 0) * 100
			End If
			For i = 1 To Entities(0)
				Line8995A(13, i) = LargerOf(Line8995A(11, i), Line8995A(12, i))
			Next
		End If
		Item8995A(15) = "15. QBI component for Entity"
		For i = 1 To Entities(0)
			Line8995A(15, i) = Line8995A(13, i) - Line8995A(14, i)
		Next
		Item8995A(16) = "16. Total QBI component"
		For i = 1 To Entities(0)
			' Adds into column 0 with +=, so the total builds on whatever value that cell already
			' holds.
			Line8995A(16, 0) += Line8995A(15, i)
		Next
		Item8995A(27) = "27. Sum of QBI components"
		Line8995A(27, 0) = Line8995A(16, 0)
		Item8995A(28) = "28. Qual REIT & PTP income"
		Line8995A(28, 0) = InputValue(53) + InputValue(54)
		Item8995A(30) = "30. Total REIT & PTP income"
		Line8995A(30, 0) = Line8995A(28, 0) - Line8995A(29, 0)
		Item8995A(31) = "31. REIT & PTP component"
		Line8995A(31, 0) = Line8995A(30, 0) * 0.2
		Item8995A(32) = "32. QBID before income limitation"
		Line8995A(32, 0) = Line8995A(27, 0) + Line8995A(31, 0)
		Item8995A(33) = "33. Taxable inc before QBID"
		Line8995A(33, 0) = TempTaxableIncome
		Item8995A(34) = "34. Net capital gain"
		' Adds the positive part of Line1040(7) to Line1040(82), the amount Comps_QDCG_2026 labels
		' as qualified dividends.
		Line8995A(34, 0) = PositiveOnly(Line1040(7)) + Line1040(82)
		Item8995A(35) = "35. Subtract 34 from 33"
		Line8995A(35, 0) = PositiveOnly(Line8995A(33, 0) - Line8995A(34, 0))
		Item8995A(36) = "36. Income limitation"
		Line8995A(36, 0) = Line8995A(35, 0) * 0.2
		Item8995A(37) = "37. QBID before DPAD"
		Line8995A(37, 0) = SmallerOf(Line8995A(32, 0), Line8995A(36, 0))
		Item8995A(39) = "39. Total QBI Deduction"
		Line8995A(39, 0) = Line8995A(37, 0) + Line8995A(38, 0)

	End Sub

	Sub Comps_QDCG_2026()
		If SumInput(24, 26) = 0 Then Exit Sub
		LineQDCGTWorksheet(1) = Line1040(15)
		ItemQDCGTWorksheet(1) = " 1.  Taxable income"
		LineQDCGTWorksheet(2) = Line1040(82)
		ItemQDCGTWorksheet(2) = " 2.  Qualified dividends"

		If Line1040(7) <> 0 Then
			LineQDCGTWorksheet(3) = PositiveOnly(SmallerOf(Line1040D(15), Line1040D(16)))
			If Line1040D(15) = 0 Or Line1040D(16) = 0 Then LineQDCGTWorksheet(3) = 0
		Else
			LineQDCGTWorksheet(3) = 0
		End If
		ItemQDCGTWorksheet(3) = " 3.  Smaller:LTCG/NCG/L13"
		ItemQDCGTWorksheet(4) = " 4.  Line 2 + Line 3"
		LineQDCGTWorksheet(4) = LineQDCGTWorksheet(2) + LineQDCGTWorksheet(3)
		ItemQDCGTWorksheet(5) = " 5.  Line 1 - Line 4"
		LineQDCGTWorksheet(5) = PositiveOnly(LineQDCGTWorksheet(1) - LineQDCGTWorksheet(4))
		ItemQDCGTWorksheet(6) = " 6.  Based on Filing status"
		LineQDCGTWorksheet(6) = CapGain0threshold
		LineQDCGTWorksheet(7) = SmallerOf(LineQDCGTWorksheet(1), LineQDCGTWorksheet(6))
		ItemQDCGTWorksheet(8) = " 8.  Smaller: Line 5 or 7"
		LineQDCGTWorksheet(8) = SmallerOf(LineQDCGTWorksheet(5), LineQDCGTWorksheet(7))
		ItemQDCGTWorksheet(9) = " 9.  Line 7 - line 8 (0%)"
		LineQDCGTWorksheet(9) = LineQDCGTWorksheet(7) - LineQDCGTWorksheet(8)
		ItemQDCGTWorksheet(10) = "10.  Smaller: Line 1 or 4"
		LineQDCGTWorksheet(10) = SmallerOf(LineQDCGTWorksheet(1), LineQDCGTWorksheet(4))
		ItemQDCGTWorksheet(11) = "11.  Amount from line 9"
		LineQDCGTWorksheet(11) = LineQDCGTWorksheet(9)
		ItemQDCGTWorksheet(12) = "12.  Line 10 - line 11"
		LineQDCGTWorksheet(12) = LineQDCGTWorksheet(10) - LineQDCGTWorksheet(11)

		ItemQDCGTWorksheet(13) = "13.  Based on Filing status"
		LineQDCGTWorksheet(13) = CapGain15threshold
		ItemQDCGTWorksheet(14) = "14.  Smaller: Line 1, 13"
		LineQDCGTWorksheet(14) = SmallerOf(LineQDCGTWorksheet(1), LineQDCGTWorksheet(13))
		ItemQDCGTWorksheet(15) = "15.  Add lines 5 & 9"
		LineQDCGTWorksheet(15) = LineQDCGTWorksheet(5) + LineQDCGTWorksheet(9)
		ItemQDCGTWorksheet(16) = "16.  Line 14 - line 15"
		LineQDCGTWorksheet(16) = PositiveOnly(LineQDCGTWorksheet(14) - LineQDCGTWorksheet(15))
		ItemQDCGTWorksheet(17) = "17.  Smaller: Line 12 & 16"
		LineQDCGTWorksheet(17) = SmallerOf(LineQDCGTWorksheet(12), LineQDCGTWorksheet(16))
		ItemQDCGTWorksheet(18) = "18.  15% of line 17"
		LineQDCGTWorksheet(18) = LineQDCGTWorksheet(17) * 0.15
		ItemQDCGTWorksheet(19) = "19.  Add lines 9 & 17"
		LineQDCGTWorksheet(19) = LineQDCGTWorksheet(9) + LineQDCGTWorksheet(17)
		ItemQDCGTWorksheet(20) = "20.  Line 10 - line 19"
		LineQDCGTWorksheet(20) = LineQDCGTWorksheet(10) - LineQDCGTWorksheet(19)
		ItemQDCGTWorksheet(21) = "21.  20% of line 20"
		LineQDCGTWorksheet(21) = LineQDCGTWorksheet(20) * 0.2
		ItemQDCGTWorksheet(22) = "22.  Tax on line 5"
		LineQDCGTWorksheet(22) = FedTax(LineQDCGTWorksheet(5))
		Dim Percent As Double
		Percent = TaxRate(Bracket)
		ItemQDCGTWorksheet(23) = "23.  Add lines 18, 21 & 22"
		LineQDCGTWorksheet(23) = LineQDCGTWorksheet(18) + LineQDCGTWorksheet(21) + LineQDCGTWorksheet(22)
		ItemQDCGTWorksheet(24) = "24.  Tax on line 1"
		LineQDCGTWorksheet(24) = FedTax(LineQDCGTWorksheet(1))
		ItemQDCGTWorksheet(25) = "25.  Tax on all taxable inc"
		LineQDCGTWorksheet(25) = SmallerOf(LineQDCGTWorksheet(23), LineQDCGTWorksheet(24))
		' Both cells receive the worksheet tax. Comps_AMT_2026 later uses Line1040(16) as the
		' regular tax and tests the "QDCGW" flag.
		Line1040(90) = LineQDCGTWorksheet(25)
		Line1040(16) = LineQDCGTWorksheet(25)
		TaxCompUsing = "QDCG WORKSHEET USED" & vbLf
		Item1040(0) = "QDCGW"

		'Display percent
		If LineQDCGTWorksheet(23) < LineQDCGTWorksheet(24) Then
			MainBracket = Percent
			TextBracket.Text = Str(MainBracket) & "% Bracket"
		End If
	End Sub

	''' <summary>
	''' Runs the same steps twice: once for inputs 12 to 14 with wages from input 11 (T), once for
	''' inputs 17 to 19 with wages from input 16 (S). The two taxes and deductions are then
	''' combined. On the early exit, only the display is hidden; Line1040S2(4) and Line1040S1(14)
	''' are not written.
	''' </summary>
	Sub Comps_SETax_2026()
		'sum of wages and self-employment income for both partners and S-owners
		If SumInput(12, 14) + SumInput(17, 19) = 0 Then
			TextSETax.Visible = False
			lblSETax.Visible = False
			Exit Sub
		End If

		'--------------------------SELF-EMPLOYEMENT TAX for partners----------------------------
		Item1040SET(1) = "1. Net farm income/loss"
		Line1040SET(1) = InputValue(13)
		Item1040SET(2) = "2. Business/SE income (T) "
		Line1040SET(2) = InputValue(12) + InputValue(14)
		Item1040SET(3) = "3. Net inc s/t SE tax"
		' Line1040(29) is subtracted only in this T group, not in the S group below.
		Line1040SET(3) = PositiveOnly(Line1040SET(1) + Line1040SET(2) - Line1040(29))
		Item1040SET(4) = "4c. SE tax base (92.35%)"
		Line1040SET(4) = Line1040SET(3) * 0.9235
		Item1040SET(6) = "6. Combined SE tax base"
		Line1040SET(6) = Line1040SET(3) * 0.9235
		If Line1040SET(6) < 400 Then Line1040SET(12) = 0 : GoTo SOwnersSETax 'no SSS tax
		Item1040SET(7) = "7. Max amount s/t SS tax"
		Line1040SET(7) = SEMaxIncome(TaxYear)
		Item1040SET(8) = "8d. Wages, tips, W2 income"
		Line1040SET(8) = InputValue(11)
		Item1040SET(9) = "9. Line 7 - Line 8d"
		Line1040SET(9) = PositiveOnly(Line1040SET(7) - Line1040SET(8))

		Item1040SET(10) = "10. " & SETaxRate(TaxYear) * 100 & "% on smaller of 6 or 9"
		' Int(x + 0.499) rounds to whole dollars, with exactly .50 rounding down: 1234.50 gives
		' 1234, 1234.51 gives 1235.
		Line1040SET(10) = Int(SmallerOf(Line1040SET(6), Line1040SET(9)) * SETaxRate(TaxYear) + 0.499)
		Item1040SET(11) = "11. 2.9% of Line 6"
		Line1040SET(11) = Int(Line1040SET(6) * 0.029 + 0.499)
		Item1040SET(12) = "12. Self employment tax (T)"
		Line1040SET(12) = Line1040SET(10) + Line1040SET(11)

		Item1040SET(13) = "13. SE tax deduction "
		' Half the tax becomes the deduction that is summed into Line1040S1(14).
		Line1040SET(13) = Line1040SET(12) / 2

SOwnersSETax:
		'--------------------------SELF-EMPLOYEMENT TAX for S-owners----------------------------
		Item1040SES(1) = "1. Net farm income/loss"
		Line1040SES(1) = InputValue(18)
		Item1040SES(2) = "2. Business/SE income (S) "
		Line1040SES(2) = InputValue(17) + InputValue(19)
		Item1040SES(3) = "3. Net inc s/t SE tax"
		Line1040SES(3) = PositiveOnly(Line1040SES(1) + Line1040SES(2))
		Item1040SES(4) = "4c. SE tax base (92.35%)"
		Line1040SES(4) = Line1040SES(3) * 0.9235
		Item1040SES(6) = "6. Combined SE tax base"
		Line1040SES(6) = Line1040SES(3) * 0.9235
		' The same 400 cutoff as the T group; the jump goes straight to combining both groups.
		If Line1040SES(6) < 400 Then Line1040SES(12) = 0 : GoTo CombinedSETax 'no SSS tax
		Item1040SES(7) = "7. Max amount s/t SS tax"
		Line1040SES(7) = SEMaxIncome(TaxYear)

		Item1040SES(8) = "8d. Wages, tips, W2 income"
		Line1040SES(8) = InputValue(16)
		Item1040SES(9) = "9. Line 7 - Line 8d"
		Line1040SES(9) = PositiveOnly(Line1040SES(7) - Line1040SES(8))

		Item1040SES(10) = "10." & SETaxRate(TaxYear) * 100 & "% on smaller of 6 or 9"
		Line1040SES(10) = Int(SmallerOf(Line1040SES(6), Line1040SES(9)) * SETaxRate(TaxYear) + 0.499)
		Item1040SES(11) = "11. 2.9% of Line 6"
		Line1040SES(11) = Int(Line1040SES(6) * 0.029 + 0.499)
		Item1040SES(12) = "12. Self employment tax (S)"
		Line1040SES(12) = Line1040SES(10) + Line1040SES(11)

		Item1040SES(13) = "13. SE tax deduction "
		Line1040SES(13) = Line1040SES(12) / 2

CombinedSETax:
		'----------------------Self-employment Tax---------------------------------
		Item1040S2(4) = "Self-employment tax"
		Line1040S2(4) = Line1040SET(12) + Line1040SES(12)
		Item1040S1(14) = "14. SE tax deduction "
		Line1040S1(14) = Line1040SET(13) + Line1040SES(13)

		TextSETax.Text = Str(Line1040S2(4))
		TextSETax.Visible = True
		lblSETax.Visible = True
	End Sub

	Sub Comps_EIC_2026()

	End Sub


	Sub Comps_AMT_2026()
		Item6251(1) = "1. Taxable income"
		If Line1040(15) > 0 Then
			Line6251(1) = Line1040(15)
		Else
			Line6251(1) = Line1040(11) - Line1040(12) - Line1040(13)
		End If

		' A deduction equal to StandardDeduction is added back as 2a; otherwise 2a takes the state
		' and local taxes from Line1040A(7).
		If Line1040(12) = StandardDeduction Then
			Item6251(61) = "2a. STandard Deductions"
			Line6251(61) = Line1040(12)
		Else
			Item6251(61) = "2a. State & local taxes"
			Line6251(61) = Line1040A(7)
		End If

		Item6251(62) = "2b. Tax refunds"
		Line6251(62) = -InputValue(39)
		' Must run before the next line, which reads Line4952S(8).
		Comps_4952S_2026()
		Item6251(63) = "2c. Inv int Reg & AMT comp"
		Line6251(63) = Line4952S(8) - Line4952(8)
		' Only a negative Line1040S1(8) sets 2e; otherwise Line6251(64) keeps its current value
		' and still enters the sum below.
		If Line1040S1(8) < 0 Then
			Item6251(64) = "2e. NOL deduction taken"
			Line6251(64) = Abs(Line1040S1(8))
		End If
		Item6251(3) = "3. Other adjustments"
		Line6251(3) = InputValue(89)


		Item6251(4) = "4. AMT taxable income"
		Dim i As Integer, Sumline2 As Double
		' Adjustments 2a to 2e are kept at indexes 61 to 64; Sumline2 is local, so it starts at zero on
		' each call.
		For i = 61 To 64
			Sumline2 += Line6251(i)
		Next
		Line6251(4) = Line6251(1) + Sumline2 + Line6251(3)

		Item6251(5) = "5. Exemption"
		' The full amount applies when neither age box is checked and AMT income is at or below
		' AMTExemptionThreshold; every other case goes through the phase-out function.
		If Not chkAge18.Checked And Not chkAge24.Checked And Line6251(4) <= AMTExemptionThreshold Then
			Line6251(5) = AMTExemptionAmount
		Else
			Line6251(5) = AMTExemption_2026(TaxYear)
		End If

		Item6251(6) = "6. AMTI less exemption"
		Item6251(7) = "7. AMT line 7"
		Line6251(6) = Line6251(4) - Line6251(5)
		If Line6251(6) <= 0 Then
			Line6251(6) = 0
			Line6251(7) = 0
			Line6251(11) = 0
		Else
			If SumInput(25, 26) <= 0 And InputValue(24) <= 0 And (Line1040D(15) <= 0 And Line1040D(16) <= 0) Then
				If Line6251(6) <= AMTlowerTaxThreshold Then
					Line6251(7) = Line6251(6) * 0.26
				Else
					Line6251(7) = Line6251(6) * 0.28 - AMTHighendTaxAdjustingAmount
				End If
			Else
				Item6251(12) = "12. Amount from Line 6"
				Line6251(12) = Line6251(6)
				Line6251(13) = LineQDCGTWorksheet(4)
				If Line6251(13) < Line1040Dworksheet(13) Then Line6251(13) = Line1040Dworksheet(13)
				Line6251(14) = Line1040D(19)
				If Line1040Dworksheet(1) > 0 Then
					Line6251(15) = SmallerOf(Line6251(13) + Line6251(14), Line1040Dworksheet(10))
				Else
					Line6251(15) = Line6251(13)
				End If
				Line6251(16) = SmallerOf(Line6251(12), Line6251(15))
				Line6251(17) = Line6251(12) - Line6251(16)
				If Line6251(17) < AMTlowerTaxThreshold Then
					Line6251(18) = Line6251(17) * 0.26
				Else
					Line6251(18) = Line6251(17) * 0.28 - AMTHighendTaxAdjustingAmount
				End If
				Line6251(19) = CapGain0threshold
				' The "QDCGW" flag picks the QDCG worksheet's ordinary-income line over the 1040D
				' worksheet or taxable income.
				If Item1040(0) = "QDCGW" Then
					Line6251(20) = LineQDCGTWorksheet(5)
				ElseIf Line1040Dworksheet(14) > 0 Then
					Line6251(20) = Line1040Dworksheet(14)
				Else
					Line6251(20) = Line1040(15)
				End If
				If Line6251(20) < 0 Then Line6251(20) = 0
				Line6251(21) = PositiveOnly(Line6251(19) - Line6251(20))
				Line6251(22) = SmallerOf(Line6251(12), Line6251(13))
				Line6251(23) = SmallerOf(Line6251(21), Line6251(22))
				Line6251(24) = Line6251(22) - Line6251(23)
				Line6251(25) = CapGain15threshold
				Line6251(26) = Line6251(21)
				If Item1040(0) = "QDCGW" Then
					Line6251(27) = LineQDCGTWorksheet(5)
				Else
					Line6251(27) = Line1040Dworksheet(21)
				End If
				If Line6251(27) < 0 Then Line6251(27) = 0
				Line6251(28) = Line6251(26) + Line6251(27)
				Line6251(29) = PositiveOnly(Line6251(25) - Line6251(28))
				Line6251(30) = SmallerOf(Line6251(24), Line6251(29))
				Line6251(31) = Line6251(30) * 0.15
				Line6251(32) = Line6251(23) + Line6251(30)
				If Line6251(32) <> Line6251(12) Then
					Line6251(33) = Line6251(22) - Line6251(32)
					Line6251(34) = Line6251(33) * 0.2
					If Line6251(14) <> 0 Then
						Line6251(35) = Line6251(17) + Line6251(32) + Line6251(33)
						Line6251(36) = Line6251(12) - Line6251(35)
						Line6251(37) = Line6251(36) * 0.25
					End If
				End If
				Line6251(38) = Line6251(18) + Line6251(31) + Line6251(34) + Line6251(37)
				If Line6251(12) <= AMTlowerTaxThreshold Then
					Line6251(39) = Line6251(12) * 0.26
				Else
					Line6251(39) = Line6251(12) * 0.28 - AMTHighendTaxAdjustingAmount
				End If

				Line6251(40) = SmallerOf(Line6251(38), Line6251(39))
				Line6251(7) = Line6251(40)
			End If

			Item6251(7) = "7. Min tax before AMT cr"
			Line6251(9) = Line6251(7) - Line6251(8)
			Item6251(8) = "8. AMT foreign tax credit"
			Item6251(9) = "9. Tentative AMT"
			Item6251(10) = "10. Regular tax"
			' Regular tax is Line1040(16) less LumpsumDistTax, plus Line1040S2(2), less
			' Line1040S3(1), then floored at zero.
			Line6251(10) = Line1040(16) - LumpsumDistTax + Line1040S2(2) - Line1040S3(1)
			Line6251(10) = PositiveOnly(Line6251(10))
			Item6251(11) = "11. Alternative minimum tax"
			' Example: tentative 30000 and regular 25000 give an AMT of 5000; a regular tax at or
			' above the tentative tax gives 0.
			Line6251(11) = PositiveOnly(Line6251(9) - Line6251(10))
			Line1040S2(1) = Line6251(11)
		End If

		' These labels are set on every path, including when AMT income less exemption is zero.
		Item6251(12) = "12. Amount from Line 6"
		Item6251(13) = "13. Ln 4 QDCG Wrksht"
		Item6251(14) = "14. Line 19 of 1040D"
		Item6251(15) = "15. Line 13+14"
		Item6251(16) = "16. Smaller of 12 or 15"
		Item6251(17) = "17. Line 12 - Line 16"
		Item6251(18) = "18. 26% or 28% of ln 17"
		Item6251(19) = "19. Based on Filing status"
		Item6251(20) = "20. L5 of QDCG or 14 of D"
		Item6251(21) = "21. Line 19 - Line 20"
		Item6251(22) = "22. Smaller of 12,13"
		Item6251(23) = "23. Smaller of 21,22"
		Item6251(24) = "24. Line 22 - Line 23"
		Item6251(25) = "25. Based on Filing status"
		Item6251(26) = "26. Line 21 amount"
		Item6251(27) = "27. L5 QDCG or L19 Dwrksht"
		Item6251(28) = "28. Line 26 + Line 27"
		Item6251(29) = "29. Line 25 - Line 28"
		Item6251(30) = "30. Smaller of 24,29"
		Item6251(31) = "31. 15% of Line 30"
		Item6251(32) = "32. Line 23 + Line 30"
		Item6251(33) = "33. Line 22 - Line 32"
		Item6251(34) = "34. 20% of Line 33"
		Item6251(35) = "35. Line 17+32+33"
		Item6251(36) = "36. Line 12 - Line 35"
		Item6251(37) = "37. 25% of Line 36"
		Item6251(38) = "38. Line 18+31+34+37"
		Item6251(39) = "39. 26%/28% of Line 12"
		Item6251(40) = "40. Smaller of 38,39"
		Item1040S2(1) = "1. Alternative minimum tax"
	End Sub

	''' <summary>
	''' Returns 0 at or above the filing-status level picked by BaseOnFilingStatus. Below it, the
	''' exemption is reduced by 25% of AMT income over AMTphaseoutIncomeLevel. Example: amount
	''' 90000, income 700000, level 600000 gives a reduction of 25000, so the exemption is 65000.
	''' When an age box is checked, the result is further capped by 7600 plus earned income.
	''' </summary>
	Function AMTExemption_2026(TaxYear As Integer) As Double
		'Determine phaseout income level for exemption
		Dim PhaseoutLevel As Double
		PhaseoutLevel = BaseOnFilingStatus(818000, 1505600, 752800, 818000, 1505600)
		If Line6251(4) >= PhaseoutLevel Then
			AMTExemption_2026 = 0
			Exit Function
		End If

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
		If Not chkAge18.Checked And Not chkAge24.Checked Then
			AMTExemption_2026 = Line6251Exemption(6)
			Exit Function
		End If

		Line6251Exemption(7) = 7600
		Item6251Exemption(7) = "7. Exemption for <24 age"

		Line6251Exemption(8) = SumInput(11, 16)
		Item6251Exemption(8) = "8. Earned income"
		Line6251Exemption(9) = Line6251Exemption(7) + Line6251Exemption(8)
		Item6251Exemption(9) = "9. Line 7 + Line 8"
		Line6251Exemption(10) = SmallerOf(Line6251Exemption(6), Line6251Exemption(9))
		Item6251Exemption(10) = "10. AMT exemption for <24"
		AMTExemption_2026 = Line6251Exemption(10)

	End Function


End Class
