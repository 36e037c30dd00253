' Loads one year's federal Form 1040 rate tables and limits into fields shared across the TaxMode
' form. TaxTables picks a branch by TaxYear (2024, 2025, or 2026 and later), then by filing
' status, and writes the seven-bracket arrays, the standard deduction, phaseout starts and ends,
' and the AMT, payroll, QBI, child-credit, student-loan and SALT amounts. It reads only TaxYear,
' FilingStatus and InputValue entries 3, 4, 6 and 7, and it trims FilingStatus in place. The sub
' returns nothing, so these fields are its whole output, and any field a branch does not assign
' keeps whatever value it held before the call.
Option Strict Off
Option Explicit On
Imports CButtonLib
Partial Public Class TaxMode
	Inherits System.Windows.Forms.Form
	

    ''' <summary>
    ''' The branch is chosen first by TaxYear, then by the trimmed FilingStatus, so one call fills
    ''' the fields for one year and one status; a second call with another status overwrites the
    ''' same arrays and thresholds rather than keeping both sets. TaxpayerAgedOrBlindCount sums
    ''' InputValue(3) and InputValue(4) as given, so two ticked boxes give 2 and double the
    ''' per-person add-on; because the sum is a Double, any other value in those entries is
    ''' multiplied through unchanged.
    ''' </summary>
    Public Sub TaxTables(ByVal TaxYear As Integer)
        'Federal Forms 1040 Tax Tables!

        Dim TaxpayerAgedOrBlindCount As Double = InputValue(3) + InputValue(4)
        ' Only the Joint/QualWidow branches add SpouseAgedOrBlindCount into the standard deduction. The other
        ' statuses multiply the add-on by TaxpayerAgedOrBlindCount alone.
        Dim SpouseAgedOrBlindCount As Double = InputValue(6) + InputValue(7)
        ' These resets run on every call, before any year test, so a TaxYear below 2024, which
        ' matches no branch, still leaves the QBI thresholds at zero while every other field keeps
        ' its earlier value.
        QBIthresholdStart = 0 'No Section 199A personal service business exclusion adjustment.
        QBIthresholdEnd = 0
        SeniorsDeduction = 0 'StandardDeduction is set below without the seniors amount ComputeTax adds.

        ' TaxYear 2026 and every later year share these tables, since the test is >= rather than
        ' =; 2025 and 2024 each have their own branch below.
        If TaxYear >= 2026 Then
            ' The labels of InputItem(105) and InputItem(114) are rewritten on each call for 2024
            ' and later, with the same text in all three year branches.
            InputItem(105) = "Advanced Child Credit"
            InputItem(114) = "Other Taxes"
            ' 0.9235 equals 1 − (0.062 + 0.0145), the combined SocSecTaxRate and MedicareTaxRate
            ' set just below.
            SEIncomeFactor = 0.9235
            ' FICAlimit is 174900 for 2026 and 2025 and 168600 for 2024.
            FICAlimit = 174900
            SocSecTaxRate = 0.062
            MedicareTaxRate = 0.0145
            MedicareSurchargeRate = 0.009
            NIITaxRate = 0.038
            ' The three AMTSeparate values are identical in the 2026, 2025 and 2024 branches and
            ' do not vary by filing status.
            AMTSeparateLowerThreshold = 249450
            AMTSeparateHigherThreshold = 418450
            AMTSeparateAdditionalAmountFactor = 42250
            ' For 2026 and 2025 the dependant amounts are 1350 and 450; 2024 uses 1150 and 400
            ' with the same 650 ceiling.
            StdDedOfDependantEarnedIncomeCeiling = 650
            StdDedOfDependantBelowCeiling = 1350
            StdDedOfDependantAboveCeiling = 450
            ' ExemptionMultiplyFactor and the zero PersExemptions are the same in every year
            ' branch.
            ExemptionMultiplyFactor = 0.02
            PersExemptions = 0
            ' Trimming writes back into FilingStatus, so the stored value loses its surrounding
            ' spaces for every later reader. The tests below then compare whole strings, and any
            ' value other than Single, HeadOfHous, Joint or QualWidow falls to the final Else.
            FilingStatus = FilingStatus.Trim
            If FilingStatus = "Single" Then '1st status
                ' Brackets 1 to 7 are contiguous: each FromAmount equals the previous ToAmount,
                ' and TaxRate holds a whole-number percent. The 10% band spans 12400, worth 1240,
                ' and the 12% band spans 50400 − 12400 = 38000, worth 4560, so the first two bands
                ' together are worth 5800.
                FromAmount(1) = 0 : ToAmount(1) = 12400 : TaxRate(1) = 10
                FromAmount(2) = 12400 : ToAmount(2) = 50400 : TaxRate(2) = 12
                FromAmount(3) = 50400 : ToAmount(3) = 105700 : TaxRate(3) = 22
                FromAmount(4) = 105700 : ToAmount(4) = 201775 : TaxRate(4) = 24
                FromAmount(5) = 201775 : ToAmount(5) = 256225 : TaxRate(5) = 32
                FromAmount(6) = 256225 : ToAmount(6) = 640600 : TaxRate(6) = 35
                ' 10 ^ 18 is a Double far above any real income, which leaves the 37% bracket with
                ' no practical upper edge.
                FromAmount(7) = 640600 : ToAmount(7) = 10 ^ 18 : TaxRate(7) = 37

                AddOnDeduction = 2050 '<--std ded add on
                ' With one box ticked in InputValue(3) + InputValue(4): 16100 + 2050 × 1 =
                ' 18150.
                StandardDeduction = 16100 + AddOnDeduction * TaxpayerAgedOrBlindCount
                ExtraDeduction = 6000 '<---UNIFORM extra deduction for all filing status...if age 65 or blind.
                SeniorsDeductionThreshold = 75000
                ' For Single, the deduction and exemption thresholds and both phaseout starts all
                ' share 261500; only the Joint branches give exemptions (313800) and deductions
                ' (318800) different starts.
                Deductionthreshold = 261500 'Phaseout of Deductions
                Exemptionthreshold = 261500
                ExemptionPhaseoutStart = 261500 'Exemptions phaseout
                DeductionsPhaseoutStart = 261500
                ' The span 384000 − 261500 = 122500 equals ExemptionCeiling below, and 122500 /
                ' 2500 (ExemptionDivisionFactor) = 49. The Head of Household, Joint and
                ' married-separate branches keep the same relation, the last as 61250 / 1250 = 49.
                ExemptionPhaseoutEnd = 384000
                ' CapGain0threshold and CapGain15threshold are assigned only in the 2026-and-later
                ' branches; for 2025 and 2024 they keep their prior values.
                CapGain0threshold = 49450
                CapGain15threshold = 545500
                NIITthreshold = 200000
                CapGainthreshold = 400000 '##CHANGE This to match standard deduction phaseout amount for capital gains rates.
                ' NoWithholdingUpto is assigned only in the Single and HeadOfHous branches of each
                ' year; Joint, QualWidow and the final Else leave it unchanged.
                NoWithholdingUpto = 2200 '------------------------------------
                AMTlowerTaxThreshold = 244500
                AMTExemptionThreshold = 500000
                AMTExemptionAmount = 90100
                AMTItDedOverallLimit = 250000
                AMTHighendTaxAdjustingAmount = 3998
                ExemptionCeiling = 122500 'Greatest amount I have needed to work with so far for exemptions.
                ExemptionDivisionFactor = 2500
                MedicareThreshold = 200000
                ' AMTphaseoutIncomeLevel and AMTKickInThreshold carry the same values for Single
                ' and HeadOfHous in every year.
                AMTphaseoutIncomeLevel = 523600
                AMTKickInThreshold = 418400
                '---------------------------
                QBIthresholdStart = 191950
                ' The QBI span here is 241950 − 191950 = 50000; the Joint branches double both
                ' ends to 383900 and 483900.
                QBIthresholdEnd = 241950
                '-----------------------------------
                CTCThreshold = 200000
                ' CTCPhaseout sits 40000 above CTCThreshold for every status, both for the 200000
                ' start and for the Joint 400000 start.
                CTCPhaseout = 240000

                ' The student-loan range runs from 85000 to 100000, a width of 15000; the Joint
                ' branches double both ends to 170000 and 200000.
                STudentLoanPhaseoutBegin = 85000 'When in 2015 it is inflation adjusted.
                STudentLoanPhaseoutEnds = 100000

                ' SALTlimit is 40400 for every status but the final Else, which gets half of it,
                ' 20200; 2025 uses 40000 and 20000.
                SALTlimit = 40400

            ElseIf FilingStatus = "HeadOfHous" Then '2nd choice for FilingStatus
                ' Head of Household span: 410150 − 287650 = 122500, matching ExemptionCeiling in
                ' this branch.
                ExemptionPhaseoutStart = 287650 'Exemptions phaseout
                ExemptionPhaseoutEnd = 410150
                DeductionsPhaseoutStart = 287650
                Deductionthreshold = 287650 'Phaseout of Deductions
                Exemptionthreshold = 287650
                ' Head of Household brackets are wider than Single at the bottom (17700 and 67450
                ' against 12400 and 50400), but they rejoin the Single boundaries at 105700 and
                ' 640600.
                FromAmount(1) = 0 : ToAmount(1) = 17700 : TaxRate(1) = 10
                FromAmount(2) = 17700 : ToAmount(2) = 67450 : TaxRate(2) = 12
                FromAmount(3) = 67450 : ToAmount(3) = 105700 : TaxRate(3) = 22
                FromAmount(4) = 105700 : ToAmount(4) = 201750 : TaxRate(4) = 24
                FromAmount(5) = 201750 : ToAmount(5) = 256200 : TaxRate(5) = 32
                FromAmount(6) = 256200 : ToAmount(6) = 640600 : TaxRate(6) = 35
                FromAmount(7) = 640600 : ToAmount(7) = 10 ^ 18 : TaxRate(7) = 37
                AddOnDeduction = 2050
                ' With both boxes ticked: 24150 + 2050 × 2 = 28250.
                StandardDeduction = 24150 + AddOnDeduction * TaxpayerAgedOrBlindCount
                CapGain0threshold = 66200 '##NOTA Really Used without change!
                CapGain15threshold = 579600
                ExtraDeduction = 6000
                SeniorsDeductionThreshold = 75000
                NIITthreshold = 200000
                CapGainthreshold = 425000 '##CHANGE This to match standard deduction phaseout amount for capital gains rates.
                NoWithholdingUpto = 2200 '-----------------------------------------------------
                AMTlowerTaxThreshold = 244500
                AMTExemptionThreshold = 500000  '<-*****This has no actual phaseout.
                AMTExemptionAmount = 90100
                AMTItDedOverallLimit = 275000
                AMTHighendTaxAdjustingAmount = 3998
                ExemptionCeiling = 122500 'Greatest amount I have needed to work with so far for exemptions.
                ExemptionDivisionFactor = 2500
                MedicareThreshold = 200000
                AMTphaseoutIncomeLevel = 523600
                AMTKickInThreshold = 418400
                QBIthresholdStart = 191950
                QBIthresholdEnd = 241950
                CTCThreshold = 200000
                CTCPhaseout = 240000
                STudentLoanPhaseoutBegin = 85000 'When in 2015 it is inflation adjusted.
                STudentLoanPhaseoutEnds = 100000
                SALTlimit = 40400 '----------------------------------------------------------------
            ElseIf FilingStatus = "Joint" Or FilingStatus = "QualWidow" Then
                ' Joint and QualWidow receive identical values. Unlike the other statuses, the
                ' exemption and deduction phaseouts start apart here, at 313800 and 318800.
                ExemptionPhaseoutStart = 313800 'Exemptions phaseout
                DeductionsPhaseoutStart = 318800
                ExemptionPhaseoutEnd = 436300
                Deductionthreshold = 318800 'Phaseout of Deductions
                Exemptionthreshold = 313800
                ' The boundaries of brackets 1 to 5 are exactly twice the Single ones, from 12400
                ' × 2 = 24800 up to 256225 × 2 = 512450. The 35% bracket ends at 768700 rather
                ' than at a doubled 640600.
                FromAmount(1) = 0 : ToAmount(1) = 24800 : TaxRate(1) = 10
                FromAmount(2) = 24800 : ToAmount(2) = 100800 : TaxRate(2) = 12
                FromAmount(3) = 100800 : ToAmount(3) = 211400 : TaxRate(3) = 22
                FromAmount(4) = 211400 : ToAmount(4) = 403550 : TaxRate(4) = 24
                FromAmount(5) = 403550 : ToAmount(5) = 512450 : TaxRate(5) = 32
                FromAmount(6) = 512450 : ToAmount(6) = 768700 : TaxRate(6) = 35
                FromAmount(7) = 768700 : ToAmount(7) = 10 ^ 18 : TaxRate(7) = 37

                AddOnDeduction = 1650 '<--std ded add on for EACH person at age 65 or blind..($1,550 in 2023).
                ' With the taxpayer aged 65 and the spouse blind: 32200 + 1650 × (1 + 1) = 35500.
                StandardDeduction = 32200 + AddOnDeduction * (TaxpayerAgedOrBlindCount + SpouseAgedOrBlindCount)
                CapGain0threshold = 98900 '##NOTA Really Used without change!
                CapGain15threshold = 613700
                ExtraDeduction = 6000 '<---UNIFORM extra deduction for all filing status...if age 65 or blind.
                SeniorsDeductionThreshold = 150000 '-[Really applies to both individuals in the joint return.]-
                NIITthreshold = 250000
                CapGainthreshold = 450000
                AMTlowerTaxThreshold = 244500
                ' 1000000 is twice the 500000 used by the other 2026 statuses, and 140200 is twice
                ' the married-separate 70100.
                AMTExemptionThreshold = 1000000
                AMTExemptionAmount = 140200
                AMTItDedOverallLimit = 300000
                AMTHighendTaxAdjustingAmount = 3998
                ExemptionCeiling = 122500 'Greatest amount I have needed to work with so far for exemptions.
                ExemptionDivisionFactor = 2500
                MedicareThreshold = 250000
                ' 523600 × 2 evaluates to 1047200, twice the Single and Head of Household level.
                AMTphaseoutIncomeLevel = 523600 * 2
                AMTKickInThreshold = 444550
                QBIthresholdStart = 383900
                QBIthresholdEnd = 483900
                CTCThreshold = 400000 '-----------------------------
                CTCPhaseout = 440000
                STudentLoanPhaseoutBegin = 170000 'When in 2024 it is inflation adjusted.
                STudentLoanPhaseoutEnds = 200000
                SALTlimit = 40400
                'Filing Status "Married separate file".
            Else
                ' This branch is reached by any FilingStatus not matched above, and most of its
                ' dollar limits are half the Joint ones. 156900 × 2 = 313800, the Joint exemption
                ' start, and the end 218150 leaves a 61250 span, half of 122500.
                Deductionthreshold = 156900 'Phaseout of Deductions
                Exemptionthreshold = 156900
                ExemptionPhaseoutStart = 156900 'Exemptions phaseout
                DeductionsPhaseoutStart = 156900
                ExemptionPhaseoutEnd = 218150
                FromAmount(1) = 0 : ToAmount(1) = 12400 : TaxRate(1) = 10
                FromAmount(2) = 12400 : ToAmount(2) = 50400 : TaxRate(2) = 12
                FromAmount(3) = 50400 : ToAmount(3) = 105700 : TaxRate(3) = 22
                FromAmount(4) = 105700 : ToAmount(4) = 201775 : TaxRate(4) = 24
                FromAmount(5) = 201775 : ToAmount(5) = 256225 : TaxRate(5) = 32
                ' Brackets 1 to 5 equal the Single table, but the 35% bracket stops at 384350,
                ' which is half of the Joint 768700.
                FromAmount(6) = 256225 : ToAmount(6) = 384350 : TaxRate(6) = 35
                FromAmount(7) = 384350 : ToAmount(7) = 10 ^ 18 : TaxRate(7) = 37
                ' The add-on uses the Joint per-person rate, 1650, not the Single 2050; one ticked
                ' box gives 16100 + 1650 = 17750.
                AddOnDeduction = 1650
                StandardDeduction = 16100 + AddOnDeduction * TaxpayerAgedOrBlindCount
                CapGain0threshold = 49450
                CapGain15threshold = 306850
                ExtraDeduction = 6000
                SeniorsDeductionThreshold = 75000
                ' AMTlowerTaxThreshold 122250, AMTExemptionAmount 70100, AMTItDedOverallLimit
                ' 150000 and AMTHighendTaxAdjustingAmount 1999 are each half of the Joint figure,
                ' while AMTExemptionThreshold stays at the Single 500000.
                AMTlowerTaxThreshold = 122250
                AMTExemptionThreshold = 500000 '<-*****This has no actual phaseout.
                AMTExemptionAmount = 70100
                AMTItDedOverallLimit = 150000
                AMTHighendTaxAdjustingAmount = 1999
                ExemptionCeiling = 61250 'Greatest amount I have needed to work with so far for exemptions.
                ExemptionDivisionFactor = 1250
                ' 125000 is half of the Joint MedicareThreshold of 250000.
                MedicareThreshold = 125000
                AMTphaseoutIncomeLevel = 578150
                AMTKickInThreshold = 235350
                QBIthresholdStart = 191950
                QBIthresholdEnd = 241950
                CTCThreshold = 200000
                CTCPhaseout = 240000
                STudentLoanPhaseoutBegin = 85000 'When in 2016 it is inflation adjusted.
                STudentLoanPhaseoutEnds = 100000
                SALTlimit = 20200
            End If
        ElseIf TaxYear = 2025 Then
            ' 2025 reuses the 2026 payroll and AMTSeparate values but carries its own brackets,
            ' deductions and thresholds.
            InputItem(105) = "Advanced Child Credit"
            InputItem(114) = "Other Taxes"
            SEIncomeFactor = 0.9235
            FICAlimit = 174900
            SocSecTaxRate = 0.062
            MedicareTaxRate = 0.0145
            MedicareSurchargeRate = 0.009
            NIITaxRate = 0.038
            AMTSeparateLowerThreshold = 249450
            AMTSeparateHigherThreshold = 418450
            AMTSeparateAdditionalAmountFactor = 42250
            StdDedOfDependantEarnedIncomeCeiling = 650
            StdDedOfDependantBelowCeiling = 1350
            StdDedOfDependantAboveCeiling = 450
            ExemptionMultiplyFactor = 0.02
            ' RefundableCTC is assigned only in this 2025 branch; the other years leave its
            ' earlier value in place.
            RefundableCTC = 1700
            PersExemptions = 0
            FilingStatus = FilingStatus.Trim
            If FilingStatus = "Single" Then '1st status
                ' The 2025 Single brackets are contiguous as in 2026; the 10% band spans 11925,
                ' worth 1192.50.
                FromAmount(1) = 0 : ToAmount(1) = 11925 : TaxRate(1) = 10
                FromAmount(2) = 11925 : ToAmount(2) = 48475 : TaxRate(2) = 12
                FromAmount(3) = 48475 : ToAmount(3) = 103350 : TaxRate(3) = 22
                FromAmount(4) = 103350 : ToAmount(4) = 197300 : TaxRate(4) = 24
                FromAmount(5) = 197300 : ToAmount(5) = 250525 : TaxRate(5) = 32
                FromAmount(6) = 250525 : ToAmount(6) = 626350 : TaxRate(6) = 35
                FromAmount(7) = 626350 : ToAmount(7) = 10 ^ 18 : TaxRate(7) = 37
                AddOnDeduction = 2000 '<--std ded add on
                ' With no box ticked this is 15000, and with one it is 17000.
                StandardDeduction = 15000 + AddOnDeduction * TaxpayerAgedOrBlindCount
                ExtraDeduction = 6000
                SeniorsDeductionThreshold = 75000
                Deductionthreshold = 261500 'Phaseout of Deductions
                Exemptionthreshold = 261500
                ExemptionPhaseoutStart = 261500 'Exemptions phaseout
                DeductionsPhaseoutStart = 261500
                ExemptionPhaseoutEnd = 384000
                NIITthreshold = 200000
                CapGainthreshold = 400000 '##CHANGE This to match standard deduction phaseout amount for capital gains rates.
                NoWithholdingUpto = 2200
                ' The 2025 AMT values for Single match Head of Household: a 239100 lower
                ' threshold, a 578150 exemption threshold and an 88100 exemption.
                AMTlowerTaxThreshold = 239100
                AMTExemptionThreshold = 578150
                AMTExemptionAmount = 88100
                AMTItDedOverallLimit = 250000
                AMTHighendTaxAdjustingAmount = 3998
                ExemptionCeiling = 122500 'Greatest amount I have needed to work with so far for exemptions.
                ExemptionDivisionFactor = 2500
                MedicareThreshold = 200000 '----------------------------
                AMTphaseoutIncomeLevel = 523600
                AMTKickInThreshold = 418400
                QBIthresholdStart = 191950
                QBIthresholdEnd = 241950
                CTCThreshold = 200000 '-----------------------------------------------
                CTCPhaseout = 240000
                STudentLoanPhaseoutBegin = 85000
                STudentLoanPhaseoutEnds = 100000
                SALTlimit = 40000
            ElseIf FilingStatus = "HeadOfHous" Then '2nd choice for FilingStatus
                ExemptionPhaseoutStart = 287650 'Exemptions phaseout
                ExemptionPhaseoutEnd = 410150
                DeductionsPhaseoutStart = 287650
                Deductionthreshold = 287650 'Phaseout of Deductions
                Exemptionthreshold = 287650
                ' As in 2026, the Head of Household brackets rejoin the Single ones at 103350,
                ' 197300 and 626350.
                FromAmount(1) = 0 : ToAmount(1) = 17000 : TaxRate(1) = 10
                FromAmount(2) = 17000 : ToAmount(2) = 64850 : TaxRate(2) = 12
                FromAmount(3) = 64850 : ToAmount(3) = 103350 : TaxRate(3) = 22
                FromAmount(4) = 103350 : ToAmount(4) = 197300 : TaxRate(4) = 24
                FromAmount(5) = 197300 : ToAmount(5) = 250500 : TaxRate(5) = 32
                FromAmount(6) = 250500 : ToAmount(6) = 626350 : TaxRate(6) = 35
                FromAmount(7) = 626350 : ToAmount(7) = 10 ^ 18 : TaxRate(7) = 37
                AddOnDeduction = 2000 '<--std ded add on
                ' 22500 + 2000 × TaxpayerAgedOrBlindCount; with both boxes ticked that is 26500.
                StandardDeduction = 22500 + AddOnDeduction * TaxpayerAgedOrBlindCount
                ExtraDeduction = 6000
                SeniorsDeductionThreshold = 75000
                NIITthreshold = 200000
                CapGainthreshold = 425000
                NoWithholdingUpto = 2200
                AMTlowerTaxThreshold = 239100
                AMTExemptionThreshold = 578150 '<-*****This has no actual phaseout.
                AMTExemptionAmount = 88100
                AMTItDedOverallLimit = 275000
                AMTHighendTaxAdjustingAmount = 3998
                ExemptionCeiling = 122500 'Greatest amount I have needed to work with so far for exemptions.
                ExemptionDivisionFactor = 2500
                MedicareThreshold = 200000
                AMTphaseoutIncomeLevel = 523600
                AMTKickInThreshold = 418400
                QBIthresholdStart = 191950
                QBIthresholdEnd = 241950
                CTCThreshold = 200000
                CTCPhaseout = 240000
                STudentLoanPhaseoutBegin = 85000 '---------------------------------------------
                STudentLoanPhaseoutEnds = 100000
                SALTlimit = 40000
            ElseIf FilingStatus = "Joint" Or FilingStatus = "QualWidow" Then
                ExemptionPhaseoutStart = 313800 'Exemptions phaseout
                DeductionsPhaseoutStart = 318800
                ExemptionPhaseoutEnd = 436300
                Deductionthreshold = 318800 'Phaseout of Deductions
                Exemptionthreshold = 313800
                ' Joint brackets 1 to 5 double the 2025 Single table, from 11925 × 2 = 23850 up to
                ' 250525 × 2 = 501050.
                FromAmount(1) = 0 : ToAmount(1) = 23850 : TaxRate(1) = 10
                FromAmount(2) = 23850 : ToAmount(2) = 96950 : TaxRate(2) = 12
                FromAmount(3) = 96950 : ToAmount(3) = 206700 : TaxRate(3) = 22
                FromAmount(4) = 206700 : ToAmount(4) = 394600 : TaxRate(4) = 24
                FromAmount(5) = 394600 : ToAmount(5) = 501050 : TaxRate(5) = 32
                FromAmount(6) = 501050 : ToAmount(6) = 751600 : TaxRate(6) = 35
                FromAmount(7) = 751600 : ToAmount(7) = 10 ^ 18 : TaxRate(7) = 37
                AddOnDeduction = 1600 '<--std ded add on
                ' Joint 2025 with the taxpayer blind and both aged 65: 30000 + 1600 × 3 = 34800.
                StandardDeduction = 30000 + AddOnDeduction * (TaxpayerAgedOrBlindCount + SpouseAgedOrBlindCount)
                ExtraDeduction = 6000
                SeniorsDeductionThreshold = 150000
                NIITthreshold = 250000
                CapGainthreshold = 450000
                AMTlowerTaxThreshold = 239100
                ' 1156300 = 578150 × 2, twice the threshold the other 2025 statuses use; 137000 is
                ' twice the married-separate 68500.
                AMTExemptionThreshold = 1156300
                AMTExemptionAmount = 137000
                AMTItDedOverallLimit = 300000
                AMTHighendTaxAdjustingAmount = 3998
                ExemptionCeiling = 122500 'Greatest amount I have needed to work with so far for exemptions.
                ExemptionDivisionFactor = 2500
                MedicareThreshold = 250000
                AMTphaseoutIncomeLevel = 523600 * 2
                AMTKickInThreshold = 444550
                QBIthresholdStart = 383900
                QBIthresholdEnd = 483900
                CTCThreshold = 400000 '--------------------------------------------------
                CTCPhaseout = 440000 'at 200,000 of each AGI above, multiply by 0.05 by adjusted amount.
                STudentLoanPhaseoutBegin = 170000
                STudentLoanPhaseoutEnds = 200000
                SALTlimit = 40000
                'Filing Status "Married separate file".
            Else
                ' The 2025 married-separate phaseout values repeat the 2026 ones: a 156900 start
                ' and a 218150 end.
                Deductionthreshold = 156900 'Phaseout of Deductions
                Exemptionthreshold = 156900
                ExemptionPhaseoutStart = 156900 'Exemptions phaseout
                DeductionsPhaseoutStart = 156900
                ExemptionPhaseoutEnd = 218150
                FromAmount(1) = 0 : ToAmount(1) = 11925 : TaxRate(1) = 10
                FromAmount(2) = 11925 : ToAmount(2) = 48475 : TaxRate(2) = 12
                FromAmount(3) = 48475 : ToAmount(3) = 103350 : TaxRate(3) = 22
                FromAmount(4) = 103350 : ToAmount(4) = 197300 : TaxRate(4) = 24
                FromAmount(5) = 197300 : ToAmount(5) = 250525 : TaxRate(5) = 32
                ' 375800 × 2 = 751600, the Joint upper edge of the 35% bracket.
                FromAmount(6) = 250525 : ToAmount(6) = 375800 : TaxRate(6) = 35
                FromAmount(7) = 375800 : ToAmount(7) = 10 ^ 18 : TaxRate(7) = 37
                AddOnDeduction = 1600
                ' With both boxes ticked: 15000 + 1600 × 2 = 18200, using the Joint per-person
                ' rate.
                StandardDeduction = 15000 + AddOnDeduction * TaxpayerAgedOrBlindCount
                ExtraDeduction = 6000
                SeniorsDeductionThreshold = 75000
                ' 119550 and 68500 are half of the Joint 239100 and 137000.
                AMTlowerTaxThreshold = 119550
                AMTExemptionThreshold = 578150
                AMTExemptionAmount = 68500
                AMTItDedOverallLimit = 150000
                AMTHighendTaxAdjustingAmount = 1999
                ExemptionCeiling = 61250 'Greatest amount I have needed to work with so far for exemptions.
                ExemptionDivisionFactor = 1250
                MedicareThreshold = 125000
                AMTphaseoutIncomeLevel = 578150
                AMTKickInThreshold = 235350
                QBIthresholdStart = 191950
                QBIthresholdEnd = 241950
                CTCThreshold = 200000
                CTCPhaseout = 240000
                STudentLoanPhaseoutBegin = 85000
                STudentLoanPhaseoutEnds = 100000
                ' 20000 is half of the 40000 the other 2025 statuses get.
                SALTlimit = 20000
            End If
        ElseIf TaxYear = 2024 Then
            ' The 2024 branch assigns no ExtraDeduction, SeniorsDeductionThreshold,
            ' CapGain0threshold, CapGain15threshold, student-loan limits, SALTlimit or
            ' RefundableCTC, so those keep whatever value they held before the call.
            InputItem(105) = "Advanced Child Credit"
            InputItem(114) = "Other Taxes"
            SEIncomeFactor = 0.9235
            FICAlimit = 168600
            SocSecTaxRate = 0.062
            MedicareTaxRate = 0.0145
            MedicareSurchargeRate = 0.009
            NIITaxRate = 0.038
            AMTSeparateLowerThreshold = 249450
            AMTSeparateHigherThreshold = 418450
            AMTSeparateAdditionalAmountFactor = 42250
            StdDedOfDependantEarnedIncomeCeiling = 650
            ' 1150 and 400 replace the 1350 and 450 of the later years.
            StdDedOfDependantBelowCeiling = 1150
            StdDedOfDependantAboveCeiling = 400
            ExemptionMultiplyFactor = 0.02
            PersExemptions = 0
            FilingStatus = FilingStatus.Trim
            If FilingStatus = "Single" Then '1st status
                FromAmount(1) = 0 : ToAmount(1) = 11600 : TaxRate(1) = 10
                FromAmount(2) = 11600 : ToAmount(2) = 47150 : TaxRate(2) = 12
                FromAmount(3) = 47150 : ToAmount(3) = 100525 : TaxRate(3) = 22
                FromAmount(4) = 100525 : ToAmount(4) = 191950 : TaxRate(4) = 24
                FromAmount(5) = 191950 : ToAmount(5) = 243725 : TaxRate(5) = 32
                FromAmount(6) = 243725 : ToAmount(6) = 609350 : TaxRate(6) = 35
                FromAmount(7) = 609350 : ToAmount(7) = 10 ^ 18 : TaxRate(7) = 37
                AddOnDeduction = 1950 '<--std ded add on
                ' With both boxes ticked: 14600 + 1950 × 2 = 18500.
                StandardDeduction = 14600 + AddOnDeduction * TaxpayerAgedOrBlindCount
                Deductionthreshold = 261500 'Phaseout of Deductions
                Exemptionthreshold = 261500
                ExemptionPhaseoutStart = 261500 'Exemptions phaseout
                DeductionsPhaseoutStart = 261500
                ExemptionPhaseoutEnd = 384000
                NIITthreshold = 200000
                CapGainthreshold = 400000 '##CHANGE This to match standard deduction phaseout amount for capital gains rates.
                NoWithholdingUpto = 2200
                AMTlowerTaxThreshold = 232600
                AMTExemptionThreshold = 578150
                AMTExemptionAmount = 85700
                AMTItDedOverallLimit = 250000
                AMTHighendTaxAdjustingAmount = 3998
                ExemptionCeiling = 122500 'Greatest amount I have needed to work with so far for exemptions.
                ExemptionDivisionFactor = 2500
                MedicareThreshold = 200000
                AMTphaseoutIncomeLevel = 523600
                AMTKickInThreshold = 418400
                QBIthresholdStart = 191950
                QBIthresholdEnd = 241950
                CTCThreshold = 200000
                CTCPhaseout = 240000
            ElseIf FilingStatus = "HeadOfHous" Then '2nd choice for FilingStatus
                ExemptionPhaseoutStart = 287650 'Exemptions phaseout
                ExemptionPhaseoutEnd = 410150
                DeductionsPhaseoutStart = 287650
                Deductionthreshold = 287650 'Phaseout of Deductions
                Exemptionthreshold = 287650
                ' In the Head of Household 2024 table, 100500 closes the 22% band, 25 below the
                ' Single 100525, and the 32% band ends at 243700 rather than 243725.
                FromAmount(1) = 0 : ToAmount(1) = 16550 : TaxRate(1) = 10
                FromAmount(2) = 16550 : ToAmount(2) = 63100 : TaxRate(2) = 12
                FromAmount(3) = 63100 : ToAmount(3) = 100500 : TaxRate(3) = 22
                FromAmount(4) = 100500 : ToAmount(4) = 191950 : TaxRate(4) = 24
                FromAmount(5) = 191950 : ToAmount(5) = 243700 : TaxRate(5) = 32
                FromAmount(6) = 243700 : ToAmount(6) = 609350 : TaxRate(6) = 35
                FromAmount(7) = 609350 : ToAmount(7) = 10 ^ 18 : TaxRate(7) = 37
                AddOnDeduction = 1950 '<--std ded add on
                ' With one box ticked: 21900 + 1950 = 23850.
                StandardDeduction = 21900 + AddOnDeduction * TaxpayerAgedOrBlindCount
                NIITthreshold = 200000
                CapGainthreshold = 425000
                NoWithholdingUpto = 2200
                AMTlowerTaxThreshold = 232600
                AMTExemptionThreshold = 578150 '<-*****Really has no actual phaseout.
                AMTExemptionAmount = 85700
                AMTItDedOverallLimit = 275000
                AMTHighendTaxAdjustingAmount = 3998
                ExemptionCeiling = 122500 'Greatest amount I have needed to work with so far for exemptions.
                ExemptionDivisionFactor = 2500
                MedicareThreshold = 200000
                AMTphaseoutIncomeLevel = 523600
                AMTKickInThreshold = 418400
                QBIthresholdStart = 191950
                QBIthresholdEnd = 241950
                CTCThreshold = 200000
                CTCPhaseout = 240000
            ElseIf FilingStatus = "Joint" Or FilingStatus = "QualWidow" Then
                ExemptionPhaseoutStart = 313800 'Exemptions phaseout
                DeductionsPhaseoutStart = 318800
                ExemptionPhaseoutEnd = 436300
                Deductionthreshold = 318800 'Phaseout of Deductions
                Exemptionthreshold = 313800
                ' Through bracket 5 these double the 2024 Single table, from 11600 × 2 = 23200 up
                ' to 243725 × 2 = 487450.
                FromAmount(1) = 0 : ToAmount(1) = 23200 : TaxRate(1) = 10
                FromAmount(2) = 23200 : ToAmount(2) = 94300 : TaxRate(2) = 12
                FromAmount(3) = 94300 : ToAmount(3) = 201050 : TaxRate(3) = 22
                FromAmount(4) = 201050 : ToAmount(4) = 383900 : TaxRate(4) = 24
                FromAmount(5) = 383900 : ToAmount(5) = 487450 : TaxRate(5) = 32
                FromAmount(6) = 487450 : ToAmount(6) = 731200 : TaxRate(6) = 35
                FromAmount(7) = 731200 : ToAmount(7) = 10 ^ 18 : TaxRate(7) = 37
                AddOnDeduction = 1550 '<--std ded add on
                ' 29200 + 1550 × (TaxpayerAgedOrBlindCount + SpouseAgedOrBlindCount); with two people aged 65 that is
                ' 32300.
                StandardDeduction = 29200 + AddOnDeduction * (TaxpayerAgedOrBlindCount + SpouseAgedOrBlindCount)
                NIITthreshold = 250000
                CapGainthreshold = 450000 '-------------------------------
                AMTlowerTaxThreshold = 232600
                ' 1156300 and 133300 are twice the married-separate 578150 and 66650.
                AMTExemptionThreshold = 1156300
                AMTExemptionAmount = 133300
                AMTItDedOverallLimit = 300000
                AMTHighendTaxAdjustingAmount = 3998
                ExemptionCeiling = 122500 'Greatest amount I have needed to work with so far for exemptions.
                ExemptionDivisionFactor = 2500
                MedicareThreshold = 250000
                AMTphaseoutIncomeLevel = 523600 * 2
                AMTKickInThreshold = 444550
                QBIthresholdStart = 383900
                QBIthresholdEnd = 483900
                CTCThreshold = 400000 '-------------------------------
                CTCPhaseout = 440000 'at 200,000 of each AGI above, multiply by 0.05 by adjusted amount.
                'Filing Status "Married separate file".
            Else
                ' These phaseout values are the same as in the 2025 and 2026 married-separate
                ' branches.
                Deductionthreshold = 156900 'Phaseout of Deductions
                Exemptionthreshold = 156900
                ExemptionPhaseoutStart = 156900 'Exemptions phaseout
                DeductionsPhaseoutStart = 156900
                ExemptionPhaseoutEnd = 218150
                FromAmount(1) = 0 : ToAmount(1) = 11600 : TaxRate(1) = 10
                FromAmount(2) = 11600 : ToAmount(2) = 47150 : TaxRate(2) = 12
                FromAmount(3) = 47150 : ToAmount(3) = 100525 : TaxRate(3) = 22
                FromAmount(4) = 100525 : ToAmount(4) = 191950 : TaxRate(4) = 24
                FromAmount(5) = 191950 : ToAmount(5) = 243725 : TaxRate(5) = 32
                ' 365600 × 2 = 731200, the Joint 2024 edge of the 35% bracket.
                FromAmount(6) = 243725 : ToAmount(6) = 365600 : TaxRate(6) = 35
                FromAmount(7) = 365600 : ToAmount(7) = 10 ^ 18 : TaxRate(7) = 37
                AddOnDeduction = 1550 '<--std ded add on
                ' With one box ticked: 14600 + 1550 = 16150.
                StandardDeduction = 14600 + AddOnDeduction * TaxpayerAgedOrBlindCount
                ' 116300 is half the Joint 232600, 66650 is half of 133300, and 1999 is half of
                ' 3998.
                AMTlowerTaxThreshold = 116300
                AMTExemptionThreshold = 578150
                AMTExemptionAmount = 66650
                AMTItDedOverallLimit = 150000
                AMTHighendTaxAdjustingAmount = 1999
                ExemptionCeiling = 61250 'Greatest amount I have needed to work with so far for exemptions.
                ExemptionDivisionFactor = 1250
                MedicareThreshold = 125000
                AMTphaseoutIncomeLevel = 578150
                AMTKickInThreshold = 235350
                QBIthresholdStart = 191950
                QBIthresholdEnd = 241950
                CTCThreshold = 200000
                ' The married-separate CTC pair is 200000 and 240000 in every year, the same as
                ' Single.
                CTCPhaseout = 240000
            End If
        End If


    End Sub
End Class
