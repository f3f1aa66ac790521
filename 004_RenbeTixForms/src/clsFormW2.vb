''' <summary>
''' Draws the pages of a W-2 wage and tax statement onto a caller-supplied GDI+ Graphics surface, at
''' fixed coordinates offset by a Point. Each two-up front copy (B, C, D, 1, 2) first calls
''' DrawFormW2_2Up_Core for the shared box grid, then draws its own header and footer text over it.
''' DrawFormW2_CopyA draws its top cells, calls DrawFormW2_CopyA_Core, then adds its footer.
''' DrawFormW2_4Up does the same with DrawFormW2_4Up_Core. The *_Reverse methods lay out instruction
''' text in two columns. Every method is Shared and keeps no state: each creates and disposes its
''' own pens, brushes and fonts, and the caller owns the Graphics.
''' </summary>
Public Class clsFormW2


	''' <summary>
	''' Draws a complete Copy B front at ao_OffSet. The shared grid comes from the core routine.
	''' This method then adds the OMB cell divider, the electronic-filing notice with its picture,
	''' the box 12 hint, thick outlines around boxes 1, 2 and 9, and the two footer lines. Every
	''' coordinate is ao_OffSet plus a fixed amount, so the caller positions the copy only through
	''' the offset, for example the top or bottom half of a page.
	''' </summary>
	Public Shared Sub DrawFormW2_CopyB_2Up(ByVal ao_Graphics As Drawing.Graphics, _
		ByVal ao_OffSet As Drawing.Point, _
		ByVal as_Year As String)
		' Row height shared with DrawFormW2_2Up_Core. 1000 / 60 is about 16.67 units, so the
		' 25-row grid is about 416.67 units tall, and row n starts at lf_top + n * 16.67. If this
		' value differs from the core's, the additions no longer line up with the grid.
		Dim lf_vertical_step As Single = CSng(1000 / 60)
		Dim lf_left As Single = ao_OffSet.X
		Dim lf_top As Single = ao_OffSet.Y
		' A frmImages instance is created only to read the picture held by its picEFile control,
		' and it is disposed at the end of the method. The image must be read before that Dispose
		' call.
		Dim ao_frmImages As New frmImages()


		' The grid is drawn first. GDI+ paints in call order, so everything drawn afterwards, such
		' as the 3-unit highlight outlines, lies on top of the core's thin lines instead of under
		' them.
		DrawFormW2_2Up_Core(ao_Graphics, ao_OffSet, as_Year)


		'''''''''''''''''' Additional first column boxes, OMB number, Departmetn of Treasury ''''''''''''''''''
		With ao_Graphics
			' The font variable is reused for each style. Before each reassignment the old Font is
			' disposed so that its GDI+ handle is freed at once rather than at finalization.
			Dim lo_font As Drawing.Font = New Drawing.Font("Arial", 7, FontStyle.Regular)
			Dim lo_small_font As Drawing.Font
			Dim lo_stamp_font As Drawing.Font
			Dim lo_pen As Drawing.Pen = New Drawing.Pen(Drawing.Color.Black)
			Dim lo_brush As Drawing.Brush = New Drawing.SolidBrush(Drawing.Color.Black)


			' OMB Number
			.DrawLine(lo_pen, lf_left + 251, lf_top, lf_left + 251, lf_top + (lf_vertical_step * 2))
			' This divider at x 251 spans only the two-row header band. The OMB text sits 31 units
			' to its right, at half height (y + 17). The core's control-number divider at 160
			' marks the left side of the same band.
			.DrawString("OMB No. 1545-0008", lo_font, lo_brush, lf_left + 282, lf_top + 17)

			' 2 column probe
			lo_font.Dispose()
			' Bold and regular 7pt runs are separate Font objects, so each change of style costs a
			' dispose and a new allocation.
			lo_font = New Drawing.Font("Arial", 7, FontStyle.Bold)
			.DrawString("Safe, accurate,", lo_font, lo_brush, lf_left + 420, lf_top + 4)
			.DrawString("FAST! Use", lo_font, lo_brush, lf_left + 420, lf_top + 16)
			lo_font.Dispose()
			lo_font = New Drawing.Font("Arial", 7, FontStyle.Regular)
			.DrawString("Visit the IRS Web Site", lo_font, lo_brush, lf_left + 625, lf_top + 4)
			lo_font.Dispose()
			lo_font = New Drawing.Font("Arial", 7, FontStyle.Bold)
			.DrawString("at www.irs.gov.", lo_font, lo_brush, lf_left + 625, lf_top + 16)
			' DrawImage with only a position draws the image at its own physical size, which
			' depends on its resolution. The image lands at x 508, between the bold lines at 420
			' and the notice at 625.
			.DrawImage(ao_frmImages.picEFile.Image, lf_left + 508, lf_top + 2)

			lo_font.Dispose()
			lo_font = New Drawing.Font("Arial", 7, FontStyle.Regular)
			' The core draws only the "12a" label at 582 + 5. This hint starts at 582 + 22, past
			' that label, in row 12 (y about 200 + 3). Copies B, C and D each draw it themselves.
			.DrawString("See instructions for box 12", lo_font, lo_brush, lf_left + 582 + 22, lf_top + (lf_vertical_step * 12) + 3)

			' Draw highlight boxes
			lo_pen.Dispose()
			' A 3-unit pen is centred on its path by default, so the thick outline straddles the
			' core's 1-unit lines and hides them.
			lo_pen = New Drawing.Pen(Drawing.Color.Black, 3)
			' Outline around boxes 1 and 2: x 412 to 749 (412 + 337), y 33.33 to 66.67 (rows 2 to
			' 4). The next line thickens the divider at 582 between the two boxes over the same
			' rows.
			.DrawRectangle(lo_pen, lf_left + 412, lf_top + (lf_vertical_step * 2), 337, lf_vertical_step * 2)
			.DrawLine(lo_pen, lf_left + 582, lf_top + (lf_vertical_step * 2), lf_left + 582, lf_top + (lf_vertical_step * 4))
			' Outline around box 9: x 412 to 582, y 166.67 to 200 (rows 10 to 12), which matches
			' the cell the core labels "9".
			.DrawRectangle(lo_pen, lf_left + 412, lf_top + (lf_vertical_step * 10), 170, lf_vertical_step * 2)
			lo_pen.Dispose()
			' The pen is put back to the 1-unit default before the footer. Only the last pen
			' object is disposed at the end, so each replaced pen must be disposed here first.
			lo_pen = New Drawing.Pen(Drawing.Color.Black)

			' Instruction for employee

			lo_font.Dispose()
			lo_font = New Drawing.Font("Arial", 8, FontStyle.Bold)
			' Footer text goes under the grid. Row 25 is at about 416.67, so this line sits at
			' about 453.67 and the next at about 466.67, below the core's "Form W-2" title, which
			' starts near row 25 + 2.
			.DrawString("Copy B to Be Filed with Employee's FEDERAL Tax Return.", lo_font, lo_brush, lf_left, lf_top + (lf_vertical_step * 25) + 37)

			lo_font.Dispose()
			lo_font = New Drawing.Font("Arial", 8, FontStyle.Regular)
			.DrawString("This information is being furnished to the Internal Revenue Service.", lo_font, lo_brush, lf_left, lf_top + (lf_vertical_step * 25) + 50)
			lo_font.Dispose()
			lo_pen.Dispose()
			lo_brush.Dispose()
			' Disposing the form instance also releases the controls it created. It comes after
			' the last DrawImage call that reads its picture.
			ao_frmImages.Dispose()

		End With

	End Sub


	''' <summary>
	''' Draws a complete Copy C front. After the shared grid it adds the OMB cell, a three-line
	''' notice in the header band right of the OMB cell, the box 12 hint, two bold footer lines, and
	''' the electronic-filing text and picture moved down into the footer band. Unlike Copy B it
	''' draws no thick highlight outlines.
	''' </summary>
	Public Shared Sub DrawFormW2_CopyC_2Up(ByVal ao_Graphics As Drawing.Graphics, _
		ByVal ao_OffSet As Drawing.Point, _
		ByVal as_Year As String)
		Dim lf_vertical_step As Single = CSng(1000 / 60)
		Dim lf_left As Single = ao_OffSet.X
		Dim lf_top As Single = ao_OffSet.Y
		Dim ao_frmImages As New frmImages()


		' The core must come first so that the copy-specific text overlays the finished grid.
		DrawFormW2_2Up_Core(ao_Graphics, ao_OffSet, as_Year)

		'''''''''''''''''' Additional first column boxes, OMB number, Departmetn of Treasury ''''''''''''''''''
		With ao_Graphics
			Dim lo_font As Drawing.Font
			Dim lo_small_font As Drawing.Font
			Dim lo_stamp_font As Drawing.Font
			Dim lo_pen As Drawing.Pen
			Dim lo_brush As Drawing.Brush


			' All three drawing objects are created together here and disposed together at the end
			' of the method. Any early exit added between them would leak them.
			lo_font = New Drawing.Font("Arial", 7, FontStyle.Regular)
			lo_pen = New Drawing.Pen(Drawing.Color.Black)
			lo_brush = New Drawing.SolidBrush(Drawing.Color.Black)

			' OMB Number
			.DrawLine(lo_pen, lf_left + 251, lf_top, lf_left + 251, lf_top + (lf_vertical_step * 2))
			.DrawString("OMB No. 1545-0008", lo_font, lo_brush, lf_left + 282, lf_top + 17)

			' Notice to the employee
			.DrawString("This information is being furnished to the Internal Revenue Service. If you", lo_font, lo_brush, lf_left + 402, lf_top + 2)
			.DrawString("are required to file a tax return, a negligence penalty or other sanction may", lo_font, lo_brush, lf_left + 402, lf_top + 12)
			.DrawString("be imposed on you if this income is taxable and you fail to report it.", lo_font, lo_brush, lf_left + 402, lf_top + 22)

			' Same position as on Copy B, so the hint reads the same on every two-up copy that
			' prints it.
			.DrawString("See instructions for box 12", lo_font, lo_brush, lf_left + 582 + 22, lf_top + (lf_vertical_step * 12) + 3)

			' Instruction for employee
			lo_font.Dispose()
			lo_font = New Drawing.Font("Arial", 8, FontStyle.Bold)
			lo_pen.Dispose()
			lo_pen = New Drawing.Pen(Drawing.Color.Black)
			' Two bold 8pt footer lines at row 25 + 37 and + 50, the same vertical slots Copy B
			' uses for its footer text.
			.DrawString("Copy C For EMPLOYEE'S RECORDS. See Notice to", lo_font, lo_brush, lf_left, lf_top + (lf_vertical_step * 25) + 37)
			.DrawString("Employee on back of Copy B.", lo_font, lo_brush, lf_left, lf_top + (lf_vertical_step * 25) + 50)

			lo_font.Dispose()
			lo_font = New Drawing.Font("Arial", 7, FontStyle.Bold)
			' Here the filing notice sits in the footer band (x 545, row 25 + 24 and + 36) with
			' the picture at x 620, instead of in the header band where Copy B draws it. The
			' header band is taken by the three-line notice.
			.DrawString("Safe, accurate,", lo_font, lo_brush, lf_left + 545, lf_top + (lf_vertical_step * 25) + 24)
			.DrawString("FAST! Use", lo_font, lo_brush, lf_left + 545, lf_top + (lf_vertical_step * 25) + 36)
			.DrawImage(ao_frmImages.picEFile.Image, lf_left + 620, lf_top + (lf_vertical_step * 25) + 25)
			lo_font.Dispose()
			lo_pen.Dispose()
			lo_brush.Dispose()
			' Disposed after the DrawImage above. Reading picEFile.Image after this point would
			' use a disposed form.
			ao_frmImages.Dispose()

		End With
	End Sub

	''' <summary>
	''' Draws a complete Copy D front. The OMB cell moves further right, to a divider at 320, to
	''' make room for a "Void" label and an empty 14 by 14 checkbox in the header band. The method
	''' then adds the box 12 hint, a bold footer line and a right-hand privacy notice pointer. It
	''' needs no picture, so no frmImages instance is created.
	''' </summary>
	Public Shared Sub DrawFormW2_CopyD_2Up(ByVal ao_Graphics As Drawing.Graphics, _
		ByVal ao_OffSet As Drawing.Point, _
		ByVal as_Year As String)
		Dim lf_vertical_step As Single = CSng(1000 / 60)
		Dim lf_left As Single = ao_OffSet.X
		Dim lf_top As Single = ao_OffSet.Y

		DrawFormW2_2Up_Core(ao_Graphics, ao_OffSet, as_Year)

		'''''''''''''''''' Additional first column boxes, OMB number, Departmetn of Treasury ''''''''''''''''''
		With ao_Graphics
			Dim lo_font As Drawing.Font
			Dim lo_small_font As Drawing.Font
			Dim lo_stamp_font As Drawing.Font
			Dim lo_pen As Drawing.Pen
			Dim lo_brush As Drawing.Brush

			lo_font = New Drawing.Font("Arial", 7, FontStyle.Regular)
			lo_pen = New Drawing.Pen(Drawing.Color.Black)
			lo_brush = New Drawing.SolidBrush(Drawing.Color.Black)

			' OMB Number
			.DrawLine(lo_pen, lf_left + 320, lf_top, lf_left + 320, lf_top + (lf_vertical_step * 2))
			' The divider here is at 320, not the 251 used by Copies B, C, 1 and 2, so the OMB
			' text moves to 340. Between the core's divider at 160 and this one there is room for
			' the Void checkbox.
			.DrawString("OMB No. 1545-0008", lo_font, lo_brush, lf_left + 340, lf_top + 17)

			.DrawString("Void", lo_font, lo_brush, lf_left + 265, lf_top + 12)
			' Checkbox from x 295 to 309 and y 10 to 24, inside the 33.33-unit header band. Its
			' label starts at 265 and its right edge stays 11 units clear of the divider at 320.
			.DrawRectangle(lo_pen, lf_left + 295, lf_top + 10, 14, 14)

			.DrawString("See instructions for box 12", lo_font, lo_brush, lf_left + 582 + 22, lf_top + (lf_vertical_step * 12) + 3)

			' Instruction for employee
			lo_font.Dispose()
			lo_font = New Drawing.Font("Arial", 8, FontStyle.Bold)
			lo_pen.Dispose()
			lo_pen = New Drawing.Pen(Drawing.Color.Black)
			' A single footer line at row 25 + 37, the same slot as the first footer line on the
			' other copies.
			.DrawString("Copy D For Employer.", lo_font, lo_brush, lf_left, lf_top + (lf_vertical_step * 25) + 37)

			lo_font.Dispose()
			lo_font = New Drawing.Font("Arial", 7, FontStyle.Bold)
			' The two privacy-notice lines are indented differently (x 550 and 598) so that both
			' end near the right edge of the 750-unit grid without measuring the text.
			.DrawString("For Privacy Act and Paperwork Reduction", lo_font, lo_brush, lf_left + 550, lf_top + (lf_vertical_step * 25) + 20)
			.DrawString("Act Notice, see back of Copy D.", lo_font, lo_brush, lf_left + 598, lf_top + (lf_vertical_step * 25) + 32)
			lo_font.Dispose()
			lo_pen.Dispose()
			lo_brush.Dispose()

		End With
	End Sub

	''' <summary>
	''' Draws a complete Copy 1 front: the shared grid, a five-digit code string in the OCR-style
	''' font, the OMB cell divider at 251, and one bold footer line. It adds no box 12 hint and no
	''' notice text.
	''' </summary>
	Public Shared Sub DrawFormW2_Copy1_2Up(ByVal ao_Graphics As Drawing.Graphics, _
		ByVal ao_OffSet As Drawing.Point, _
		ByVal as_Year As String)
		Dim lf_vertical_step As Single = CSng(1000 / 60)
		Dim lf_left As Single = ao_OffSet.X
		Dim lf_top As Single = ao_OffSet.Y

		DrawFormW2_2Up_Core(ao_Graphics, ao_OffSet, as_Year)

		'''''''''''''''''' Additional first column boxes, OMB number, Departmetn of Treasury ''''''''''''''''''
		With ao_Graphics
			Dim lo_font As Drawing.Font
			Dim lo_small_font As Drawing.Font
			Dim lo_stamp_font As Drawing.Font
			Dim lo_pen As Drawing.Pen
			Dim lo_brush As Drawing.Brush

			' Initialize other important variables
			lo_font = New Drawing.Font("RenbeTix OCR", 12, FontStyle.Regular)
			lo_pen = New Drawing.Pen(Drawing.Color.Black)
			lo_brush = New Drawing.SolidBrush(Drawing.Color.Black)

			' Drawn with the 12pt OCR font created just above, at x 180, between the core's
			' divider at 160 and the divider at 251 drawn below. If that font family is not
			' installed, System.Drawing substitutes a default family and the string prints in
			' ordinary glyphs.
			.DrawString("22222", lo_font, lo_brush, lf_left + 180, lf_top + 10)

			lo_font.Dispose()
			' The OCR font is disposed before the regular 7pt font replaces it, so only one font
			' is alive at a time.
			lo_font = New Drawing.Font("Arial", 7, FontStyle.Regular)

			' OMB Number
			.DrawLine(lo_pen, lf_left + 251, lf_top, lf_left + 251, lf_top + (lf_vertical_step * 2))
			' The OMB text starts at 335 here rather than 282. The divider is still at 251, so the
			' text sits further right in the same cell.
			.DrawString("OMB No. 1545-0008", lo_font, lo_brush, lf_left + 335, lf_top + 17)

			lo_font.Dispose()
			lo_font = New Drawing.Font("Arial", 8, FontStyle.Bold)
			' Instruction for employee
			.DrawString("Copy 1 For State, City or Local Tax Department.", lo_font, lo_brush, lf_left, lf_top + (lf_vertical_step * 25) + 37)
			lo_font.Dispose()
			lo_pen.Dispose()
			lo_brush.Dispose()


		End With
	End Sub

	''' <summary>
	''' Draws a complete Copy 2 front: the shared grid, the OMB cell at 251 and a two-line bold
	''' footer. It is the shortest of the two-up copy wrappers.
	''' </summary>
	Public Shared Sub DrawFormW2_Copy2_2Up(ByVal ao_Graphics As Drawing.Graphics, _
		ByVal ao_OffSet As Drawing.Point, _
		ByVal as_Year As String)
		Dim lf_vertical_step As Single = CSng(1000 / 60)
		Dim lf_left As Single = ao_OffSet.X
		Dim lf_top As Single = ao_OffSet.Y

		DrawFormW2_2Up_Core(ao_Graphics, ao_OffSet, as_Year)

		'''''''''''''''''' Additional first column boxes, OMB number, Departmetn of Treasury ''''''''''''''''''
		With ao_Graphics
			Dim lo_font As Drawing.Font
			Dim lo_small_font As Drawing.Font
			Dim lo_stamp_font As Drawing.Font
			Dim lo_pen As Drawing.Pen
			Dim lo_brush As Drawing.Brush

			lo_font = New Drawing.Font("Arial", 7, FontStyle.Regular)
			lo_pen = New Drawing.Pen(Drawing.Color.Black)
			lo_brush = New Drawing.SolidBrush(Drawing.Color.Black)


			' OMB Number
			.DrawLine(lo_pen, lf_left + 251, lf_top, lf_left + 251, lf_top + (lf_vertical_step * 2))
			' Same divider and OMB position as Copy B, so the header bands of B and 2 look the
			' same apart from the notices that only Copy B draws.
			.DrawString("OMB No. 1545-0008", lo_font, lo_brush, lf_left + 282, lf_top + 17)

			' Instruction for employee
			lo_font.Dispose()
			lo_font = New Drawing.Font("Arial", 8, FontStyle.Bold)
			' Two bold lines at row 25 + 37 and + 50, matching the footer slots of Copies B and C.
			.DrawString("Copy 2 To Be Filed With Employee's State, City or Local", lo_font, lo_brush, lf_left, lf_top + (lf_vertical_step * 25) + 37)
			.DrawString("Income Tax Return.", lo_font, lo_brush, lf_left, lf_top + (lf_vertical_step * 25) + 50)
			lo_font.Dispose()
			lo_pen.Dispose()
			lo_brush.Dispose()
		End With
	End Sub


	''' <summary>
	''' Draws the layout shared by every two-up copy. It draws a 750-unit-wide, 25-row outer box
	''' with column dividers at 412 and 582 from row 2 to row 21. It labels the lettered boxes a to
	''' f on the left, the numbered boxes 1 to 14 and 12a to 12d on the right, and the state and
	''' local strip from row 21 to 25. Below the box it draws the form title and the year in the OCR
	''' font. It draws no OMB cell, copy name or notices, so the wrappers add those afterwards at
	''' coordinates that assume this exact grid.
	''' </summary>
	Public Shared Sub DrawFormW2_2Up_Core(ByVal ao_Graphics As Drawing.Graphics, _
		ByVal ao_OffSet As Drawing.Point, _
		ByVal as_Year As String)
		' Same 16.67-unit row height as the wrappers. Every horizontal line and label below is
		' placed at lf_top + n * lf_vertical_step for a row number n from 0 to 25.
		Dim lf_vertical_step As Single = CSng(1000 / 60)
		Dim ls_text As String
		Dim lf_left As Single = ao_OffSet.X
		Dim lf_top As Single = ao_OffSet.Y
		' Drawing tools
		Dim lo_solid_pen As Drawing.Pen = New Drawing.Pen(Drawing.Color.Black)
		' Starts as a solid black pen. The dash style is set a few lines below, before its only
		' use on the row 23 line in the state strip.
		Dim lo_dot_pen As Drawing.Pen = New Drawing.Pen(Drawing.Color.Black)
		Dim lo_brush As Drawing.Brush = New Drawing.SolidBrush(Drawing.Color.Black)
		' Fonts still not initialized
		Dim lo_font As Drawing.Font
		Dim lo_big_bold_font As Drawing.Font
		Dim lo_little_font As Drawing.Font
		Dim lo_small_font As Drawing.Font
		Dim lo_tiny_font As Drawing.Font

		' Initialize other important variables
		lo_font = New Drawing.Font("Arial", 7, FontStyle.Regular)
		' "little" is the bold 7pt face used for box numbers and letters. Captions use the regular
		' 7pt lo_font. The 6pt and 5pt faces serve the cramped box 13 labels, the vertical "Code"
		' letters and "Locality name".
		lo_little_font = New Drawing.Font("Arial", 7, FontStyle.Bold)
		lo_small_font = New Drawing.Font("Arial", 6, FontStyle.Regular)
		lo_tiny_font = New Drawing.Font("Arial", 5, FontStyle.Regular)
		' The dashed style is set once here, before the With block, so that the state strip's
		' middle line (row 23) prints dashed while all other lines use the solid pen.
		lo_dot_pen.DashStyle = Drawing.Drawing2D.DashStyle.Dash


		'''''''''''''''''' Draw main box ''''''''''''''''''
		With ao_Graphics

			' Draw main rectangle
			.DrawRectangle(lo_solid_pen, lf_left, lf_top, 750, lf_vertical_step * 25)

			' Draw two column rectangles: left and right
			.DrawLine(lo_solid_pen, lf_left + 412, lf_top + (lf_vertical_step * 2), lf_left + 412, lf_top + (lf_vertical_step * 21))
			' Both column dividers run from row 2 (about 33.33) to row 21 (350), so the header
			' band above and the state strip below them stay full width.
			.DrawLine(lo_solid_pen, lf_left + 582, lf_top + (lf_vertical_step * 2), lf_left + 582, lf_top + (lf_vertical_step * 21))


			' Boxes 1 and 2 - Control number and employer's name
			.DrawString("a", lo_little_font, lo_brush, lf_left + 5, lf_top + 3)
			' Every box label follows the same pattern: a bold letter or number at +5 from the
			' cell's left edge, and the caption at +15 (or +17 for two-digit numbers), 3 units
			' below the cell's top line.
			.DrawString("Control Number", lo_font, lo_brush, lf_left + 15, lf_top + 3)
			' The control-number cell (box a) is closed at x 160 and only over rows 0 to 2. The
			' remaining header space is left for each copy's own OMB and notice cells.
			.DrawLine(lo_solid_pen, lf_left + 160, lf_top, lf_left + 160, lf_top + (lf_vertical_step * 2))
			' A full-width line at row 2 closes the header band. The column dividers start at this
			' same y, so the lines meet.
			.DrawLine(lo_solid_pen, lf_left, lf_top + (lf_vertical_step * 2), lf_left + 750, lf_top + (lf_vertical_step * 2))

			.DrawString("b", lo_little_font, lo_brush, lf_left + 5, lf_top + (lf_vertical_step * 2) + 3)
			.DrawString("Employer identification number", lo_font, lo_brush, lf_left + 15, lf_top + (lf_vertical_step * 2) + 3)

			' Box 1 sits in the middle column (412 to 582) and box 2 in the right column (582 to
			' 750). Every numbered box below follows this two-column layout.
			.DrawString("1", lo_little_font, lo_brush, lf_left + 412 + 5, lf_top + (lf_vertical_step * 2) + 3)
			.DrawString("Wages, tips, other compensation", lo_font, lo_brush, lf_left + 412 + 15, lf_top + (lf_vertical_step * 2) + 3)

			.DrawString("2", lo_little_font, lo_brush, lf_left + 582 + 5, lf_top + (lf_vertical_step * 2) + 3)
			.DrawString("Federal income tax withheld", lo_font, lo_brush, lf_left + 582 + 15, lf_top + (lf_vertical_step * 2) + 3)

			' Third white box - employer's name
			.DrawLine(lo_solid_pen, lf_left, lf_top + (lf_vertical_step * 4), lf_left + 750, lf_top + (lf_vertical_step * 4))
			.DrawString("c", lo_little_font, lo_brush, lf_left + 5, lf_top + (lf_vertical_step * 4) + 3)
			.DrawString("Employer's name, address, and ZIP code", lo_font, lo_brush, lf_left + 15, lf_top + (lf_vertical_step * 4) + 3)
			.DrawString("3", lo_little_font, lo_brush, lf_left + 412 + 5, lf_top + (lf_vertical_step * 4) + 3)
			.DrawString("Social security wages", lo_font, lo_brush, lf_left + 412 + 15, lf_top + (lf_vertical_step * 4) + 3)
			.DrawString("4", lo_little_font, lo_brush, lf_left + 582 + 5, lf_top + (lf_vertical_step * 4) + 3)
			.DrawString("Social security tax withheld", lo_font, lo_brush, lf_left + 582 + 15, lf_top + (lf_vertical_step * 4) + 3)

			' This line starts at 412, not at the left edge. The left "c" cell therefore runs
			' unbroken from row 4 to row 10, giving the employer's address about 100 units of
			' height.
			.DrawLine(lo_solid_pen, lf_left + 412, lf_top + (lf_vertical_step * 6), lf_left + 750, lf_top + (lf_vertical_step * 6))
			.DrawString("5", lo_little_font, lo_brush, lf_left + 412 + 5, lf_top + (lf_vertical_step * 6) + 3)
			.DrawString("Medicare wages and tips", lo_font, lo_brush, lf_left + 412 + 15, lf_top + (lf_vertical_step * 6) + 3)
			.DrawString("6", lo_little_font, lo_brush, lf_left + 582 + 5, lf_top + (lf_vertical_step * 6) + 3)
			.DrawString("Medicare tax withheld", lo_font, lo_brush, lf_left + 582 + 15, lf_top + (lf_vertical_step * 6) + 3)

			.DrawLine(lo_solid_pen, lf_left + 412, lf_top + (lf_vertical_step * 8), lf_left + 750, lf_top + (lf_vertical_step * 8))
			.DrawString("7", lo_little_font, lo_brush, lf_left + 412 + 5, lf_top + (lf_vertical_step * 8) + 3)
			.DrawString("Social security tips", lo_font, lo_brush, lf_left + 412 + 15, lf_top + (lf_vertical_step * 8) + 3)
			.DrawString("8", lo_little_font, lo_brush, lf_left + 582 + 5, lf_top + (lf_vertical_step * 8) + 3)
			.DrawString("Allocated tips", lo_font, lo_brush, lf_left + 582 + 15, lf_top + (lf_vertical_step * 8) + 3)

			' Fourth white box - Employee's information
			.DrawLine(lo_solid_pen, lf_left, lf_top + (lf_vertical_step * 10), lf_left + 750, lf_top + (lf_vertical_step * 10))
			' A full-width line at row 10 ends the employer cell and starts the employee section,
			' with d on the left and boxes 9 and 10 on the right.
			.DrawString("d", lo_little_font, lo_brush, lf_left + 5, lf_top + (lf_vertical_step * 10) + 3)
			.DrawString("Employee's social security number", lo_font, lo_brush, lf_left + 15, lf_top + (lf_vertical_step * 10) + 3)
			.DrawString("9", lo_little_font, lo_brush, lf_left + 412 + 5, lf_top + (lf_vertical_step * 10) + 3)
			.DrawString("Advance EIC payment", lo_font, lo_brush, lf_left + 412 + 15, lf_top + (lf_vertical_step * 10) + 3)
			.DrawString("10", lo_little_font, lo_brush, lf_left + 582 + 5, lf_top + (lf_vertical_step * 10) + 3)
			' The caption moves to +17 because the label "10" is two digits wide. The same shift
			' is used for boxes 11 and 14.
			.DrawString("Dependent care benefits", lo_font, lo_brush, lf_left + 582 + 17, lf_top + (lf_vertical_step * 10) + 3)

			.DrawLine(lo_solid_pen, lf_left, lf_top + (lf_vertical_step * 12), lf_left + 750, lf_top + (lf_vertical_step * 12))
			.DrawString("e", lo_little_font, lo_brush, lf_left + 5, lf_top + (lf_vertical_step * 12) + 3)
			.DrawString("Employee's first name and initial", lo_font, lo_brush, lf_left + 15, lf_top + (lf_vertical_step * 12) + 3)
			' "Last name" and "Suff." are placed at x 198 and 388, 8 units past x 190 and 380.
			' Those are the positions where DrawFormW2_CopyA_Core draws its name dividers.
			.DrawString("Last name", lo_font, lo_brush, (lf_left + 190) + 8, lf_top + (lf_vertical_step * 12) + 3)
			.DrawString("Suff.", lo_font, lo_brush, (lf_left + 380) + 8, lf_top + (lf_vertical_step * 12) + 3)
			.DrawString("11", lo_little_font, lo_brush, lf_left + 412 + 5, lf_top + (lf_vertical_step * 12) + 3)
			.DrawString("Nonqualified plans", lo_font, lo_brush, lf_left + 412 + 17, lf_top + (lf_vertical_step * 12) + 3)
			.DrawString("12a", lo_little_font, lo_brush, lf_left + 582 + 5, lf_top + (lf_vertical_step * 12) + 3)
			' "C", "o", "d", "e" are stacked vertically at 5-unit spacing (y + 11 to + 26) in the
			' 5pt font, so "Code" fits under the "12a" label inside a 33-unit-high cell.
			.DrawString("C", lo_tiny_font, lo_brush, lf_left + 582 + 5, lf_top + (lf_vertical_step * 12) + 11)
			.DrawString("o", lo_tiny_font, lo_brush, lf_left + 582 + 5, lf_top + (lf_vertical_step * 12) + 16)
			.DrawString("d", lo_tiny_font, lo_brush, lf_left + 582 + 5, lf_top + (lf_vertical_step * 12) + 21)
			.DrawString("e", lo_tiny_font, lo_brush, lf_left + 582 + 5, lf_top + (lf_vertical_step * 12) + 26)
			' This divider at 632 separates the code letter from the amount. It starts 18 units
			' below the row line so it does not cut through the "12a" label, and it ends on the
			' next row line. The same shape repeats for 12b to 12d.
			.DrawLine(lo_solid_pen, lf_left + 632, lf_top + (lf_vertical_step * 12) + 18, lf_left + 632, lf_top + (lf_vertical_step * 14))

			' This line starts at 412, so the left "e" cell continues downward. On the left side
			' no horizontal line appears again until row 21.
			.DrawLine(lo_solid_pen, lf_left + 412, lf_top + (lf_vertical_step * 14), lf_left + 750, lf_top + (lf_vertical_step * 14))
			.DrawString("13", lo_little_font, lo_brush, lf_left + 412 + 5, lf_top + (lf_vertical_step * 14) + 3)
			.DrawString("Statutory", lo_tiny_font, lo_brush, lf_left + 412 + 18, lf_top + (lf_vertical_step * 14) + 2)
			.DrawString("employee", lo_small_font, lo_brush, lf_left + 412 + 18, lf_top + (lf_vertical_step * 14) + 8)
			' Box 13 checkboxes are 14 by 14 at x 432, 482 and 532 (412 + 20, + 70, + 120). Each
			' top is row 14 + 18, about 251.33, so each bottom (about 265.33) clears the row 16
			' line at about 266.67.
			.DrawRectangle(lo_solid_pen, lf_left + 412 + 20, lf_top + (lf_vertical_step * 14) + 18, 14, 14)

			.DrawString("Retirement", lo_tiny_font, lo_brush, lf_left + 412 + 70, lf_top + (lf_vertical_step * 14) + 2)
			.DrawString("plan", lo_small_font, lo_brush, lf_left + 412 + 70, lf_top + (lf_vertical_step * 14) + 8)
			.DrawRectangle(lo_solid_pen, lf_left + 412 + 70, lf_top + (lf_vertical_step * 14) + 18, 14, 14)

			.DrawString("Third-party", lo_tiny_font, lo_brush, lf_left + 412 + 120, lf_top + (lf_vertical_step * 14) + 2)
			.DrawString("sick pay", lo_small_font, lo_brush, lf_left + 412 + 120, lf_top + (lf_vertical_step * 14) + 8)
			.DrawRectangle(lo_solid_pen, lf_left + 412 + 120, lf_top + (lf_vertical_step * 14) + 18, 14, 14)

			.DrawString("12b", lo_little_font, lo_brush, lf_left + 582 + 5, lf_top + (lf_vertical_step * 14) + 3)
			.DrawString("C", lo_tiny_font, lo_brush, lf_left + 582 + 5, lf_top + (lf_vertical_step * 14) + 11)
			.DrawString("o", lo_tiny_font, lo_brush, lf_left + 582 + 5, lf_top + (lf_vertical_step * 14) + 16)
			.DrawString("d", lo_tiny_font, lo_brush, lf_left + 582 + 5, lf_top + (lf_vertical_step * 14) + 21)
			.DrawString("e", lo_tiny_font, lo_brush, lf_left + 582 + 5, lf_top + (lf_vertical_step * 14) + 26)
			.DrawLine(lo_solid_pen, lf_left + 632, lf_top + (lf_vertical_step * 14) + 18, lf_left + 632, lf_top + (lf_vertical_step * 16))

			' Row 16 line for the middle and right columns. Box 14 "Other" starts here, and the
			' next row line (row 18) starts at 582, so box 14 runs down to row 21.
			.DrawLine(lo_solid_pen, lf_left + 412, lf_top + (lf_vertical_step * 16), lf_left + 750, lf_top + (lf_vertical_step * 16))
			.DrawString("14", lo_little_font, lo_brush, lf_left + 412 + 5, lf_top + (lf_vertical_step * 16) + 3)
			.DrawString("Other", lo_font, lo_brush, lf_left + 412 + 17, lf_top + (lf_vertical_step * 16) + 3)
			.DrawString("12c", lo_little_font, lo_brush, lf_left + 582 + 5, lf_top + (lf_vertical_step * 16) + 3)
			.DrawString("C", lo_tiny_font, lo_brush, lf_left + 582 + 5, lf_top + (lf_vertical_step * 16) + 11)
			.DrawString("o", lo_tiny_font, lo_brush, lf_left + 582 + 5, lf_top + (lf_vertical_step * 16) + 16)
			.DrawString("d", lo_tiny_font, lo_brush, lf_left + 582 + 5, lf_top + (lf_vertical_step * 16) + 21)
			.DrawString("e", lo_tiny_font, lo_brush, lf_left + 582 + 5, lf_top + (lf_vertical_step * 16) + 26)
			.DrawLine(lo_solid_pen, lf_left + 632, lf_top + (lf_vertical_step * 16) + 18, lf_left + 632, lf_top + (lf_vertical_step * 18))

			' Starting at 582 keeps box 14 open in the middle column while the right column is
			' split into 12d.
			.DrawLine(lo_solid_pen, lf_left + 582, lf_top + (lf_vertical_step * 18), lf_left + 750, lf_top + (lf_vertical_step * 18))
			.DrawString("12d", lo_little_font, lo_brush, lf_left + 582 + 5, lf_top + (lf_vertical_step * 18) + 3)
			.DrawString("C", lo_tiny_font, lo_brush, lf_left + 582 + 5, lf_top + (lf_vertical_step * 18) + 11)
			.DrawString("o", lo_tiny_font, lo_brush, lf_left + 582 + 5, lf_top + (lf_vertical_step * 18) + 16)
			.DrawString("d", lo_tiny_font, lo_brush, lf_left + 582 + 5, lf_top + (lf_vertical_step * 18) + 21)
			.DrawString("e", lo_tiny_font, lo_brush, lf_left + 582 + 5, lf_top + (lf_vertical_step * 18) + 26)
			.DrawLine(lo_solid_pen, lf_left + 632, lf_top + (lf_vertical_step * 18) + 18, lf_left + 632, lf_top + (lf_vertical_step * 20))

			.DrawLine(lo_solid_pen, lf_left + 582, lf_top + (lf_vertical_step * 20), lf_left + 750, lf_top + (lf_vertical_step * 20))
			' Passes x 582 and 750 and the y values of rows 20 and 21, each rounded to Integer by
			' CInt. With a zero offset these are 582, 333, 750 and 350, since 333.33 rounds to
			' 333. This covers the leftover right-hand cell below 12d.
			Call clsFormSupport.DrawHashedRectangle(ao_Graphics, CInt(lf_left + 582), CInt(lf_top + (lf_vertical_step * 20)), CInt(lf_left + 750), CInt(lf_top + (lf_vertical_step * 21)))

			' The "f" label is placed at row 20 with no line above it on the left, so the name
			' area from row 12 and the address share one open cell down to row 21.
			.DrawString("f", lo_little_font, lo_brush, lf_left + 5, lf_top + (lf_vertical_step * 20) + 3)
			.DrawString("Employee's address and ZIP code", lo_font, lo_brush, lf_left + 15, lf_top + (lf_vertical_step * 20) + 3)


			' State area
			.DrawLine(lo_solid_pen, lf_left, lf_top + (lf_vertical_step * 21), lf_left + 750, lf_top + (lf_vertical_step * 21))
			' The dashed line at row 23 splits the state strip into two entry lines (rows 21 to 23
			' and rows 23 to 25), one for each state or locality that might be reported.
			.DrawLine(lo_dot_pen, lf_left, lf_top + (lf_vertical_step * 23), lf_left + 750, lf_top + (lf_vertical_step * 23))
			.DrawString("15", lo_little_font, lo_brush, lf_left + 3, lf_top + (lf_vertical_step * 21) + 3)
			.DrawString("State", lo_font, lo_brush, lf_left + 15, lf_top + (lf_vertical_step * 21) + 3)

			' The short divider at x 40 starts 18 units below each strip line, leaving room for
			' the "15 State" caption above the first entry line and for matching space in the
			' second.
			.DrawLine(lo_solid_pen, lf_left + 40, lf_top + (lf_vertical_step * 21) + 18, lf_left + 40, lf_top + (lf_vertical_step * 23))
			.DrawLine(lo_solid_pen, lf_left + 40, lf_top + (lf_vertical_step * 23) + 18, lf_left + 40, lf_top + (lf_vertical_step * 25))
			.DrawString("Employer's state ID number", lo_font, lo_brush, lf_left + 48, lf_top + (lf_vertical_step * 21) + 3)

			' Strip columns are at 220, 340, 450, 570 and 680. Each runs the full strip height
			' (rows 21 to 25), crossing the dashed line.
			.DrawLine(lo_solid_pen, lf_left + 220, lf_top + (lf_vertical_step * 21), lf_left + 220, lf_top + (lf_vertical_step * 25))
			.DrawString("16", lo_little_font, lo_brush, lf_left + 220 + 4, lf_top + (lf_vertical_step * 21) + 3)
			.DrawString("State wages, tips,etc.", lo_font, lo_brush, lf_left + 220 + 16, lf_top + (lf_vertical_step * 21) + 3)

			.DrawLine(lo_solid_pen, lf_left + 340, lf_top + (lf_vertical_step * 21), lf_left + 340, lf_top + (lf_vertical_step * 25))
			.DrawString("17", lo_little_font, lo_brush, lf_left + 340 + 5, lf_top + (lf_vertical_step * 21) + 3)
			.DrawString("State income tax", lo_font, lo_brush, lf_left + 340 + 16, lf_top + (lf_vertical_step * 21) + 3)

			.DrawLine(lo_solid_pen, lf_left + 450, lf_top + (lf_vertical_step * 21), lf_left + 450, lf_top + (lf_vertical_step * 25))
			.DrawString("18", lo_little_font, lo_brush, lf_left + 450 + 4, lf_top + (lf_vertical_step * 21) + 3)
			.DrawString("Local wages, tips, etc.", lo_font, lo_brush, lf_left + 450 + 16, lf_top + (lf_vertical_step * 21) + 3)

			.DrawLine(lo_solid_pen, lf_left + 570, lf_top + (lf_vertical_step * 21), lf_left + 570, lf_top + (lf_vertical_step * 25))
			.DrawString("19", lo_little_font, lo_brush, lf_left + 570 + 4, lf_top + (lf_vertical_step * 21) + 3)
			.DrawString("Local income tax", lo_font, lo_brush, lf_left + 570 + 16, lf_top + (lf_vertical_step * 21) + 3)

			.DrawLine(lo_solid_pen, lf_left + 680, lf_top + (lf_vertical_step * 21), lf_left + 680, lf_top + (lf_vertical_step * 25))
			' Box 20 is the narrowest column (70 units), so its number has no inset and its
			' caption uses the 6pt font at +12.
			.DrawString("20", lo_little_font, lo_brush, lf_left + 680, lf_top + (lf_vertical_step * 21) + 3)
			.DrawString("Locality name", lo_small_font, lo_brush, lf_left + 680 + 12, lf_top + (lf_vertical_step * 21) + 4)


			' Large printing
			lo_big_bold_font = New Drawing.Font("Arial", 7, FontStyle.Bold)
			' The title block sits under the grid. Row 25 is about 416.67, so "Form" is at about
			' 439.67 and the large "W-2" starts at about 418.67.
			.DrawString("Form", lo_big_bold_font, lo_brush, lf_left, lf_top + (lf_vertical_step * 25) + 23)
			lo_big_bold_font.Dispose()
			' Each title piece has its own size, so the big-font variable is disposed and
			' recreated for each of the four pieces. The last one is disposed in the clean-up
			' block.
			lo_big_bold_font = New Drawing.Font("Arial", 24, FontStyle.Bold)
			.DrawString("W-2", lo_big_bold_font, lo_brush, lf_left + 30, lf_top + (lf_vertical_step * 25) + 2)
			lo_big_bold_font.Dispose()
			lo_big_bold_font = New Drawing.Font("RenbeTix OCR", 26, FontStyle.Regular)
			' as_Year is drawn as given in 26pt OCR type at x 350, with no check of its length or
			' content. A longer string simply extends further right.
			.DrawString(as_Year, lo_big_bold_font, lo_brush, lf_left + 350, lf_top + (lf_vertical_step * 25) + 5)
			lo_big_bold_font.Dispose()
			lo_big_bold_font = New Drawing.Font("Arial", 10, FontStyle.Bold)
			.DrawString("Wage and Tax", lo_big_bold_font, lo_brush, lf_left + 100, lf_top + (lf_vertical_step * 25) + 3)
			.DrawString("Statement", lo_big_bold_font, lo_brush, lf_left + 100, lf_top + (lf_vertical_step * 25) + 20)

			' Department of the treasury
			ls_text = "Department of the Treasury - Internal Revenue Service"
			' Right-aligned by measuring: x = left + 755 - measured width. For example, if the
			' text measured 220 units its box would start at 535 and end at 755, 5 units past the
			' grid's right edge. MeasureString includes a small padding, so the visible glyphs end
			' slightly before that.
			.DrawString(ls_text, lo_font, lo_brush, lf_left + 750 + 5 - .MeasureString(ls_text, lo_font).Width, lf_top + (lf_vertical_step * 25) + 3)
			' All eight drawing objects are disposed here. Each was created in this method, so
			' none can outlive the call.
			lo_font.Dispose()
			lo_big_bold_font.Dispose()
			lo_little_font.Dispose()
			lo_small_font.Dispose()
			lo_tiny_font.Dispose()
			lo_solid_pen.Dispose()
			lo_dot_pen.Dispose()
			lo_brush.Dispose()

		End With

	End Sub

	''' <summary>
	''' Draws the back of Copy B: a notice to the employee in two columns of fixed text. as_year is
	''' inserted into two sentences. The left column starts at X - 5, the right at X + 390, and both
	''' start at Y + 10. Lines are placed in steps of lf_vertical_step, and lf_top is advanced after
	''' each paragraph.
	''' </summary>
	Public Shared Sub DrawFormW2_CopyB_2Up_Reverse(ByVal ao_Graphics As Drawing.Graphics, _
											   ByVal ao_OffSet As Drawing.Point, _
											   ByVal as_year As String)
		' Line pitch for 10pt text: 145 / 10 = 14.5 units per line.
		Dim lf_vertical_step As Single = CSng(145 / 10)
		' The left column is nudged 5 units left and the top 10 units down from the offset. The
		' second column resets from ao_OffSet directly, so this nudge does not carry over to it.
		Dim lf_left As Single = ao_OffSet.X - 5
		Dim lf_top As Single = ao_OffSet.Y + 10
		' Drawing tools
		Dim lo_font As Drawing.Font = New Drawing.Font("Arial", 10, FontStyle.Regular)
		Dim lo_italic_font As Drawing.Font = New Drawing.Font("Arial", 10, FontStyle.Italic)
		Dim lo_bold_font As Drawing.Font = New Drawing.Font("Arial", 10, FontStyle.Bold)
		Dim lo_big_font As Drawing.Font = New Drawing.Font("Arial", 12, FontStyle.Bold)
		Dim lo_brush As Drawing.Brush = New Drawing.SolidBrush(Drawing.Color.Black)

		With ao_Graphics

			.DrawString("Notice to Employee", lo_big_font, lo_brush, lf_left, lf_top)

			' A bold run-in heading is followed by regular text on the same line at a fixed x
			' (here 60). The offsets were chosen for these fonts and strings, so changing either
			' the font size or the heading wording needs the offset changed too.
			.DrawString("Refund.", lo_bold_font, lo_brush, lf_left, lf_top + (lf_vertical_step * 2))
			.DrawString("Even if you do not have to file a tax return, you", lo_font, lo_brush, lf_left + 60, lf_top + (lf_vertical_step * 2))
			.DrawString("should file to get a refund if box 2 shows federal income tax", lo_font, lo_brush, lf_left, lf_top + (lf_vertical_step * 3))
			.DrawString("withheld or if you can take the earned income credit.", lo_font, lo_brush, lf_left, lf_top + (lf_vertical_step * 4))

			' Paragraph advance: lines used plus a 10-unit gap. This block used rows 2 to 4, so
			' lf_top moves 5 * 14.5 + 10 = 82.5, to about Y + 92.5.
			lf_top = lf_top + (lf_vertical_step * 5) + 10
			.DrawString("Earned income credit (EIC).", lo_bold_font, lo_brush, lf_left, lf_top)
			.DrawString("You must file a tax return if", lo_font, lo_brush, lf_left + 190, lf_top)
			.DrawString("any amount is shown in box 9.", lo_font, lo_brush, lf_left, lf_top + (lf_vertical_step * 1))

			lf_top = lf_top + (lf_vertical_step * 2) + 10
			' as_year is concatenated into the sentence unchanged. The dollar amounts in the
			' following lines are fixed text and do not depend on the year.
			.DrawString("You may be able to take the EIC for " & as_year & " if:", lo_font, lo_brush, lf_left + 15, lf_top)

			' The (a) marker and the text after it are placed at x 290 and 310, after the end of
			' the sentence drawn at +15. This relies on that sentence's measured length for a
			' four-character year.
			.DrawString("(a)", lo_bold_font, lo_brush, lf_left + 290, lf_top)
			.DrawString("you do not", lo_font, lo_brush, lf_left + 310, lf_top)
			.DrawString("have a qualifying child and you earned less than $12,120", lo_font, lo_brush, lf_left, lf_top + (lf_vertical_step * 1))
			.DrawString("($14,120 if married filing jointly),", lo_font, lo_brush, lf_left, lf_top + (lf_vertical_step * 2))

			.DrawString("(b)", lo_bold_font, lo_brush, lf_left + 200, lf_top + (lf_vertical_step * 2))
			.DrawString("you have one qualifying", lo_font, lo_brush, lf_left + 220, lf_top + (lf_vertical_step * 2))
			.DrawString("child and you earned less than $32,001 ($34,001 if married", lo_font, lo_brush, lf_left, lf_top + (lf_vertical_step * 3))
			.DrawString("filing jointly), or", lo_font, lo_brush, lf_left, lf_top + (lf_vertical_step * 4))

			.DrawString("(c)", lo_bold_font, lo_brush, lf_left + 100, lf_top + (lf_vertical_step * 4))
			.DrawString("you have more than one qualifying child", lo_font, lo_brush, lf_left + 120, lf_top + (lf_vertical_step * 4))
			.DrawString("and you earned less than $36,348 ($38,348 if married filing", lo_font, lo_brush, lf_left, lf_top + (lf_vertical_step * 5))
			.DrawString("jointly). You and any qualifying children must have valid", lo_font, lo_brush, lf_left, lf_top + (lf_vertical_step * 6))
			.DrawString("social security numbers (SSNs). You cannot claim the EIC if", lo_font, lo_brush, lf_left, lf_top + (lf_vertical_step * 7))
			.DrawString("your investment income is more than $2,800.", lo_font, lo_brush, lf_left, lf_top + (lf_vertical_step * 8))

			' This bold sentence starts mid-line at x 285, after the regular text before it, and
			' continues in bold on the next two lines.
			.DrawString("Any EIC that", lo_bold_font, lo_brush, lf_left + 285, lf_top + (lf_vertical_step * 8))
			.DrawString("is more than your tax liability is refunded to you, but only", lo_bold_font, lo_brush, lf_left, lf_top + (lf_vertical_step * 9))
			.DrawString("if you file a tax return.", lo_bold_font, lo_brush, lf_left, lf_top + (lf_vertical_step * 10))

			' The regular text resumes at x 150, after the bold "if you file a tax return." on the
			' same line.
			.DrawString("If you have at least one qualifying", lo_font, lo_brush, lf_left + 150, lf_top + (lf_vertical_step * 10))
			.DrawString("child, you may get as much as $1,648 of the EIC in advance", lo_font, lo_brush, lf_left, lf_top + (lf_vertical_step * 11))
			.DrawString("by completing Form W-5, Earned Income Credit Advance", lo_font, lo_brush, lf_left, lf_top + (lf_vertical_step * 12))
			.DrawString("Payment Certificate, and giving it to your employer.", lo_font, lo_brush, lf_left, lf_top + (lf_vertical_step * 13))

			' Begin second column
			lf_left = ao_OffSet.X + 390
			' The second column restarts at Y + 10, the same top as the first column, so both
			' columns' first lines align. Its left edge is X + 390 with no nudge.
			lf_top = ao_OffSet.Y + 10

			.DrawString("Clergy and religious workers.", lo_bold_font, lo_brush, lf_left, lf_top)
			.DrawString("If you are not subject to", lo_font, lo_brush, lf_left + 205, lf_top)
			.DrawString("social security and Medicare taxes, see Publication 517,", lo_font, lo_brush, lf_left, lf_top + (lf_vertical_step * 1))
			.DrawString("Social Security and Other Information for Members of the", lo_font, lo_brush, lf_left, lf_top + (lf_vertical_step * 2))
			.DrawString("Clergy and Religious Workers.", lo_font, lo_brush, lf_left, lf_top + (lf_vertical_step * 3))

			' The Clergy paragraph used four lines (rows 0 to 3), so the next paragraph starts 4 *
			' 14.5 + 10 = 68 units lower.
			lf_top = lf_top + (lf_vertical_step * 4) + 10
			.DrawString("Corrections.", lo_bold_font, lo_brush, lf_left, lf_top)
			.DrawString("If your name, SSN, or address is incorrect,", lo_font, lo_brush, lf_left + 88, lf_top)
			.DrawString("correct Copies B, C, and 2 and ask your employer to correct", lo_font, lo_brush, lf_left, lf_top + (lf_vertical_step * 1))
			.DrawString("your employment record. Be sure to ask the employer to file", lo_font, lo_brush, lf_left, lf_top + (lf_vertical_step * 2))
			.DrawString("Form W-2c, Corrected Wage and Tax Statement, with the", lo_font, lo_brush, lf_left, lf_top + (lf_vertical_step * 3))
			.DrawString("Social Security Administration (SSA) to correct any name,", lo_font, lo_brush, lf_left, lf_top + (lf_vertical_step * 4))
			.DrawString("SSN, or money amount error reported to the SSA on Form", lo_font, lo_brush, lf_left, lf_top + (lf_vertical_step * 5))
			.DrawString("W-2. If your name and SSN are correct but are not the same", lo_font, lo_brush, lf_left, lf_top + (lf_vertical_step * 6))
			.DrawString("as shown on your social security card, you should ask for a", lo_font, lo_brush, lf_left, lf_top + (lf_vertical_step * 7))
			.DrawString("new card at any SSA office or call 1-800-772-1213.", lo_font, lo_brush, lf_left, lf_top + (lf_vertical_step * 8))

			' Nine lines of the Corrections paragraph, so the advance is 9 * 14.5 + 10 = 140.5
			' units.
			lf_top = lf_top + (lf_vertical_step * 9) + 10
			.DrawString("Credit for excess taxes.", lo_bold_font, lo_brush, lf_left, lf_top)
			.DrawString("If you had more than one", lo_font, lo_brush, lf_left + 160, lf_top)
			' The second use of as_year. The dollar figures are again fixed strings.
			.DrawString("employer in " & as_year & " and more than $5,840.00 in social security", lo_font, lo_brush, lf_left, lf_top + (lf_vertical_step * 1))
			.DrawString("and/or Tier 1 railroad retirement (RRTA) taxes were withheld,", lo_font, lo_brush, lf_left, lf_top + (lf_vertical_step * 2))
			.DrawString("you may be able to claim a credit for the excess against", lo_font, lo_brush, lf_left, lf_top + (lf_vertical_step * 3))
			.DrawString("your federal income tax. If you had more than one railroad", lo_font, lo_brush, lf_left, lf_top + (lf_vertical_step * 4))
			.DrawString("employer and more than $3,975.60 in Tier II RRTA tax was", lo_font, lo_brush, lf_left, lf_top + (lf_vertical_step * 5))
			.DrawString("withheld, you also may be able to claim a credit. See your", lo_font, lo_brush, lf_left, lf_top + (lf_vertical_step * 6))
			.DrawString("Form 1040 or Form 1040A instructions and Publication 505,", lo_font, lo_brush, lf_left, lf_top + (lf_vertical_step * 7))
			.DrawString("Tax Withholding and Estimated Tax.", lo_font, lo_brush, lf_left, lf_top + (lf_vertical_step * 8))

			lf_top = lf_top + (lf_vertical_step * 9) + 10
			' The closing cross-reference is indented to x 105 and mixes regular and italic runs
			' on one line at hand-placed x offsets.
			.DrawString("(Also see", lo_font, lo_brush, lf_left + 105, lf_top)
			.DrawString("Instructions for Employee", lo_italic_font, lo_brush, lf_left + 168, lf_top)
			.DrawString("on back of Copy C.)", lo_font, lo_brush, lf_left + 105, lf_top + (lf_vertical_step * 1))
			' Five objects were created at the start of this method, and all five are disposed
			' here.
			lo_font.Dispose()
			lo_italic_font.Dispose()
			lo_bold_font.Dispose()
			lo_big_font.Dispose()
			lo_brush.Dispose()

		End With
	End Sub
	''' <summary>
	''' Draws the back of Copy C: instructions for boxes 1 to 12, continued in the second column. It
	''' ends with a pointer to the back of Copy 2, where DrawFormW2_Copy2_2Up_Reverse continues the
	''' box 12 code list. as_year is accepted but not used in the text.
	''' </summary>
	Public Shared Sub DrawFormW2_CopyC_2Up_Reverse(ByVal ao_Graphics As Drawing.Graphics, _
		ByVal ao_OffSet As Drawing.Point, _
		ByVal as_year As String)
		' The line pitch is 13.7 units for 9.5pt text, tighter than Copy B's 14.5, so more lines
		' fit in the same height.
		Dim lf_vertical_step As Single = CSng(13.7)
		' The left column starts 15 units left of and 5 units above the offset. The second column
		' keeps the same -5 top so the two columns align.
		Dim lf_left As Single = ao_OffSet.X - 15
		Dim lf_top As Single = ao_OffSet.Y - 5
		' Drawing tools
		Dim lo_font As Drawing.Font = New Drawing.Font("Arial", 9.5, FontStyle.Regular)
		Dim lo_italic_font As Drawing.Font = New Drawing.Font("Arial", 9.5, FontStyle.Italic)
		Dim lo_bold_font As Drawing.Font = New Drawing.Font("Arial", 9.5, FontStyle.Bold)
		Dim lo_big_font As Drawing.Font = New Drawing.Font("Arial", 12, FontStyle.Bold)
		Dim lo_brush As Drawing.Brush = New Drawing.SolidBrush(Drawing.Color.Black)

		With ao_Graphics

			' The 12pt heading is raised 2 units so that it lines up with the 9.5pt italic text
			' drawn on the same line at x + 211.
			.DrawString("Instructions for Employee", lo_big_font, lo_brush, lf_left, lf_top - 2)
			.DrawString("(also see Notice to", lo_italic_font, lo_brush, lf_left + 211, lf_top)
			' The second heading line drops one step plus 5, which leaves extra space under the
			' larger heading font.
			.DrawString("Employee, on back of Copy B)", lo_italic_font, lo_brush, lf_left, lf_top + lf_vertical_step + 5)


			' The body starts two steps plus 12 below the heading: 27.4 + 12 = 39.4 units, at
			' about Y + 34.4.
			lf_top = lf_top + (lf_vertical_step * 2) + 12
			.DrawString("Box 1.", lo_bold_font, lo_brush, lf_left, lf_top)
			.DrawString("Enter this amount on the wages line of your tax return.", lo_font, lo_brush, lf_left + 45, lf_top)
			' Each box paragraph advances (lines used) * 13.7 + 6. Box 1 used one line, so the
			' advance is 19.7 units. Adding or removing a line means changing the multiplier to
			' keep the 6-unit gap.
			lf_top = lf_top + lf_vertical_step + 6

			.DrawString("Box 2.", lo_bold_font, lo_brush, lf_left, lf_top)
			.DrawString("Enter this amount on the federal income tax withheld", lo_font, lo_brush, lf_left + 45, lf_top)
			.DrawString("line of your tax return.", lo_font, lo_brush, lf_left, lf_top + lf_vertical_step)
			lf_top = lf_top + (lf_vertical_step * 2) + 6

			.DrawString("Box 8.", lo_bold_font, lo_brush, lf_left, lf_top)
			.DrawString("This amount is", lo_font, lo_brush, lf_left + 45, lf_top)
			' "not" is drawn bold at x 135 between two regular runs (45 and 160). The three x
			' values must stay in step with each other and with the text.
			.DrawString("not", lo_bold_font, lo_brush, lf_left + 135, lf_top)
			.DrawString("included in boxes 1, 3, 5, or 7. For", lo_font, lo_brush, lf_left + 160, lf_top)
			.DrawString("information on how to report tips on your tax return, see your", lo_font, lo_brush, lf_left, lf_top + lf_vertical_step)
			.DrawString("Form 1040 instructions.", lo_font, lo_brush, lf_left, lf_top + (lf_vertical_step * 2))
			lf_top = lf_top + (lf_vertical_step * 3) + 6

			.DrawString("Box 9.", lo_bold_font, lo_brush, lf_left, lf_top)
			.DrawString("Enter this amount on the advance earned income credit", lo_font, lo_brush, lf_left + 45, lf_top)
			.DrawString("payments line of your Form 1040 or Form 1040A.", lo_font, lo_brush, lf_left, lf_top + lf_vertical_step)
			lf_top = lf_top + (lf_vertical_step * 2) + 6

			.DrawString("Box 10.", lo_bold_font, lo_brush, lf_left, lf_top)
			.DrawString("This amount is the total dependent care benefits that", lo_font, lo_brush, lf_left + 50, lf_top)
			.DrawString("your employer paid to you or incurred on your behalf (including", lo_font, lo_brush, lf_left, lf_top + lf_vertical_step)
			.DrawString("amounts from a section 125 (cafeteria) plan). Any amount over", lo_font, lo_brush, lf_left, lf_top + (lf_vertical_step * 2))
			' The emphasised word "must" is drawn in bold at x 220, and the sentence resumes in
			' regular at 255 on the same line.
			.DrawString("$5,000 also is included in box 1. You", lo_font, lo_brush, lf_left, lf_top + (lf_vertical_step * 3))
			.DrawString("must", lo_bold_font, lo_brush, lf_left + 220, lf_top + (lf_vertical_step * 3))
			.DrawString("complete Schedule", lo_font, lo_brush, lf_left + 255, lf_top + (lf_vertical_step * 3))
			.DrawString("2 (Form 1040) or For 2441, Child and Dependent Care", lo_font, lo_brush, lf_left, lf_top + (lf_vertical_step * 4))
			.DrawString("Expenses, to compute any taxable and nontaxable amounts.", lo_font, lo_brush, lf_left, lf_top + (lf_vertical_step * 5))

			' Box 10 used six lines, so the advance is 6 * 13.7 + 6 = 88.2 units.
			lf_top = lf_top + (lf_vertical_step * 6) + 6

			.DrawString("Box 11.", lo_bold_font, lo_brush, lf_left, lf_top)
			.DrawString("This amount is:", lo_font, lo_brush, lf_left + 50, lf_top)
			.DrawString("(a)", lo_bold_font, lo_brush, lf_left + 142, lf_top)
			.DrawString("reported in box 1 if it is a", lo_font, lo_brush, lf_left + 162, lf_top)
			.DrawString("distribution made to you from a nonqualified deferred", lo_font, lo_brush, lf_left, lf_top + lf_vertical_step)
			.DrawString("compensation or nongovernmental section 457(b) plan or", lo_font, lo_brush, lf_left, lf_top + (lf_vertical_step * 2))
			.DrawString("(b)", lo_bold_font, lo_brush, lf_left + 340, lf_top + (lf_vertical_step * 2))
			.DrawString("included in box 3 and/or 5 if it is a prior year deferral under a", lo_font, lo_brush, lf_left, lf_top + (lf_vertical_step * 3))
			.DrawString("nonqualified or section 457(b) plan that became taxable for", lo_font, lo_brush, lf_left, lf_top + (lf_vertical_step * 4))
			.DrawString("social security and Medicare taxes this year because there is no", lo_font, lo_brush, lf_left, lf_top + (lf_vertical_step * 5))
			.DrawString("longer a substantial resk of forfeiture of your right to the", lo_font, lo_brush, lf_left, lf_top + (lf_vertical_step * 6))
			.DrawString("deferred amount.", lo_font, lo_brush, lf_left, lf_top + (lf_vertical_step * 7))

			' Box 11 used eight lines, so the advance is 8 * 13.7 + 6 = 115.6 units.
			lf_top = lf_top + (lf_vertical_step * 8) + 6

			.DrawString("Box 12.", lo_bold_font, lo_brush, lf_left, lf_top)
			.DrawString("The following list explains the codes shown in", lo_font, lo_brush, lf_left + 50, lf_top)
			.DrawString("box 12. You may need this information to complete your tax", lo_font, lo_brush, lf_left, lf_top + lf_vertical_step)
			.DrawString("return. Elective deferrals (codes D, E, F, and S) and designated", lo_font, lo_brush, lf_left, lf_top + (lf_vertical_step * 2))
			.DrawString("Roth contributions (codes", lo_font, lo_brush, lf_left, lf_top + (lf_vertical_step * 3))
			' The code letters AA and BB are bold runs at fixed x positions (155, 204), with
			' regular "and" at 177 between them.
			.DrawString("AA", lo_bold_font, lo_brush, lf_left + 155, lf_top + (lf_vertical_step * 3))
			.DrawString("and", lo_font, lo_brush, lf_left + 177, lf_top + (lf_vertical_step * 3))
			.DrawString("BB)", lo_bold_font, lo_brush, lf_left + 204, lf_top + (lf_vertical_step * 3))
			.DrawString("under all plans are", lo_font, lo_brush, lf_left + 230, lf_top + (lf_vertical_step * 3))
			.DrawString("generally limited to a total of $15,000 ($10,000 if you only have", lo_font, lo_brush, lf_left, lf_top + (lf_vertical_step * 4))
			.DrawString("SIMPLE plans; $18,000 for section 403(b) plans if you qualify", lo_font, lo_brush, lf_left, lf_top + (lf_vertical_step * 5))

			' Begin second column

			lf_left = ao_OffSet.X + 390
			' The second column starts at the same top as the first (Y - 5). Its first line
			' continues the sentence cut off at the bottom of the left column.
			lf_top = ao_OffSet.Y - 5

			.DrawString("for the 15-year rule explained in Pub. 571). Deferrals under", lo_font, lo_brush, lf_left, lf_top)
			.DrawString("code G are limited to $15,000. Deferrals under code H are", lo_font, lo_brush, lf_left, lf_top + lf_vertical_step)
			.DrawString("limited to $7,000.", lo_font, lo_brush, lf_left, lf_top + (lf_vertical_step * 2))
			' The first paragraph in this column used three lines, so the advance is 3 * 13.7 + 6
			' = 47.1 units.
			lf_top = lf_top + (lf_vertical_step * 3) + 6

			' The two leading spaces in the string indent the first line of this paragraph. There
			' is no separate x offset.
			.DrawString("  However, if you were at least age 50 in 2006, your employer", lo_font, lo_brush, lf_left, lf_top)
			.DrawString("may have allowed an additional deferral of up to $5,000 ($2,500", lo_font, lo_brush, lf_left, lf_top + lf_vertical_step)
			.DrawString("for section 401(k)(11) and 408(p) SIMPLE plans). This additional", lo_font, lo_brush, lf_left, lf_top + (lf_vertical_step * 2))
			.DrawString("deferral amount is not subject to the overall limits on elective", lo_font, lo_brush, lf_left, lf_top + (lf_vertical_step * 3))
			.DrawString("deferrals. For code G, the limit on elective deferrals may be", lo_font, lo_brush, lf_left, lf_top + (lf_vertical_step * 4))
			.DrawString("higher for the last three years before you reach retirement age.", lo_font, lo_brush, lf_left, lf_top + (lf_vertical_step * 5))
			.DrawString("Contact your plan administrator for more information. Amounts", lo_font, lo_brush, lf_left, lf_top + (lf_vertical_step * 6))
			.DrawString("in excess of the overall elective deferral limit must be included", lo_font, lo_brush, lf_left, lf_top + (lf_vertical_step * 7))
			' In a VB string literal only double quotes need escaping, so each '' here prints as
			' two apostrophes.
			.DrawString("in income. See the ''Wages, Salaries, Tips, etc.'' line instructions", lo_font, lo_brush, lf_left, lf_top + (lf_vertical_step * 8))
			.DrawString("for Form 1040.", lo_font, lo_brush, lf_left, lf_top + (lf_vertical_step * 9))
			lf_top = lf_top + (lf_vertical_step * 10) + 6

			' "Note." is bold, and the rest of the paragraph is italic starting at x + 50 on the
			' same line.
			.DrawString("Note.", lo_bold_font, lo_brush, lf_left, lf_top)
			.DrawString("If a year follows code D, E, F, G, H, or S, you made a", lo_italic_font, lo_brush, lf_left + 50, lf_top)
			.DrawString("make-up pension contribution for a prior year(s) when you were", lo_italic_font, lo_brush, lf_left, lf_top + lf_vertical_step)
			.DrawString("in military service. To figure whether you made excess deferrals,", lo_italic_font, lo_brush, lf_left, lf_top + (lf_vertical_step * 2))
			.DrawString("consider these amounts for the year shown, not the current", lo_italic_font, lo_brush, lf_left, lf_top + (lf_vertical_step * 3))
			.DrawString("year. If no year is shown, the contributions are for the current", lo_italic_font, lo_brush, lf_left, lf_top + (lf_vertical_step * 4))
			.DrawString("year.", lo_italic_font, lo_brush, lf_left, lf_top + (lf_vertical_step * 5))
			lf_top = lf_top + (lf_vertical_step * 6) + 6

			' Each box 12 code entry follows one pattern: a bold code at the column's left edge,
			' regular text at +20 (or +25 for E), continuation lines at the left edge, then an
			' advance of (lines) * step + 6.
			.DrawString("A--", lo_bold_font, lo_brush, lf_left, lf_top)
			.DrawString("Uncollected social security or RRTA tax on tips. Include this", lo_font, lo_brush, lf_left + 20, lf_top)
			.DrawString("tax on Form 1040. See ''Total Tax'' in the Form 1040", lo_font, lo_brush, lf_left, lf_top + lf_vertical_step)
			.DrawString("instructions", lo_font, lo_brush, lf_left, lf_top + (lf_vertical_step * 2))
			lf_top = lf_top + (lf_vertical_step * 3) + 6


			.DrawString("B--", lo_bold_font, lo_brush, lf_left, lf_top)
			.DrawString("Uncollected Medicare tax on tips. Include this tax on form", lo_font, lo_brush, lf_left + 20, lf_top)
			.DrawString("1040. See ''Total Tax'' in the Form 1040 instructions.", lo_font, lo_brush, lf_left, lf_top + lf_vertical_step)
			lf_top = lf_top + (lf_vertical_step * 2) + 6

			.DrawString("C--", lo_bold_font, lo_brush, lf_left, lf_top)
			.DrawString("Taxable cost of group-term life insurance over $50,000", lo_font, lo_brush, lf_left + 20, lf_top)
			.DrawString("(included in boxes 1, 3 (up to social security wage base), and 5)", lo_font, lo_brush, lf_left, lf_top + lf_vertical_step)
			lf_top = lf_top + (lf_vertical_step * 2) + 6

			.DrawString("D--", lo_bold_font, lo_brush, lf_left, lf_top)
			.DrawString("Elective deferrals to a section (401(k) cash or deferred", lo_font, lo_brush, lf_left + 20, lf_top)
			.DrawString("arrangement. Also includes deferrals under a SIMPLE retirement", lo_font, lo_brush, lf_left, lf_top + lf_vertical_step)
			.DrawString("account that is part of a section 401(k) arrangement.", lo_font, lo_brush, lf_left, lf_top + (lf_vertical_step * 2))

			lf_top = lf_top + (lf_vertical_step * 3) + 6

			.DrawString("E--", lo_bold_font, lo_brush, lf_left, lf_top)
			.DrawString("Elective deferrals under a section 403(b) salary reduction", lo_font, lo_brush, lf_left + 25, lf_top)
			.DrawString("agreement", lo_font, lo_brush, lf_left, lf_top + lf_vertical_step)
			' The last entry advances only two steps with no 6-unit gap, so the continuation note
			' sits directly under the text.
			lf_top = lf_top + (lf_vertical_step * 2)

			' The right-aligned pointer at x + 200 pairs with the heading of
			' DrawFormW2_Copy2_2Up_Reverse, where the code list continues from F.
			.DrawString("(continued on back of Copy 2)", lo_italic_font, lo_brush, lf_left + 200, lf_top)
			' All five drawing objects created at the start of this method are disposed here.
			lo_font.Dispose()
			lo_italic_font.Dispose()
			lo_bold_font.Dispose()
			lo_big_font.Dispose()
			lo_brush.Dispose()

		End With
	End Sub

	''' <summary>
	''' Draws the back of Copy 2: it continues the box 12 code list from F through BB, then the box
	''' 13 note and a note on keeping Copy C. It uses the same two-column layout as the Copy C back.
	''' as_year is accepted but not used.
	''' </summary>
	Public Shared Sub DrawFormW2_Copy2_2Up_Reverse(ByVal ao_Graphics As Drawing.Graphics, _
				ByVal ao_OffSet As Drawing.Point, _
				ByVal as_year As String)
		' The pitch is 13.8 units, a little looser than the 13.7 on the Copy C back. The two pages
		' hold different amounts of text in the same space.
		Dim lf_vertical_step As Single = CSng(13.8)
		Dim lf_left As Single = ao_OffSet.X - 15
		Dim lf_top As Single = ao_OffSet.Y - 5
		' Drawing tools
		Dim lo_font As Drawing.Font = New Drawing.Font("Arial", 9.5, FontStyle.Regular)
		Dim lo_italic_font As Drawing.Font = New Drawing.Font("Arial", 9.5, FontStyle.Italic)
		Dim lo_bold_font As Drawing.Font = New Drawing.Font("Arial", 9.5, FontStyle.Bold)
		' FontStyle values are flags, so Bold Or Italic yields one font that is both bold and
		' italic. It is used for the emphasised runs in the final note.
		Dim lo_bolditalic_font As Drawing.Font = New Drawing.Font("Arial", 9.5, FontStyle.Bold Or FontStyle.Italic)
		Dim lo_big_font As Drawing.Font = New Drawing.Font("Arial", 12, FontStyle.Bold)
		Dim lo_brush As Drawing.Brush = New Drawing.SolidBrush(Drawing.Color.Black)

		With ao_Graphics


			' Same heading block as the Copy C back (raised 12pt title, italic pointer at +211,
			' second line at step + 5), so the two pages look the same at the top.
			.DrawString("Instructions for Employee", lo_big_font, lo_brush, lf_left, lf_top - 2)
			.DrawString("(continued from back of", lo_italic_font, lo_brush, lf_left + 211, lf_top)
			.DrawString("Copy C)", lo_italic_font, lo_brush, lf_left, lf_top + lf_vertical_step + 5)
			' The body starts at 2 * 13.8 + 12 = 39.6 units below the heading's top.
			lf_top = lf_top + (lf_vertical_step * 2) + 12


			' The list continues with the pattern used on the Copy C back: bold code, text at +20,
			' continuation at the left edge, advance of (lines) * step + 6.
			.DrawString("F--", lo_bold_font, lo_brush, lf_left, lf_top)
			.DrawString("Elective deferrals under a section 408(k)(6) salary", lo_font, lo_brush, lf_left + 20, lf_top)
			.DrawString("reduction SEP", lo_font, lo_brush, lf_left, lf_top + lf_vertical_step)
			lf_top = lf_top + (lf_vertical_step * 2) + 6

			.DrawString("G--", lo_bold_font, lo_brush, lf_left, lf_top)
			.DrawString("Elective deferrals and employer contributions (including", lo_font, lo_brush, lf_left + 20, lf_top)
			.DrawString("nonelective deferrals) to a section 457(b) deferred", lo_font, lo_brush, lf_left, lf_top + lf_vertical_step)
			.DrawString("compensation plan", lo_font, lo_brush, lf_left, lf_top + (lf_vertical_step * 2))
			lf_top = lf_top + (lf_vertical_step * 3) + 6

			.DrawString("H--", lo_bold_font, lo_brush, lf_left, lf_top)
			.DrawString("Elective deferrals to a section 501(c)(18)(D) tax-exempt", lo_font, lo_brush, lf_left + 20, lf_top)
			.DrawString("organization plan. See ''Adjusted Gross Income'' in the Form", lo_font, lo_brush, lf_left, lf_top + lf_vertical_step)
			.DrawString("1040 instructions for how to deduct.", lo_font, lo_brush, lf_left, lf_top + (lf_vertical_step * 2))

			lf_top = lf_top + (lf_vertical_step * 3) + 6

			.DrawString("J--", lo_bold_font, lo_brush, lf_left, lf_top)
			.DrawString("Nontaxable sick pay (information only, not included in", lo_font, lo_brush, lf_left + 20, lf_top)
			.DrawString("boxes 1, 3, or 5)", lo_font, lo_brush, lf_left, lf_top + lf_vertical_step)
			lf_top = lf_top + (lf_vertical_step * 2) + 6

			.DrawString("K--", lo_bold_font, lo_brush, lf_left, lf_top)
			.DrawString("20% excise tax on excess golden parachute payments.", lo_font, lo_brush, lf_left + 20, lf_top)
			.DrawString("See ''Total Tax'' in the Form 1040 instructions.", lo_font, lo_brush, lf_left, lf_top + lf_vertical_step)
			lf_top = lf_top + (lf_vertical_step * 2) + 6

			.DrawString("L--", lo_bold_font, lo_brush, lf_left, lf_top)
			.DrawString("Sustantiated employee business expense", lo_font, lo_brush, lf_left + 20, lf_top)
			.DrawString("reimbursements (nontaxable)", lo_font, lo_brush, lf_left, lf_top + lf_vertical_step)
			lf_top = lf_top + (lf_vertical_step * 2) + 6

			.DrawString("M--", lo_bold_font, lo_brush, lf_left, lf_top)
			.DrawString("Uncollected social security or RRTA tax on taxable cost", lo_font, lo_brush, lf_left + 20, lf_top)
			.DrawString("of group-term life insurance over $50,000 (former employeees", lo_font, lo_brush, lf_left, lf_top + lf_vertical_step)
			.DrawString("only). See ''Total Tax'' in the Form 1040 instructions.", lo_font, lo_brush, lf_left, lf_top + (lf_vertical_step * 2))
			lf_top = lf_top + (lf_vertical_step * 3) + 6

			.DrawString("N--", lo_bold_font, lo_brush, lf_left, lf_top)
			.DrawString("Uncollected Medicare tax on taxable cost of group-term", lo_font, lo_brush, lf_left + 20, lf_top)
			.DrawString("life insurance over $50,000 (former employees only). See", lo_font, lo_brush, lf_left, lf_top + lf_vertical_step)
			.DrawString("''Total Tax'' in the Form 1040 instructions.", lo_font, lo_brush, lf_left, lf_top + (lf_vertical_step * 2))
			lf_top = lf_top + (lf_vertical_step * 3) + 6

			.DrawString("P--", lo_bold_font, lo_brush, lf_left, lf_top)
			.DrawString("Excludable moving expense reimbursements paid", lo_font, lo_brush, lf_left + 20, lf_top)
			.DrawString("directly to employee (not included in boxes 1, 3, or 5)", lo_font, lo_brush, lf_left, lf_top + lf_vertical_step)
			lf_top = lf_top + (lf_vertical_step * 2) + 6

			.DrawString("Q--", lo_bold_font, lo_brush, lf_left, lf_top)
			.DrawString("Nontaxable combat pay. See the instructions for Form", lo_font, lo_brush, lf_left + 20, lf_top)
			.DrawString("1040 or Form 1040A for details on reporting this amount.", lo_font, lo_brush, lf_left, lf_top + lf_vertical_step)
			lf_top = lf_top + (lf_vertical_step * 2) + 6

			.DrawString("R--", lo_bold_font, lo_brush, lf_left, lf_top)
			.DrawString("Employer contributions to your Archer MSA. Report on", lo_font, lo_brush, lf_left + 20, lf_top)
			.DrawString("Form 8853, Archer MSAs and Long-Term Care Insurance", lo_font, lo_brush, lf_left, lf_top + lf_vertical_step)
			.DrawString("Contracts.", lo_font, lo_brush, lf_left, lf_top + (lf_vertical_step * 2))


			' begin second column
			lf_left = ao_OffSet.X + 390
			' Column two starts at Y - 5, the same top as column one, so the first entries of both
			' columns align.
			lf_top = ao_OffSet.Y - 5


			.DrawString("S--", lo_bold_font, lo_brush, lf_left, lf_top)
			.DrawString("Employee salary reduction contributions under a section", lo_font, lo_brush, lf_left + 20, lf_top)
			.DrawString("408(p) SIMPLE (not included in box 1)", lo_font, lo_brush, lf_left, lf_top + lf_vertical_step)
			lf_top = lf_top + (lf_vertical_step * 2) + 6

			.DrawString("T--", lo_bold_font, lo_brush, lf_left, lf_top)
			.DrawString("Adoption benefits (not included in box 1). You", lo_font, lo_brush, lf_left + 20, lf_top)
			.DrawString("must", lo_bold_font, lo_brush, lf_left + 290, lf_top)
			.DrawString("complete Form 8839, Qualified Adoption Expenses, to", lo_font, lo_brush, lf_left, lf_top + lf_vertical_step)
			.DrawString("compute any taxable and nontaxable amounts.", lo_font, lo_brush, lf_left, lf_top + (lf_vertical_step * 2))
			lf_top = lf_top + (lf_vertical_step * 3) + 6

			.DrawString("V--", lo_bold_font, lo_brush, lf_left, lf_top)
			.DrawString("Income from exercise of nonstatutory stock option(s)", lo_font, lo_brush, lf_left + 20, lf_top)
			.DrawString("(included in boxes 1, 3 (up to social security wage base),", lo_font, lo_brush, lf_left, lf_top + lf_vertical_step)
			.DrawString("and 5)", lo_font, lo_brush, lf_left, lf_top + (lf_vertical_step * 2))
			lf_top = lf_top + (lf_vertical_step * 3) + 6

			.DrawString("W--", lo_bold_font, lo_brush, lf_left, lf_top)
			.DrawString("Employer contributions to your Health Savings Account.", lo_font, lo_brush, lf_left + 22, lf_top)
			.DrawString("Report on Form 8889, Health Savings Accounts (HSAs).", lo_font, lo_brush, lf_left, lf_top + lf_vertical_step)
			lf_top = lf_top + (lf_vertical_step * 2) + 6

			.DrawString("Y--", lo_bold_font, lo_brush, lf_left, lf_top)
			.DrawString("Deferrals ;under a section 409A nonqualified deferred", lo_font, lo_brush, lf_left + 20, lf_top)
			.DrawString("compensation plan.", lo_font, lo_brush, lf_left, lf_top + lf_vertical_step)
			lf_top = lf_top + (lf_vertical_step * 2) + 6

			.DrawString("Z--", lo_bold_font, lo_brush, lf_left, lf_top)
			.DrawString("Income under section 409A on a nonqualified deferred", lo_font, lo_brush, lf_left + 20, lf_top)
			.DrawString("compensation plan. This amount is also included in box 1. It", lo_font, lo_brush, lf_left, lf_top + lf_vertical_step)
			.DrawString("is subject to an additional 20% tax plus interest. See ''Total", lo_font, lo_brush, lf_left, lf_top + (lf_vertical_step * 2))
			.DrawString("Tax'' in the Form 1040 instructions.", lo_font, lo_brush, lf_left, lf_top + (lf_vertical_step * 3))
			lf_top = lf_top + (lf_vertical_step * 4) + 6

			' The two-letter codes AA and BB need a wider label, so their text starts at +30
			' instead of +20.
			.DrawString("AA--", lo_bold_font, lo_brush, lf_left, lf_top)
			.DrawString("Designated Roth contributions to a section 401(k) plan.", lo_font, lo_brush, lf_left + 30, lf_top)
			' AA used one line, so the advance is 13.8 + 6 = 19.8 units.
			lf_top = lf_top + (lf_vertical_step * 1) + 6

			.DrawString("BB--", lo_bold_font, lo_brush, lf_left, lf_top)
			.DrawString("Designated Roth contributions under a section 403(b)", lo_font, lo_brush, lf_left + 30, lf_top)
			.DrawString("salary reduction agreement.", lo_font, lo_brush, lf_left, lf_top + lf_vertical_step)
			lf_top = lf_top + (lf_vertical_step * 2) + 6

			.DrawString("Box 13.", lo_bold_font, lo_brush, lf_left, lf_top)
			.DrawString("If the ''Retirement plan'' box is checked, special", lo_font, lo_brush, lf_left + 50, lf_top)
			.DrawString("limits may apply to the amount of traditional IRA", lo_font, lo_brush, lf_left, lf_top + lf_vertical_step)
			.DrawString("contributions that you may deduct.", lo_font, lo_brush, lf_left, lf_top + (lf_vertical_step * 2))
			lf_top = lf_top + (lf_vertical_step * 3) + 6

			' The note mixes bold, italic and bold-italic runs on one line at fixed x offsets (40,
			' 75, 120). Each offset depends on the width of the run before it in its font.
			.DrawString("Note:", lo_bold_font, lo_brush, lf_left, lf_top)
			.DrawString("Keep", lo_italic_font, lo_brush, lf_left + 40, lf_top)
			.DrawString("Copy C", lo_bolditalic_font, lo_brush, lf_left + 75, lf_top)
			.DrawString("of Form W-2 for at least 3 years after", lo_italic_font, lo_brush, lf_left + 120, lf_top)
			.DrawString("the due date for filing your income tax return. However, to", lo_italic_font, lo_brush, lf_left, lf_top + lf_vertical_step)

			.DrawString("help", lo_italic_font, lo_brush, lf_left, lf_top + (lf_vertical_step * 2))
			' The bold-italic phrase sits at x + 30 after "help", and the italic text resumes at
			' 265 on the same line.
			.DrawString("protect your social security benefits,", lo_bolditalic_font, lo_brush, lf_left + 30, lf_top + (lf_vertical_step * 2))
			.DrawString("keep Copy C", lo_italic_font, lo_brush, lf_left + 265, lf_top + (lf_vertical_step * 2))

			.DrawString("until you begin receiving social security benefits, just in case", lo_italic_font, lo_brush, lf_left, lf_top + (lf_vertical_step * 3))
			.DrawString("there is a question about your work record and/or earnings", lo_italic_font, lo_brush, lf_left, lf_top + (lf_vertical_step * 4))
			.DrawString("in a particular year. Review the information shown on your", lo_italic_font, lo_brush, lf_left, lf_top + (lf_vertical_step * 5))
			.DrawString("annual (for workers over 25) Social Security Statement.", lo_italic_font, lo_brush, lf_left, lf_top + (lf_vertical_step * 6))
			' All six drawing objects created at the start of this method are disposed here,
			' including the bold-italic font.
			lo_font.Dispose()
			lo_italic_font.Dispose()
			lo_bold_font.Dispose()
			lo_bolditalic_font.Dispose()
			lo_big_font.Dispose()
			lo_brush.Dispose()

		End With
	End Sub

	''' <summary>
	''' Draws the back of Copy D: notes for employers, due dates computed from as_year, and the
	''' privacy and paperwork notice, in two columns. The top margin depends on whether the offset
	''' is in the upper or lower part of the page, and both columns use the same rule.
	''' </summary>
	Public Shared Sub DrawFormW2_CopyD_2Up_Reverse(ByVal ao_Graphics As Drawing.Graphics, _
		ByVal ao_OffSet As Drawing.Point, _
		ByVal as_year As String)
		' The pitch is 14.3 units for 10pt text.
		Dim lf_vertical_step As Single = CSng(14.3)
		Dim ls_temp_year As String
		' The left column is moved 25 units left of the offset, more than on the other backs.
		Dim lf_left As Single = ao_OffSet.X - 25
		Dim lf_top As Single
		' An offset near the top of the page (Y below 200) moves the text up 5 units, and any
		' other offset moves it down 5. For example, Y = 50 gives a top of 45, and Y = 550 gives
		' 555.
		If ao_OffSet.Y < 200 Then
			lf_top = ao_OffSet.Y - 5
		Else
			lf_top = ao_OffSet.Y + 5
		End If
		' Drawing tools
		Dim lo_font As Drawing.Font = New Drawing.Font("Arial", 10, FontStyle.Regular)
		Dim lo_bold_font As Drawing.Font = New Drawing.Font("Arial", 10, FontStyle.Bold)
		Dim lo_italic_font As Drawing.Font = New Drawing.Font("Arial", 10, FontStyle.Italic)
		Dim lo_bolditalic_font As Drawing.Font = New Drawing.Font("Arial", 10, FontStyle.Bold Or FontStyle.Italic)
		Dim lo_big_font As Drawing.Font = New Drawing.Font("Arial", 12, FontStyle.Bold)

		Dim lo_brush As Drawing.Brush = New Drawing.SolidBrush(Drawing.Color.Black)
		Dim lo_pen As Drawing.Pen = New Drawing.Pen(Drawing.Color.Black)


		' Parses as_year with CInt and adds one to get the year used in the due-date sentences. A
		' non-numeric as_year makes CInt throw before anything is drawn.
		ls_temp_year = CStr(CInt(as_year) + 1)

		With ao_Graphics

			.DrawString("Employers, Please Note--", lo_big_font, lo_brush, lf_left, lf_top)
			' The body starts one step plus 10 below the heading (24.3 units).
			lf_top = lf_top + lf_vertical_step + 10

			.DrawString("Specific information needed to complete Form W-2 is given", lo_font, lo_brush, lf_left, lf_top)
			' as_year itself appears only in this title, while the following-year value from
			' ls_temp_year is used in the due dates below.
			.DrawString("in a separate booklet titled " & as_year & " Instructions for Forms W-2", lo_font, lo_brush, lf_left, lf_top + lf_vertical_step)
			.DrawString("and W-3. You can order those instructions and additional", lo_font, lo_brush, lf_left, lf_top + (lf_vertical_step * 2))
			.DrawString("forms by calling 1-800-TAX-FORM (1-800-829-3676). You", lo_font, lo_brush, lf_left, lf_top + (lf_vertical_step * 3))
			.DrawString("can also get forms and instructions from the IRS website at", lo_font, lo_brush, lf_left, lf_top + (lf_vertical_step * 4))
			.DrawString("www.irs.gov.", lo_italic_font, lo_brush, lf_left, lf_top + (lf_vertical_step * 5))

			' Six lines used, so the advance is 6 * 14.3 + 5 = 90.8 units. This page uses a 5-unit
			' paragraph gap.
			lf_top = lf_top + (lf_vertical_step * 6) + 5

			.DrawString("Caution:", lo_bold_font, lo_brush, lf_left, lf_top)
			' The italic caution text starts at x + 63 after the bold "Caution:" on the same line.
			.DrawString("Because the SSA processes paper forms by", lo_italic_font, lo_brush, lf_left + 63, lf_top)
			.DrawString("machine, you cannot file with the SSA Forms W-2 and W-3", lo_italic_font, lo_brush, lf_left, lf_top + lf_vertical_step)
			.DrawString("that you print from the IRS website. Instead, you can use the", lo_italic_font, lo_brush, lf_left, lf_top + (lf_vertical_step * 2))
			.DrawString("SSA website at www.ssa.gov/employer/bsohbnew.htm to", lo_italic_font, lo_brush, lf_left, lf_top + (lf_vertical_step * 3))
			.DrawString("create and file electronically ''fill-in'' versions of Forms W-2", lo_italic_font, lo_brush, lf_left, lf_top + (lf_vertical_step * 4))
			.DrawString("and W-3.", lo_italic_font, lo_brush, lf_left, lf_top + (lf_vertical_step * 5))

			lf_top = lf_top + (lf_vertical_step * 6) + 5

			.DrawString("Due dates.", lo_bold_font, lo_brush, lf_left, lf_top)
			.DrawString("Furnish Copies B, C, and 2 to the employee", lo_font, lo_brush, lf_left + 75, lf_top)
			' The following-year string is inserted into each due-date sentence, here and in the
			' two below.
			.DrawString("generally by January 31, " & ls_temp_year & ".", lo_font, lo_brush, lf_left, lf_top + lf_vertical_step)
			lf_top = lf_top + (lf_vertical_step * 2) + 5

			.DrawString("File Copy A with the SSA generally by February 28, " & ls_temp_year & ".", lo_font, lo_brush, lf_left + 20, lf_top)
			.DrawString("Send all Copies A with Form W-3, Transmittal of Wage and", lo_font, lo_brush, lf_left, lf_top + lf_vertical_step)
			.DrawString("Tax Statements. However, if you file electronically, the due", lo_font, lo_brush, lf_left, lf_top + (lf_vertical_step * 2))
			.DrawString("date is April 2, " & ls_temp_year & ".", lo_font, lo_brush, lf_left, lf_top + (lf_vertical_step * 3))

			' A rule under the due-date paragraph, 4 * 14.3 + 7 = 64.2 units below its top. It
			' runs 370 units from X - 25 to X + 345, ending before the second column at X + 390.
			.DrawLine(lo_pen, lf_left, lf_top + (lf_vertical_step * 4) + 7, lf_left + 370, lf_top + (lf_vertical_step * 4) + 7)

			' The advance skips past the rule: 5 * 14.3 + 5 = 76.5 units.
			lf_top = lf_top + (lf_vertical_step * 5) + 5

			.DrawString("Privacy Act and Paperwork Reduction Act Notice.", lo_bold_font, lo_brush, lf_left, lf_top)
			' The regular text resumes at x + 330 after the long bold heading on the same line.
			.DrawString("We ask", lo_font, lo_brush, lf_left + 330, lf_top)
			.DrawString("for the information on Forms W-2 and W-3 to carry out the", lo_font, lo_brush, lf_left, lf_top + lf_vertical_step)
			.DrawString("Internal Revenue laws of the United States. We need it to", lo_font, lo_brush, lf_left, lf_top + (lf_vertical_step * 2))
			.DrawString("figure and collect the right amount of tax. Section 6051 and", lo_font, lo_brush, lf_left, lf_top + (lf_vertical_step * 3))
			.DrawString("its regulations require you to furnish wage and tax", lo_font, lo_brush, lf_left, lf_top + (lf_vertical_step * 4))
			.DrawString("statements to employees and to the Social Security", lo_font, lo_brush, lf_left, lf_top + (lf_vertical_step * 5))
			.DrawString("Administration. Section 6109 requires you to provide your", lo_font, lo_brush, lf_left, lf_top + (lf_vertical_step * 6))
			.DrawString("employer identification number (EIN). If you fail to provide", lo_font, lo_brush, lf_left, lf_top + (lf_vertical_step * 7))
			.DrawString("this information in a timely manner, you may be subject to", lo_font, lo_brush, lf_left, lf_top + (lf_vertical_step * 8))
			.DrawString("penalties.", lo_font, lo_brush, lf_left, lf_top + (lf_vertical_step * 9))

			' begin second column
			lf_left = ao_OffSet.X + 390
			' The same upper-or-lower test as at the start, so the second column's top matches the
			' first column's top exactly.
			If ao_OffSet.Y < 200 Then
				lf_top = ao_OffSet.Y - 5
			Else
				lf_top = ao_OffSet.Y + 5
			End If

			' The second column has no heading, so it starts one step plus 10 lower. Its first
			' line then aligns with the first line of body text in the left column.
			lf_top = lf_top + lf_vertical_step + 10

			' Each paragraph in this column indents its first line by 20 units and starts
			' continuation lines at the column edge.
			.DrawString("You are not required to provide the information requested", lo_font, lo_brush, lf_left + 20, lf_top)
			.DrawString("on a form that is subject to the Paperwork Reduction Act", lo_font, lo_brush, lf_left, lf_top + lf_vertical_step)
			.DrawString("unless the form displays a valid OMB control number. Books", lo_font, lo_brush, lf_left, lf_top + (lf_vertical_step * 2))
			.DrawString("or records relating to a form or its instructions must be", lo_font, lo_brush, lf_left, lf_top + (lf_vertical_step * 3))
			.DrawString("retained as long as their contents may become material in", lo_font, lo_brush, lf_left, lf_top + (lf_vertical_step * 4))
			.DrawString("the administration of any Internal Revenue law.", lo_font, lo_brush, lf_left, lf_top + (lf_vertical_step * 5))

			lf_top = lf_top + (lf_vertical_step * 6) + 5

			.DrawString("Generally, tax returns and return information are", lo_font, lo_brush, lf_left + 20, lf_top)
			.DrawString("confidential, as required by section 6103. However,", lo_font, lo_brush, lf_left, lf_top + lf_vertical_step)
			.DrawString("section 6103 allows or requires the Internal Revenue", lo_font, lo_brush, lf_left, lf_top + (lf_vertical_step * 2))
			.DrawString("service to disclose or give the information shown on your", lo_font, lo_brush, lf_left, lf_top + (lf_vertical_step * 3))
			.DrawString("return to others as described in the Code. For example, we", lo_font, lo_brush, lf_left, lf_top + (lf_vertical_step * 4))
			.DrawString("may disclose your tax information to the Department of", lo_font, lo_brush, lf_left, lf_top + (lf_vertical_step * 5))
			.DrawString("Justice for civil and/or criminal litigation, and to cities,", lo_font, lo_brush, lf_left, lf_top + (lf_vertical_step * 6))
			.DrawString("states, and the District of Columbia for use in administering", lo_font, lo_brush, lf_left, lf_top + (lf_vertical_step * 7))
			.DrawString("their tax laws. We may also disclose this information to", lo_font, lo_brush, lf_left, lf_top + (lf_vertical_step * 8))
			.DrawString("other countries under a tax treaty, to federal and state", lo_font, lo_brush, lf_left, lf_top + (lf_vertical_step * 9))
			.DrawString("agencies to enforce federal nontax criminal laws, or to", lo_font, lo_brush, lf_left, lf_top + (lf_vertical_step * 10))
			.DrawString("federal law enforcement and intelligence agencies to combat", lo_font, lo_brush, lf_left, lf_top + (lf_vertical_step * 11))
			.DrawString("terrorism.", lo_font, lo_brush, lf_left, lf_top + (lf_vertical_step * 12))

			' This paragraph used thirteen lines, so the advance is 13 * 14.3 + 5 = 190.9 units.
			lf_top = lf_top + (lf_vertical_step * 13) + 5

			.DrawString("The time needed to complete and file these forms will vary", lo_font, lo_brush, lf_left + 20, lf_top)
			.DrawString("depending on individual circumstances. The estimated", lo_font, lo_brush, lf_left, lf_top + lf_vertical_step)
			.DrawString("average times are:", lo_font, lo_brush, lf_left, lf_top + (lf_vertical_step * 2))


			' The time estimates mix bold form names and regular text on one line at hand-placed x
			' offsets (120, 185, 297). The pair "Form" / "W-3" is split across the line break.
			.DrawString("Form W-2", lo_bold_font, lo_brush, lf_left + 120, lf_top + (lf_vertical_step * 2))
			.DrawString("--30 minutes, and", lo_font, lo_brush, lf_left + 185, lf_top + (lf_vertical_step * 2))
			.DrawString("Form", lo_bold_font, lo_brush, lf_left + 297, lf_top + (lf_vertical_step * 2))
			.DrawString("W-3", lo_bold_font, lo_brush, lf_left, lf_top + (lf_vertical_step * 3))
			.DrawString("--28 minutes. If you have comments concerning the", lo_font, lo_brush, lf_left + 26, lf_top + (lf_vertical_step * 3))

			.DrawString("accuracy of these time estimates or suggestions for making", lo_font, lo_brush, lf_left, lf_top + (lf_vertical_step * 4))
			.DrawString("these forms simpler, we would be happy to hear from you.", lo_font, lo_brush, lf_left, lf_top + (lf_vertical_step * 5))
			.DrawString("You can write to the Internal Revenue Service, Tax Products", lo_font, lo_brush, lf_left, lf_top + (lf_vertical_step * 6))
			.DrawString("Coordinating Committee, SE:W:CAR:MP:T:T:SP, 111", lo_font, lo_brush, lf_left, lf_top + (lf_vertical_step * 7))
			.DrawString("Constitution Ave. NW, IR-6406, Washington, DC 20224.", lo_font, lo_brush, lf_left, lf_top + (lf_vertical_step * 8))
			' The bold "Do" ends this line at x 350, and its pair "Not" starts the next line,
			' followed by regular text at +28.
			.DrawString("Do", lo_bold_font, lo_brush, lf_left + 350, lf_top + (lf_vertical_step * 8))
			.DrawString("Not", lo_bold_font, lo_brush, lf_left, lf_top + (lf_vertical_step * 9))
			.DrawString("send Forms W-2 and W-3 to this address. Instead, see", lo_font, lo_brush, lf_left + 28, lf_top + (lf_vertical_step * 9))
			.DrawString("Where to file", lo_italic_font, lo_brush, lf_left, lf_top + (lf_vertical_step * 10))
			.DrawString("in the Instructions for Forms W-2 and W-3.", lo_font, lo_brush, lf_left + 85, lf_top + (lf_vertical_step * 10))
			' All seven drawing objects created at the start of this method are disposed here.
			lo_font.Dispose()
			lo_bold_font.Dispose()
			lo_italic_font.Dispose()
			lo_bolditalic_font.Dispose()
			lo_big_font.Dispose()
			lo_brush.Dispose()
			lo_pen.Dispose()

		End With
	End Sub


	''' <summary>
	''' Draws a complete Copy A. It draws the header cells (the code string, Void, For Official Use
	''' Only, OMB text and a triangle), calls DrawFormW2_CopyA_Core for the grid, then draws footer
	''' text. The footer wording and a page warning depend on how far down the page the offset is.
	''' The one pen and one brush created here are shared by both halves and disposed at the very
	''' end.
	''' </summary>
	Public Shared Sub DrawFormW2_CopyA(ByVal ao_Graphics As Drawing.Graphics, _
										ByVal ao_Offset As Drawing.Point, _
										ByVal as_Year As String)
		Dim lf_vertical_step As Single = CSng(1000 / 60)
		Dim ls_text As String
		Dim lf_left As Single = ao_Offset.X
		Dim lf_top As Single = ao_Offset.Y
		Dim lo_pen As Drawing.Pen = New Drawing.Pen(Drawing.Color.Black)
		Dim lo_brush As Drawing.Brush = New Drawing.SolidBrush(Drawing.Color.Black)

		With ao_Graphics

			' Draw some initial boxes
			.DrawLine(lo_pen, lf_left, lf_top, lf_left + 320, lf_top)
			' Copy A's header cells: dividers at 245 and 320 over rows 0 to 2, under a top line
			' from 0 to 320. The core draws the left edge and the divider at 150 for the same
			' band, so together they form the code and Void cells.
			.DrawLine(lo_pen, lf_left + 245, lf_top, lf_left + 245, lf_top + (lf_vertical_step * 2))
			.DrawLine(lo_pen, lf_left + 320, lf_top, lf_left + 320, lf_top + (lf_vertical_step * 2))

			Dim lo_font As Drawing.Font = New Drawing.Font("Arial", 14, FontStyle.Bold)
			' The five-digit string in 14pt bold Arial sits at x 165, in the cell between the
			' core's divider at 150 and the one at 245.
			.DrawString("22222", lo_font, lo_brush, lf_left + 165, lf_top + 7)
			lo_font.Dispose()
			lo_font = New Drawing.Font("Arial", 8, FontStyle.Regular)
			' The Void label sits in the 245 to 320 cell. This copy draws no checkbox for it.
			.DrawString("Void", lo_font, lo_brush, lf_left + 260, lf_top + 13)

			lo_font.Dispose()
			lo_font = New Drawing.Font("Arial", 7, FontStyle.Regular)
			' Both lines sit to the right of the last header divider (320), at y + 5 and + 17, in
			' the open part of the header band.
			.DrawString("For Official Use Only", lo_font, lo_brush, lf_left + 340, lf_top + 5)
			.DrawString("OMB No. 1545-0008", lo_font, lo_brush, lf_left + 340, lf_top + 17)

			' Draws a triangle through clsFormSupport.DrawTriangle at x 445 and y + 5, passing 6
			' as the last argument, next to the "For Official Use Only" line.
			Call clsFormSupport.DrawTriangle(ao_Graphics, lf_left + 445, lf_top + 5, 6)
			lo_font.Dispose()
		End With

		' Called with the same offset, so the core's grid lines up with the header cells drawn
		' above.
		Call DrawFormW2_CopyA_Core(ao_Graphics, ao_Offset, as_Year)

		With ao_Graphics

			' Initialize other important variables
			Dim lo_font As Drawing.Font
			Dim lo_small_font As Drawing.Font
			Dim lo_stamp_font As Drawing.Font
			Dim lo_Size As Drawing.SizeF

			' A new font is created here and disposed before each replacement, as in the header
			' block, since the core has already disposed its own fonts.
			lo_font = New Drawing.Font("Arial", 7, FontStyle.Bold)
			' The bold copy name starts the footer band at row 25 + 26, about 442.67 below lf_top.
			.DrawString("Copy A for Social Security Administration", lo_font, lo_brush, lf_left, lf_top + (lf_vertical_step * 25) + 26)
			lo_font.Dispose()
			lo_font = New Drawing.Font("Arial", 7, FontStyle.Regular)

			' The offset decides how the sending instruction wraps. With lf_top below 500 it takes
			' three lines and ends 46 units under row 25. Otherwise it takes two lines, ending 36
			' units under row 25, which leaves less height used near the bottom of the page. For
			' example, Y = 300 gives three lines and Y = 600 gives two.
			If lf_top < 500 Then
				.DrawString("- Send this entire", lo_font, lo_brush, lf_left + 192, lf_top + (lf_vertical_step * 25) + 25)
				.DrawString("page with Form W-3 to the Social Security Administration;", lo_font, lo_brush, lf_left, lf_top + (lf_vertical_step * 25) + 36)
				.DrawString("photocopies are not acceptable.", lo_font, lo_brush, lf_left, lf_top + (lf_vertical_step * 25) + 46)
			Else
				.DrawString("- Send this entire page with", lo_font, lo_brush, lf_left + 192, lf_top + (lf_vertical_step * 25) + 25)
				.DrawString("Form W-3 to the Social Security Administration; photocopies are not acceptable.", lo_font, lo_brush, lf_left, lf_top + (lf_vertical_step * 25) + 36)
			End If

			lo_font.Dispose()
			lo_font = New Drawing.Font("Arial", 7, FontStyle.Bold)

			' Instruction for employee
			ls_text = "For Privacy Act and Paperwork Reduction"
			' Right-aligned by measurement: x = left + 753 - measured width, so both privacy lines
			' end at the same right edge, 3 units past the grid.
			.DrawString(ls_text, lo_font, lo_brush, lf_left + 750 + 3 - .MeasureString(ls_text, lo_font).Width, lf_top + (lf_vertical_step * 25) + 13)
			ls_text = "Act Notice, see back of Copy D."
			.DrawString(ls_text, lo_font, lo_brush, lf_left + 750 + 3 - .MeasureString(ls_text, lo_font).Width, lf_top + (lf_vertical_step * 25) + 23)


			' OMB number
			lo_font.Dispose()
			lo_font = New Drawing.Font("Arial", 12, FontStyle.Regular)
			.DrawString("0 0 0 0 / 1 1 5 6", lo_font, lo_brush, lf_left + 365, lf_top + (lf_vertical_step * 25) + 28)


			' The bold warning line is printed only when the copy starts within 200 units of the
			' top, at row 25 + 63 (about 479.67 below it). For Y = 100 it appears, and for Y = 300
			' or 600 it does not.
			If lf_top < 200 Then
				lo_font.Dispose()
				lo_font = New Drawing.Font("Arial", 11.5, FontStyle.Bold)
				.DrawString("Do Not Cut, Fold, or Staple on This Page", lo_font, lo_brush, lf_left + 240, lf_top + (lf_vertical_step * 25) + 63)
			End If
			' Disposes whichever font the variable holds at this point: the 11.5pt warning font if
			' the branch ran, otherwise the 12pt font.
			lo_font.Dispose()
			lo_pen.Dispose()
			lo_brush.Dispose()
		End With
	End Sub



	''' <summary>
	''' Draws the Copy A grid. It draws the control-number cell edges for rows 0 to 2, a main box of
	''' 750 by 23 rows starting at row 2, column dividers at 410 and 580, the lettered and numbered
	''' box labels, and the state and local strip. Below the box it draws the title and the year
	''' digit by digit. The offsets differ slightly from the two-up core (410/580 rather than
	''' 412/582, and code dividers at 630), so the two grids cannot be swapped.
	''' </summary>
	Public Shared Sub DrawFormW2_CopyA_Core(ByVal ao_graphics As Drawing.Graphics, _
										ByVal ao_offset As Drawing.Point, _
										ByVal as_Year As String)
		Dim lf_vertical_step As Single = CSng(1000 / 60)
		Dim ls_text As String
		Dim lf_left As Single = ao_offset.X
		Dim lf_top As Single = ao_offset.Y
		Dim li_Index As Integer
		Dim lo_pen As Drawing.Pen = New Drawing.Pen(Drawing.Color.Black)
		Dim lo_dot_pen As Drawing.Pen = New Drawing.Pen(Drawing.Color.Black)
		Dim lo_brush As Drawing.Brush = New Drawing.SolidBrush(Drawing.Color.Black)

		' The dashed pen is used only for the row 23 line that splits the state strip into two
		' entry lines.
		lo_dot_pen.DashStyle = Drawing.Drawing2D.DashStyle.Dash

		With ao_graphics
			' Initialize other important variables
			Dim lo_font As Drawing.Font
			Dim lo_small_font As Drawing.Font
			Dim lo_stamp_font As Drawing.Font
			Dim lo_big_font As Drawing.Font
			Dim lo_Size As Drawing.SizeF

			' Despite its name, lo_small_font is the bold 7pt face used for box letters and
			' numbers. lo_stamp_font is the 6pt face for the small box 13 and locality captions.
			lo_font = New Drawing.Font("Arial", 7, FontStyle.Regular)
			lo_small_font = New Drawing.Font("Arial", 7, FontStyle.Bold)
			lo_stamp_font = New Drawing.Font("Arial", 6, FontStyle.Regular)

			.DrawString("a", lo_small_font, lo_brush, lf_left + 5, lf_top + 3)
			.DrawString("Control Number", lo_font, lo_brush, lf_left + 15, lf_top + 3)
			' Left edge and divider at 150 for the control-number cell in rows 0 to 2. The caller
			' draws the top line and the 245/320 dividers of the same band.
			.DrawLine(lo_pen, lf_left, lf_top, lf_left, lf_top + (lf_vertical_step * 2))
			.DrawLine(lo_pen, lf_left + 150, lf_top, lf_left + 150, lf_top + (lf_vertical_step * 2))

			' Draw main rectangle
			.DrawRectangle(lo_pen, lf_left, lf_top + (lf_vertical_step * 2), 750, lf_vertical_step * 23)

			' Draw two column rectangles: left and right
			.DrawLine(lo_pen, lf_left + 410, lf_top + (lf_vertical_step * 2), lf_left + 410, lf_top + (lf_vertical_step * 21))
			' The dividers run from row 2 to row 21, the same span as in the two-up core, but 2
			' units further left.
			.DrawLine(lo_pen, lf_left + 580, lf_top + (lf_vertical_step * 2), lf_left + 580, lf_top + (lf_vertical_step * 21))

			' Employee's id number
			.DrawString("b", lo_small_font, lo_brush, lf_left + 5, lf_top + (lf_vertical_step * 2) + 3)
			.DrawString("Employer identification number", lo_font, lo_brush, lf_left + 15, lf_top + (lf_vertical_step * 2) + 3)
			.DrawString("1", lo_small_font, lo_brush, lf_left + 410 + 5, lf_top + (lf_vertical_step * 2) + 3)
			.DrawString("Wages, tips, other compensation", lo_font, lo_brush, lf_left + 410 + 15, lf_top + (lf_vertical_step * 2) + 3)
			.DrawString("2", lo_small_font, lo_brush, lf_left + 580 + 5, lf_top + (lf_vertical_step * 2) + 3)
			.DrawString("Federal income tax withheld", lo_font, lo_brush, lf_left + 580 + 15, lf_top + (lf_vertical_step * 2) + 3)


			'''''''''''''''''''''''''''''''' Second column box - Employer info '''''''''''''''''''''''''''''''

			.DrawLine(lo_pen, lf_left, lf_top + (lf_vertical_step * 4), lf_left + 750, lf_top + (lf_vertical_step * 4))
			.DrawString("c", lo_small_font, lo_brush, lf_left + 5, lf_top + (lf_vertical_step * 4) + 3)
			.DrawString("Employer's name, address, and ZIP code", lo_font, lo_brush, lf_left + 15, lf_top + (lf_vertical_step * 4) + 3)

			.DrawString("3", lo_small_font, lo_brush, lf_left + 410 + 5, lf_top + (lf_vertical_step * 4) + 3)
			.DrawString("Social security wages", lo_font, lo_brush, lf_left + 410 + 15, lf_top + (lf_vertical_step * 4) + 3)
			.DrawString("4", lo_small_font, lo_brush, lf_left + 580 + 5, lf_top + (lf_vertical_step * 4) + 3)
			.DrawString("Social security tax withheld", lo_font, lo_brush, lf_left + 580 + 15, lf_top + (lf_vertical_step * 4) + 3)

			.DrawLine(lo_pen, lf_left + 410, lf_top + (lf_vertical_step * 6), lf_left + 750, lf_top + (lf_vertical_step * 6))
			.DrawString("5", lo_small_font, lo_brush, lf_left + 410 + 5, lf_top + (lf_vertical_step * 6) + 3)
			.DrawString("Medicare wages and tips", lo_font, lo_brush, lf_left + 410 + 15, lf_top + (lf_vertical_step * 6) + 3)
			.DrawString("6", lo_small_font, lo_brush, lf_left + 580 + 5, lf_top + (lf_vertical_step * 6) + 3)
			.DrawString("Medicare tax withheld", lo_font, lo_brush, lf_left + 580 + 15, lf_top + (lf_vertical_step * 6) + 3)

			.DrawLine(lo_pen, lf_left + 410, lf_top + (lf_vertical_step * 8), lf_left + 750, lf_top + (lf_vertical_step * 8))
			.DrawString("7", lo_small_font, lo_brush, lf_left + 410 + 5, lf_top + (lf_vertical_step * 8) + 3)
			.DrawString("Social security tips", lo_font, lo_brush, lf_left + 410 + 15, lf_top + (lf_vertical_step * 8) + 3)
			.DrawString("8", lo_small_font, lo_brush, lf_left + 580 + 5, lf_top + (lf_vertical_step * 8) + 3)
			.DrawString("Allocated tips", lo_font, lo_brush, lf_left + 580 + 15, lf_top + (lf_vertical_step * 8) + 3)


			'''''''''''''''''''''''''''''''' Third column box - Employee info '''''''''''''''''''''''''''''

			' Second white box - Employee's information
			.DrawLine(lo_pen, lf_left, lf_top + (lf_vertical_step * 10), lf_left + 750, lf_top + (lf_vertical_step * 10))
			.DrawString("d", lo_small_font, lo_brush, lf_left + 5, lf_top + (lf_vertical_step * 10) + 3)
			.DrawString("Employee's social security number", lo_font, lo_brush, lf_left + 15, lf_top + (lf_vertical_step * 10) + 3)

			.DrawString("9", lo_small_font, lo_brush, lf_left + 410 + 5, lf_top + (lf_vertical_step * 10) + 3)
			.DrawString("Advance EIC payment", lo_font, lo_brush, lf_left + 410 + 15, lf_top + (lf_vertical_step * 10) + 3)
			.DrawString("10", lo_small_font, lo_brush, lf_left + 580 + 5, lf_top + (lf_vertical_step * 10) + 3)
			.DrawString("Dependent care benefits", lo_font, lo_brush, lf_left + 580 + 17, lf_top + (lf_vertical_step * 10) + 3)

			.DrawLine(lo_pen, lf_left, lf_top + (lf_vertical_step * 12), lf_left + 750, lf_top + (lf_vertical_step * 12))
			.DrawString("e", lo_small_font, lo_brush, lf_left + 5, lf_top + (lf_vertical_step * 12) + 3)

			.DrawString("Employee's first name and initial", lo_font, lo_brush, lf_left + 15, lf_top + (lf_vertical_step * 12) + 3)

			' Name dividers at 190 and 380 over rows 12 to 14, matching the "Last name" and
			' "Suff." captions placed 8 units past each.
			.DrawLine(lo_pen, lf_left + 190, lf_top + (lf_vertical_step * 12), lf_left + 190, lf_top + (lf_vertical_step * 14))
			.DrawString("Last name", lo_font, lo_brush, (lf_left + 190) + 8, lf_top + (lf_vertical_step * 12) + 3)

			.DrawLine(lo_pen, lf_left + 380, lf_top + (lf_vertical_step * 12), lf_left + 380, lf_top + (lf_vertical_step * 14))
			.DrawString("Suff.", lo_font, lo_brush, (lf_left + 380) + 8, lf_top + (lf_vertical_step * 12) + 3)

			.DrawString("11", lo_small_font, lo_brush, lf_left + 410 + 5, lf_top + (lf_vertical_step * 12) + 3)
			.DrawString("Nonqualified plans", lo_font, lo_brush, lf_left + 410 + 17, lf_top + (lf_vertical_step * 12) + 3)
			.DrawString("12a", lo_small_font, lo_brush, lf_left + 580 + 5, lf_top + (lf_vertical_step * 12) + 3)
			' On Copy A the box 12 hint is drawn by the core itself, at 580 + 22.
			.DrawString("See instructions for box 12", lo_font, lo_brush, lf_left + 580 + 22, lf_top + (lf_vertical_step * 12) + 3)
			' This code/amount divider at 630 starts 18 units below the row line to clear the
			' "12a" label. The same shape repeats for 12b to 12d.
			.DrawLine(lo_pen, lf_left + 630, lf_top + (lf_vertical_step * 12) + 18, lf_left + 630, lf_top + (lf_vertical_step * 14))

			' Unlike the two-up core, this row 14 line runs the full width, so the name cell (rows
			' 12 to 14) is closed and the address area below it is separate.
			.DrawLine(lo_pen, lf_left, lf_top + (lf_vertical_step * 14), lf_left + 750, lf_top + (lf_vertical_step * 14))
			.DrawString("13", lo_small_font, lo_brush, lf_left + 410 + 5, lf_top + (lf_vertical_step * 14) + 3)
			' Box 13 captions are two 6pt lines at +3 and +9 for each of the three options, at x
			' 428, 480 and 530.
			.DrawString("Statutory", lo_stamp_font, lo_brush, lf_left + 410 + 18, lf_top + (lf_vertical_step * 14) + 3)
			.DrawString("employee", lo_stamp_font, lo_brush, lf_left + 410 + 18, lf_top + (lf_vertical_step * 14) + 9)

			.DrawString("Retirement", lo_stamp_font, lo_brush, lf_left + 410 + 70, lf_top + (lf_vertical_step * 14) + 3)
			.DrawString("plan", lo_stamp_font, lo_brush, lf_left + 410 + 70, lf_top + (lf_vertical_step * 14) + 9)

			.DrawString("Third-party", lo_stamp_font, lo_brush, lf_left + 410 + 120, lf_top + (lf_vertical_step * 14) + 3)
			.DrawString("sick pay", lo_stamp_font, lo_brush, lf_left + 410 + 120, lf_top + (lf_vertical_step * 14) + 9)

			.DrawString("12b", lo_small_font, lo_brush, lf_left + 580 + 5, lf_top + (lf_vertical_step * 14) + 3)
			.DrawLine(lo_pen, lf_left + 630, lf_top + (lf_vertical_step * 14) + 18, lf_left + 630, lf_top + (lf_vertical_step * 16))

			.DrawLine(lo_pen, lf_left + 410, lf_top + (lf_vertical_step * 16), lf_left + 750, lf_top + (lf_vertical_step * 16))
			.DrawString("14", lo_small_font, lo_brush, lf_left + 410 + 5, lf_top + (lf_vertical_step * 16) + 3)
			.DrawString("Other", lo_font, lo_brush, lf_left + 410 + 17, lf_top + (lf_vertical_step * 16) + 3)
			.DrawString("12c", lo_small_font, lo_brush, lf_left + 580 + 5, lf_top + (lf_vertical_step * 16) + 3)
			.DrawLine(lo_pen, lf_left + 630, lf_top + (lf_vertical_step * 16) + 18, lf_left + 630, lf_top + (lf_vertical_step * 18))

			.DrawLine(lo_pen, lf_left + 580, lf_top + (lf_vertical_step * 18), lf_left + 750, lf_top + (lf_vertical_step * 18))
			.DrawString("12d", lo_small_font, lo_brush, lf_left + 580 + 5, lf_top + (lf_vertical_step * 18) + 3)
			.DrawLine(lo_pen, lf_left + 630, lf_top + (lf_vertical_step * 18) + 18, lf_left + 630, lf_top + (lf_vertical_step * 20))

			.DrawLine(lo_pen, lf_left + 580, lf_top + (lf_vertical_step * 20), lf_left + 750, lf_top + (lf_vertical_step * 20))
			.DrawString("f", lo_small_font, lo_brush, lf_left + 5, lf_top + (lf_vertical_step * 20) + 3)
			.DrawString("Employee's address and ZIP code", lo_font, lo_brush, lf_left + 15, lf_top + (lf_vertical_step * 20) + 3)

			'''''''''''''''''''''''''''''''' Last column box - Employee info '''''''''''''''''''''''''''''
			' State area
			.DrawLine(lo_pen, lf_left, lf_top + (lf_vertical_step * 21), lf_left + 750, lf_top + (lf_vertical_step * 21))
			' The dashed row 23 line gives the state strip two entry lines, as on the two-up
			' layout.
			.DrawLine(lo_dot_pen, lf_left, lf_top + (lf_vertical_step * 23), lf_left + 750, lf_top + (lf_vertical_step * 23))
			.DrawString("15", lo_small_font, lo_brush, lf_left + 3, lf_top + (lf_vertical_step * 21) + 3)
			.DrawString("State", lo_font, lo_brush, lf_left + 15, lf_top + (lf_vertical_step * 21) + 3)

			' The short dividers at x 40 start 18 units below each strip line so they clear the
			' caption text.
			.DrawLine(lo_pen, lf_left + 40, lf_top + (lf_vertical_step * 21) + 18, lf_left + 40, lf_top + (lf_vertical_step * 23))
			.DrawLine(lo_pen, lf_left + 40, lf_top + (lf_vertical_step * 23) + 18, lf_left + 40, lf_top + (lf_vertical_step * 25))
			.DrawString("Employer's state ID number", lo_font, lo_brush, lf_left + 48, lf_top + (lf_vertical_step * 21) + 3)

			'''''''''''''''''''''''''''''''''''''''''' State wage section '''''''''''''''''''''''''''''''''''''''''''''''''
			.DrawLine(lo_pen, lf_left + 220, lf_top + (lf_vertical_step * 21), lf_left + 220, lf_top + (lf_vertical_step * 25))
			.DrawString("16", lo_small_font, lo_brush, lf_left + 220 + 4, lf_top + (lf_vertical_step * 21) + 3)
			.DrawString("State wages, tips,etc.", lo_font, lo_brush, lf_left + 220 + 16, lf_top + (lf_vertical_step * 21) + 3)

			'''''''''''''''''''''''''''''''''''''''''' State Income tax section '''''''''''''''''''''''''''''''''''''''''''''''''
			.DrawLine(lo_pen, lf_left + 340, lf_top + (lf_vertical_step * 21), lf_left + 340, lf_top + (lf_vertical_step * 25))
			.DrawString("17", lo_small_font, lo_brush, lf_left + 340 + 5, lf_top + (lf_vertical_step * 21) + 3)
			.DrawString("State income tax", lo_font, lo_brush, lf_left + 340 + 16, lf_top + (lf_vertical_step * 21) + 3)

			'''''''''''''''''''''''''''''''''''''''''' Local wages and tips '''''''''''''''''''''''''''''''''''''''''''''''''
			.DrawLine(lo_pen, lf_left + 450, lf_top + (lf_vertical_step * 21), lf_left + 450, lf_top + (lf_vertical_step * 25))
			.DrawString("18", lo_small_font, lo_brush, lf_left + 450 + 4, lf_top + (lf_vertical_step * 21) + 3)
			.DrawString("Local wages, tips, etc.", lo_font, lo_brush, lf_left + 450 + 16, lf_top + (lf_vertical_step * 21) + 3)

			'''''''''''''''''''''''''''''''''''''''''' Local income tax section '''''''''''''''''''''''''''''''''''''''''''''''''
			.DrawLine(lo_pen, lf_left + 570, lf_top + (lf_vertical_step * 21), lf_left + 570, lf_top + (lf_vertical_step * 25))
			.DrawString("19", lo_small_font, lo_brush, lf_left + 570 + 4, lf_top + (lf_vertical_step * 21) + 3)
			.DrawString("Local income tax", lo_font, lo_brush, lf_left + 570 + 16, lf_top + (lf_vertical_step * 21) + 3)

			'''''''''''''''''''''''''''''''''''''''''' Locality name '''''''''''''''''''''''''''''''''''''''''''''''''
			.DrawLine(lo_pen, lf_left + 680, lf_top + (lf_vertical_step * 21), lf_left + 680, lf_top + (lf_vertical_step * 25))
			.DrawString("20", lo_small_font, lo_brush, lf_left + 680, lf_top + (lf_vertical_step * 21) + 3)
			.DrawString("Locality name", lo_stamp_font, lo_brush, lf_left + 680 + 12, lf_top + (lf_vertical_step * 21) + 4)

			' Large printing
			lo_big_font = New Drawing.Font("Arial", 7, FontStyle.Bold)
			.DrawString("Form", lo_big_font, lo_brush, lf_left, lf_top + (lf_vertical_step * 25) + 15)
			lo_big_font.Dispose()
			lo_big_font = New Drawing.Font("Arial", 18, FontStyle.Regular)
			' The 18pt regular face draws both "W-2" and each year digit, so it stays alive
			' through the loop below.
			.DrawString("W-2", lo_big_font, lo_brush, lf_left + 30, lf_top + (lf_vertical_step * 25) + 2)

			' Big year boxes
			For li_Index = 0 To 3
				' Takes one character at a time for indexes 0 to 3 and draws each 20 units apart,
				' at x 390, 410, 430 and 450. as_Year must have at least four characters, or
				' Substring throws ArgumentOutOfRangeException. Characters past the fourth are not
				' drawn.
				ls_text = as_Year.Substring(li_Index, 1)
				.DrawString(ls_text, lo_big_font, lo_brush, lf_left + 390 + (li_Index * 20), lf_top + (lf_vertical_step * 25) + 2)
			Next

			lo_big_font.Dispose()
			lo_big_font = New Drawing.Font("Arial", 10, FontStyle.Bold)
			' The title lines are at row 25 + 1 and + 13, closer together than on the two-up core,
			' because Copy A's footer text starts at + 26.
			.DrawString("Wage and Tax", lo_big_font, lo_brush, lf_left + 100, lf_top + (lf_vertical_step * 25) + 1)
			.DrawString("Statement", lo_big_font, lo_brush, lf_left + 100, lf_top + (lf_vertical_step * 25) + 13)

			' Department of the treasury
			ls_text = "Department of the Treasury - Internal Revenue Service"
			' Right-aligned the same way as on the two-up core: x = left + 755 - measured width.
			.DrawString(ls_text, lo_font, lo_brush, lf_left + 750 + 5 - .MeasureString(ls_text, lo_font).Width, lf_top + (lf_vertical_step * 25) + 3)
			' All seven drawing objects created in this method are disposed here.
			lo_font.Dispose()
			lo_small_font.Dispose()
			lo_stamp_font.Dispose()
			lo_big_font.Dispose()
			lo_pen.Dispose()
			lo_dot_pen.Dispose()
			lo_brush.Dispose()

		End With
	End Sub


	''' <summary>
	''' Draws one four-up W-2 panel at ao_OffSet. It calls DrawFormW2_4Up_Core for the 390 by 475
	''' panel, then chooses a caption by as_Copy. "B" and "C" also add a 6pt notice under the panel,
	''' "2" and "E" draw only the caption, and any other value draws no caption at all.
	''' </summary>
	Public Shared Sub DrawFormW2_4Up(ByVal ao_Graphics As Drawing.Graphics, _
		ByVal as_Copy As String, _
		ByVal ao_OffSet As Drawing.Point, _
		ByVal as_year As String)
		' The four-up row height is a fixed 25 units. The 475-unit panel drawn by the core is
		' exactly 19 rows.
		Dim lf_vertical_step As Single = 25
		Dim lf_left As Single = ao_OffSet.X
		Dim lf_top As Single = ao_OffSet.Y
		' Drawing tools
		Dim lo_pen As Drawing.Pen = New Drawing.Pen(Drawing.Color.Black)
		Dim lo_brush As Drawing.Brush = New Drawing.SolidBrush(Drawing.Color.Black)

		' The panel is drawn first so the caption text lands on top of it.
		DrawFormW2_4Up_Core(ao_Graphics, ao_OffSet, as_year)

		With ao_Graphics
			Dim lo_font As Drawing.Font
			lo_font = New Drawing.Font("Arial", 9, FontStyle.Bold)

			' as_Copy is compared as a string, so the caller must pass the exact text of one of
			' these cases.
			Select Case as_Copy
				Case "B"
					' The caption occupies the top-left of the header row (y + 0 and + 11), which
					' the core leaves empty to the left of its divider at 270.
					.DrawString("Copy B to Be Filed With Employee's", lo_font, lo_brush, lf_left + 2, lf_top)
					.DrawString("Federal Tax Return", lo_font, lo_brush, lf_left + 2, lf_top + 11)
					' Inside this case the bold font is replaced by a 6pt one for the notice under
					' the panel. The Dispose after End Select frees whichever font is current in
					' every case.
					lo_font.Dispose()
					lo_font = New Drawing.Font("Arial", 6, FontStyle.Regular)
					' The notice sits below the panel: 19 * 25 + 15 = 490 units below lf_top,
					' under the core's title line at about 477.
					.DrawString("This information is being furnished to the Internal Revenue Service", lo_font, lo_brush, lf_left, lf_top + (lf_vertical_step * 19) + 15)

				Case "C"
					.DrawString("Copy C For Employee's Records", lo_font, lo_brush, lf_left + 2, lf_top)
					.DrawString("(See Notice on Back)", lo_font, lo_brush, lf_left + 2, lf_top + 11)
					lo_font.Dispose()
					lo_font = New Drawing.Font("Arial", 6, FontStyle.Regular)
					.DrawString("This information is being furnished to the IRS. If you are required to file a tax return, a negligence", lo_font, lo_brush, lf_left, lf_top + (lf_vertical_step * 19) + 15)
					' The second notice line is 7 units below the first (y 497), which fits the
					' 6pt font.
					.DrawString("penalty/other sanction may be imposed on you if this income is taxable and you fail to report it.", lo_font, lo_brush, lf_left, lf_top + (lf_vertical_step * 19) + 22)

				Case "2"
					.DrawString("Copy 2 to Be Filed With Employee's State,", lo_font, lo_brush, lf_left + 2, lf_top)
					.DrawString("City, or Local Income Tax Return", lo_font, lo_brush, lf_left + 2, lf_top + 11)

				Case "E"
					' A single-line caption, so it is moved down 4 units to sit nearer the middle
					' of the 25-unit header row.
					.DrawString("Employer's State, Local or File Copy", lo_font, lo_brush, lf_left + 2, lf_top + 4)

			End Select
			lo_font.Dispose()
			lo_pen.Dispose()
			lo_brush.Dispose()


		End With
	End Sub


	''' <summary>
	''' Draws a four-up W-2 panel: a 390 by 475 outline and a 25-unit row grid. It places the year
	''' and OMB text in the header row, boxes a to e and 1 to 14 in a denser arrangement than the
	''' two-up layout, the state and local strip from row 16, and a title line under the panel.
	''' Captions carry their box numbers in the text itself, in one 6pt font.
	''' </summary>
	Public Shared Sub DrawFormW2_4Up_Core(ByVal ao_graphics As Drawing.Graphics,
								ByVal ao_OffSet As Drawing.Point,
								ByVal as_Year As String)
		Dim lf_vertical_step As Single = 25
		Dim lf_left As Single = ao_OffSet.X
		Dim lf_top As Single = ao_OffSet.Y
		Dim lo_pen As Drawing.Pen = New Drawing.Pen(Drawing.Color.Black)
		Dim lo_brush As Drawing.Brush = New Drawing.SolidBrush(Drawing.Color.Black)

		With ao_graphics
			.DrawRectangle(lo_pen, lf_left, lf_top, 390, 475)
			' The header-row divider at x 270 separates the caption area (filled by
			' DrawFormW2_4Up) from the year and OMB text.
			.DrawLine(lo_pen, lf_left + 270, lf_top, lf_left + 270, lf_top + lf_vertical_step)

			Dim lo_font As Drawing.Font
			lo_font = New Drawing.Font("Arial", 12, FontStyle.Bold)
			' as_Year is drawn in 12pt bold at x 282, 12 units right of the divider, with no check
			' of its length.
			.DrawString(as_Year, lo_font, lo_brush, lf_left + 282, lf_top + 5)

			lo_font.Dispose()
			lo_font = New Drawing.Font("Arial", 6, FontStyle.Regular)
			.DrawString("OMB No.", lo_font, lo_brush, lf_left + 340, lf_top + 3)
			.DrawString("1545-0008", lo_font, lo_brush, lf_left + 340, lf_top + 12)

			.DrawLine(lo_pen, lf_left, lf_top + lf_vertical_step, lf_left + 390, lf_top + lf_vertical_step)
			.DrawString("a Control Number", lo_font, lo_brush, lf_left + 2, lf_top + lf_vertical_step + 2)

			' Dividers at 110 and 250 over rows 1 to 4 form three columns: a and b on the left,
			' then boxes 1, 3, 5 and boxes 2, 4, 6.
			.DrawLine(lo_pen, lf_left + 110, lf_top + lf_vertical_step, lf_left + 110, lf_top + (lf_vertical_step * 4))
			.DrawString("1 Wages,tips, other compensation", lo_font, lo_brush, lf_left + 110 + 2, lf_top + lf_vertical_step + 2)

			.DrawLine(lo_pen, lf_left + 250, lf_top + lf_vertical_step, lf_left + 250, lf_top + (lf_vertical_step * 4))
			.DrawString("2 Federal income tax withheld", lo_font, lo_brush, lf_left + 250 + 2, lf_top + lf_vertical_step + 2)

			.DrawLine(lo_pen, lf_left + 110, lf_top + (lf_vertical_step * 2), lf_left + 390, lf_top + (lf_vertical_step * 2))
			.DrawString("3 Social security wages", lo_font, lo_brush, lf_left + 110 + 2, lf_top + (lf_vertical_step * 2) + 2)
			.DrawString("4 Social security tax withheld", lo_font, lo_brush, lf_left + 250 + 2, lf_top + (lf_vertical_step * 2) + 2)

			' 37.5 is one and a half rows. The line at 25 + 37.5 = 62.5 splits the left column's
			' rows 1 to 4 (y 25 to 100) into equal a and b cells.
			.DrawLine(lo_pen, lf_left, lf_top + lf_vertical_step + 37.5F, lf_left + 110, lf_top + lf_vertical_step + 37.5F)
			.DrawString("b Employer ID Number", lo_font, lo_brush, lf_left + 2, lf_top + lf_vertical_step + 37.5 + 2)

			.DrawLine(lo_pen, lf_left + 110, lf_top + (lf_vertical_step * 3), lf_left + 390, lf_top + (lf_vertical_step * 3))
			.DrawString("5 Medicare wages and tips", lo_font, lo_brush, lf_left + 110 + 2, lf_top + (lf_vertical_step * 3) + 2)
			.DrawString("6 Medicare tax withheld", lo_font, lo_brush, lf_left + 250 + 2, lf_top + (lf_vertical_step * 3) + 2)
			.DrawLine(lo_pen, lf_left, lf_top + (lf_vertical_step * 4), lf_left + 390, lf_top + (lf_vertical_step * 4))
			.DrawString("c Employer's name, address, and ZIP code", lo_font, lo_brush, lf_left + 2, lf_top + (lf_vertical_step * 4) + 2)

			' The employer cell "c" runs from row 4 to row 7 (75 units), with no inner lines.
			.DrawLine(lo_pen, lf_left, lf_top + (lf_vertical_step * 7), lf_left + 390, lf_top + (lf_vertical_step * 7))
			.DrawString("d Employee's social security number", lo_font, lo_brush, lf_left + 2, lf_top + (lf_vertical_step * 7) + 2)

			.DrawLine(lo_pen, lf_left, lf_top + (lf_vertical_step * 8), lf_left + 390, lf_top + (lf_vertical_step * 8))
			.DrawString("e Employee's first name and initial", lo_font, lo_brush, lf_left + 2, lf_top + (lf_vertical_step * 8) + 2)
			' Name dividers at 190 and 360 over row 8 only.
			.DrawLine(lo_pen, lf_left + 190, lf_top + (lf_vertical_step * 8), lf_left + 190, lf_top + (lf_vertical_step * 9))
			.DrawString("Last name", lo_font, lo_brush, lf_left + 190 + 2, lf_top + (lf_vertical_step * 8) + 2)
			.DrawLine(lo_pen, lf_left + 360, lf_top + (lf_vertical_step * 8), lf_left + 360, lf_top + (lf_vertical_step * 9))
			.DrawString("Suff.", lo_font, lo_brush, lf_left + 360 + 2, lf_top + (lf_vertical_step * 8) + 2)
			.DrawLine(lo_pen, lf_left, lf_top + (lf_vertical_step * 9), lf_left + 390, lf_top + (lf_vertical_step * 9))

			' Rows 9 to 11 are left open with no caption, between the name row and the row of
			' boxes 7, 8 and 9.
			.DrawLine(lo_pen, lf_left, lf_top + (lf_vertical_step * 11), lf_left + 390, lf_top + (lf_vertical_step * 11))
			.DrawString("7 Social security tips", lo_font, lo_brush, lf_left + 2, lf_top + (lf_vertical_step * 11) + 2)

			.DrawLine(lo_pen, lf_left + 130, lf_top + (lf_vertical_step * 11), lf_left + 130, lf_top + (lf_vertical_step * 13))
			.DrawString("8 Allocated tips", lo_font, lo_brush, lf_left + 130 + 2, lf_top + (lf_vertical_step * 11) + 2)

			' The divider at 260 runs from row 11 to 19, forming the right column for box 9, the
			' 12a to 12d codes and boxes 17 and 20.
			.DrawLine(lo_pen, lf_left + 260, lf_top + (lf_vertical_step * 11), lf_left + 260, lf_top + (lf_vertical_step * 19))
			.DrawString("9 Advance EIC payment", lo_font, lo_brush, lf_left + 260 + 2, lf_top + (lf_vertical_step * 11) + 2)

			.DrawLine(lo_pen, lf_left, lf_top + (lf_vertical_step * 12), lf_left + 390, lf_top + (lf_vertical_step * 12))
			.DrawString("10 Dependent care benefits", lo_font, lo_brush, lf_left + 2, lf_top + (lf_vertical_step * 12) + 2)
			.DrawString("11 Nonqualified plans", lo_font, lo_brush, lf_left + 130 + 2, lf_top + (lf_vertical_step * 12) + 2)
			.DrawString("12a See instrs.for box 12", lo_font, lo_brush, lf_left + 260 + 2, lf_top + (lf_vertical_step * 12) + 2)
			' Code dividers at x 280 start 12 units below each row line, clearing the "12a" to
			' "12d" labels.
			.DrawLine(lo_pen, lf_left + 280, lf_top + (lf_vertical_step * 12) + 12, lf_left + 280, lf_top + (lf_vertical_step * 13))

			.DrawLine(lo_pen, lf_left, lf_top + (lf_vertical_step * 13), lf_left + 390, lf_top + (lf_vertical_step * 13))
			.DrawString("13", lo_font, lo_brush, lf_left + 2, lf_top + (lf_vertical_step * 13) + 2)
			' The 5pt font is needed for the two-line box 13 captions, which must fit in a 25-unit
			' row next to their checkboxes.
			Dim lo_small_font As Drawing.Font = New Drawing.Font("Arial", 5, FontStyle.Regular)
			.DrawString("Statutory", lo_small_font, lo_brush, lf_left + 35, lf_top + (lf_vertical_step * 13) + 4)
			.DrawString("employee", lo_small_font, lo_brush, lf_left + 35, lf_top + (lf_vertical_step * 13) + 12)
			' Box 13 checkboxes are 12 by 12 at x 75, 145 and 215, with tops 6 units below row 13
			' (y 331), so they sit centred in the 25-unit row.
			.DrawRectangle(lo_pen, lf_left + 75, lf_top + (lf_vertical_step * 13) + 6, 12, 12)

			.DrawString("Retirement", lo_small_font, lo_brush, lf_left + 105, lf_top + (lf_vertical_step * 13) + 4)
			.DrawString("plan", lo_small_font, lo_brush, lf_left + 105, lf_top + (lf_vertical_step * 13) + 12)
			.DrawRectangle(lo_pen, lf_left + 145, lf_top + (lf_vertical_step * 13) + 6, 12, 12)

			.DrawString("Third-party", lo_small_font, lo_brush, lf_left + 175, lf_top + (lf_vertical_step * 13) + 4)
			.DrawString("sick pay", lo_small_font, lo_brush, lf_left + 175, lf_top + (lf_vertical_step * 13) + 12)
			.DrawRectangle(lo_pen, lf_left + 215, lf_top + (lf_vertical_step * 13) + 6, 12, 12)

			.DrawString("12b", lo_font, lo_brush, lf_left + 260 + 2, lf_top + (lf_vertical_step * 13) + 2)
			.DrawLine(lo_pen, lf_left + 280, lf_top + (lf_vertical_step * 13) + 12, lf_left + 280, lf_top + (lf_vertical_step * 14))

			.DrawLine(lo_pen, lf_left, lf_top + (lf_vertical_step * 14), lf_left + 390, lf_top + (lf_vertical_step * 14))
			.DrawString("14 Other", lo_font, lo_brush, lf_left + 2, lf_top + (lf_vertical_step * 14) + 2)
			.DrawString("12c", lo_font, lo_brush, lf_left + 260 + 2, lf_top + (lf_vertical_step * 14) + 2)
			.DrawLine(lo_pen, lf_left + 280, lf_top + (lf_vertical_step * 14) + 12, lf_left + 280, lf_top + (lf_vertical_step * 15))

			' This line starts at 260, so box 14 "Other" in the left part runs from row 14 to row
			' 16, while the right column is split into 12c and 12d.
			.DrawLine(lo_pen, lf_left + 260, lf_top + (lf_vertical_step * 15), lf_left + 390, lf_top + (lf_vertical_step * 15))
			.DrawString("12d", lo_font, lo_brush, lf_left + 260 + 2, lf_top + (lf_vertical_step * 15) + 2)
			.DrawLine(lo_pen, lf_left + 280, lf_top + (lf_vertical_step * 15) + 12, lf_left + 280, lf_top + (lf_vertical_step * 16))

			.DrawLine(lo_pen, lf_left, lf_top + (lf_vertical_step * 16), lf_left + 390, lf_top + (lf_vertical_step * 16))
			.DrawString("15 State Employer's state ID", lo_font, lo_brush, lf_left + 2, lf_top + (lf_vertical_step * 16) + 2)
			' The state divider at x 30 runs from 12 units below row 16 to the strip's midline:
			' from 412 to 437.5 units below lf_top.
			.DrawLine(lo_pen, lf_left + 30, lf_top + (lf_vertical_step * 16) + 12, lf_left + 30, lf_top + (lf_vertical_step * 16) + 37.5F)

			.DrawLine(lo_pen, lf_left + 130, lf_top + (lf_vertical_step * 16), lf_left + 130, lf_top + (lf_vertical_step * 19))
			.DrawString("16 State wages, tips, etc.", lo_font, lo_brush, lf_left + 130 + 2, lf_top + (lf_vertical_step * 16) + 2)
			.DrawString("17 State income tax", lo_font, lo_brush, lf_left + 260 + 2, lf_top + (lf_vertical_step * 16) + 2)

			' The midline of the state strip, at 16 * 25 + 37.5 = 437.5, separates the state row
			' from the local row. Both halves reuse the columns at 130 and 260.
			.DrawLine(lo_pen, lf_left, lf_top + (lf_vertical_step * 16) + 37.5F, lf_left + 390, lf_top + (lf_vertical_step * 16) + 37.5F)
			.DrawString("18 Local wages, tips, etc.", lo_font, lo_brush, lf_left + 2, lf_top + (lf_vertical_step * 16) + 37.5 + 2)
			.DrawString("19 Local income tax", lo_font, lo_brush, lf_left + 130 + 2, lf_top + (lf_vertical_step * 16) + 37.5 + 2)
			.DrawString("20 Locality name", lo_font, lo_brush, lf_left + 260 + 2, lf_top + (lf_vertical_step * 16) + 37.5 + 2)

			' The agency line and the bold title share the row just below the panel (y about 477).
			' The agency line starts at x 280 so the bold title at the left edge does not overlap
			' it.
			.DrawString("Dept. of the Treasury - IRS", lo_font, lo_brush, lf_left + 280, lf_top + (lf_vertical_step * 19) + 2)

			lo_font.Dispose()
			lo_font = New Drawing.Font("Arial", 8, FontStyle.Bold)
			.DrawString("Form W-2 Wage and Tax Statement", lo_font, lo_brush, lf_left, lf_top + (lf_vertical_step * 19) + 2)
			' Both fonts, the pen and the brush created in this method are disposed before it
			' returns.
			lo_font.Dispose()
			lo_small_font.Dispose()
			lo_pen.Dispose()
			lo_brush.Dispose()

		End With
		' An explicit Return, which ends the Sub the same way reaching End Sub would.
		Return
	End Sub
End Class
