''' <summary>
''' Draws a blank Form W-3 transmittal page onto the supplied Graphics surface, with every
''' coordinate taken relative to ao_Offset and the year printed from as_Year. The upper part is a
''' ruled grid of lettered and numbered boxes built on a row unit of about 16.67 pixels. Below it
''' come the signature labels, then the title bar and two columns of instruction text, placed at
''' fixed pixel offsets from a rebased Y. Fonts, the pen and the brush are created at the start, and
''' each temporary font is disposed before the same variable takes a new one. as_Year must hold at
''' least four characters that parse as an integer, or the digit loop or the filing-date line
''' throws.
''' </summary>
Public Class clsFormW3
	Public Shared Sub DrawForm(ByVal ao_Graphics As System.Drawing.Graphics, _
	 ByVal ao_Offset As System.Drawing.Point, ByVal as_Year As String)
		Dim li_Index As Integer

		' The two 7-point fonts label every grid box; near the end they are disposed and replaced
		' by 9-point fonts for the instruction text, and whatever they hold at that point is
		' disposed after the With block.
		Dim laf_ArialText As New System.Drawing.Font("Arial", 7, System.Drawing.FontStyle.Regular)
		Dim laf_ArialTextBold As New System.Drawing.Font("Arial", 7, System.Drawing.FontStyle.Bold)
		Dim lp_Line As New System.Drawing.Pen(System.Drawing.Color.Black)
		Dim lbr_Brush As System.Drawing.Brush = New System.Drawing.SolidBrush(System.Drawing.Color.Black)
		' Row height unit for the grid, so that every horizontal rule sits at a multiple of it;
		' for example 2 rows is about 33.33 pixels and 28 rows about 466.67 pixels.
		Dim lf_RowMartin As Single = 16.66667F

		Dim X, Y As Single

		' The grid origin is inset from the caller's offset: offset (0,0) gives X = 25 and Y = 16,
		' and every later coordinate is added to these two values.
		X = ao_Offset.X + 25
		Y = ao_Offset.Y + 41 - 25

		With ao_Graphics

			' The header strip is two rows tall and split at 160 and 250 pixels into the box-a
			' label area, the bold number cell and the text to its right.
			.DrawLine(lp_Line, X, Y, X, Y + lf_RowMartin * 2)
			.DrawLine(lp_Line, X + 160, Y, X + 160, Y + lf_RowMartin * 2)
			.DrawLine(lp_Line, X + 250, Y, X + 250, Y + lf_RowMartin * 2)
			.DrawLine(lp_Line, X, Y, X + 250, Y)

			.DrawString("a", laf_ArialTextBold, lbr_Brush, X + 5, Y + 3)

			.DrawString("Control Number", laf_ArialText, lbr_Brush, X + 15, Y + 3)

			.DrawLine(lp_Line, X, Y, X, Y + lf_RowMartin * 2)
			.DrawLine(lp_Line, X + 160, Y, X + 160, Y + lf_RowMartin * 2)
			.DrawLine(lp_Line, X + 250, Y, X + 250, Y + lf_RowMartin * 2)

			Dim laf_NewFont As New System.Drawing.Font("Arial", 14, System.Drawing.FontStyle.Bold)

			.DrawString("33333", laf_NewFont, lbr_Brush, X + 175, Y + 7)

			.DrawString("For Official Use Only", laf_ArialText, lbr_Brush, _
			 X + 260, Y + 5)

			.DrawString("OMB No. 1545-0008", laf_ArialText, lbr_Brush, X + 260, Y + 17)

			clsFormSupport.DrawTriangle(ao_Graphics, X + 375, Y + 5, 6)

			' Outer border of the main grid, running from row 2 down to row 28 (2 + 26) and 750
			' pixels wide; the internal rules below only subdivide this rectangle.
			.DrawRectangle(lp_Line, X, Y + (lf_RowMartin * 2), 750, lf_RowMartin * 26)

			.DrawString("b", laf_ArialTextBold, lbr_Brush, X + 5, Y + (lf_RowMartin * 2) + 3)

			' laf_NewFont is reused for each size change, so it is disposed before every
			' reassignment to release the previous GDI font.
			laf_NewFont.Dispose()
			laf_NewFont = New System.Drawing.Font("Arial", 8, System.Drawing.FontStyle.Regular)

			.DrawString("Kind", laf_NewFont, lbr_Brush, X + 20, Y + (lf_RowMartin * 2) + 16)
			.DrawString("of", laf_NewFont, lbr_Brush, X + 20, Y + (lf_RowMartin * 2) + 29)
			.DrawString("Payer", laf_NewFont, lbr_Brush, X + 20, Y + (lf_RowMartin * 2) + 42)

			' Marker beside the Kind of Payer text; its last argument is 30 here, while the other
			' DrawTriangle calls pass 6.
			clsFormSupport.DrawTriangle(ao_Graphics, X + 60, Y + (lf_RowMartin * 2) + 15, 30)
			laf_NewFont.Dispose()

			' The 6-point payer-kind captions sit in two lines inside the b box: the first at row
			' 2 + 2 and the second pair at row 3 + 12 and row 3 + 19.
			laf_NewFont = New System.Drawing.Font("Arial", 6, System.Drawing.FontStyle.Regular)

			.DrawString("941", laf_NewFont, lbr_Brush, X + 108, Y + (lf_RowMartin * 2) + 2)
			.DrawString("Military", laf_NewFont, lbr_Brush, X + 150, Y + (lf_RowMartin * 2) + 2)
			.DrawString("943", laf_NewFont, lbr_Brush, X + 206, Y + (lf_RowMartin * 2) + 2)
			.DrawString("944", laf_NewFont, lbr_Brush, X + 263, Y + (lf_RowMartin * 2) + 2)

			.DrawString("CT-1", laf_NewFont, lbr_Brush, X + 108, Y + (lf_RowMartin * 3) + 19)
			.DrawString("Hshld.", laf_NewFont, lbr_Brush, X + 152, Y + (lf_RowMartin * 3) + 12)
			.DrawString("emp.", laf_NewFont, lbr_Brush, X + 152, Y + (lf_RowMartin * 3) + 19)
			.DrawString("Medicare", laf_NewFont, lbr_Brush, X + 195, Y + (lf_RowMartin * 3) + 12)
			.DrawString("govt. emp.", laf_NewFont, lbr_Brush, X + 195, Y + (lf_RowMartin * 3) + 19)
			.DrawString("Third-party", laf_NewFont, lbr_Brush, X + 256, Y + (lf_RowMartin * 3) + 12)
			.DrawString("sick pay", laf_NewFont, lbr_Brush, X + 256, Y + (lf_RowMartin * 3) + 19)

			' Column divider at 320 runs the full grid height, from row 2 to row 28, and separates
			' the lettered boxes on the left from the numbered boxes on the right.
			.DrawLine(lp_Line, X + 320, Y + (lf_RowMartin * 2), X + 320, Y + (lf_RowMartin * 28))

			' The divider at 538 stops at row 14, so boxes 13 and 14 span the whole width from 320
			' to 750; a second segment from row 20 to row 28 is drawn further down.
			.DrawLine(lp_Line, X + 538, Y + (lf_RowMartin * 2), X + 538, Y + (lf_RowMartin * 14))

			.DrawString("1", laf_ArialTextBold, lbr_Brush, X + 320 + 5, Y + (lf_RowMartin * 2) + 3)

			.DrawString("Wages, tips, other compensation", laf_ArialText, lbr_Brush, _
			 X + 320 + 15, Y + (lf_RowMartin * 2) + 3)

			.DrawString("2", laf_ArialTextBold, lbr_Brush, X + 538 + 5, Y + (lf_RowMartin * 2) + 3)

			.DrawString("Federal income tax withheld", laf_ArialText, lbr_Brush, X + 538 + 15, _
			 Y + (lf_RowMartin * 2) + 3)

			' This rule starts at 320, not at X, so box b on the left stays one block from row 2
			' to row 6 while boxes 1/2 and 3/4 split at row 4.
			.DrawLine(lp_Line, X + 320, Y + (lf_RowMartin * 4), X + 750, Y + (lf_RowMartin * 4))

			.DrawString("3", laf_ArialTextBold, lbr_Brush, X + 320 + 5, Y + (lf_RowMartin * 4) + 3)

			.DrawString("Social security wages", laf_ArialText, lbr_Brush, X + 320 + 15, _
			 Y + (lf_RowMartin * 4) + 3)

			.DrawString("4", laf_ArialTextBold, lbr_Brush, X + 538 + 5, Y + (lf_RowMartin * 4) + 3)

			.DrawString("Social security tax withheld", laf_ArialText, lbr_Brush, X + 538 + 15, _
			 Y + (lf_RowMartin * 4) + 3)

			' Full-width rule at row 6, which closes box b on the left and boxes 3/4 on the right.
			.DrawLine(lp_Line, X, Y + (lf_RowMartin * 6), X + 750, Y + (lf_RowMartin * 6))

			.DrawString("c", laf_ArialTextBold, lbr_Brush, X + 5, Y + (lf_RowMartin * 6) + 3)

			.DrawString("Total number of Forms W-2", laf_ArialText, lbr_Brush, X + 15, Y + (lf_RowMartin * 6) + 3)

			' Short vertical at 160, limited to rows 6 to 8, that splits box c from box d.
			.DrawLine(lp_Line, X + 160, Y + (lf_RowMartin * 6), X + 160, Y + (lf_RowMartin * 8))

			.DrawString("d", laf_ArialTextBold, lbr_Brush, X + 165, Y + (lf_RowMartin * 6) + 3)

			.DrawString("Establishment number", laf_ArialText, lbr_Brush, X + 175, Y + (lf_RowMartin * 6) + 3)

			.DrawString("5", laf_ArialTextBold, lbr_Brush, X + 320 + 5, Y + (lf_RowMartin * 6) + 3)

			.DrawString("Medicare wages and tips", laf_ArialText, lbr_Brush, X + 320 + 15, _
			 Y + (lf_RowMartin * 6) + 3)

			.DrawString("6", laf_ArialTextBold, lbr_Brush, X + 538 + 5, Y + (lf_RowMartin * 6) + 3)

			.DrawString("Medicare tax withheld", laf_ArialText, lbr_Brush, X + 538 + 15, _
			 Y + (lf_RowMartin * 6) + 3)

			.DrawLine(lp_Line, X, Y + (lf_RowMartin * 8), X + 750, Y + (lf_RowMartin * 8))

			.DrawString("e", laf_ArialTextBold, lbr_Brush, X + 5, Y + (lf_RowMartin * 8) + 3)

			.DrawString("Employer identification number", laf_ArialText, lbr_Brush, X + 15, _
			 Y + (lf_RowMartin * 8) + 3)

			.DrawString("7", laf_ArialTextBold, lbr_Brush, X + 320 + 5, Y + (lf_RowMartin * 8) + 3)

			.DrawString("Social security tips", laf_ArialText, lbr_Brush, X + 320 + 15, _
			 Y + (lf_RowMartin * 8) + 3)

			.DrawString("8", laf_ArialTextBold, lbr_Brush, X + 538 + 5, Y + (lf_RowMartin * 8) + 3)

			.DrawString("Allocated tips", laf_ArialText, lbr_Brush, X + 538 + 15, Y + (lf_RowMartin * 8) + 3)

			.DrawLine(lp_Line, X, Y + (lf_RowMartin * 10), X + 750, Y + (lf_RowMartin * 10))

			.DrawString("f", laf_ArialTextBold, lbr_Brush, X + 5, Y + (lf_RowMartin * 10) + 3)

			.DrawString("Employer's name", laf_ArialText, lbr_Brush, X + 15, Y + (lf_RowMartin * 10) + 3)

			.DrawString("9", laf_ArialTextBold, lbr_Brush, X + 320 + 5, Y + (lf_RowMartin * 10) + 3)

			.DrawString("Advance EIC payments", laf_ArialText, lbr_Brush, X + 320 + 15, _
			 Y + (lf_RowMartin * 10) + 3)

			.DrawString("10", laf_ArialTextBold, lbr_Brush, X + 538 + 5, Y + (lf_RowMartin * 10) + 3)

			' From box 10 on, the caption is offset 18 instead of 15 so that it clears the
			' two-digit box number.
			.DrawString("Dependent care benefits", laf_ArialText, lbr_Brush, X + 538 + 18, _
			 Y + (lf_RowMartin * 10) + 3)

			' Below this full-width rule at row 12, the left column has no further rule until row
			' 18, which makes the employer's address box g six rows tall.
			.DrawLine(lp_Line, X, Y + (lf_RowMartin * 12), X + 750, Y + (lf_RowMartin * 12))

			.DrawString("11", laf_ArialTextBold, lbr_Brush, X + 320 + 5, Y + (lf_RowMartin * 12) + 3)

			.DrawString("Nonqualified plans", laf_ArialText, lbr_Brush, X + 320 + 18, _
			 Y + (lf_RowMartin * 12) + 3)

			.DrawString("12", laf_ArialTextBold, lbr_Brush, X + 538 + 5, Y + (lf_RowMartin * 12) + 3)

			.DrawString("Deferred compensation", laf_ArialText, lbr_Brush, X + 538 + 18, _
			 Y + (lf_RowMartin * 12) + 3)

			' Rules at rows 14 and 16 start at 320, so they divide only the right-hand boxes 13
			' and 14.
			.DrawLine(lp_Line, X + 320, Y + (lf_RowMartin * 14), X + 750, Y + (lf_RowMartin * 14))

			.DrawString("13", laf_ArialTextBold, lbr_Brush, X + 320 + 5, Y + (lf_RowMartin * 14) + 3)

			.DrawString("For third-party sick pay use only", laf_ArialText, lbr_Brush, X + 320 + 18, _
			 Y + (lf_RowMartin * 14) + 3)

			.DrawLine(lp_Line, X + 320, Y + (lf_RowMartin * 16), X + 750, Y + (lf_RowMartin * 16))

			.DrawString("14", laf_ArialTextBold, lbr_Brush, X + 320 + 5, Y + (lf_RowMartin * 16) + 3)

			.DrawString("Income tax withheld by payer of third-party sick pay", laf_ArialText, lbr_Brush, X + 320 + 18, _
			 Y + (lf_RowMartin * 16) + 3)

			' The g label is placed 13 pixels above the row-18 rule, which puts it at the bottom
			' of its tall box instead of the top.
			.DrawString("g", laf_ArialTextBold, lbr_Brush, X + 5, Y + (lf_RowMartin * 18) - 13)

			.DrawString("Employer's address and ZIP code", laf_ArialText, lbr_Brush, X + 15, _
			 Y + (lf_RowMartin * 18) - 13)

			.DrawLine(lp_Line, X, Y + (lf_RowMartin * 18), X + 750, Y + (lf_RowMartin * 18))

			.DrawString("h", laf_ArialTextBold, lbr_Brush, X + 5, Y + (lf_RowMartin * 18) + 3)

			.DrawString("Other EIN used this year", laf_ArialText, lbr_Brush, X + 15, _
			 Y + (lf_RowMartin * 18) + 3)

			.DrawLine(lp_Line, X, Y + (lf_RowMartin * 20), X + 750, Y + (lf_RowMartin * 20))

			.DrawString("15", laf_ArialTextBold, lbr_Brush, X + 5, Y + (lf_RowMartin * 20) + 3)

			.DrawString("State", laf_ArialText, lbr_Brush, X + 18, Y + (lf_RowMartin * 20) + 3)

			' This vertical at 60 covers only row 21 to row 22, separating the state entry from
			' the ID number in the lower half of box 15.
			.DrawLine(lp_Line, X + 60, Y + (lf_RowMartin * 21), X + 60, Y + (lf_RowMartin * 22))

			.DrawString("Employer's state ID number", laf_ArialText, lbr_Brush, X + 70, _
			 Y + (lf_RowMartin * 20) + 3)

			.DrawLine(lp_Line, X, Y + (lf_RowMartin * 20), X + 750, Y + (lf_RowMartin * 20))

			.DrawString("16", laf_ArialTextBold, lbr_Brush, X + 320 + 5, Y + (lf_RowMartin * 20) + 3)

			.DrawString("State wages, tips, etc.", laf_ArialText, lbr_Brush, X + 320 + 18, _
			 Y + (lf_RowMartin * 20) + 3)

			' Second segment of the 538 divider, from row 20 to row 28, which splits boxes 16/17
			' and 18/19 and the official-use column.
			.DrawLine(lp_Line, X + 538, Y + (lf_RowMartin * 20), X + 538, Y + (lf_RowMartin * 28))

			.DrawString("17", laf_ArialTextBold, lbr_Brush, X + 538 + 5, Y + (lf_RowMartin * 20) + 3)

			.DrawString("State income tax", laf_ArialText, lbr_Brush, X + 538 + 18, _
			 Y + (lf_RowMartin * 20) + 3)

			.DrawLine(lp_Line, X, Y + (lf_RowMartin * 22), X + 750, Y + (lf_RowMartin * 22))

			.DrawString("18", laf_ArialTextBold, lbr_Brush, X + 320 + 5, Y + (lf_RowMartin * 22) + 3)

			.DrawString("Local wages, tips, etc.", laf_ArialText, lbr_Brush, X + 320 + 18, _
			 Y + (lf_RowMartin * 22) + 3)

			.DrawString("19", laf_ArialTextBold, lbr_Brush, X + 538 + 5, Y + (lf_RowMartin * 22) + 3)

			.DrawString("Local income tax", laf_ArialText, lbr_Brush, X + 538 + 18, _
			 Y + (lf_RowMartin * 22) + 3)

			' Rows 24 to 28 hold the contact details; the rule at row 26 stops at 538, so the
			' rightmost official-use area stays one open cell through both rows.
			.DrawLine(lp_Line, X, Y + (lf_RowMartin * 24), X + 750, Y + (lf_RowMartin * 24))

			.DrawString("Contact person", laf_ArialText, lbr_Brush, X + 8, _
			 Y + (lf_RowMartin * 24) + 3)

			.DrawString("Telephone number", laf_ArialText, lbr_Brush, X + 320 + 10, _
			 Y + (lf_RowMartin * 24) + 3)

			.DrawString("For Official Use Only", laf_ArialText, lbr_Brush, X + 538 + 16, _
			 Y + (lf_RowMartin * 24) + 3)

			laf_NewFont.Dispose()
			laf_NewFont = New System.Drawing.Font("Arial", 12, System.Drawing.FontStyle.Regular)

			' Printed as fixed text at a raw offset (445 pixels, about row 26.7), inside the open
			' official-use cell and not tied to the row unit.
			.DrawString("0 0 0 0 / 1 1 5 6", laf_NewFont, lbr_Brush, X + 618, Y + 445)

			.DrawLine(lp_Line, X, Y + (lf_RowMartin * 26), X + 538, Y + (lf_RowMartin * 26))

			.DrawString("E-mail address", laf_ArialText, lbr_Brush, X + 8, Y + (lf_RowMartin * 26) + 3)

			.DrawString("Fax number", laf_ArialText, lbr_Brush, X + 320 + 10, Y + (lf_RowMartin * 26) + 3)

			' The perjury statement starts just below the grid's bottom edge at row 28.
			.DrawString("Under penalties of perjury, I declare that I have examined this return and accompanying documents, and, to the best of my knowledge and belief,", _
			 laf_ArialText, lbr_Brush, X, Y + (lf_RowMartin * 28) + 3)

			.DrawString("they are true, correct, and complete.", laf_ArialText, lbr_Brush, X, _
			 Y + (lf_RowMartin * 28) + 15)

			' Signature, Title and Date labels share one baseline at row 29 + 48 (about 531.3
			' pixels), and each one is followed by a small DrawTriangle marker.
			.DrawString("Signature", laf_ArialText, lbr_Brush, X, Y + (lf_RowMartin * 29) + 48)
			clsFormSupport.DrawTriangle(ao_Graphics, X + 50, Y + (lf_RowMartin * 29) + 48, 6)

			.DrawString("Title", laf_ArialText, lbr_Brush, X + 320, Y + (lf_RowMartin * 29) + 48)
			clsFormSupport.DrawTriangle(ao_Graphics, X + 345, Y + (lf_RowMartin * 29) + 48, 6)

			.DrawString("Date", laf_ArialText, lbr_Brush, X + 540, Y + (lf_RowMartin * 29) + 48)
			clsFormSupport.DrawTriangle(ao_Graphics, X + 570, Y + (lf_RowMartin * 29) + 48, 6)

			.DrawLine(lp_Line, X, Y + (lf_RowMartin * 29) + 62, X + 750, Y + (lf_RowMartin * 29) + 62)

			' Y is rebased to the rule under the signature line, at 29 × 16.66667 + 62 ≈ 545.33
			' below the old Y; every Y offset from here on is relative to that line.
			Y = Y + ((lf_RowMartin * 29) + 62)

			.DrawString("Form", laf_ArialText, lbr_Brush, X, Y + 24)

			laf_NewFont.Dispose()
			laf_NewFont = New System.Drawing.Font("Arial", 18, System.Drawing.FontStyle.Regular)
			.DrawString("W-3", laf_NewFont, lbr_Brush, X + 28, Y + 11)

			laf_NewFont.Dispose()
			laf_NewFont = New System.Drawing.Font("Arial", 12.7F, System.Drawing.FontStyle.Bold)

			.DrawString("Transmittal of Wage and Tax Statements", laf_NewFont, lbr_Brush, X + 80, Y + 16)

			laf_NewFont.Dispose()
			laf_NewFont = New System.Drawing.Font("Arial", 24, System.Drawing.FontStyle.Regular)

			' Prints the first four characters of as_Year one by one, 27 pixels apart starting at
			' X + 435; for "2004" the digits land at 435, 462, 489 and 516. A shorter string makes
			' Substring throw.
			For li_Index = 0 To 3
				.DrawString(as_Year.Substring(li_Index, 1), laf_NewFont, lbr_Brush, X + 435 + (li_Index * 27), Y + 2)
			Next
			laf_NewFont.Dispose()

			laf_NewFont = New System.Drawing.Font("Arial", 6, System.Drawing.FontStyle.Regular)

			.DrawString("Department of the Treasury", laf_NewFont, lbr_Brush, X + 645, Y + 12)

			.DrawString("Internal Revenue Service", laf_NewFont, lbr_Brush, X + 652, Y + 20)

			' The shared label fonts are disposed and recreated at 9 points for the instruction
			' paragraphs; the final Dispose calls after the With block then release these
			' replacements.
			laf_ArialTextBold.Dispose()
			laf_ArialTextBold = New System.Drawing.Font("Arial", 9, System.Drawing.FontStyle.Bold)

			laf_ArialText.Dispose()
			laf_ArialText = New System.Drawing.Font("Arial", 9, System.Drawing.FontStyle.Regular)

			.DrawString("Send this entire page with the entire Copy A page of Form(s) W-2 to the Social Security Administration.", laf_ArialTextBold, lbr_Brush, _
			 X, Y + 42)

			.DrawString("Photocopies are not acceptable.", laf_ArialTextBold, lbr_Brush, X, Y + 54)

			.DrawString("Do not", laf_ArialTextBold, lbr_Brush, X, Y + 71)

			.DrawString("send any payment (cash, checks, money orders, etc.) with Forms W-2 and W-3.", _
			 laf_ArialText, lbr_Brush, X + 45, Y + 71)

			laf_NewFont.Dispose()
			laf_NewFont = New System.Drawing.Font("Arial", 14, System.Drawing.FontStyle.Bold)

			' laf_NewFont (14-point bold) is kept for every section heading in both instruction
			' columns until it is replaced by the italic font.
			.DrawString("An Item To Note", laf_NewFont, lbr_Brush, X, Y + 104)

			.DrawString("Separate Instructions.", laf_ArialTextBold, lbr_Brush, X, Y + 135)

			.DrawString("See the", laf_ArialText, lbr_Brush, X + 135, Y + 135)

			' The year is joined into the sentence as given, so its full text appears here, unlike
			' the title, which shows only four characters.
			.DrawString(as_Year & " Instructions for", laf_ArialTextBold, lbr_Brush, X + 185, Y + 135)

			.DrawString("Forms W-2 and W-3", laf_ArialTextBold, lbr_Brush, X, Y + 149)

			.DrawString("for information on completing this", laf_ArialText, lbr_Brush, X + 122, Y + 149)

			.DrawString("form.", laf_ArialText, lbr_Brush, X, Y + 164)

			.DrawString("Purpose of Form", laf_NewFont, lbr_Brush, X, Y + 190)

			.DrawString("Use this form to transmit Copy A of", laf_ArialText, lbr_Brush, X, Y + 212)

			.DrawString("Form(s) W-2", laf_ArialTextBold, lbr_Brush, X + 202, Y + 212)

			.DrawString("Wage and", laf_ArialText, lbr_Brush, X + 283, Y + 212)

			.DrawString("Tax Statement. Make a copy of Form W-3, and keep it with", laf_ArialText, lbr_Brush, _
			 X, Y + 226)

			.DrawString("Copy D (For Employer) of Form(s) W-2 for your records. Use", laf_ArialText, lbr_Brush, X, _
			 Y + 240)

			.DrawString("Form W-3 for the correct year.", laf_ArialText, lbr_Brush, X, Y + 254)

			.DrawString("File Form W-3 even if only", laf_ArialTextBold, lbr_Brush, X + 175, Y + 254)

			.DrawString("one Form W-2 is being filed.", laf_ArialTextBold, lbr_Brush, X, Y + 268)

			.DrawString("If you are filing Form(s) W-2", laf_ArialText, lbr_Brush, X + 175, Y + 268)

			.DrawString("on magnetic media or electronically,", laf_ArialText, lbr_Brush, X, _
			 Y + 282)

			.DrawString("do not", laf_ArialTextBold, lbr_Brush, X + 205, Y + 282)

			.DrawString("file Form W-3.", laf_ArialText, lbr_Brush, X + 250, Y + 282)

			.DrawString("When to File", laf_NewFont, lbr_Brush, X, Y + 310)

			.DrawString("File Form W-3 with Copy A of Form(s) W-2 by", laf_ArialText, lbr_Brush, X, Y + 335)

			' The filing deadline year is as_Year plus one, so "2004" prints "February 28, 2005.";
			' a value that is not numeric makes the CType conversion throw.
			.DrawString("February 28, " & CType(CType(as_Year, Integer) + 1, String) & ".", laf_ArialText, lbr_Brush, X, Y + 349)

			' Shifts X 370 pixels right to start the second instruction column, reusing the same Y
			' offsets as the left column's headings.
			X = X + 370

			.DrawString("Where to File", laf_NewFont, lbr_Brush, X, Y + 104)

			.DrawString("Send this entire page with the entire Copy A page of Form(s)", laf_ArialText, lbr_Brush, X, Y + 135)

			.DrawString("W-2 to:", laf_ArialText, lbr_Brush, X, Y + 149)

			.DrawString("Social Security Adminstration", laf_ArialTextBold, lbr_Brush, X + 50, Y + 177)

			.DrawString("Data Operations Center", laf_ArialTextBold, lbr_Brush, X + 50, Y + 191)

			.DrawString("Wilkes-Barre, PA 18769-0001", laf_ArialTextBold, lbr_Brush, X + 50, Y + 205)

			.DrawString("Note:", laf_ArialTextBold, lbr_Brush, X, Y + 235)
			laf_NewFont.Dispose()

			laf_NewFont = New System.Drawing.Font("Arial", 9, System.Drawing.FontStyle.Italic)

			' Inside a Visual Basic string literal, '' is simply two apostrophe characters, so
			' they print as written and are not an escape sequence.
			.DrawString("If you use ''Certified Mail'' to file, change the ZIP code", laf_NewFont, lbr_Brush, X + 40, Y + 235)

			.DrawString("to ''18769-0002.'' If you use an IRS approved private delivery", laf_NewFont, lbr_Brush, X, _
			 Y + 249)

			.DrawString("service, add ''ATTN: W-2 Process, 1150 E. Mountain Dr.'' to", laf_NewFont, lbr_Brush, X, Y + 264)

			.DrawString("the address and change the ZIP code to ''18702-7997.'' See", laf_NewFont, lbr_Brush, X, Y + 278)

			laf_NewFont.Dispose()
			' FontStyle values are flags, so Or combines bold and italic into one font for the
			' publication title.
			laf_NewFont = New System.Drawing.Font("Arial", 9, System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic)

			.DrawString("Circular E, (Pub 15), ", laf_NewFont, lbr_Brush, X, Y + 292)
			laf_NewFont.Dispose()

			laf_NewFont = New System.Drawing.Font("Arial", 9, System.Drawing.FontStyle.Italic)

			.DrawString("Employer's Tax Guide, for a list of IRS", laf_NewFont, lbr_Brush, X + 123, Y + 292)

			.DrawString("approved private delivery services.", laf_NewFont, lbr_Brush, X, Y + 306)

			.DrawString("Do", laf_ArialText, lbr_Brush, X + 15, Y + 338)

			.DrawString("not", laf_ArialTextBold, lbr_Brush, X + 35, Y + 338)

			.DrawString("send magnetic media to the address shown", laf_ArialText, lbr_Brush, X + 63, Y + 338)

			.DrawString("above.", laf_ArialText, lbr_Brush, X, Y + 352)

			laf_NewFont.Dispose()
			laf_NewFont = New System.Drawing.Font("Arial", 8, System.Drawing.FontStyle.Bold)

			' X - 200 sits 170 pixels right of the left margin, because X was moved 370 to the
			' right for the second column.
			.DrawString("For Privacy Act and Paperwork Reduction Act Notice, see back of Copy D of Form W-2.", laf_NewFont, lbr_Brush, _
			 X - 200, Y + 405)

			laf_NewFont.Dispose()
		End With

		' These Dispose calls release the 9-point fonts, the pen and the brush; the 7-point fonts
		' were already disposed before they were replaced.
		laf_ArialText.Dispose()
		laf_ArialTextBold.Dispose()
		lp_Line.Dispose()
		lbr_Brush.Dispose()

	End Sub
End Class
