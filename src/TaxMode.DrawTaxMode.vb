' Lays out the TaxMode form for the current SizeFactor by multiplying fixed base positions, sizes
' and font sizes by SizeFactor and rounding each product with CInt, so the whole screen grows or
' shrinks in proportion. The base layout puts a results area near the top and a three-column grid
' of twelve 42-unit-high keys from y 337 to 516, ten of them with a value text box placed inside.
' Below the keys is a strip of small buttons and a flag image. The exemptions panel and the DG
' grid get nearly the same rectangle as the key grid. Every control touched must already exist,
' and SizeFactor must be positive, because each Font built here needs a size above zero.
Partial Public Class TaxMode
    Inherits Form

    ''' <summary>
    ''' Each value is computed from constant base numbers, not from a control's current size.
    ''' Calling this again after SizeFactor changes therefore does not compound earlier scaling, and
    ''' running it twice with the same factor gives the same layout.
    ''' </summary>
    Public Sub DrawTaxMode()

        ' Sized to 322 x 550 base units, which encloses everything placed below. The keypad ends
        ' at x 312, and the lowest control, btnUpdates, ends at 522 + 22 = 544.
        Button99.Width = CInt(322 * SizeFactor)
        Button99.Height = CInt(550 * SizeFactor)

        ' Column one starts at x 8, and its keys are 100 wide and 42 high. With SizeFactor 1.5,
        ' Top becomes CInt(505.5) = 506 because CInt rounds halves to the even integer, and Height
        ' becomes 63. Left and Width are rounded separately, so at some factors an edge can land
        ' one pixel away from the exactly scaled value.
        Button1.Left = CInt(8 * SizeFactor)
        Button1.Top = CInt(337 * SizeFactor)
        Button1.Width = CInt(100 * SizeFactor)
        Button1.Height = CInt(42 * SizeFactor)

        ' If these text boxes are single-line with AutoSize on, the font assigned further down
        ' decides their final height and this 16-unit height is replaced.
        txtValue1.Width = CInt(93 * SizeFactor)
        txtValue1.Height = CInt(16 * SizeFactor)

        ' The box is offset 4 right and 17 down from Button1, so it spans x 12 to 105 and y 354 to
        ' 370. That lies inside the key's rectangle of x 8 to 108 and y 337 to 379.
        txtValue1.Left = CInt(12 * SizeFactor)
        txtValue1.Top = CInt(354 * SizeFactor)

        ' Box fonts keep a fractional em size in points, so SizeFactor 1.25 gives 12.5. The
        ' checkbox fonts further down round their size first.
        txtValue1.Font = New Font("Microsoft Sans Serif", 10 * SizeFactor, FontStyle.Bold)

        Button1.Font = New Font("Arial", 10 * SizeFactor, FontStyle.Regular)

        ' Row tops in column one are 337, 383, 428 and 474, which leaves gaps of 4, 3 and 4 units
        ' between the 42-high keys. The boxes in rows two and three sit 18 units below their key's
        ' top rather than 17.
        Button2.Left = CInt(8 * SizeFactor)
        Button2.Top = CInt(383 * SizeFactor)
        Button2.Width = CInt(100 * SizeFactor)
        Button2.Height = CInt(42 * SizeFactor)

        txtValue2.Width = CInt(93 * SizeFactor)
        txtValue2.Height = CInt(16 * SizeFactor)

        txtValue2.Left = CInt(12 * SizeFactor)
        txtValue2.Top = CInt(401 * SizeFactor)

        txtValue2.Font = New Font("Microsoft Sans Serif", 10 * SizeFactor, FontStyle.Bold)

        Button2.Font = New Font("Arial", 10 * SizeFactor, FontStyle.Regular)

        Button4.Left = CInt(8 * SizeFactor)
        Button4.Top = CInt(428 * SizeFactor)
        Button4.Width = CInt(100 * SizeFactor)
        Button4.Height = CInt(42 * SizeFactor)

        txtValue4.Width = CInt(93 * SizeFactor)
        txtValue4.Height = CInt(16 * SizeFactor)

        txtValue4.Left = CInt(12 * SizeFactor)
        txtValue4.Top = CInt(446 * SizeFactor)

        txtValue4.Font = New Font("Microsoft Sans Serif", 10 * SizeFactor, FontStyle.Bold)

        Button4.Font = New Font("Arial", 10 * SizeFactor, FontStyle.Regular)

        ' btnSettings fills the last slot of column one and has no value box. Its font is bold,
        ' while the numbered keys use regular.
        btnSettings.Left = CInt(8 * SizeFactor)
        btnSettings.Top = CInt(474 * SizeFactor)
        btnSettings.Width = CInt(100 * SizeFactor)
        btnSettings.Height = CInt(42 * SizeFactor)

        btnSettings.Font = New Font("Arial", 10 * SizeFactor, FontStyle.Bold)

        ' Column two starts at x 110, 2 units after column one's right edge at 108. Its row tops
        ' are 337, 384, 428 and 474, and its boxes sit at 355, 402, 446 and 492.
        Button3.Left = CInt(110 * SizeFactor)
        Button3.Top = CInt(337 * SizeFactor)
        Button3.Width = CInt(100 * SizeFactor)
        Button3.Height = CInt(42 * SizeFactor)

        txtValue3.Width = CInt(93 * SizeFactor)
        txtValue3.Height = CInt(16 * SizeFactor)

        txtValue3.Left = CInt(113 * SizeFactor)
        txtValue3.Top = CInt(355 * SizeFactor)

        txtValue3.Font = New Font("Microsoft Sans Serif", 10 * SizeFactor, FontStyle.Bold)

        Button3.Font = New Font("Arial", 10 * SizeFactor, FontStyle.Regular)

        Button5.Left = CInt(110 * SizeFactor)
        Button5.Top = CInt(384 * SizeFactor)
        Button5.Width = CInt(100 * SizeFactor)
        Button5.Height = CInt(42 * SizeFactor)

        txtValue5.Width = CInt(93 * SizeFactor)
        txtValue5.Height = CInt(16 * SizeFactor)

        txtValue5.Left = CInt(113 * SizeFactor)
        txtValue5.Top = CInt(402 * SizeFactor)

        txtValue5.Font = New Font("Microsoft Sans Serif", 10 * SizeFactor, FontStyle.Bold)

        Button5.Font = New Font("Arial", 10 * SizeFactor, FontStyle.Regular)

        ' Button6 and its box are one unit further right than the rest of column two, at 111 and
        ' 114 instead of 110 and 113.
        Button6.Left = CInt(111 * SizeFactor)
        Button6.Top = CInt(428 * SizeFactor)
        Button6.Width = CInt(100 * SizeFactor)
        Button6.Height = CInt(42 * SizeFactor)

        txtValue6.Width = CInt(93 * SizeFactor)
        txtValue6.Height = CInt(16 * SizeFactor)

        txtValue6.Left = CInt(114 * SizeFactor)
        txtValue6.Top = CInt(446 * SizeFactor)

        txtValue6.Font = New Font("Microsoft Sans Serif", 10 * SizeFactor, FontStyle.Bold)

        Button6.Font = New Font("Arial", 10 * SizeFactor, FontStyle.Regular)

        Button7.Left = CInt(110 * SizeFactor)
        Button7.Top = CInt(474 * SizeFactor)
        Button7.Width = CInt(100 * SizeFactor)
        Button7.Height = CInt(42 * SizeFactor)

        txtValue7.Width = CInt(93 * SizeFactor)
        txtValue7.Height = CInt(16 * SizeFactor)

        txtValue7.Left = CInt(113 * SizeFactor)
        txtValue7.Top = CInt(492 * SizeFactor)

        txtValue7.Font = New Font("Microsoft Sans Serif", 10 * SizeFactor, FontStyle.Bold)

        Button7.Font = New Font("Arial", 10 * SizeFactor, FontStyle.Regular)

        ' Column three starts at x 213 with keys 99 wide rather than 100, so its right edge is
        ' 312. Its boxes start 3 units in, at 216.
        Button8.Left = CInt(213 * SizeFactor)
        Button8.Top = CInt(337 * SizeFactor)
        Button8.Width = CInt(99 * SizeFactor)
        Button8.Height = CInt(42 * SizeFactor)

        txtValue8.Width = CInt(93 * SizeFactor)
        txtValue8.Height = CInt(16 * SizeFactor)

        txtValue8.Left = CInt(216 * SizeFactor)
        txtValue8.Top = CInt(354 * SizeFactor)

        txtValue8.Font = New Font("Microsoft Sans Serif", 10 * SizeFactor, FontStyle.Bold)

        Button8.Font = New Font("Arial", 10 * SizeFactor, FontStyle.Regular)

        Button9.Left = CInt(213 * SizeFactor)
        Button9.Top = CInt(384 * SizeFactor)
        Button9.Width = CInt(99 * SizeFactor)
        Button9.Height = CInt(42 * SizeFactor)

        txtValue9.Width = CInt(93 * SizeFactor)
        txtValue9.Height = CInt(16 * SizeFactor)

        txtValue9.Left = CInt(216 * SizeFactor)
        txtValue9.Top = CInt(402 * SizeFactor)

        txtValue9.Font = New Font("Microsoft Sans Serif", 10 * SizeFactor, FontStyle.Bold)

        Button9.Font = New Font("Arial", 10 * SizeFactor, FontStyle.Regular)

        Button0.Left = CInt(213 * SizeFactor)
        Button0.Top = CInt(428 * SizeFactor)
        Button0.Width = CInt(99 * SizeFactor)
        Button0.Height = CInt(42 * SizeFactor)

        txtValue0.Width = CInt(93 * SizeFactor)
        txtValue0.Height = CInt(16 * SizeFactor)

        txtValue0.Left = CInt(216 * SizeFactor)
        txtValue0.Top = CInt(446 * SizeFactor)

        txtValue0.Font = New Font("Microsoft Sans Serif", 10 * SizeFactor, FontStyle.Bold)

        Button0.Font = New Font("Arial", 10 * SizeFactor, FontStyle.Regular)

        ' btnOptions matches btnSettings in the last row of column three, with a bold font and no
        ' value box.
        btnOptions.Left = CInt(213 * SizeFactor)
        btnOptions.Top = CInt(474 * SizeFactor)
        btnOptions.Width = CInt(99 * SizeFactor)
        btnOptions.Height = CInt(42 * SizeFactor)

        btnOptions.Font = New Font("Arial", 10 * SizeFactor, FontStyle.Bold)

        ' pnlExemptions covers x 4 to 316 and y 335 to 517, which encloses the whole keypad (x 8
        ' to 312, y 337 to 516), so the panel and the keys occupy the same screen area.
        pnlExemptions.Left = CInt(4 * SizeFactor)
        pnlExemptions.Top = CInt(335 * SizeFactor)
        pnlExemptions.Height = CInt(182 * SizeFactor)
        pnlExemptions.Width = CInt(312 * SizeFactor)

        ' pnlResults spans y 32 to 332 and ends 5 units above the keypad's top row at 337.
        pnlResults.Location = New Point(CInt(10 * SizeFactor), CInt(32 * SizeFactor))
        pnlResults.Width = CInt(300 * SizeFactor)
        pnlResults.Height = CInt(300 * SizeFactor)

        ' Only the location is scaled for ClickToContinue, and only the width for TaxBracketText,
        ' so their other dimensions stay as they already are.
        ClickToContinue.Location = New Point(CInt(25 * SizeFactor), CInt(280 * SizeFactor))

        TaxBracketText.Width = CInt(47 * SizeFactor)

        ' CountryFlag is 24 by 16 at (150, 525), so it ends at y 541 in the strip below the
        ' keypad.
        CountryFlag.Left = CInt(150 * SizeFactor)
        CountryFlag.Top = CInt(525 * SizeFactor)
        CountryFlag.Height = CInt(16 * SizeFactor)
        CountryFlag.Width = CInt(24 * SizeFactor)

        ' The five indicator labels share top 284 and step left by 10 units each, from lblFilex at
        ' 276 to lblPremiumVer at 236. Only their locations are scaled, not their sizes.
        lblFilex.Location = New Point(CInt(276 * SizeFactor), CInt(284 * SizeFactor))
        lblInputMode.Location = New Point(CInt(266 * SizeFactor), CInt(284 * SizeFactor))
        lblContinuousComputations.Location = New Point(CInt(256 * SizeFactor), CInt(284 * SizeFactor))
        lblCompare.Location = New Point(CInt(246 * SizeFactor), CInt(284 * SizeFactor))
        lblPremiumVer.Location = New Point(CInt(236 * SizeFactor), CInt(284 * SizeFactor))

        ' lblTaxYear gets its size and font here and its location further down at (101, 10). These
        ' assignments do not depend on each other, so the split does not change the result.
        lblTaxYear.Width = CInt(58 * SizeFactor)
        lblTaxYear.Height = CInt(15 * SizeFactor)
        lblTaxYear.Font = New Font("Microsoft Sans Serif", 8 * SizeFactor, FontStyle.Regular)

        lblComparePoint.Width = CInt(75 * SizeFactor)
        lblComparePoint.Height = CInt(13 * SizeFactor)
        lblComparePoint.Font = New Font("Microsoft Sans Serif", 8 * SizeFactor, FontStyle.Regular)
        lblComparePoint.Location = New Point(CInt(200 * SizeFactor), CInt(2 * SizeFactor))

        ' TxtSupport only gets a font here. Courier New is monospaced, so every character has the
        ' same width at any SizeFactor.
        TxtSupport.Font = New Font("Courier New", 10 * SizeFactor, FontStyle.Regular)

        lblTaxYear.Location = New Point(CInt(101 * SizeFactor), CInt(10 * SizeFactor))

        ' lblX sits near the top-right corner at (298, 7). Its size is not set here.
        lblX.Left = CInt(298 * SizeFactor)
        lblX.Top = CInt(7 * SizeFactor)

        lblX.Font = New Font("Microsoft Sans Serif", 8 * SizeFactor, FontStyle.Regular)

        ' btnUpdates spans y 522 to 544, the lowest edge of any control placed here.
        btnUpdates.Left = CInt(220 * SizeFactor)
        btnUpdates.Top = CInt(522 * SizeFactor)
        btnUpdates.Width = CInt(95 * SizeFactor)
        btnUpdates.Height = CInt(22 * SizeFactor)

        btnUpdates.Font = New Font("Microsoft Sans Serif", 8 * SizeFactor, FontStyle.Regular)

        ' lstStatus has its size and font scaled, while its location is not set here.
        lstStatus.Size = New Size(CInt(120 * SizeFactor), CInt(76 * SizeFactor))
        lstStatus.Font = New Font("Microsoft Sans Serif", 11 * SizeFactor, FontStyle.Bold)

        ' DG covers x 8 to 318 and y 334 to 520, the same region as the keypad and pnlExemptions.
        DG.Location = New Point(CInt(8 * SizeFactor), CInt(334 * SizeFactor))
        DG.Height = CInt(186 * SizeFactor)
        DG.Width = CInt(310 * SizeFactor)
        DG.Font = New Font("Microsoft Sans Serif", 10 * SizeFactor, FontStyle.Regular)
        ' The column widths of 190 and 100 add up to 290 of the grid's 310 units, and the cell
        ' fonts are 8-based while the grid font is 10-based. Columns(0) and Columns(1) must exist
        ' before this runs, or the indexing throws ArgumentOutOfRangeException.
        DG.Columns(0).Width = CInt(190 * SizeFactor)
        DG.Columns(0).DefaultCellStyle.Font = New Font("Microsoft Sans Serif", 8 * SizeFactor, FontStyle.Regular)
        DG.Columns(1).Width = CInt(100 * SizeFactor)
        DG.Columns(1).DefaultCellStyle.Font = New Font("Microsoft Sans Serif", 8 * SizeFactor, FontStyle.Regular)

        ' buttonOk and buttonCancel are 20 high in the bottom strip, with tops at 524 and 523.
        buttonOk.Width = CInt(50 * SizeFactor)
        buttonOk.Height = CInt(20 * SizeFactor)
        buttonOk.Location = New Point(CInt(105 * SizeFactor), CInt(524 * SizeFactor))

        buttonCancel.Width = CInt(55 * SizeFactor)
        buttonCancel.Height = CInt(20 * SizeFactor)
        buttonCancel.Location = New Point(CInt(172 * SizeFactor), CInt(523 * SizeFactor))


        ' The exemption controls from here on use small tops, from 13 to 159, and the lowest one
        ' ends at 179. This range matches the 182-unit height given to pnlExemptions rather than
        ' the form's keypad region at 335 and below.
        chkTaxpayer.Left = CInt(7 * SizeFactor)
        chkTaxpayer.Top = CInt(13 * SizeFactor)
        chkTaxpayer.Width = CInt(79 * SizeFactor)
        chkTaxpayer.Height = CInt(20 * SizeFactor)
        ' Checkbox fonts round the size with CInt before building the Font, so sizes are whole
        ' points. SizeFactor 1.25 gives CInt(12.5) = 12, not 12.5. A SizeFactor of 0.05 or less
        ' gives 0, which the Font constructor rejects with ArgumentException.
        chkTaxpayer.Font = New Font("Arial Narrow", CInt(10 * SizeFactor), FontStyle.Regular)

        chkTOver65.Left = CInt(88 * SizeFactor)
        chkTOver65.Top = CInt(13 * SizeFactor)
        chkTOver65.Width = CInt(79 * SizeFactor)
        chkTOver65.Height = CInt(20 * SizeFactor)
        chkTOver65.Font = New Font("Arial Narrow", CInt(10 * SizeFactor), FontStyle.Regular)

        chkTBlind.Left = CInt(167 * SizeFactor)
        chkTBlind.Top = CInt(13 * SizeFactor)
        chkTBlind.Width = CInt(79 * SizeFactor)
        chkTBlind.Height = CInt(20 * SizeFactor)
        chkTBlind.Font = New Font("Arial Narrow", CInt(10 * SizeFactor), FontStyle.Regular)

        ' The taxpayer row at top 13 holds four boxes at lefts 7, 88, 167 and 229, each 79 wide.
        chkTunder25.Left = CInt(229 * SizeFactor)
        chkTunder25.Top = CInt(13 * SizeFactor)
        chkTunder25.Width = CInt(79 * SizeFactor)
        chkTunder25.Height = CInt(20 * SizeFactor)
        chkTunder25.Font = New Font("Arial Narrow", CInt(10 * SizeFactor), FontStyle.Regular)

        ' The spouse row at top 28 repeats the taxpayer row's lefts exactly, so each spouse box
        ' lines up under its taxpayer box.
        chkSpouse.Left = CInt(7 * SizeFactor)
        chkSpouse.Top = CInt(28 * SizeFactor)
        chkSpouse.Width = CInt(79 * SizeFactor)
        chkSpouse.Height = CInt(20 * SizeFactor)
        chkSpouse.Font = New Font("Arial Narrow", CInt(10 * SizeFactor), FontStyle.Regular)

        chkSOver65.Left = CInt(88 * SizeFactor)
        chkSOver65.Top = CInt(28 * SizeFactor)
        chkSOver65.Width = CInt(79 * SizeFactor)
        chkSOver65.Height = CInt(20 * SizeFactor)
        chkSOver65.Font = New Font("Arial Narrow", CInt(10 * SizeFactor), FontStyle.Regular)

        chkSBlind.Left = CInt(167 * SizeFactor)
        chkSBlind.Top = CInt(28 * SizeFactor)
        chkSBlind.Width = CInt(79 * SizeFactor)
        chkSBlind.Height = CInt(20 * SizeFactor)
        chkSBlind.Font = New Font("Arial Narrow", CInt(10 * SizeFactor), FontStyle.Regular)

        chkSunder25.Left = CInt(229 * SizeFactor)
        chkSunder25.Top = CInt(28 * SizeFactor)
        chkSunder25.Width = CInt(79 * SizeFactor)
        chkSunder25.Height = CInt(20 * SizeFactor)
        chkSunder25.Font = New Font("Arial Narrow", CInt(10 * SizeFactor), FontStyle.Regular)

        ' The dependents dropdown is 35 wide at left 201, and lblDependents starts at 233, 4 units
        ' lower at top 50. Both fonts use CInt(8 * SizeFactor), which becomes 0 and is rejected
        ' once SizeFactor is 0.0625 or less.
        dropdownDependents.Left = CInt(201 * SizeFactor)
        dropdownDependents.Top = CInt(46 * SizeFactor)
        dropdownDependents.Width = CInt(35 * SizeFactor)
        dropdownDependents.Height = CInt(20 * SizeFactor)
        dropdownDependents.Font = New Font("Arial Narrow", CInt(8 * SizeFactor), FontStyle.Bold)

        lblDependents.Left = CInt(233 * SizeFactor)
        lblDependents.Top = CInt(50 * SizeFactor)
        lblDependents.Width = CInt(79 * SizeFactor)
        lblDependents.Height = CInt(20 * SizeFactor)
        lblDependents.Font = New Font("Arial Narrow", CInt(8 * SizeFactor), FontStyle.Regular)

        ' The children-under-18 dropdown and label follow the same pattern as the dependents pair,
        ' a 35-wide dropdown at top 46 with its label at top 50, here at lefts 7 and 41.
        dropdownChildrenUnder18.Left = CInt(7 * SizeFactor)
        dropdownChildrenUnder18.Top = CInt(46 * SizeFactor)
        dropdownChildrenUnder18.Width = CInt(35 * SizeFactor)
        dropdownChildrenUnder18.Height = CInt(20 * SizeFactor)
        dropdownChildrenUnder18.Font = New Font("Arial Narrow", CInt(8 * SizeFactor), FontStyle.Bold)

        lblChildrenUnder18.Left = CInt(41 * SizeFactor)
        lblChildrenUnder18.Top = CInt(50 * SizeFactor)

        lblChildrenUnder18.Width = CInt(79 * SizeFactor)
        lblChildrenUnder18.Height = CInt(20 * SizeFactor)
        lblChildrenUnder18.Font = New Font("Arial Narrow", CInt(8 * SizeFactor), FontStyle.Regular)

        ' The children-under-6 pair uses lefts 120 and 155. That puts the three dropdowns at 7,
        ' 120 and 201 across the same row.
        dropdownChildrenUnder6.Left = CInt(120 * SizeFactor)
        dropdownChildrenUnder6.Top = CInt(46 * SizeFactor)
        dropdownChildrenUnder6.Width = CInt(35 * SizeFactor)
        dropdownChildrenUnder6.Height = CInt(20 * SizeFactor)
        dropdownChildrenUnder6.Font = New Font("Arial Narrow", CInt(8 * SizeFactor), FontStyle.Bold)

        lblChildrenUnder6.Left = CInt(155 * SizeFactor)
        lblChildrenUnder6.Top = CInt(50 * SizeFactor)

        lblChildrenUnder6.Width = CInt(79 * SizeFactor)
        lblChildrenUnder6.Height = CInt(20 * SizeFactor)
        lblChildrenUnder6.Font = New Font("Arial Narrow", CInt(8 * SizeFactor), FontStyle.Regular)

        ' Four checkboxes stack in the left column at tops 66, 83, 100 and 118.
        chkNotOnOtherReturn.Left = CInt(7 * SizeFactor)
        chkNotOnOtherReturn.Top = CInt(66 * SizeFactor)
        chkNotOnOtherReturn.Width = CInt(79 * SizeFactor)
        chkNotOnOtherReturn.Height = CInt(20 * SizeFactor)
        chkNotOnOtherReturn.Font = New Font("Arial Narrow", CInt(10 * SizeFactor), FontStyle.Regular)

        chkCanBeQualChild.Left = CInt(7 * SizeFactor)
        chkCanBeQualChild.Top = CInt(83 * SizeFactor)
        chkCanBeQualChild.Width = CInt(79 * SizeFactor)
        chkCanBeQualChild.Height = CInt(20 * SizeFactor)
        chkCanBeQualChild.Font = New Font("Arial Narrow", CInt(10 * SizeFactor), FontStyle.Regular)

        chkCanBeDependent.Left = CInt(7 * SizeFactor)
        chkCanBeDependent.Top = CInt(100 * SizeFactor)
        chkCanBeDependent.Width = CInt(79 * SizeFactor)
        chkCanBeDependent.Height = CInt(20 * SizeFactor)
        chkCanBeDependent.Font = New Font("Arial Narrow", CInt(10 * SizeFactor), FontStyle.Regular)

        chkLegalSpouses.Left = CInt(7 * SizeFactor)
        chkLegalSpouses.Top = CInt(118 * SizeFactor)
        chkLegalSpouses.Width = CInt(79 * SizeFactor)
        chkLegalSpouses.Height = CInt(20 * SizeFactor)
        chkLegalSpouses.Font = New Font("Arial Narrow", CInt(10 * SizeFactor), FontStyle.Regular)

        lblChildrenUnder18.Left = CInt(41 * SizeFactor)
        lblChildrenUnder18.Top = CInt(50 * SizeFactor)
        lblChildrenUnder18.Width = CInt(79 * SizeFactor)
        lblChildrenUnder18.Height = CInt(20 * SizeFactor)
        lblChildrenUnder18.Font = New Font("Arial Narrow", CInt(8 * SizeFactor), FontStyle.Regular)

        ' The last checkbox row at top 138 holds four boxes at lefts 7, 92, 162 and 234.
        chkMustItemize.Left = CInt(7 * SizeFactor)
        chkMustItemize.Top = CInt(138 * SizeFactor)
        chkMustItemize.Width = CInt(79 * SizeFactor)
        chkMustItemize.Height = CInt(20 * SizeFactor)
        chkMustItemize.Font = New Font("Arial Narrow", CInt(10 * SizeFactor), FontStyle.Regular)

        chkAge18.Left = CInt(92 * SizeFactor)
        chkAge18.Top = CInt(138 * SizeFactor)
        chkAge18.Width = CInt(79 * SizeFactor)
        chkAge18.Height = CInt(20 * SizeFactor)
        chkAge18.Font = New Font("Arial Narrow", CInt(10 * SizeFactor), FontStyle.Regular)

        chkAge24.Left = CInt(162 * SizeFactor)
        chkAge24.Top = CInt(138 * SizeFactor)
        chkAge24.Width = CInt(79 * SizeFactor)
        chkAge24.Height = CInt(20 * SizeFactor)
        chkAge24.Font = New Font("Arial Narrow", CInt(10 * SizeFactor), FontStyle.Regular)

        chkStudent.Left = CInt(234 * SizeFactor)
        chkStudent.Top = CInt(138 * SizeFactor)
        chkStudent.Width = CInt(79 * SizeFactor)
        chkStudent.Height = CInt(20 * SizeFactor)
        chkStudent.Font = New Font("Arial Narrow", CInt(10 * SizeFactor), FontStyle.Regular)

        ' The exemptions OK and Cancel buttons are each 60 by 20 and sit side by side at top 159,
        ' ending at 179. Their fonts also go through CInt, and only Cancel is bold.
        btnOkExemptions.Left = CInt(77 * SizeFactor)
        btnOkExemptions.Top = CInt(159 * SizeFactor)
        btnOkExemptions.Width = CInt(60 * SizeFactor)
        btnOkExemptions.Height = CInt(20 * SizeFactor)
        btnOkExemptions.Font = New Font("Arial", CInt(8 * SizeFactor), FontStyle.Regular)

        btnCancelExemptions.Left = CInt(163 * SizeFactor)
        btnCancelExemptions.Top = CInt(159 * SizeFactor)
        btnCancelExemptions.Width = CInt(60 * SizeFactor)
        btnCancelExemptions.Height = CInt(20 * SizeFactor)
        btnCancelExemptions.Font = New Font("Arial", CInt(8 * SizeFactor), FontStyle.Bold)

        ' Result boxes come in pairs: the plain-named box is 100 wide and its partner ending in 0
        ' is 112 wide. Only widths are scaled, so positions and heights come from elsewhere.
        TextAGI.Width = CInt(100 * SizeFactor)
        textAGI0.Width = CInt(112 * SizeFactor)

        TextDeds.Width = CInt(100 * SizeFactor)
        TextDeds0.Width = CInt(112 * SizeFactor)

        TextQBID.Width = CInt(100 * SizeFactor)
        TextQBID0.Width = CInt(112 * SizeFactor)

        TextExemps.Width = CInt(100 * SizeFactor)
        TextExemps0.Width = CInt(112 * SizeFactor)

        TextTI.Width = CInt(100 * SizeFactor)
        TextTI0.Width = CInt(112 * SizeFactor)

        textFICA.Width = CInt(100 * SizeFactor)
        textFICA0.Width = CInt(112 * SizeFactor)

        textRegTax.Width = CInt(100 * SizeFactor)
        TextRegTax0.Width = CInt(112 * SizeFactor)

        TextNIIT.Width = CInt(100 * SizeFactor)
        TextNIIT0.Width = CInt(112 * SizeFactor)

        TextMedicareTax.Width = CInt(100 * SizeFactor)
        TextMedicareTax0.Width = CInt(112 * SizeFactor)

        TextSETax.Width = CInt(100 * SizeFactor)
        TextSETax0.Width = CInt(112 * SizeFactor)

        textAMT.Width = CInt(100 * SizeFactor)
        TextAMT0.Width = CInt(112 * SizeFactor)

        TextTotFedTax.Width = CInt(100 * SizeFactor)
        TextTotFedTax0.Width = CInt(112 * SizeFactor)

        ' The pairing continues unchanged through the lump-sum, credit and refund boxes.
        TextLumpsum.Width = CInt(100 * SizeFactor)
        TextLumpsum0.Width = CInt(112 * SizeFactor)

        TextEIC.Width = CInt(100 * SizeFactor)
        TextEIC0.Width = CInt(112 * SizeFactor)

        TextCTC.Width = CInt(100 * SizeFactor)
        TextCTC0.Width = CInt(112 * SizeFactor)

        TextCredits.Width = CInt(100 * SizeFactor)
        TextCredits0.Width = CInt(112 * SizeFactor)

        textRefundOverpaid.Width = CInt(100 * SizeFactor)
        textRefundOverpaid0.Width = CInt(112 * SizeFactor)

        ' TextBracket has no partner box and is given 62 units.
        TextBracket.Width = CInt(62 * SizeFactor)

    End Sub

End Class
