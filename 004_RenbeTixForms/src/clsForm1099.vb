''' <summary>
''' Draws the Form 1099 copies (MISC, DIV, INT and R) that the 1099 report prints on plain or
''' coloured paper, the instruction side of each copy, and the blank forms of the preview screen.
''' The report fills in the payer, the recipient and the amounts itself, so the grid here is laid
''' out around the report's positions: rows are 16.67 units (1000 / 60) from the offset, amounts
''' end on X + 479 (box under 340 to 482) and X + 619 (box under 482 to 622), the payer's and the
''' recipient's TINs start at X + 15 and X + 190, and the VOID and CORRECTED marks go 17 units above
''' the box at X + 192 and X + 272. Coordinates are offsets from ao_OffSet in the Graphics page
''' unit, the same as in clsFormW2.
''' </summary>
Public Class clsForm1099

	' One grid row; the report's own line height is the same 16.66667.
	Private Const mf_Step As Single = 16.66667F
	' Width of a printed copy; the state income is right-aligned on X + 730 inside it.
	Private Const mf_Width As Single = 750
	' The preview panel is 744 wide, so the screen copy is drawn 10 units narrower to show its
	' right edge.
	Private Const mf_ScreenWidth As Single = 740
	' Column lines: payer's / recipient's TIN, payer block / first amount column, first / second
	' amount column, second amount column / title and legend column.
	Private Const mf_TIN As Single = 175
	Private Const mf_ColL As Single = 340
	Private Const mf_ColR As Single = 482
	Private Const mf_ColT As Single = 622

#Region " 1099-MISC "

	''' <summary>
	''' Copy B front: the recipient's copy. Only the CORRECTED box sits above the form.
	''' </summary>
	Public Shared Sub DrawForm1099_MISC_CopyB(ByVal ao_Graphics As Drawing.Graphics, _
		ByVal ao_OffSet As Drawing.Point, _
		ByVal as_Year As String)

		DrawForm1099_MISC_Core(ao_Graphics, ao_OffSet, as_Year, mf_Width)
		DrawVoidCorrected(ao_Graphics, ao_OffSet, False)
		DrawCopyLegend(ao_Graphics, ao_OffSet, 9, 24, mf_Width, "Copy B", "For Recipient", _
			"This is important tax information and is being furnished to the Internal Revenue Service. " & _
			"If you are required to file a return, a negligence penalty or other sanction may be imposed " & _
			"on you if this income is taxable and the IRS determines that it has not been reported.")
		DrawFooter(ao_Graphics, ao_OffSet, 27, mf_Width, "1099-MISC", "(keep for your records)")
	End Sub

	''' <summary>
	''' Copy C front: the payer's copy, with the VOID box beside CORRECTED.
	''' </summary>
	Public Shared Sub DrawForm1099_MISC_CopyC(ByVal ao_Graphics As Drawing.Graphics, _
		ByVal ao_OffSet As Drawing.Point, _
		ByVal as_Year As String)

		DrawForm1099_MISC_Core(ao_Graphics, ao_OffSet, as_Year, mf_Width)
		DrawVoidCorrected(ao_Graphics, ao_OffSet, True)
		DrawCopyLegend(ao_Graphics, ao_OffSet, 9, 24, mf_Width, "Copy C", "For Payer", _
			"For Privacy Act and Paperwork Reduction Act Notice, see the General Instructions for Forms 1099.")
		DrawFooter(ao_Graphics, ao_OffSet, 27, mf_Width, "1099-MISC", "")
	End Sub

	''' <summary>
	''' Copy 1 front: the copy for the state tax department, with the VOID box.
	''' </summary>
	Public Shared Sub DrawForm1099_MISC_Copy1(ByVal ao_Graphics As Drawing.Graphics, _
		ByVal ao_OffSet As Drawing.Point, _
		ByVal as_Year As String)

		DrawForm1099_MISC_Core(ao_Graphics, ao_OffSet, as_Year, mf_Width)
		DrawVoidCorrected(ao_Graphics, ao_OffSet, True)
		DrawCopyLegend(ao_Graphics, ao_OffSet, 9, 24, mf_Width, "Copy 1", "For State Tax Department", "")
		DrawFooter(ao_Graphics, ao_OffSet, 27, mf_Width, "1099-MISC", "")
	End Sub

	''' <summary>
	''' Copy 2 front: the recipient's copy for the state return.
	''' </summary>
	Public Shared Sub DrawForm1099_MISC_Copy2(ByVal ao_Graphics As Drawing.Graphics, _
		ByVal ao_OffSet As Drawing.Point, _
		ByVal as_Year As String)

		DrawForm1099_MISC_Core(ao_Graphics, ao_OffSet, as_Year, mf_Width)
		DrawVoidCorrected(ao_Graphics, ao_OffSet, False)
		DrawCopyLegend(ao_Graphics, ao_OffSet, 9, 24, mf_Width, "Copy 2", _
			"To be filed with recipient's state income tax return, when required.", "")
		DrawFooter(ao_Graphics, ao_OffSet, 27, mf_Width, "1099-MISC", "")
	End Sub

	''' <summary>
	''' The blank MISC form behind the preview screen's labels, without copy legend or VOID strip.
	''' </summary>
	Public Shared Sub DrawForm1099_MISC_Screen(ByVal ao_Graphics As Drawing.Graphics, _
		ByVal ao_OffSet As Drawing.Point, _
		ByVal as_Year As String)

		DrawForm1099_MISC_Core(ao_Graphics, ao_OffSet, as_Year, mf_ScreenWidth)
		DrawFooter(ao_Graphics, ao_OffSet, 27, mf_ScreenWidth, "1099-MISC", "")
	End Sub

	''' <summary>
	''' Back of copy B: instructions for the recipient, box by box.
	''' </summary>
	Public Shared Sub DrawForm1099_MISC_CopyB_Reverse(ByVal ao_Graphics As Drawing.Graphics, _
		ByVal ao_OffSet As Drawing.Point, _
		ByVal as_Year As String)

		DrawReverse(ao_Graphics, ao_OffSet, mf_Step * 27 + 20, "Instructions for Recipient", New String() { _
			"Recipient's identification number.", "The payer reports this number to the IRS together with the amounts on this form. If it is wrong, ask the payer to correct it.", _
			"Account number.", "A number the payer may give each of your accounts so that they can be told apart.", _
			"Boxes 1 and 2.", "Rents and royalties. They are normally reported on Schedule E (Form 1040).", _
			"Box 3.", "Other income that belongs in no other box. Report it on the other income line of your return unless it belongs on a schedule.", _
			"Box 4.", "Federal income tax withheld from these payments. Include it with the tax withheld on your " & as_Year & " return.", _
			"Boxes 5, 6, 8, 10 and 14.", "Report these amounts as the instructions for your return direct.", _
			"Box 7.", "Nonemployee compensation. If you are in business for yourself, report it on Schedule C or F and figure self-employment tax on Schedule SE.", _
			"Box 9.", "If checked, the payer sold you $5,000 or more of consumer products for resale. Report the income from your sales on Schedule C.", _
			"Box 13.", "Excess golden parachute payments. A 20% excise tax is due on this amount.", _
			"Boxes 15a and 15b.", "Amounts deferred, and amounts included in income, under a nonqualified deferred compensation plan (section 409A).", _
			"Boxes 16 to 18.", "State income tax withheld, the payer's state number and the state income, for your state return."})
	End Sub

	''' <summary>
	''' Back of copy C: instructions for the payer.
	''' </summary>
	Public Shared Sub DrawForm1099_MISC_CopyC_Reverse(ByVal ao_Graphics As Drawing.Graphics, _
		ByVal ao_OffSet As Drawing.Point, _
		ByVal as_Year As String)

		DrawReverse(ao_Graphics, ao_OffSet, mf_Step * 27 + 20, "Instructions for Payer", PayerParagraphs("Copy C", as_Year, True, _
			"Box 7.", "Enter payments of $600 or more for services by people who are not your employees, including parts and materials."))
	End Sub

	''' <summary>
	''' Everything every MISC copy shares: the 27-row box, its column lines, every box number and
	''' caption, the OMB block and the title. af_Width is the width of the box.
	''' </summary>
	Private Shared Sub DrawForm1099_MISC_Core(ByVal ao_Graphics As Drawing.Graphics, _
		ByVal ao_OffSet As Drawing.Point, _
		ByVal as_Year As String, _
		ByVal af_Width As Single)
		Dim lf_vertical_step As Single = mf_Step
		Dim lf_left As Single = ao_OffSet.X
		Dim lf_top As Single = ao_OffSet.Y
		Dim lo_solid_pen As Drawing.Pen = New Drawing.Pen(Drawing.Color.Black)
		Dim lo_dot_pen As Drawing.Pen = New Drawing.Pen(Drawing.Color.Black)
		lo_dot_pen.DashStyle = Drawing.Drawing2D.DashStyle.Dash

		With ao_Graphics
			.DrawRectangle(lo_solid_pen, lf_left, lf_top, af_Width, lf_vertical_step * 27)

			' The column lines run the full height: the state boxes 16 to 18 in rows 24 to 27
			' share them with the amount columns and the title column above.
			.DrawLine(lo_solid_pen, lf_left + mf_ColL, lf_top, lf_left + mf_ColL, lf_top + (lf_vertical_step * 27))
			.DrawLine(lo_solid_pen, lf_left + mf_ColR, lf_top, lf_left + mf_ColR, lf_top + (lf_vertical_step * 27))
			.DrawLine(lo_solid_pen, lf_left + mf_ColT, lf_top, lf_left + mf_ColT, lf_top + (lf_vertical_step * 27))

			' Payer and recipient, left of 340
			DrawPayerRecipient(ao_Graphics, ao_OffSet, 9, 12, 16, 19, 22, 24, True)

			' Amount boxes. Each value is printed on the line 17 units above the box's lower edge.
			.DrawLine(lo_solid_pen, lf_left + mf_ColL, lf_top + (lf_vertical_step * 3), lf_left + mf_ColR, lf_top + (lf_vertical_step * 3))
			For Each lf_Row As Single In New Single() {6, 9, 12, 16, 19, 22}
				.DrawLine(lo_solid_pen, lf_left + mf_ColL, lf_top + (lf_vertical_step * lf_Row), lf_left + mf_ColT, lf_top + (lf_vertical_step * lf_Row))
			Next
			DrawCaption(ao_Graphics, lf_left + mf_ColL, lf_top, "1", "Rents", mf_ColR - mf_ColL)
			DrawCaption(ao_Graphics, lf_left + mf_ColL, lf_top + (lf_vertical_step * 3), "2", "Royalties", mf_ColR - mf_ColL)
			DrawOMBBlock(ao_Graphics, ao_OffSet, "1545-0115", as_Year, "1099-MISC", 6)
			DrawCaption(ao_Graphics, lf_left + mf_ColL, lf_top + (lf_vertical_step * 6), "3", "Other income", mf_ColR - mf_ColL)
			DrawCaption(ao_Graphics, lf_left + mf_ColR, lf_top + (lf_vertical_step * 6), "4", "Federal income tax withheld", mf_ColT - mf_ColR)
			DrawCaption(ao_Graphics, lf_left + mf_ColL, lf_top + (lf_vertical_step * 9), "5", "Fishing boat proceeds", mf_ColR - mf_ColL)
			DrawCaption(ao_Graphics, lf_left + mf_ColR, lf_top + (lf_vertical_step * 9), "6", "Medical and health care payments", mf_ColT - mf_ColR)
			DrawCaption(ao_Graphics, lf_left + mf_ColL, lf_top + (lf_vertical_step * 12), "7", "Nonemployee compensation", mf_ColR - mf_ColL)
			DrawCaption(ao_Graphics, lf_left + mf_ColR, lf_top + (lf_vertical_step * 12), "8", "Substitute payments in lieu of dividends or interest", mf_ColT - mf_ColR)
			' Box 9 is a check box: the report marks it at X + 463, 16 above row 19. Its caption
			' stays left of the box.
			DrawCaption(ao_Graphics, lf_left + mf_ColL, lf_top + (lf_vertical_step * 16), "9", "Payer made direct sales of $5,000 or more of consumer products to a buyer (recipient) for resale", 118)
			DrawCheckBox(ao_Graphics, lf_left + 462, lf_top + (lf_vertical_step * 19) - 15)
			DrawCaption(ao_Graphics, lf_left + mf_ColR, lf_top + (lf_vertical_step * 16), "10", "Crop insurance proceeds", mf_ColT - mf_ColR)
			DrawCaption(ao_Graphics, lf_left + mf_ColL, lf_top + (lf_vertical_step * 19), "11", "", mf_ColR - mf_ColL)
			DrawCaption(ao_Graphics, lf_left + mf_ColR, lf_top + (lf_vertical_step * 19), "12", "", mf_ColT - mf_ColR)
			DrawCaption(ao_Graphics, lf_left + mf_ColL, lf_top + (lf_vertical_step * 22), "13", "Excess golden parachute payments", mf_ColR - mf_ColL)
			DrawCaption(ao_Graphics, lf_left + mf_ColR, lf_top + (lf_vertical_step * 22), "14", "Gross proceeds paid to an attorney", mf_ColT - mf_ColR)

			' Rows 24 to 27: section 409A and the two state lines, across the whole width.
			.DrawLine(lo_solid_pen, lf_left, lf_top + (lf_vertical_step * 24), lf_left + af_Width, lf_top + (lf_vertical_step * 24))
			.DrawLine(lo_solid_pen, lf_left + 170, lf_top + (lf_vertical_step * 24), lf_left + 170, lf_top + (lf_vertical_step * 27))
			DrawCaption(ao_Graphics, lf_left, lf_top + (lf_vertical_step * 24), "15a", "Section 409A deferrals", 170)
			DrawCaption(ao_Graphics, lf_left + 170, lf_top + (lf_vertical_step * 24), "15b", "Section 409A income", mf_ColL - 170)
			DrawCaption(ao_Graphics, lf_left + mf_ColL, lf_top + (lf_vertical_step * 24), "16", "State tax withheld", mf_ColR - mf_ColL)
			DrawCaption(ao_Graphics, lf_left + mf_ColR, lf_top + (lf_vertical_step * 24), "17", "State/Payer's state no.", mf_ColT - mf_ColR)
			DrawCaption(ao_Graphics, lf_left + mf_ColT, lf_top + (lf_vertical_step * 24), "18", "State income", af_Width - mf_ColT)
			' The first state line is printed at row 26 - 17 and the second at row 27 - 16; the
			' dashed line runs between them.
			.DrawLine(lo_dot_pen, lf_left + mf_ColL, lf_top + (lf_vertical_step * 27) - 17, lf_left + af_Width, lf_top + (lf_vertical_step * 27) - 17)

			DrawTitle(ao_Graphics, ao_OffSet, 9, af_Width, "Miscellaneous Income")
		End With
	End Sub

#End Region

#Region " 1099-DIV "

	''' <summary>
	''' Copy B front: the recipient's copy.
	''' </summary>
	Public Shared Sub DrawForm1099_DIV_CopyB(ByVal ao_Graphics As Drawing.Graphics, _
		ByVal ao_OffSet As Drawing.Point, _
		ByVal as_Year As String)

		DrawForm1099_DIV_Core(ao_Graphics, ao_OffSet, as_Year, mf_Width)
		DrawVoidCorrected(ao_Graphics, ao_OffSet, False)
		DrawCopyLegend(ao_Graphics, ao_OffSet, 9, 24, mf_Width, "Copy B", "For Recipient", _
			"This is important tax information and is being furnished to the Internal Revenue Service. " & _
			"If you are required to file a return, a negligence penalty or other sanction may be imposed " & _
			"on you if this income is taxable and the IRS determines that it has not been reported.")
		DrawFooter(ao_Graphics, ao_OffSet, 24, mf_Width, "1099-DIV", "(keep for your records)")
	End Sub

	''' <summary>
	''' Copy C front: the payer's copy, with the VOID box.
	''' </summary>
	Public Shared Sub DrawForm1099_DIV_CopyC(ByVal ao_Graphics As Drawing.Graphics, _
		ByVal ao_OffSet As Drawing.Point, _
		ByVal as_Year As String)

		DrawForm1099_DIV_Core(ao_Graphics, ao_OffSet, as_Year, mf_Width)
		DrawVoidCorrected(ao_Graphics, ao_OffSet, True)
		DrawCopyLegend(ao_Graphics, ao_OffSet, 9, 24, mf_Width, "Copy C", "For Payer", _
			"For Privacy Act and Paperwork Reduction Act Notice, see the General Instructions for Forms 1099.")
		DrawFooter(ao_Graphics, ao_OffSet, 24, mf_Width, "1099-DIV", "")
	End Sub

	''' <summary>
	''' The blank DIV form behind the preview screen's labels.
	''' </summary>
	Public Shared Sub DrawForm1099_DIV_Screen(ByVal ao_Graphics As Drawing.Graphics, _
		ByVal ao_OffSet As Drawing.Point, _
		ByVal as_Year As String)

		DrawForm1099_DIV_Core(ao_Graphics, ao_OffSet, as_Year, mf_ScreenWidth)
		DrawFooter(ao_Graphics, ao_OffSet, 24, mf_ScreenWidth, "1099-DIV", "")
	End Sub

	''' <summary>
	''' Back of copy B: instructions for the recipient.
	''' </summary>
	Public Shared Sub DrawForm1099_DIV_CopyB_Reverse(ByVal ao_Graphics As Drawing.Graphics, _
		ByVal ao_OffSet As Drawing.Point, _
		ByVal as_Year As String)

		DrawReverse(ao_Graphics, ao_OffSet, mf_Step * 24 + 20, "Instructions for Recipient", New String() { _
			"Recipient's identification number.", "The payer reports this number to the IRS together with the amounts on this form. If it is wrong, ask the payer to correct it.", _
			"Box 1a.", "All ordinary dividends paid to you, including the qualified dividends of box 1b. Report them as dividends on your " & as_Year & " return.", _
			"Box 1b.", "The part of box 1a that may be taxed at the lower capital gain rates.", _
			"Box 2a.", "Total capital gain distributions. Boxes 2b to 2d show parts of this amount that are taxed in their own way.", _
			"Box 3.", "Distributions that are not dividends. They reduce your basis in the stock and are taxable only beyond it.", _
			"Box 4.", "Federal income tax withheld. Include it with the tax withheld on your return.", _
			"Box 5.", "Your share of the expenses of a nonpublicly offered fund. It is included in box 1a.", _
			"Boxes 6 and 7.", "Foreign tax paid and the country it was paid to. You may be able to claim a credit or a deduction for it.", _
			"Boxes 8 and 9.", "Cash and noncash liquidation distributions."})
	End Sub

	''' <summary>
	''' Back of copy C: instructions for the payer.
	''' </summary>
	Public Shared Sub DrawForm1099_DIV_CopyC_Reverse(ByVal ao_Graphics As Drawing.Graphics, _
		ByVal ao_OffSet As Drawing.Point, _
		ByVal as_Year As String)

		DrawReverse(ao_Graphics, ao_OffSet, mf_Step * 24 + 20, "Instructions for Payer", PayerParagraphs("Copy C", as_Year, True, _
			"Box 1a.", "Enter dividends of $10 or more paid to the recipient during the year."))
	End Sub

	''' <summary>
	''' The 24-row DIV box with its captions, OMB block and title.
	''' </summary>
	Private Shared Sub DrawForm1099_DIV_Core(ByVal ao_Graphics As Drawing.Graphics, _
		ByVal ao_OffSet As Drawing.Point, _
		ByVal as_Year As String, _
		ByVal af_Width As Single)
		Dim lf_vertical_step As Single = mf_Step
		Dim lf_left As Single = ao_OffSet.X
		Dim lf_top As Single = ao_OffSet.Y
		Dim lo_solid_pen As Drawing.Pen = New Drawing.Pen(Drawing.Color.Black)

		With ao_Graphics
			.DrawRectangle(lo_solid_pen, lf_left, lf_top, af_Width, lf_vertical_step * 24)
			.DrawLine(lo_solid_pen, lf_left + mf_ColL, lf_top, lf_left + mf_ColL, lf_top + (lf_vertical_step * 24))
			.DrawLine(lo_solid_pen, lf_left + mf_ColR, lf_top, lf_left + mf_ColR, lf_top + (lf_vertical_step * 24))
			.DrawLine(lo_solid_pen, lf_left + mf_ColT, lf_top, lf_left + mf_ColT, lf_top + (lf_vertical_step * 24))

			' The payer and recipient rows are those of MISC; the account row closes at row 24,
			' where the report marks the 2nd TIN box.
			DrawPayerRecipient(ao_Graphics, ao_OffSet, 9, 12, 16, 19, 22, 24, True)

			.DrawLine(lo_solid_pen, lf_left + mf_ColL, lf_top + (lf_vertical_step * 3), lf_left + mf_ColR, lf_top + (lf_vertical_step * 3))
			For Each lf_Row As Single In New Single() {6, 9, 14, 16, 19, 21}
				.DrawLine(lo_solid_pen, lf_left + mf_ColL, lf_top + (lf_vertical_step * lf_Row), lf_left + mf_ColT, lf_top + (lf_vertical_step * lf_Row))
			Next
			DrawCaption(ao_Graphics, lf_left + mf_ColL, lf_top, "1a", "Total ordinary dividends", mf_ColR - mf_ColL)
			DrawCaption(ao_Graphics, lf_left + mf_ColL, lf_top + (lf_vertical_step * 3), "1b", "Qualified dividends", mf_ColR - mf_ColL)
			DrawOMBBlock(ao_Graphics, ao_OffSet, "1545-0110", as_Year, "1099-DIV", 6)
			DrawCaption(ao_Graphics, lf_left + mf_ColL, lf_top + (lf_vertical_step * 6), "2a", "Total capital gain distr.", mf_ColR - mf_ColL)
			DrawCaption(ao_Graphics, lf_left + mf_ColR, lf_top + (lf_vertical_step * 6), "2b", "Unrecap. Sec. 1250 gain", mf_ColT - mf_ColR)
			DrawCaption(ao_Graphics, lf_left + mf_ColL, lf_top + (lf_vertical_step * 9), "2c", "Section 1202 gain", mf_ColR - mf_ColL)
			DrawCaption(ao_Graphics, lf_left + mf_ColR, lf_top + (lf_vertical_step * 9), "2d", "Collectibles (28%) gain", mf_ColT - mf_ColR)
			DrawCaption(ao_Graphics, lf_left + mf_ColL, lf_top + (lf_vertical_step * 14), "3", "Nondividend distributions", mf_ColR - mf_ColL)
			DrawCaption(ao_Graphics, lf_left + mf_ColR, lf_top + (lf_vertical_step * 14), "4", "Federal income tax withheld", mf_ColT - mf_ColR)
			' The box left of box 5 is not used; it is shaded.
			Call clsFormSupport.DrawHashedRectangle(ao_Graphics, CInt(lf_left + mf_ColL), CInt(lf_top + (lf_vertical_step * 16)), CInt(lf_left + mf_ColR), CInt(lf_top + (lf_vertical_step * 19)))
			DrawCaption(ao_Graphics, lf_left + mf_ColR, lf_top + (lf_vertical_step * 16), "5", "Investment expenses", mf_ColT - mf_ColR)
			DrawCaption(ao_Graphics, lf_left + mf_ColL, lf_top + (lf_vertical_step * 19), "6", "Foreign tax paid", mf_ColR - mf_ColL)
			DrawCaption(ao_Graphics, lf_left + mf_ColR, lf_top + (lf_vertical_step * 19), "7", "Foreign country or U.S. poss.", mf_ColT - mf_ColR)
			DrawCaption(ao_Graphics, lf_left + mf_ColL, lf_top + (lf_vertical_step * 21), "8", "Cash liquidation distributions", mf_ColR - mf_ColL)
			DrawCaption(ao_Graphics, lf_left + mf_ColR, lf_top + (lf_vertical_step * 21), "9", "Noncash liquidation distributions", mf_ColT - mf_ColR)

			DrawTitle(ao_Graphics, ao_OffSet, 9, af_Width, "Dividends and Distributions")
		End With
	End Sub

#End Region

#Region " 1099-INT "

	''' <summary>
	''' Copy B front: the recipient's copy. INT prints three to a sheet, so its box is 17 rows.
	''' </summary>
	Public Shared Sub DrawForm1099_INT_CopyB(ByVal ao_Graphics As Drawing.Graphics, _
		ByVal ao_OffSet As Drawing.Point, _
		ByVal as_Year As String)

		DrawForm1099_INT_Core(ao_Graphics, ao_OffSet, as_Year, mf_Width)
		DrawVoidCorrected(ao_Graphics, ao_OffSet, False)
		DrawCopyLegend(ao_Graphics, ao_OffSet, 6, 17, mf_Width, "Copy B", "For Recipient", _
			"This is important tax information and is being furnished to the Internal Revenue Service.")
		DrawFooter(ao_Graphics, ao_OffSet, 17, mf_Width, "1099-INT", "(keep for your records)")
	End Sub

	''' <summary>
	''' Copy C front: the payer's copy, with the VOID box.
	''' </summary>
	Public Shared Sub DrawForm1099_INT_CopyC(ByVal ao_Graphics As Drawing.Graphics, _
		ByVal ao_OffSet As Drawing.Point, _
		ByVal as_Year As String)

		DrawForm1099_INT_Core(ao_Graphics, ao_OffSet, as_Year, mf_Width)
		DrawVoidCorrected(ao_Graphics, ao_OffSet, True)
		DrawCopyLegend(ao_Graphics, ao_OffSet, 6, 17, mf_Width, "Copy C", "For Payer", _
			"See the General Instructions for Forms 1099.")
		DrawFooter(ao_Graphics, ao_OffSet, 17, mf_Width, "1099-INT", "")
	End Sub

	''' <summary>
	''' The blank INT form behind the preview screen's labels.
	''' </summary>
	Public Shared Sub DrawForm1099_INT_Screen(ByVal ao_Graphics As Drawing.Graphics, _
		ByVal ao_OffSet As Drawing.Point, _
		ByVal as_Year As String)

		DrawForm1099_INT_Core(ao_Graphics, ao_OffSet, as_Year, mf_ScreenWidth)
		DrawFooter(ao_Graphics, ao_OffSet, 17, mf_ScreenWidth, "1099-INT", "")
	End Sub

	''' <summary>
	''' Back of copy B: instructions for the recipient, short enough for a third of a sheet.
	''' </summary>
	Public Shared Sub DrawForm1099_INT_CopyB_Reverse(ByVal ao_Graphics As Drawing.Graphics, _
		ByVal ao_OffSet As Drawing.Point, _
		ByVal as_Year As String)

		DrawReverse(ao_Graphics, ao_OffSet, mf_Step * 17 + 20, "Instructions for Recipient", New String() { _
			"Box 1.", "Taxable interest paid to you, other than the interest of box 3. Report it as interest on your " & as_Year & " return.", _
			"Box 2.", "Interest or principal you forfeited for withdrawing a time deposit early. You may deduct it.", _
			"Box 3.", "Interest on U.S. Savings Bonds and Treasury obligations. It is not taxed by the states.", _
			"Box 4.", "Federal income tax withheld. Include it with the tax withheld on your return.", _
			"Box 5.", "Your share of the expenses of a single-class REMIC.", _
			"Boxes 6 and 7.", "Foreign tax paid and the country it was paid to. You may be able to claim a credit for it."})
	End Sub

	''' <summary>
	''' Back of copy C: instructions for the payer, in the short form a third of a sheet holds.
	''' </summary>
	Public Shared Sub DrawForm1099_INT_CopyC_Reverse(ByVal ao_Graphics As Drawing.Graphics, _
		ByVal ao_OffSet As Drawing.Point, _
		ByVal as_Year As String)

		DrawReverse(ao_Graphics, ao_OffSet, mf_Step * 17 + 20, "Instructions for Payer", New String() { _
			"Copy C.", "Keep this copy with your records.", _
			"Filing.", "Give copy B to the recipient by January 31 and file copy A with Form 1096 by the end of February " & NextYear(as_Year) & ".", _
			"Box 1.", "Enter interest of $10 or more paid to the recipient during the year.", _
			"Corrections.", "To correct a form already filed, file a new one with the CORRECTED box checked.", _
			"2nd TIN not.", "Check this box if the IRS has told you twice in three years that the recipient's TIN was wrong."})
	End Sub

	''' <summary>
	''' The 17-row INT box. The payer block is only 6 rows, since the report prints the payer's
	''' name right under the caption (row 1 - 2) and the TINs on row 8.
	''' </summary>
	Private Shared Sub DrawForm1099_INT_Core(ByVal ao_Graphics As Drawing.Graphics, _
		ByVal ao_OffSet As Drawing.Point, _
		ByVal as_Year As String, _
		ByVal af_Width As Single)
		Dim lf_vertical_step As Single = mf_Step
		Dim lf_left As Single = ao_OffSet.X
		Dim lf_top As Single = ao_OffSet.Y
		Dim lo_solid_pen As Drawing.Pen = New Drawing.Pen(Drawing.Color.Black)

		With ao_Graphics
			.DrawRectangle(lo_solid_pen, lf_left, lf_top, af_Width, lf_vertical_step * 17)
			.DrawLine(lo_solid_pen, lf_left + mf_ColL, lf_top, lf_left + mf_ColL, lf_top + (lf_vertical_step * 17))
			.DrawLine(lo_solid_pen, lf_left + mf_ColR, lf_top, lf_left + mf_ColR, lf_top + (lf_vertical_step * 17))
			.DrawLine(lo_solid_pen, lf_left + mf_ColT, lf_top, lf_left + mf_ColT, lf_top + (lf_vertical_step * 17))

			DrawPayerRecipient(ao_Graphics, ao_OffSet, 6, 8, 11, 13, 15, 17, True)

			' The RTN box takes the top two rows of the first amount column; the report prints the
			' RTN from X + 349 on row 2.
			.DrawLine(lo_solid_pen, lf_left + mf_ColL, lf_top + (lf_vertical_step * 2), lf_left + mf_ColR, lf_top + (lf_vertical_step * 2))
			For Each lf_Row As Single In New Single() {8, 11, 13}
				.DrawLine(lo_solid_pen, lf_left + mf_ColL, lf_top + (lf_vertical_step * lf_Row), lf_left + mf_ColT, lf_top + (lf_vertical_step * lf_Row))
			Next
			DrawCaption(ao_Graphics, lf_left + mf_ColL, lf_top, "", "Payer's RTN (optional)", mf_ColR - mf_ColL)
			DrawCaption(ao_Graphics, lf_left + mf_ColL, lf_top + (lf_vertical_step * 2), "1", "Interest income", mf_ColR - mf_ColL)
			DrawOMBBlock(ao_Graphics, ao_OffSet, "1545-0112", as_Year, "1099-INT", 8)
			DrawCaption(ao_Graphics, lf_left + mf_ColL, lf_top + (lf_vertical_step * 8), "2", "Early withdrawal penalty", mf_ColR - mf_ColL)
			DrawCaption(ao_Graphics, lf_left + mf_ColR, lf_top + (lf_vertical_step * 8), "3", "Interest on U.S. Savings Bonds and Treas. obligations", mf_ColT - mf_ColR)
			DrawCaption(ao_Graphics, lf_left + mf_ColL, lf_top + (lf_vertical_step * 11), "4", "Federal income tax withheld", mf_ColR - mf_ColL)
			DrawCaption(ao_Graphics, lf_left + mf_ColR, lf_top + (lf_vertical_step * 11), "5", "Investment expenses", mf_ColT - mf_ColR)
			DrawCaption(ao_Graphics, lf_left + mf_ColL, lf_top + (lf_vertical_step * 13), "6", "Foreign tax paid", mf_ColR - mf_ColL)
			DrawCaption(ao_Graphics, lf_left + mf_ColR, lf_top + (lf_vertical_step * 13), "7", "Foreign country or U.S. possession", mf_ColT - mf_ColR)

			DrawTitle(ao_Graphics, ao_OffSet, 6, af_Width, "Interest Income")
		End With
	End Sub

#End Region

#Region " 1099-R "

	''' <summary>
	''' Copy B front: the copy the recipient reports from and attaches to the federal return.
	''' </summary>
	Public Shared Sub DrawForm1099_R_CopyB(ByVal ao_Graphics As Drawing.Graphics, _
		ByVal ao_OffSet As Drawing.Point, _
		ByVal as_Year As String)

		DrawForm1099_R_Core(ao_Graphics, ao_OffSet, as_Year, mf_Width)
		DrawVoidCorrected(ao_Graphics, ao_OffSet, False)
		DrawCopyLegend(ao_Graphics, ao_OffSet, 9, 21, mf_Width, "Copy B", "Report this income on your federal tax return.", _
			"If this form shows federal income tax withheld in box 4, attach this copy to your return. " & _
			"This information is being furnished to the Internal Revenue Service.")
		DrawFooter(ao_Graphics, ao_OffSet, 27, mf_Width, "1099-R", "")
	End Sub

	''' <summary>
	''' Copy C front: kept by the recipient.
	''' </summary>
	Public Shared Sub DrawForm1099_R_CopyC(ByVal ao_Graphics As Drawing.Graphics, _
		ByVal ao_OffSet As Drawing.Point, _
		ByVal as_Year As String)

		DrawForm1099_R_Core(ao_Graphics, ao_OffSet, as_Year, mf_Width)
		DrawVoidCorrected(ao_Graphics, ao_OffSet, False)
		DrawCopyLegend(ao_Graphics, ao_OffSet, 9, 21, mf_Width, "Copy C", "For Recipient's Records", _
			"This information is being furnished to the Internal Revenue Service.")
		DrawFooter(ao_Graphics, ao_OffSet, 27, mf_Width, "1099-R", "(keep for your records)")
	End Sub

	''' <summary>
	''' Copy D front: the payer's copy, with the VOID box.
	''' </summary>
	Public Shared Sub DrawForm1099_R_CopyD(ByVal ao_Graphics As Drawing.Graphics, _
		ByVal ao_OffSet As Drawing.Point, _
		ByVal as_Year As String)

		DrawForm1099_R_Core(ao_Graphics, ao_OffSet, as_Year, mf_Width)
		DrawVoidCorrected(ao_Graphics, ao_OffSet, True)
		DrawCopyLegend(ao_Graphics, ao_OffSet, 9, 21, mf_Width, "Copy D", "For Payer", _
			"For Privacy Act and Paperwork Reduction Act Notice, see the General Instructions for Forms 1099.")
		DrawFooter(ao_Graphics, ao_OffSet, 27, mf_Width, "1099-R", "")
	End Sub

	''' <summary>
	''' Copy 1 front: for the state, city or local tax department, with the VOID box.
	''' </summary>
	Public Shared Sub DrawForm1099_R_Copy1(ByVal ao_Graphics As Drawing.Graphics, _
		ByVal ao_OffSet As Drawing.Point, _
		ByVal as_Year As String)

		DrawForm1099_R_Core(ao_Graphics, ao_OffSet, as_Year, mf_Width)
		DrawVoidCorrected(ao_Graphics, ao_OffSet, True)
		DrawCopyLegend(ao_Graphics, ao_OffSet, 9, 21, mf_Width, "Copy 1", "For State, City, or Local Tax Department", "")
		DrawFooter(ao_Graphics, ao_OffSet, 27, mf_Width, "1099-R", "")
	End Sub

	''' <summary>
	''' Copy 2 front: filed by the recipient with a state, city or local return.
	''' </summary>
	Public Shared Sub DrawForm1099_R_Copy2(ByVal ao_Graphics As Drawing.Graphics, _
		ByVal ao_OffSet As Drawing.Point, _
		ByVal as_Year As String)

		DrawForm1099_R_Core(ao_Graphics, ao_OffSet, as_Year, mf_Width)
		DrawVoidCorrected(ao_Graphics, ao_OffSet, False)
		DrawCopyLegend(ao_Graphics, ao_OffSet, 9, 21, mf_Width, "Copy 2", _
			"File this copy with your state, city, or local income tax return, when required.", "")
		DrawFooter(ao_Graphics, ao_OffSet, 27, mf_Width, "1099-R", "")
	End Sub

	''' <summary>
	''' The blank R form behind the preview screen's labels.
	''' </summary>
	Public Shared Sub DrawForm1099_R_Screen(ByVal ao_Graphics As Drawing.Graphics, _
		ByVal ao_OffSet As Drawing.Point, _
		ByVal as_Year As String)

		DrawForm1099_R_Core(ao_Graphics, ao_OffSet, as_Year, mf_ScreenWidth)
		DrawFooter(ao_Graphics, ao_OffSet, 27, mf_ScreenWidth, "1099-R", "")
	End Sub

	''' <summary>
	''' Back of copy B: instructions for the recipient, box by box.
	''' </summary>
	Public Shared Sub DrawForm1099_R_CopyB_Reverse(ByVal ao_Graphics As Drawing.Graphics, _
		ByVal ao_OffSet As Drawing.Point, _
		ByVal as_Year As String)

		DrawReverse(ao_Graphics, ao_OffSet, mf_Step * 27 + 20, "Instructions for Recipient", New String() { _
			"Box 1.", "The whole amount distributed to you from the plan, annuity or IRA in " & as_Year & ", before any tax was withheld.", _
			"Box 2a.", "The taxable part of box 1. If it is blank, work out the taxable amount yourself.", _
			"Box 2b.", "If the first box is checked, the payer could not work out the taxable amount. If the second is checked, the payment closed out your account.", _
			"Box 3.", "The part of box 2a that may qualify for capital gain treatment.", _
			"Box 4.", "Federal income tax withheld. Include it with the tax withheld on your return and attach copy B if it is not blank.", _
			"Box 5.", "Your own after-tax contributions or insurance premiums recovered tax free.", _
			"Box 6.", "Net unrealized appreciation in securities of the employer that you received.", _
			"Box 7.", "The distribution code(s); see the back of copy C. If the IRA/SEP/SIMPLE box is checked, the payment came from such a plan.", _
			"Box 8.", "Other amounts, such as the value of an annuity contract, and your share of the distribution in percent.", _
			"Boxes 9a and 9b.", "Your share in percent of a distribution to several people, and your total contributions to the contract.", _
			"Boxes 10 to 15.", "State and local income tax withheld, the payer's state number or the name of the locality, and the amounts they were figured on."})
	End Sub

	''' <summary>
	''' Back of copy C: the distribution codes of box 7, for the recipient's records.
	''' </summary>
	Public Shared Sub DrawForm1099_R_CopyC_Reverse(ByVal ao_Graphics As Drawing.Graphics, _
		ByVal ao_OffSet As Drawing.Point, _
		ByVal as_Year As String)

		DrawReverse(ao_Graphics, ao_OffSet, mf_Step * 27 + 20, "Distribution Codes for Box 7", New String() { _
			"Code 1", "Early distribution, no known exception (you were under age 59 1/2).", _
			"Code 2", "Early distribution, an exception applies.", _
			"Code 3", "Disability.", _
			"Code 4", "Death; the payment went to a beneficiary or an estate.", _
			"Code 5", "Prohibited transaction.", _
			"Code 6", "Section 1035 exchange of insurance contracts.", _
			"Code 7", "Normal distribution.", _
			"Code 8", "Excess contributions plus earnings, taxable in " & as_Year & ".", _
			"Code 9", "Cost of current life insurance protection.", _
			"Code G", "Direct rollover to another plan or an IRA.", _
			"Keep this copy.", "Copy C is for your records; you do not file it."})
	End Sub

	''' <summary>
	''' Back of copy D: instructions for the payer.
	''' </summary>
	Public Shared Sub DrawForm1099_R_CopyD_Reverse(ByVal ao_Graphics As Drawing.Graphics, _
		ByVal ao_OffSet As Drawing.Point, _
		ByVal as_Year As String)

		DrawReverse(ao_Graphics, ao_OffSet, mf_Step * 27 + 20, "Instructions for Payer", PayerParagraphs("Copy D", as_Year, False, _
			"Box 1.", "Enter distributions of $10 or more from the plan, annuity or IRA, and the distribution code(s) in box 7."))
	End Sub

	''' <summary>
	''' The 27-row R box: the amounts down to row 21, then two state lines (rows 21 to 24) and two
	''' local lines (rows 24 to 27) across the amount and title columns.
	''' </summary>
	Private Shared Sub DrawForm1099_R_Core(ByVal ao_Graphics As Drawing.Graphics, _
		ByVal ao_OffSet As Drawing.Point, _
		ByVal as_Year As String, _
		ByVal af_Width As Single)
		Dim lf_vertical_step As Single = mf_Step
		Dim lf_left As Single = ao_OffSet.X
		Dim lf_top As Single = ao_OffSet.Y
		Dim lo_font As Drawing.Font = New Drawing.Font("Arial", 7, FontStyle.Regular)
		Dim lo_solid_pen As Drawing.Pen = New Drawing.Pen(Drawing.Color.Black)
		Dim lo_dot_pen As Drawing.Pen = New Drawing.Pen(Drawing.Color.Black)
		Dim lo_brush As Drawing.Brush = New Drawing.SolidBrush(Drawing.Color.Black)
		lo_dot_pen.DashStyle = Drawing.Drawing2D.DashStyle.Dash

		With ao_Graphics
			.DrawRectangle(lo_solid_pen, lf_left, lf_top, af_Width, lf_vertical_step * 27)
			.DrawLine(lo_solid_pen, lf_left + mf_ColL, lf_top, lf_left + mf_ColL, lf_top + (lf_vertical_step * 27))
			' Box 2b spans both amount columns, so the 482 line leaves out rows 6 to 9.
			.DrawLine(lo_solid_pen, lf_left + mf_ColR, lf_top, lf_left + mf_ColR, lf_top + (lf_vertical_step * 6))
			.DrawLine(lo_solid_pen, lf_left + mf_ColR, lf_top + (lf_vertical_step * 9), lf_left + mf_ColR, lf_top + (lf_vertical_step * 27))
			.DrawLine(lo_solid_pen, lf_left + mf_ColT, lf_top, lf_left + mf_ColT, lf_top + (lf_vertical_step * 27))

			' R has no 2nd TIN box; the city row ends at 21 and the account number takes the rest.
			DrawPayerRecipient(ao_Graphics, ao_OffSet, 9, 12, 16, 19, 21, 27, False)

			.DrawLine(lo_solid_pen, lf_left + mf_ColL, lf_top + (lf_vertical_step * 3), lf_left + mf_ColR, lf_top + (lf_vertical_step * 3))
			For Each lf_Row As Single In New Single() {6, 9, 12, 16, 19}
				.DrawLine(lo_solid_pen, lf_left + mf_ColL, lf_top + (lf_vertical_step * lf_Row), lf_left + mf_ColT, lf_top + (lf_vertical_step * lf_Row))
			Next
			DrawCaption(ao_Graphics, lf_left + mf_ColL, lf_top, "1", "Gross distribution", mf_ColR - mf_ColL)
			DrawCaption(ao_Graphics, lf_left + mf_ColL, lf_top + (lf_vertical_step * 3), "2a", "Taxable amount", mf_ColR - mf_ColL)
			DrawOMBBlock(ao_Graphics, ao_OffSet, "1545-0119", as_Year, "1099-R", 6)

			' 2b: the report marks the two boxes at X + 452 and X + 592, 16 above row 8.
			DrawCaption(ao_Graphics, lf_left + mf_ColL, lf_top + (lf_vertical_step * 6), "2b", "Taxable amount not determined", 108)
			DrawCheckBox(ao_Graphics, lf_left + 451, lf_top + (lf_vertical_step * 8) - 15)
			DrawCaption(ao_Graphics, lf_left + mf_ColR, lf_top + (lf_vertical_step * 6), "", "Total distribution", 105)
			DrawCheckBox(ao_Graphics, lf_left + 591, lf_top + (lf_vertical_step * 8) - 15)

			DrawCaption(ao_Graphics, lf_left + mf_ColL, lf_top + (lf_vertical_step * 9), "3", "Capital gain (included in box 2a)", mf_ColR - mf_ColL)
			DrawCaption(ao_Graphics, lf_left + mf_ColR, lf_top + (lf_vertical_step * 9), "4", "Federal income tax withheld", mf_ColT - mf_ColR)
			DrawCaption(ao_Graphics, lf_left + mf_ColL, lf_top + (lf_vertical_step * 12), "5", "Employee contributions or insurance premiums", mf_ColR - mf_ColL)
			DrawCaption(ao_Graphics, lf_left + mf_ColR, lf_top + (lf_vertical_step * 12), "6", "Net unrealized appreciation in employer's securities", mf_ColT - mf_ColR)

			' 7: the codes print from X + 349 and the IRA/SEP/SIMPLE mark at X + 455, on row 19.
			DrawCaption(ao_Graphics, lf_left + mf_ColL, lf_top + (lf_vertical_step * 16), "7", "Distribution code(s)", 85)
			DrawCaption(ao_Graphics, lf_left + 425, lf_top + (lf_vertical_step * 16), "", "IRA/ SEP/ SIMPLE", mf_ColR - 425)
			DrawCheckBox(ao_Graphics, lf_left + 454, lf_top + (lf_vertical_step * 19) - 15)
			.DrawLine(lo_solid_pen, lf_left + 425, lf_top + (lf_vertical_step * 16), lf_left + 425, lf_top + (lf_vertical_step * 19))

			' 8: the amount ends on X + 579 and the percentage on X + 609.
			DrawCaption(ao_Graphics, lf_left + mf_ColR, lf_top + (lf_vertical_step * 16), "8", "Other", mf_ColT - mf_ColR)
			.DrawString("%", lo_font, lo_brush, lf_left + 610, lf_top + (lf_vertical_step * 19) - 15)

			.DrawLine(lo_solid_pen, lf_left + mf_ColL, lf_top + (lf_vertical_step * 21), lf_left + af_Width, lf_top + (lf_vertical_step * 21))
			DrawCaption(ao_Graphics, lf_left + mf_ColL, lf_top + (lf_vertical_step * 19), "9a", "Your percentage of total distribution", mf_ColR - mf_ColL)
			.DrawString("%", lo_font, lo_brush, lf_left + 470, lf_top + (lf_vertical_step * 21) - 15)
			DrawCaption(ao_Graphics, lf_left + mf_ColR, lf_top + (lf_vertical_step * 19), "9b", "Total employee contributions", mf_ColT - mf_ColR)

			' State lines at row 23 - 17 and row 24 - 16, local lines at row 26 - 17 and row 27 - 16.
			DrawCaption(ao_Graphics, lf_left + mf_ColL, lf_top + (lf_vertical_step * 21), "10", "State tax withheld", mf_ColR - mf_ColL)
			DrawCaption(ao_Graphics, lf_left + mf_ColR, lf_top + (lf_vertical_step * 21), "11", "State/Payer's state no.", mf_ColT - mf_ColR)
			DrawCaption(ao_Graphics, lf_left + mf_ColT, lf_top + (lf_vertical_step * 21), "12", "State distribution", af_Width - mf_ColT)
			.DrawLine(lo_dot_pen, lf_left + mf_ColL, lf_top + (lf_vertical_step * 24) - 17, lf_left + af_Width, lf_top + (lf_vertical_step * 24) - 17)
			.DrawLine(lo_solid_pen, lf_left + mf_ColL, lf_top + (lf_vertical_step * 24), lf_left + af_Width, lf_top + (lf_vertical_step * 24))
			DrawCaption(ao_Graphics, lf_left + mf_ColL, lf_top + (lf_vertical_step * 24), "13", "Local tax withheld", mf_ColR - mf_ColL)
			DrawCaption(ao_Graphics, lf_left + mf_ColR, lf_top + (lf_vertical_step * 24), "14", "Name of locality", mf_ColT - mf_ColR)
			DrawCaption(ao_Graphics, lf_left + mf_ColT, lf_top + (lf_vertical_step * 24), "15", "Local distribution", af_Width - mf_ColT)
			.DrawLine(lo_dot_pen, lf_left + mf_ColL, lf_top + (lf_vertical_step * 27) - 17, lf_left + af_Width, lf_top + (lf_vertical_step * 27) - 17)

			DrawTitle(ao_Graphics, ao_OffSet, 9, af_Width, _
				"Distributions From Pensions, Annuities, Retirement or Profit-Sharing Plans, IRAs, Insurance Contracts, etc.")
		End With
	End Sub

#End Region

#Region " Pieces shared by the copies "

	''' <summary>
	''' A box's number in bold and its caption beside it, 2 units below the box's top line. The
	''' caption wraps inside af_Width, measured from af_X.
	''' </summary>
	Private Shared Sub DrawCaption(ByVal ao_Graphics As Drawing.Graphics, ByVal af_X As Single, ByVal af_Y As Single, _
		ByVal as_Number As String, ByVal as_Caption As String, ByVal af_Width As Single)
		Dim lo_number_font As Drawing.Font = New Drawing.Font("Arial", 7, FontStyle.Bold)
		Dim lo_font As Drawing.Font = New Drawing.Font("Arial", 6.5F, FontStyle.Regular)
		Dim lo_brush As Drawing.Brush = New Drawing.SolidBrush(Drawing.Color.Black)
		Dim lf_indent As Single = 0

		If as_Number <> "" Then
			ao_Graphics.DrawString(as_Number, lo_number_font, lo_brush, af_X + 2, af_Y + 2)
			lf_indent = ao_Graphics.MeasureString(as_Number, lo_number_font).Width
		End If
		If as_Caption <> "" Then
			ao_Graphics.DrawString(as_Caption, lo_font, lo_brush, _
				New RectangleF(af_X + 3 + lf_indent, af_Y + 2.5F, af_Width - 6 - lf_indent, 48))
		End If
	End Sub

	''' <summary>
	''' A 12 x 12 check box with its upper left corner at (af_X, af_Y). The report's "X" drawn 1
	''' left of and 1 above that corner falls inside it.
	''' </summary>
	Private Shared Sub DrawCheckBox(ByVal ao_Graphics As Drawing.Graphics, ByVal af_X As Single, ByVal af_Y As Single)
		Dim lo_pen As Drawing.Pen = New Drawing.Pen(Drawing.Color.Black)
		ao_Graphics.DrawRectangle(lo_pen, af_X, af_Y, 12, 12)
	End Sub

	''' <summary>
	''' The payer's and the recipient's blocks left of the first amount column. Each af_ argument
	''' is the row where that block begins; af_Bottom is the row where the account block ends. With
	''' ab_2ndTIN the account row is split at 250 for the 2nd TIN notice box, which the report marks
	''' at X + 305, 17 above af_Bottom.
	''' </summary>
	Private Shared Sub DrawPayerRecipient(ByVal ao_Graphics As Drawing.Graphics, ByVal ao_OffSet As Drawing.Point, _
		ByVal af_TIN As Single, ByVal af_Name As Single, ByVal af_Street As Single, ByVal af_City As Single, _
		ByVal af_Account As Single, ByVal af_Bottom As Single, ByVal ab_2ndTIN As Boolean)
		Dim lf_vertical_step As Single = mf_Step
		Dim lf_left As Single = ao_OffSet.X
		Dim lf_top As Single = ao_OffSet.Y
		Dim lo_solid_pen As Drawing.Pen = New Drawing.Pen(Drawing.Color.Black)

		With ao_Graphics
			For Each lf_Row As Single In New Single() {af_TIN, af_Name, af_Street, af_City, af_Account}
				.DrawLine(lo_solid_pen, lf_left, lf_top + (lf_vertical_step * lf_Row), lf_left + mf_ColL, lf_top + (lf_vertical_step * lf_Row))
			Next
			.DrawLine(lo_solid_pen, lf_left + mf_TIN, lf_top + (lf_vertical_step * af_TIN), lf_left + mf_TIN, lf_top + (lf_vertical_step * af_Name))

			DrawCaption(ao_Graphics, lf_left, lf_top, "", "PAYER'S name, street address, city, state, ZIP code, and telephone no.", mf_ColL)
			DrawCaption(ao_Graphics, lf_left, lf_top + (lf_vertical_step * af_TIN), "", "PAYER'S federal identification number", mf_TIN)
			DrawCaption(ao_Graphics, lf_left + mf_TIN, lf_top + (lf_vertical_step * af_TIN), "", "RECIPIENT'S identification number", mf_ColL - mf_TIN)
			DrawCaption(ao_Graphics, lf_left, lf_top + (lf_vertical_step * af_Name), "", "RECIPIENT'S name", mf_ColL)
			DrawCaption(ao_Graphics, lf_left, lf_top + (lf_vertical_step * af_Street), "", "Street address (including apt. no.)", mf_ColL)
			DrawCaption(ao_Graphics, lf_left, lf_top + (lf_vertical_step * af_City), "", "City, state, and ZIP code", mf_ColL)
			If ab_2ndTIN Then
				DrawCaption(ao_Graphics, lf_left, lf_top + (lf_vertical_step * af_Account), "", "Account number (see instructions)", 250)
				.DrawLine(lo_solid_pen, lf_left + 250, lf_top + (lf_vertical_step * af_Account), lf_left + 250, lf_top + (lf_vertical_step * af_Bottom))
				DrawCaption(ao_Graphics, lf_left + 250, lf_top + (lf_vertical_step * af_Account), "", "2nd TIN not.", mf_ColL - 250)
				DrawCheckBox(ao_Graphics, lf_left + 304, lf_top + (lf_vertical_step * af_Bottom) - 16)
			Else
				DrawCaption(ao_Graphics, lf_left, lf_top + (lf_vertical_step * af_Account), "", "Account number (see instructions)", mf_ColL)
			End If
		End With
	End Sub

	''' <summary>
	''' The OMB number, the year and the form name in the second amount column, from the top down
	''' to row af_Rows. The year is printed as passed.
	''' </summary>
	Private Shared Sub DrawOMBBlock(ByVal ao_Graphics As Drawing.Graphics, ByVal ao_OffSet As Drawing.Point, _
		ByVal as_OMB As String, ByVal as_Year As String, ByVal as_Form As String, ByVal af_Rows As Single)
		Dim lf_left As Single = ao_OffSet.X + mf_ColR
		Dim lf_top As Single = ao_OffSet.Y
		Dim lf_bottom As Single = ao_OffSet.Y + (mf_Step * af_Rows)
		Dim lo_font As Drawing.Font = New Drawing.Font("Arial", 6.5F, FontStyle.Regular)
		Dim lo_year_font As Drawing.Font = New Drawing.Font("Arial", 18, FontStyle.Bold)
		Dim lo_form_font As Drawing.Font = New Drawing.Font("Arial", 9, FontStyle.Bold)
		Dim lo_brush As Drawing.Brush = New Drawing.SolidBrush(Drawing.Color.Black)

		With ao_Graphics
			.DrawString("OMB No. " & as_OMB, lo_font, lo_brush, lf_left + 4, lf_top + 3)
			' The year is centred in the 140-unit column.
			.DrawString(as_Year, lo_year_font, lo_brush, lf_left + (mf_ColT - mf_ColR - .MeasureString(as_Year, lo_year_font).Width) / 2, lf_top + 16)
			.DrawString("Form", lo_font, lo_brush, lf_left + 4, lf_bottom - 15)
			.DrawString(as_Form, lo_form_font, lo_brush, lf_left + 26, lf_bottom - 18)
		End With
	End Sub

	''' <summary>
	''' The form's title in the right-hand column, above the copy legend, closed by a line at row
	''' af_Rows.
	''' </summary>
	Private Shared Sub DrawTitle(ByVal ao_Graphics As Drawing.Graphics, ByVal ao_OffSet As Drawing.Point, _
		ByVal af_Rows As Single, ByVal af_Width As Single, ByVal as_Title As String)
		Dim lf_left As Single = ao_OffSet.X + mf_ColT
		Dim lf_top As Single = ao_OffSet.Y
		Dim lo_pen As Drawing.Pen = New Drawing.Pen(Drawing.Color.Black)
		Dim lo_title_font As Drawing.Font = New Drawing.Font("Arial", 9, FontStyle.Bold)
		Dim lo_brush As Drawing.Brush = New Drawing.SolidBrush(Drawing.Color.Black)

		With ao_Graphics
			.DrawString(as_Title, lo_title_font, lo_brush, New RectangleF(lf_left + 5, lf_top + 6, af_Width - mf_ColT - 10, (mf_Step * af_Rows) - 8))
			.DrawLine(lo_pen, lf_left, lf_top + (mf_Step * af_Rows), ao_OffSet.X + af_Width, lf_top + (mf_Step * af_Rows))
		End With
	End Sub

	''' <summary>
	''' The copy's name ("Copy B"), whom it is for and its notice, in the right-hand column between
	''' rows af_RowTop and af_RowBottom.
	''' </summary>
	Private Shared Sub DrawCopyLegend(ByVal ao_Graphics As Drawing.Graphics, ByVal ao_OffSet As Drawing.Point, _
		ByVal af_RowTop As Single, ByVal af_RowBottom As Single, ByVal af_Width As Single, _
		ByVal as_Copy As String, ByVal as_For As String, ByVal as_Notice As String)
		Dim lf_left As Single = ao_OffSet.X + mf_ColT + 5
		Dim lf_y As Single = ao_OffSet.Y + (mf_Step * af_RowTop) + 5
		Dim lf_bottom As Single = ao_OffSet.Y + (mf_Step * af_RowBottom) - 2
		Dim lf_text_width As Single = af_Width - mf_ColT - 10
		Dim lo_copy_font As Drawing.Font = New Drawing.Font("Arial", 11, FontStyle.Bold)
		Dim lo_for_font As Drawing.Font = New Drawing.Font("Arial", 7.5F, FontStyle.Bold)
		Dim lo_notice_font As Drawing.Font = New Drawing.Font("Arial", 6, FontStyle.Regular)
		Dim lo_brush As Drawing.Brush = New Drawing.SolidBrush(Drawing.Color.Black)

		With ao_Graphics
			.DrawString(as_Copy, lo_copy_font, lo_brush, lf_left, lf_y)
			lf_y += .MeasureString(as_Copy, lo_copy_font).Height
			.DrawString(as_For, lo_for_font, lo_brush, New RectangleF(lf_left, lf_y, lf_text_width, lf_bottom - lf_y))
			lf_y += .MeasureString(as_For, lo_for_font, CInt(lf_text_width)).Height + 4
			If as_Notice <> "" AndAlso lf_y < lf_bottom Then
				.DrawString(as_Notice, lo_notice_font, lo_brush, New RectangleF(lf_left, lf_y, lf_text_width, lf_bottom - lf_y))
			End If
		End With
	End Sub

	''' <summary>
	''' The VOID and CORRECTED boxes in the strip above the form, where the report prints its marks
	''' at X + 192 and X + 272, 17 units above the offset. Copies that are never voided show
	''' CORRECTED (if checked) only.
	''' </summary>
	Private Shared Sub DrawVoidCorrected(ByVal ao_Graphics As Drawing.Graphics, ByVal ao_OffSet As Drawing.Point, ByVal ab_Void As Boolean)
		Dim lf_left As Single = ao_OffSet.X
		Dim lf_top As Single = ao_OffSet.Y
		Dim lo_font As Drawing.Font = New Drawing.Font("Arial", 7, FontStyle.Bold)
		Dim lo_brush As Drawing.Brush = New Drawing.SolidBrush(Drawing.Color.Black)

		With ao_Graphics
			' Each caption ends 3 units left of its box, whatever its measured width.
			If ab_Void Then
				.DrawString("VOID", lo_font, lo_brush, lf_left + 188 - .MeasureString("VOID", lo_font).Width, lf_top - 15)
				DrawCheckBox(ao_Graphics, lf_left + 191, lf_top - 16)
				.DrawString("CORRECTED", lo_font, lo_brush, lf_left + 268 - .MeasureString("CORRECTED", lo_font).Width, lf_top - 15)
			Else
				.DrawString("CORRECTED (if checked)", lo_font, lo_brush, lf_left + 268 - .MeasureString("CORRECTED (if checked)", lo_font).Width, lf_top - 15)
			End If
			DrawCheckBox(ao_Graphics, lf_left + 271, lf_top - 16)
		End With
	End Sub

	''' <summary>
	''' The line under the box: "Form 1099-X", an optional remark, and the department right-aligned
	''' on the box's right edge.
	''' </summary>
	Private Shared Sub DrawFooter(ByVal ao_Graphics As Drawing.Graphics, ByVal ao_OffSet As Drawing.Point, _
		ByVal af_Rows As Single, ByVal af_Width As Single, ByVal as_Form As String, ByVal as_Remark As String)
		Dim lf_left As Single = ao_OffSet.X
		Dim lf_y As Single = ao_OffSet.Y + (mf_Step * af_Rows)
		Dim lo_font As Drawing.Font = New Drawing.Font("Arial", 7, FontStyle.Regular)
		Dim lo_form_font As Drawing.Font = New Drawing.Font("Arial", 10, FontStyle.Bold)
		Dim lo_brush As Drawing.Brush = New Drawing.SolidBrush(Drawing.Color.Black)
		Dim ls_text As String = "Department of the Treasury - Internal Revenue Service"

		With ao_Graphics
			.DrawString("Form", lo_font, lo_brush, lf_left, lf_y + 6)
			.DrawString(as_Form, lo_form_font, lo_brush, lf_left + 24, lf_y + 2)
			If as_Remark <> "" Then
				.DrawString(as_Remark, lo_font, lo_brush, lf_left + 30 + .MeasureString(as_Form, lo_form_font).Width, lf_y + 6)
			End If
			.DrawString(ls_text, lo_font, lo_brush, lf_left + af_Width - .MeasureString(ls_text, lo_font).Width, lf_y + 5)
		End With
	End Sub

	''' <summary>
	''' The instruction side of a copy: the heading, then each paragraph's bold lead on its own line
	''' and its text under it, in two columns within af_Height of the offset. as_Paragraphs holds
	''' lead and text in turn. What does not fit in the second column is left out, so a back never
	''' runs into the copy below it.
	''' </summary>
	Private Shared Sub DrawReverse(ByVal ao_Graphics As Drawing.Graphics, ByVal ao_OffSet As Drawing.Point, _
		ByVal af_Height As Single, ByVal as_Heading As String, ByVal as_Paragraphs As String())
		Dim lf_column_width As Single = 360
		Dim lf_left As Single = ao_OffSet.X
		Dim lf_top As Single = ao_OffSet.Y
		Dim lf_bottom As Single = ao_OffSet.Y + af_Height
		Dim lo_heading_font As Drawing.Font = New Drawing.Font("Arial", 12, FontStyle.Bold)
		Dim lo_bold_font As Drawing.Font = New Drawing.Font("Arial", 8, FontStyle.Bold)
		Dim lo_font As Drawing.Font = New Drawing.Font("Arial", 8, FontStyle.Regular)
		Dim lo_brush As Drawing.Brush = New Drawing.SolidBrush(Drawing.Color.Black)
		Dim lf_x As Single = lf_left
		Dim lf_y As Single
		Dim lf_body_top As Single
		Dim lf_lead_height As Single
		Dim lf_text_height As Single
		Dim li_column As Integer = 0

		With ao_Graphics
			.DrawString(as_Heading, lo_heading_font, lo_brush, lf_left, lf_top)
			lf_body_top = lf_top + .MeasureString(as_Heading, lo_heading_font).Height + 6
			lf_y = lf_body_top

			For li_I As Integer = 0 To as_Paragraphs.Length - 2 Step 2
				lf_lead_height = .MeasureString(as_Paragraphs(li_I), lo_bold_font, CInt(lf_column_width)).Height
				lf_text_height = .MeasureString(as_Paragraphs(li_I + 1), lo_font, CInt(lf_column_width - 10)).Height
				If lf_y + lf_lead_height + lf_text_height > lf_bottom Then
					If li_column = 1 Then Exit For
					' Second column, 390 to the right, from the top of the body again.
					li_column = 1
					lf_x = lf_left + 390
					lf_y = lf_body_top
				End If
				.DrawString(as_Paragraphs(li_I), lo_bold_font, lo_brush, New RectangleF(lf_x, lf_y, lf_column_width, lf_lead_height))
				.DrawString(as_Paragraphs(li_I + 1), lo_font, lo_brush, New RectangleF(lf_x + 10, lf_y + lf_lead_height, lf_column_width - 4, lf_text_height))
				lf_y += lf_lead_height + lf_text_height + 4
			Next
		End With
	End Sub

	''' <summary>
	''' The paragraphs of the payer's instructions, with the one about the form's main box (as_Box,
	''' as_BoxText) after the filing dates.
	''' </summary>
	Private Shared Function PayerParagraphs(ByVal as_Copy As String, ByVal as_Year As String, ByVal ab_2ndTIN As Boolean, _
		ByVal as_Box As String, ByVal as_BoxText As String) As String()
		Dim lo_list As New System.Collections.Generic.List(Of String)

		lo_list.AddRange(New String() { _
			as_Copy & ".", "Keep this copy with your records for at least four years.", _
			"Filing.", "Give copy B to the recipient by January 31, " & NextYear(as_Year) & ", and file copy A with Form 1096 with the IRS by the end of February, " & NextYear(as_Year) & ".", _
			as_Box, as_BoxText, _
			"Recipient's TIN.", "Ask the recipient for a correct taxpayer identification number. Without one you may have to withhold tax from the payments (backup withholding) and show it as federal income tax withheld.", _
			"Corrections.", "To correct a form already filed, file a new one with the CORRECTED box checked.", _
			"VOID.", "Check VOID only on a copy A made by mistake, so that the IRS does not process it."})
		If ab_2ndTIN Then
			lo_list.AddRange(New String() { _
				"2nd TIN not.", "Check this box if the IRS has told you twice within three years that the recipient's TIN was wrong."})
		End If
		lo_list.AddRange(New String() { _
			"State copies.", "Where the state asks for it, send copy 1 to the state tax department."})
		Return lo_list.ToArray()
	End Function

	''' <summary>
	''' The year after as_Year, for the filing dates; "the next year" when as_Year is no number.
	''' </summary>
	Private Shared Function NextYear(ByVal as_Year As String) As String
		If IsNumeric(as_Year) Then
			Return CStr(CInt(as_Year) + 1)
		End If
		Return "the next year"
	End Function

#End Region

End Class
