' Draws the 2006 IRS Form 944 onto a drawing surface supplied by the caller: page 1, page 2 and
' the 944-V payment voucher, plus a fixed description record. Each print method takes a
' FormControlType and an XmlDocument holding the return. The FormControlType carries the surface,
' the form and data offsets, the shade level, the data font and the print option. Each method
' draws in up to three passes chosen by PrintOption: the blank form, then the header fields, then
' the amounts and checkboxes read by XPath. Each dollar figure goes through FormAmount and is
' split at its decimal point so dollars and cents sit either side of the form's decimal marker. No
' state is kept between calls, and each method creates and disposes its own pens and brushes.
Imports RenbeTix.Support

'==================================================================
Public Class US_Form944

	'==================================================================
	Public Shared Function Description() As FormSupport.FormInfoType

		' Static identification of the form. RevisionAlt carries the same revision with the month
		' written out, and Number and Title match the heading drawn on page 1.
		Return ( _
			New FormSupport.FormInfoType With { _
			.Government = "United States", _
			.Abbreviation = "US", _
			.Agency = "IRS", _
			.Number = "Form 944", _
			.Title = "Employer's Annual Federal Tax Return", _
			.Revision = "Rev. 1-2006", _
			.RevisionAlt = "Rev. January 2006" _
			} _
		)

	End Function

	'==================================================================
	Public Shared Sub Print_Page1(ByVal ao_Control As FormSupport.FormControlType, ByVal ao_Data As System.Xml.XmlDocument)

		' Draws page 1 onto ao_Control.Surface in three passes: the blank form, the entity header,
		' then the Part 1 amounts, each chosen by PrintOption. Most ao_Data nodes read below are
		' required; only those tested with IsNothing first may be missing.
		Dim li_Shading As Integer
		' Loop counter used twice. The form pass uses it to draw the seven EIN boxes and the data
		' pass uses it to print the matching seven EIN characters. Both loops run 0 to 6 on the
		' same 35-unit pitch, so the characters stay in step with the boxes.
		Dim li_Idx As Integer

		'  shading percentage
		li_Shading = 225 + (100 - ao_Control.RelativeShade)
		' RelativeShade moves the light gray. At 100 the level is 225 and at 90 it is 235. From 70
		' downward the level reaches 255 (white) and is held there, because Color.FromArgb accepts
		' only 0 to 255 per channel.
		If li_Shading > 255 Then
			li_Shading = 255
			If li_Shading < 0 Then li_Shading = 0
		End If

		'  initialize form-variables based on whether we're being called by the "printer" or the "viewer"
		Dim lf_Form_OffsetX As Single = ao_Control.FormOffset.X - 2
		' Page 1 shifts 2 units left and 17 up from the user's offsets, and every Y constant below
		' is written with that 17 already taken off, as the "82 - 17" notes show. Form and data
		' offsets are applied separately, so printed data can be nudged without moving the drawn
		' form.
		Dim lf_Form_OffsetY As Single = ao_Control.FormOffset.Y - 17
		' Data coordinates get the same shift of 2 left and 17 up as the form. With equal
		' FormOffset and DataOffset, each value lands at the position its box was laid out for.
		' For example, DataOffset (3, 0) against FormOffset (0, 0) moves every printed value 3
		' units right while the boxes stay where they are.
		Dim lf_Data_OffsetX As Single = ao_Control.DataOffset.X - 2
		Dim lf_Data_OffsetY As Single = ao_Control.DataOffset.Y - 17

		'  initialize variables specific to this (every) form
		Dim larg_Shading As System.Drawing.Color = System.Drawing.Color.FromArgb(255, li_Shading, li_Shading, li_Shading)
		'  darker shading for dark bacground
		li_Shading = 140 + (100 - ao_Control.RelativeShade)
		' The same rule with a base of 140 gives the darker drop-shadow gray. For example,
		' RelativeShade 100 gives 140 and 80 gives 160.
		If li_Shading > 255 Then
			li_Shading = 255
			If li_Shading < 0 Then li_Shading = 0
		End If
		Dim larg_DarkShading As System.Drawing.Color = System.Drawing.Color.FromArgb(255, li_Shading, li_Shading, li_Shading)
		' The white brush serves both as text color on black bars and as the fill that clears
		' entry boxes over the shaded background. The black brush likewise fills the heading bars
		' and the decimal squares.
		Dim larg_BlackLine As New System.Drawing.Pen(System.Drawing.Color.Black)
		Dim larg_BlackText As System.Drawing.Brush = New System.Drawing.SolidBrush(System.Drawing.Color.Black)
		' The dark brush is used on this page only for the drop shadow behind the Who Must File
		' box. The light brush fills that box's face and also the whole Part 1 background.
		Dim larg_DarkBG As System.Drawing.Brush = New System.Drawing.SolidBrush(larg_DarkShading)
		Dim larg_LightBG As System.Drawing.Brush = New System.Drawing.SolidBrush(larg_Shading)
		Dim larg_WhiteText As System.Drawing.Brush = New System.Drawing.SolidBrush(System.Drawing.Color.White)
		' DataFont comes from the caller and is used for every data value. The fonts for the
		' form's own printed text are created as each item is drawn.
		Dim larg_DataFont As System.Drawing.Font = ao_Control.DataFont
		' Both font variables are reassigned before each run of form text. The font in effect for
		' any DrawString is therefore the one assigned most recently above it, so moving a
		' DrawString means checking which assignment comes before it in its new place.
		Dim larg_TinyFont As System.Drawing.Font
		Dim larg_NormalFont As System.Drawing.Font

		'  generic variables used throughout
		Dim lf_PX As Single
		' Scratch coordinates reused by every drawing call. Most items set both values before
		' drawing, but several calls rely on the X or Y left over from the item before them.
		' Inserting a new item between such calls can move the later text onto the wrong row or
		' column.
		Dim lf_PY As Single

		'  print form for both actual form or preview form
		With ao_Control.Surface
			' The page is drawn in three separate Select blocks rather than one because the print
			' options overlap. FormAndData runs all three, FormOnly only this one, DataWithLabel
			' the second and third, and DataOnly only the third. The form must come first: its
			' white entry boxes are filled rectangles that would paint over any data already drawn
			' in them.
			Select Case ao_Control.PrintOption

				'================================================================
				Case FormSupport.PrintOption.FormOnly, FormSupport.PrintOption.FormAndData

					'  form legend
					larg_TinyFont = New System.Drawing.Font("Arial", 7, FontStyle.Regular)
					' The small "Form" caption starts at X 50, 27 units left of the large form
					' number at 77. It is 15 units lower (65 against 50), so the small word sits
					' level with the lower part of the 17-point number.
					lf_PX = lf_Form_OffsetX + 50
					lf_PY = lf_Form_OffsetY + 65 ' 82 - 17
					.DrawString("Form", larg_TinyFont, larg_BlackText, lf_PX, lf_PY)
					larg_NormalFont = New System.Drawing.Font("Arial", 17, FontStyle.Bold)
					lf_PX = lf_Form_OffsetX + 77
					lf_PY = lf_Form_OffsetY + 50
					.DrawString("944 for 2006:", larg_NormalFont, larg_BlackText, lf_PX, lf_PY)

					'  form name
					larg_NormalFont = New System.Drawing.Font("Arial", 13, FontStyle.Bold)
					' The 13-point title starts at X 230, to the right of the form number. The
					' Treasury line below it starts 2 units further right, at 232, and 20 units
					' lower, at Y 75.
					lf_PX = lf_Form_OffsetX + 230
					lf_PY = lf_Form_OffsetY + 55
					.DrawString("Employer's ANNUAL Federal Tax Return", larg_NormalFont, larg_BlackText, lf_PX, lf_PY)

					larg_TinyFont = New System.Drawing.Font("Arial", 7, FontStyle.Regular)
					lf_PX = lf_Form_OffsetX + 232
					lf_PY = lf_Form_OffsetY + 75 ' 92 - 17
					.DrawString("Department of the Treasury -- Internal Revenue Service", larg_TinyFont, larg_BlackText, lf_PX, lf_PY)
					Dim ls_String As String = "OMB No. 1545-2007"
					' The OMB number is right-aligned to X 800 by subtracting its measured width,
					' so its right edge stays fixed whatever the font's metrics.
					Dim ls_MaxX As Single = lf_Form_OffsetX + 800
					' MeasureString reports width in the surface's own page units, the same units
					' as the X positions. The subtraction therefore needs no conversion: a string
					' 60 units wide is drawn from X 740 so that it ends at 800.
					Dim lsize_Temp As SizeF = .MeasureString(ls_String, larg_TinyFont)
					lf_PX = ls_MaxX - lsize_Temp.Width
					lf_PY = lf_Form_OffsetY + 75
					.DrawString(ls_String, larg_TinyFont, larg_BlackText, lf_PX, lf_PY)

					larg_NormalFont = New System.Drawing.Font("RenbeTix OCR", 12, FontStyle.Regular)
					ls_String = "790106"
					' Right-aligned the same way, to X 805, which is 5 units past the form's right
					' edge at 800 (50 + 750).
					ls_MaxX = lf_Form_OffsetX + 805
					lsize_Temp = .MeasureString(ls_String, larg_NormalFont)
					lf_PX = ls_MaxX - lsize_Temp.Width
					' Y is written as 47 + 10, which gives 57. The string therefore sits 7 units
					' below the top of the 17-point form number at Y 50, in the upper right corner
					' above the entity area.
					lf_PY = lf_Form_OffsetY + 47 + 10
					.DrawString(ls_String, larg_NormalFont, larg_BlackText, lf_PX, lf_PY)

					'================================================================
					'  employer identification number box

					lf_PX = lf_Form_OffsetX + 50
					lf_PY = lf_Form_OffsetY + 90
					' The entity box spans X 50 to 622 and Y 90 to 265; the name, trade name and
					' address boxes below sit inside it.
					.DrawRectangle(larg_BlackLine, lf_PX, lf_PY, 572, 175)

					larg_TinyFont = New System.Drawing.Font("Arial", 7, FontStyle.Bold)
					' The EIN caption at Y 112 sits level with the lower part of the EIN entry
					' boxes, which span Y 95 to 121. It starts 3 units inside the entity box's
					' left edge at X 50.
					lf_PX = lf_Form_OffsetX + 53
					lf_PY = lf_Form_OffsetY + 112
					.DrawString("Employer identification number (EIN)", larg_TinyFont, larg_BlackText, lf_PX, lf_PY)

					lf_PX = lf_Form_OffsetX + 235
					lf_PY = lf_Form_OffsetY + 95
					' EIN entry layout: two boxes for the first two digits, a short dash at Y 110,
					' then seven boxes. This matches the nine characters the data block requires.
					.DrawRectangle(larg_BlackLine, lf_PX, lf_PY, 26, 26)
					lf_PX = lf_Form_OffsetX + 271
					lf_PY = lf_Form_OffsetY + 95
					' The second box spans X 271 to 297, leaving a 10-unit gap after the first box
					' at 235 to 261. The data pass prints the second EIN character at X 276, 5
					' units inside this box.
					.DrawRectangle(larg_BlackLine, lf_PX, lf_PY, 26, 26)
					lf_PX = lf_Form_OffsetX + 306
					lf_PY = lf_Form_OffsetY + 110
					' The dash runs from X 306 to 316 at Y 110, about halfway down the boxes. It
					' is drawn as a plain line and is not part of the data. The seven boxes after
					' it begin at X 324.
					.DrawLine(larg_BlackLine, lf_PX, lf_PY, lf_PX + 10, lf_PY)

					For li_Idx = 0 To 6
						' The seven boxes are 26 wide on a 35-unit pitch, at X 324, 359, ... 534,
						' so the last one ends at 560.
						lf_PX = lf_Form_OffsetX + 324 + (li_Idx * 35)
						lf_PY = lf_Form_OffsetY + 95
						.DrawRectangle(larg_BlackLine, lf_PX, lf_PY, 26, 26)

					Next

					'  NAME BOX
					larg_TinyFont = New System.Drawing.Font("Arial", 7, FontStyle.Bold)
					' Each of the three entity rows has a bold caption at X 53 followed by an
					' italic note. The note's X is fixed (83 here, 113 for the trade name) and is
					' not measured from the caption. Changing a caption's text or size therefore
					' means moving its note by hand.
					lf_PX = lf_Form_OffsetX + 53
					lf_PY = lf_Form_OffsetY + 141
					.DrawString("Name", larg_TinyFont, larg_BlackText, lf_PX, lf_PY)
					larg_TinyFont = New System.Drawing.Font("Arial", 7, FontStyle.Italic)
					lf_PX = lf_Form_OffsetX + 83
					lf_PY = lf_Form_OffsetY + 141
					.DrawString("(not your trade name)", larg_TinyFont, larg_BlackText, lf_PX, lf_PY)
					lf_PX = lf_Form_OffsetX + 186
					lf_PY = lf_Form_OffsetY + 126
					' The name box spans X 186 to 614 and Y 126 to 152. The caption at Y 141 sits
					' level with its lower half, and the data pass prints the name at Y 131.
					.DrawRectangle(larg_BlackLine, lf_PX, lf_PY, 428, 26)

					'  TRADENAME BOX
					larg_TinyFont = New System.Drawing.Font("Arial", 7, FontStyle.Bold)
					lf_PX = lf_Form_OffsetX + 53
					lf_PY = lf_Form_OffsetY + 171
					.DrawString("Trade Name", larg_TinyFont, larg_BlackText, lf_PX, lf_PY)
					larg_TinyFont = New System.Drawing.Font("Arial", 7, FontStyle.Italic)
					lf_PX = lf_Form_OffsetX + 113
					lf_PY = lf_Form_OffsetY + 171
					.DrawString("(if any)", larg_TinyFont, larg_BlackText, lf_PX, lf_PY)
					lf_PX = lf_Form_OffsetX + 154
					lf_PY = lf_Form_OffsetY + 157
					' The trade-name box spans X 154 to 614 and Y 157 to 183. It starts further
					' left than the name box, but both end at X 614, as does the address box
					' below.
					.DrawRectangle(larg_BlackLine, lf_PX, lf_PY, 460, 26)

					'  ADDRESS BOX
					larg_TinyFont = New System.Drawing.Font("Arial", 7, FontStyle.Bold)
					lf_PX = lf_Form_OffsetX + 53
					lf_PY = lf_Form_OffsetY + 201
					.DrawString("Address", larg_TinyFont, larg_BlackText, lf_PX, lf_PY)
					lf_PX = lf_Form_OffsetX + 104
					lf_PY = lf_Form_OffsetY + 187
					' The address box spans X 104 to 614 and Y 187 to 213. The Number, Street and
					' Suite captions at Y 214 sit just under it. The data pass does not use these
					' parts: it prints the joined address as one string from X 120.
					.DrawRectangle(larg_BlackLine, lf_PX, lf_PY, 510, 26)

					larg_TinyFont = New System.Drawing.Font("Arial", 6, FontStyle.Regular)
					lf_PX = lf_Form_OffsetX + 185
					lf_PY = lf_Form_OffsetY + 214
					.DrawString("Number", larg_TinyFont, larg_BlackText, lf_PX, lf_PY)

					lf_PX = lf_Form_OffsetX + 290
					lf_PY = lf_Form_OffsetY + 214
					.DrawString("Street", larg_TinyFont, larg_BlackText, lf_PX, lf_PY)

					lf_PX = lf_Form_OffsetX + 522
					lf_PY = lf_Form_OffsetY + 214
					.DrawString("Suite or room number", larg_TinyFont, larg_BlackText, lf_PX, lf_PY)

					lf_PX = lf_Form_OffsetX + 104
					lf_PY = lf_Form_OffsetY + 225
					' The city box spans X 104 to 445 on the next row, Y 225 to 251, with its
					' caption beneath at Y 253. The State box (456 to 506) and the ZIP box (515 to
					' 615) follow on the same row.
					.DrawRectangle(larg_BlackLine, lf_PX, lf_PY, 341, 26)

					lf_PX = lf_Form_OffsetX + 181
					lf_PY = lf_Form_OffsetY + 253
					.DrawString("City", larg_TinyFont, larg_BlackText, lf_PX, lf_PY)

					lf_PX = lf_Form_OffsetX + 456
					lf_PY = lf_Form_OffsetY + 225
					.DrawRectangle(larg_BlackLine, lf_PX, lf_PY, 50, 26)

					lf_PX = lf_Form_OffsetX + 465
					lf_PY = lf_Form_OffsetY + 253
					.DrawString("State", larg_TinyFont, larg_BlackText, lf_PX, lf_PY)

					lf_PX = lf_Form_OffsetX + 515
					lf_PY = lf_Form_OffsetY + 225
					.DrawRectangle(larg_BlackLine, lf_PX, lf_PY, 100, 26)

					lf_PX = lf_Form_OffsetX + 528
					lf_PY = lf_Form_OffsetY + 253
					.DrawString("ZIP code", larg_TinyFont, larg_BlackText, lf_PX, lf_PY)

					' The Who Must File box sits to the right of the entity box. It starts at X
					' 630, 8 units past the entity box's right edge at 622, and measures 165 by
					' 116 units.
					lf_PX = lf_Form_OffsetX + 630
					lf_PY = lf_Form_OffsetY + 90
					' The dark fill is drawn first, 8 units down and right, and the light box and
					' its border are drawn over it, leaving an 8-unit shadow on the right and
					' bottom. Reversing the order would cover the light box with the dark one.
					.FillRectangle(larg_DarkBG, lf_PX + 8, lf_PY + 8, 165, 116)
					.FillRectangle(larg_LightBG, lf_PX, lf_PY, 165, 116)
					.DrawRectangle(larg_BlackLine, lf_PX, lf_PY, 165, 116)

					' The black title bar is inset 5 units inside the 165-wide box; its white
					' heading is drawn on it next.
					.FillRectangle(larg_BlackText, lf_PX + 5, lf_PY + 5, 155, 18)

					' The white heading starts at X 638, 3 units inside the black bar at 635, and
					' at Y 96, 1 unit below the bar's top at 95. Moving the bar without moving the
					' heading leaves white text on the light gray.
					larg_NormalFont = New System.Drawing.Font("Arial", 9, FontStyle.Bold)
					lf_PX = lf_Form_OffsetX + 638
					lf_PY = lf_Form_OffsetY + 96
					.DrawString("Who Must File Form 944", larg_NormalFont, larg_WhiteText, lf_PX, lf_PY)

					larg_NormalFont = New System.Drawing.Font("Arial", 9, FontStyle.Regular)
					lf_PX = lf_Form_OffsetX + 639
					lf_PY = lf_Form_OffsetY + 121
					' Body lines are 15 units apart, at Y 121, 136, 151, 166 and 181. The first
					' three use the regular 9-point font, and the last two switch to bold.
					.DrawString("You must file annual", larg_NormalFont, larg_BlackText, lf_PX, lf_PY)
					lf_PX = lf_Form_OffsetX + 639
					lf_PY = lf_Form_OffsetY + 136
					.DrawString("Form 944 instead of filing", larg_NormalFont, larg_BlackText, lf_PX, lf_PY)
					lf_PX = lf_Form_OffsetX + 639
					lf_PY = lf_Form_OffsetY + 151
					.DrawString("quarterly Forms 941", larg_NormalFont, larg_BlackText, lf_PX, lf_PY)

					'--------
					larg_NormalFont = New System.Drawing.Font("Arial", 9, FontStyle.Bold)
					lf_PX = lf_Form_OffsetX + 639
					lf_PY = lf_Form_OffsetY + 166
					.DrawString("only if the IRS notified", larg_NormalFont, larg_BlackText, lf_PX, lf_PY)
					lf_PX = lf_Form_OffsetX + 639
					lf_PY = lf_Form_OffsetY + 181
					.DrawString("you in writing.", larg_NormalFont, larg_BlackText, lf_PX, lf_PY)
					'--------

					larg_NormalFont = New System.Drawing.Font("Arial", 9, FontStyle.Bold)
					lf_PX = lf_Form_OffsetX + 50
					lf_PY = lf_Form_OffsetY + 266
					' The instruction line at Y 266 sits just below the entity box, whose bottom
					' edge is at 265, and above the Part 1 band at 280. It is drawn without a
					' layout rectangle, so it does not wrap.
					.DrawString("Read the separate instructions before you fill out this form. Please type or print within the boxes.", larg_NormalFont, larg_BlackText, lf_PX, lf_PY)

					'================================================================

					lf_PX = lf_Form_OffsetX + 50
					lf_PY = lf_Form_OffsetY + 280
					' Black band for the Part 1 heading. The white heading text must be drawn
					' after the band or it disappears.
					.FillRectangle(larg_BlackText, lf_PX, lf_PY, 750, 18)
					larg_NormalFont = New System.Drawing.Font("Arial", 9, FontStyle.Bold)
					lf_PX = lf_Form_OffsetX + 65
					lf_PY = lf_Form_OffsetY + 283
					' The heading text starts at X 65, 15 units in from the band's left edge, and
					' at Y 283, 3 units below the band's top.
					.DrawString("Part 1: Answer these questions for 2006.", larg_NormalFont, larg_WhiteText, lf_PX, lf_PY)

					'================================================================
					'  section 1 - main area (background)
					lf_PX = lf_Form_OffsetX + 50
					lf_PY = lf_Form_OffsetY + 298
					' Light background for all of Part 1, Y 298 to 1038. The white entry boxes are
					' filled over it afterwards so they stand out, so this fill has to come before
					' them.
					.FillRectangle(larg_LightBG, lf_PX, lf_PY, 750, 740)

					'================================================================
					'  TOP portion
					larg_NormalFont = New System.Drawing.Font("Arial", 8.5, FontStyle.Bold)
					' Each numbered row follows the same pattern. The line number is at X 60 and
					' the label at 72. The number is repeated at 600 beside the amount box, and a
					' dotted leader starts at 585. The white box and its decimal square come last.
					lf_PX = lf_Form_OffsetX + 60
					' Each row is given as 298 (the top of Part 1) plus an offset, so the rows
					' stay aligned relative to the Part 1 band.
					lf_PY = lf_Form_OffsetY + 298 + 23
					.DrawString("1", larg_NormalFont, larg_BlackText, lf_PX, lf_PY)
					lf_PX = lf_Form_OffsetX + 72
					lf_PY = lf_Form_OffsetY + 298 + 23
					.DrawString("Wages, tips, and other compensation", larg_NormalFont, larg_BlackText, lf_PX, lf_PY)
					lf_PX = lf_Form_OffsetX + 600
					lf_PY = lf_Form_OffsetY + 298 + 23
					.DrawString("1", larg_NormalFont, larg_BlackText, lf_PX, lf_PY)
					lf_PX = lf_Form_OffsetX + 585
					lf_PY = lf_Form_OffsetY + 321
					FormSupport.DrawDottedLine(ao_Control.Surface, lf_PX, lf_PY, 285)

					lf_PX = lf_Form_OffsetX + 615
					lf_PY = lf_Form_OffsetY + 306
					' The box is cleared to white before its outline is drawn, so the shaded
					' background does not show inside it.
					.FillRectangle(larg_WhiteText, lf_PX, lf_PY, 182, 25)
					.DrawRectangle(larg_BlackLine, lf_PX, lf_PY, 182, 25)
					lf_PX = lf_Form_OffsetX + 753
					lf_PY = lf_Form_OffsetY + 324
					' The 4x4 square marks the decimal point: dollars go to its left and cents to
					' its right. In a 182-wide box starting at 615 it sits at 753, 138 units in;
					' the 143-wide boxes put it at box X + 108.
					.FillRectangle(larg_BlackText, lf_PX, lf_PY, 4, 4)

					'================================================================
					larg_NormalFont = New System.Drawing.Font("Arial", 8.5, FontStyle.Bold)
					lf_PX = lf_Form_OffsetX + 60
					lf_PY = lf_Form_OffsetY + 298 + 57
					.DrawString("2", larg_NormalFont, larg_BlackText, lf_PX, lf_PY)
					lf_PX = lf_Form_OffsetX + 72
					lf_PY = lf_Form_OffsetY + 298 + 57
					.DrawString("Total income tax withheld from wages, tips, and other compensation", larg_NormalFont, larg_BlackText, lf_PX, lf_PY)
					lf_PX = lf_Form_OffsetX + 600
					lf_PY = lf_Form_OffsetY + 298 + 57
					.DrawString("2", larg_NormalFont, larg_BlackText, lf_PX, lf_PY)
					lf_PX = lf_Form_OffsetX + 585
					lf_PY = lf_Form_OffsetY + 298 + 57
					FormSupport.DrawDottedLine(ao_Control.Surface, lf_PX, lf_PY, 110)

					lf_PX = lf_Form_OffsetX + 615
					lf_PY = lf_Form_OffsetY + 340
					.FillRectangle(larg_WhiteText, lf_PX, lf_PY, 182, 25)
					.DrawRectangle(larg_BlackLine, lf_PX, lf_PY, 182, 25)
					lf_PX = lf_Form_OffsetX + 753
					lf_PY = lf_Form_OffsetY + 358
					.FillRectangle(larg_BlackText, lf_PX, lf_PY, 4, 4)

					'================================================================
					larg_NormalFont = New System.Drawing.Font("Arial", 8.5, FontStyle.Bold)
					lf_PX = lf_Form_OffsetX + 60
					lf_PY = lf_Form_OffsetY + 298 + 79
					.DrawString("3", larg_NormalFont, larg_BlackText, lf_PX, lf_PY)
					lf_PX = lf_Form_OffsetX + 72
					lf_PY = lf_Form_OffsetY + 298 + 79
					.DrawString("If no wages, tips, and other compensation are subject to social security or Medicare tax", larg_NormalFont, larg_BlackText, lf_PX, lf_PY)
					lf_PX = lf_Form_OffsetX + 600
					lf_PY = lf_Form_OffsetY + 298 + 79
					.DrawString("3", larg_NormalFont, larg_BlackText, lf_PX, lf_PY)
					lf_PX = lf_Form_OffsetX + 585
					lf_PY = lf_Form_OffsetY + 298 + 79
					FormSupport.DrawDottedLine(ao_Control.Surface, lf_PX, lf_PY, 10)

					lf_PX = lf_Form_OffsetX + 615
					lf_PY = lf_Form_OffsetY + 374
					' A 15 by 15 checkbox spanning X 615 to 630 and Y 374 to 389. The data pass
					' marks it with an "X" at 617, 375 when WagesNotSubjToSSMedicareTaxes is
					' present.
					.FillRectangle(larg_WhiteText, lf_PX, lf_PY, 15, 15)
					.DrawRectangle(larg_BlackLine, lf_PX, lf_PY, 15, 15)
					larg_NormalFont = New System.Drawing.Font("Arial", 8.5, FontStyle.Regular)
					lf_PX = lf_Form_OffsetX + 634
					lf_PY = lf_Form_OffsetY + 377
					.DrawString("Check and go to line 5.", larg_NormalFont, larg_BlackText, lf_PX, lf_PY)

					'================================================================
					larg_NormalFont = New System.Drawing.Font("Arial", 8.5, FontStyle.Bold)
					lf_PX = lf_Form_OffsetX + 60
					lf_PY = lf_Form_OffsetY + 298 + 96
					.DrawString("4", larg_NormalFont, larg_BlackText, lf_PX, lf_PY)
					lf_PX = lf_Form_OffsetX + 72
					lf_PY = lf_Form_OffsetY + 298 + 96
					.DrawString("Taxable social security and Medicare wages and tips:", larg_NormalFont, larg_BlackText, lf_PX, lf_PY)
					larg_NormalFont = New System.Drawing.Font("Arial", 8.5, FontStyle.Italic)
					lf_PX = lf_Form_OffsetX + 314
					lf_PY = lf_Form_OffsetY + 298 + 109
					.DrawString("Column 1", larg_NormalFont, larg_BlackText, lf_PX, lf_PY)
					lf_PX = lf_Form_OffsetX + 515
					' Column 2 reuses the Y set for Column 1 (298 + 109 = 407), so both column
					' captions share one row. Each caption sits over its own 143-wide box: Column
					' 1 at 314 over 270, Column 2 at 515 over 470.
					.DrawString("Column 2", larg_NormalFont, larg_BlackText, lf_PX, lf_PY)

					'================================================================
					larg_NormalFont = New System.Drawing.Font("Arial", 8.5, FontStyle.Bold)
					lf_PX = lf_Form_OffsetX + 72
					lf_PY = lf_Form_OffsetY + 298 + 139
					.DrawString("4a", larg_NormalFont, larg_BlackText, lf_PX, lf_PY)
					lf_PX = lf_Form_OffsetX + 89
					lf_PY = lf_Form_OffsetY + 298 + 139
					.DrawString("Taxable social security wages", larg_NormalFont, larg_BlackText, lf_PX, lf_PY)

					lf_PX = lf_Form_OffsetX + 270
					lf_PY = lf_Form_OffsetY + 298 + 125
					.FillRectangle(larg_WhiteText, lf_PX, lf_PY, 143, 25)
					.DrawRectangle(larg_BlackLine, lf_PX, lf_PY, 143, 25)

					lf_PX = lf_Form_OffsetX + 378
					lf_PY = lf_Form_OffsetY + 298 + 143
					.FillRectangle(larg_BlackText, lf_PX, lf_PY, 4, 4)

					larg_NormalFont = New System.Drawing.Font("Arial", 8.5, FontStyle.Regular)
					lf_PX = lf_Form_OffsetX + 420
					lf_PY = lf_Form_OffsetY + 298 + 139
					' The rates are printed text only; no multiplication is done here. The column
					' 2 amounts come from the data as given.
					.DrawString("x .124 =", larg_NormalFont, larg_BlackText, lf_PX, lf_PY)

					lf_PX = lf_Form_OffsetX + 470
					lf_PY = lf_Form_OffsetY + 298 + 125
					.FillRectangle(larg_WhiteText, lf_PX, lf_PY, 143, 25)
					.DrawRectangle(larg_BlackLine, lf_PX, lf_PY, 143, 25)

					lf_PX = lf_Form_OffsetX + 578
					lf_PY = lf_Form_OffsetY + 298 + 143
					.FillRectangle(larg_BlackText, lf_PX, lf_PY, 4, 4)

					'================================================================
					larg_NormalFont = New System.Drawing.Font("Arial", 8.5, FontStyle.Bold)
					lf_PX = lf_Form_OffsetX + 72
					lf_PY = lf_Form_OffsetY + 298 + 171
					' Box tops step 35 units from 4a to 4b (423 to 458) and 30 from 4b to 4c (458
					' to 488). The labels step 32 and then 33 (437, 469, 502). Each row's data Y
					' is set separately in the data pass.
					.DrawString("4b", larg_NormalFont, larg_BlackText, lf_PX, lf_PY)
					lf_PX = lf_Form_OffsetX + 89
					lf_PY = lf_Form_OffsetY + 298 + 171
					.DrawString("Taxable social security tips", larg_NormalFont, larg_BlackText, lf_PX, lf_PY)

					lf_PX = lf_Form_OffsetX + 270
					lf_PY = lf_Form_OffsetY + 298 + 160
					.FillRectangle(larg_WhiteText, lf_PX, lf_PY, 143, 25)
					.DrawRectangle(larg_BlackLine, lf_PX, lf_PY, 143, 25)

					lf_PX = lf_Form_OffsetX + 378
					lf_PY = lf_Form_OffsetY + 298 + 178
					.FillRectangle(larg_BlackText, lf_PX, lf_PY, 4, 4)

					larg_NormalFont = New System.Drawing.Font("Arial", 8.5, FontStyle.Regular)
					lf_PX = lf_Form_OffsetX + 420
					lf_PY = lf_Form_OffsetY + 298 + 171
					.DrawString("x .124 =", larg_NormalFont, larg_BlackText, lf_PX, lf_PY)

					lf_PX = lf_Form_OffsetX + 470
					lf_PY = lf_Form_OffsetY + 298 + 160
					.FillRectangle(larg_WhiteText, lf_PX, lf_PY, 143, 25)
					.DrawRectangle(larg_BlackLine, lf_PX, lf_PY, 143, 25)

					lf_PX = lf_Form_OffsetX + 578
					lf_PY = lf_Form_OffsetY + 298 + 178
					.FillRectangle(larg_BlackText, lf_PX, lf_PY, 4, 4)

					'================================================================
					larg_NormalFont = New System.Drawing.Font("Arial", 8.5, FontStyle.Bold)
					lf_PX = lf_Form_OffsetX + 72
					lf_PY = lf_Form_OffsetY + 298 + 204
					.DrawString("4c", larg_NormalFont, larg_BlackText, lf_PX, lf_PY)
					lf_PX = lf_Form_OffsetX + 89
					lf_PY = lf_Form_OffsetY + 298 + 204
					.DrawString("Taxable Medicare wages & tips", larg_NormalFont, larg_BlackText, lf_PX, lf_PY)

					lf_PX = lf_Form_OffsetX + 270
					lf_PY = lf_Form_OffsetY + 298 + 190
					.FillRectangle(larg_WhiteText, lf_PX, lf_PY, 143, 25)
					.DrawRectangle(larg_BlackLine, lf_PX, lf_PY, 143, 25)

					lf_PX = lf_Form_OffsetX + 378
					lf_PY = lf_Form_OffsetY + 298 + 208
					.FillRectangle(larg_BlackText, lf_PX, lf_PY, 4, 4)

					larg_NormalFont = New System.Drawing.Font("Arial", 8.5, FontStyle.Regular)
					lf_PX = lf_Form_OffsetX + 420
					lf_PY = lf_Form_OffsetY + 298 + 202
					' The 4c rate text is drawn at Y 500, 2 units above the 4c label at 502. The
					' 4a and 4b rate texts use the same Y as their labels.
					.DrawString("x .029 =", larg_NormalFont, larg_BlackText, lf_PX, lf_PY)

					lf_PX = lf_Form_OffsetX + 470
					lf_PY = lf_Form_OffsetY + 298 + 190
					.FillRectangle(larg_WhiteText, lf_PX, lf_PY, 143, 25)
					.DrawRectangle(larg_BlackLine, lf_PX, lf_PY, 143, 25)

					lf_PX = lf_Form_OffsetX + 578
					lf_PY = lf_Form_OffsetY + 298 + 208
					.FillRectangle(larg_BlackText, lf_PX, lf_PY, 4, 4)

					'================================================================
					larg_NormalFont = New System.Drawing.Font("Arial", 8.5, FontStyle.Bold)
					lf_PX = lf_Form_OffsetX + 72
					lf_PY = lf_Form_OffsetY + 298 + 239
					.DrawString("4d", larg_NormalFont, larg_BlackText, lf_PX, lf_PY)
					lf_PX = lf_Form_OffsetX + 89
					lf_PY = lf_Form_OffsetY + 298 + 239
					.DrawString("Total social security and Medicare taxes", larg_NormalFont, larg_BlackText, lf_PX, lf_PY)
					larg_NormalFont = New System.Drawing.Font("Arial", 8.5, FontStyle.Italic)
					lf_PX = lf_Form_OffsetX + 322
					lf_PY = lf_Form_OffsetY + 298 + 239
					.DrawString("(Column 2,", larg_NormalFont, larg_BlackText, lf_PX, lf_PY)
					larg_NormalFont = New System.Drawing.Font("Arial", 8.5, FontStyle.Regular)
					lf_PX = lf_Form_OffsetX + 385
					lf_PY = lf_Form_OffsetY + 298 + 239
					' The italic "(Column 2," and the regular remainder are drawn by separate
					' DrawString calls, because one call draws in a single font style. The second
					' run starts at a fixed X of 385.
					.DrawString("lines 4a + 4b + 4c = line 4d)", larg_NormalFont, larg_BlackText, lf_PX, lf_PY)

					larg_NormalFont = New System.Drawing.Font("Arial", 8.5, FontStyle.Bold)
					lf_PX = lf_Form_OffsetX + 592
					lf_PY = lf_Form_OffsetY + 298 + 239
					.DrawString("4d", larg_NormalFont, larg_BlackText, lf_PX, lf_PY)
					lf_PX = lf_Form_OffsetX + 585
					lf_PY = lf_Form_OffsetY + 298 + 239
					FormSupport.DrawDottedLine(ao_Control.Surface, lf_PX, lf_PY, 50)

					lf_PX = lf_Form_OffsetX + 615
					lf_PY = lf_Form_OffsetY + 298 + 224
					.FillRectangle(larg_WhiteText, lf_PX, lf_PY, 182, 25)
					.DrawRectangle(larg_BlackLine, lf_PX, lf_PY, 182, 25)
					lf_PX = lf_Form_OffsetX + 753
					lf_PY = lf_Form_OffsetY + 298 + 242
					.FillRectangle(larg_BlackText, lf_PX, lf_PY, 4, 4)

					'================================================================
					larg_NormalFont = New System.Drawing.Font("Arial", 8.5, FontStyle.Bold)
					lf_PX = lf_Form_OffsetX + 60
					lf_PY = lf_Form_OffsetY + 298 + 271
					.DrawString("5", larg_NormalFont, larg_BlackText, lf_PX, lf_PY)
					lf_PX = lf_Form_OffsetX + 72
					.DrawString("Total taxes before adjustments", larg_NormalFont, larg_BlackText, lf_PX, lf_PY)
					larg_NormalFont = New System.Drawing.Font("Arial", 8.5, FontStyle.Regular)
					lf_PX = lf_Form_OffsetX + 255
					.DrawString("(lines 2 + 4d = line 5)", larg_NormalFont, larg_BlackText, lf_PX, lf_PY)

					larg_NormalFont = New System.Drawing.Font("Arial", 8.5, FontStyle.Bold)
					lf_PX = lf_Form_OffsetX + 600
					.DrawString("5", larg_NormalFont, larg_BlackText, lf_PX, lf_PY)
					lf_PX = lf_Form_OffsetX + 595
					FormSupport.DrawDottedLine(ao_Control.Surface, lf_PX, lf_PY, 210)

					lf_PX = lf_Form_OffsetX + 615
					' The box Y is written as 254 + 300 = 554 and the square as 272 + 300 = 572.
					' These equal 298 + 256 and 298 + 274, in the same units as the 298-based
					' rows.
					lf_PY = lf_Form_OffsetY + 254 + 300
					.FillRectangle(larg_WhiteText, lf_PX, lf_PY, 182, 25)
					.DrawRectangle(larg_BlackLine, lf_PX, lf_PY, 182, 25)
					lf_PX = lf_Form_OffsetX + 753
					lf_PY = lf_Form_OffsetY + 272 + 300
					.FillRectangle(larg_BlackText, lf_PX, lf_PY, 4, 4)

					'================================================================
					larg_NormalFont = New System.Drawing.Font("Arial", 8.5, FontStyle.Bold)
					lf_PX = lf_Form_OffsetX + 60
					lf_PY = lf_Form_OffsetY + 298 + 290
					.DrawString("6", larg_NormalFont, larg_BlackText, lf_PX, lf_PY)
					lf_PX = lf_Form_OffsetX + 72
					.DrawString("TAX ADJUSTMENTS", larg_NormalFont, larg_BlackText, lf_PX, lf_PY)
					lf_PX = lf_Form_OffsetX + 195
					larg_NormalFont = New System.Drawing.Font("Arial", 8.5, FontStyle.Regular)
					.DrawString("(Read the instructions for line 6 before completing lines 6a through 6f.):", larg_NormalFont, larg_BlackText, lf_PX, lf_PY)

					lf_PY = lf_Form_OffsetY + 298 + 322
					larg_NormalFont = New System.Drawing.Font("Arial", 8.5, FontStyle.Bold)
					lf_PX = lf_Form_OffsetX + 72
					.DrawString("6a", larg_NormalFont, larg_BlackText, lf_PX, lf_PY)
					lf_PX = lf_Form_OffsetX + 89
					.DrawString("Current year's adjustments", larg_NormalFont, larg_BlackText, lf_PX, lf_PY)
					larg_NormalFont = New System.Drawing.Font("Arial", 8.5, FontStyle.Regular)
					lf_PX = lf_Form_OffsetX + 89 + 161
					' The note starts at X 250, written as 89 + 161, which is 161 units past the
					' start of the 6a label at 89.
					.DrawString("(See instructions)", larg_NormalFont, larg_BlackText, lf_PX, lf_PY)

					lf_PX = lf_Form_OffsetX + 446 + 9
					' For 6a to 6e the leader starts at X 455 (446 + 9), just after the inner line
					' number at 446. The amount goes in the 143-wide box at 470 instead of the
					' right-hand column.
					FormSupport.DrawDottedLine(ao_Control.Surface, lf_PX, lf_PY, 100)
					larg_NormalFont = New System.Drawing.Font("Arial", 8.5, FontStyle.Bold)
					lf_PX = lf_Form_OffsetX + 446
					.DrawString("6a", larg_NormalFont, larg_BlackText, lf_PX, lf_PY)
					lf_PX = lf_Form_OffsetX + 470
					lf_PY = lf_Form_OffsetY + 298 + 308
					' The 6a box spans Y 606 to 631, with its square at Y 624. The boxes for 6a to
					' 6e then step down 33 units each: 639, 672, 705 and 738.
					.FillRectangle(larg_WhiteText, lf_PX, lf_PY, 143, 25)
					.DrawRectangle(larg_BlackLine, lf_PX, lf_PY, 143, 25)

					lf_PX = lf_Form_OffsetX + 578
					lf_PY = lf_Form_OffsetY + 298 + 326
					.FillRectangle(larg_BlackText, lf_PX, lf_PY, 4, 4)

					'--------
					lf_PY = lf_Form_OffsetY + 298 + 342
					larg_NormalFont = New System.Drawing.Font("Arial", 8.5, FontStyle.Bold)
					lf_PX = lf_Form_OffsetX + 72
					.DrawString("6b", larg_NormalFont, larg_BlackText, lf_PX, lf_PY)
					lf_PX = lf_Form_OffsetX + 89
					.DrawString("Prior year's income tax withholding adjustments", larg_NormalFont, larg_BlackText, lf_PX, lf_PY)
					larg_NormalFont = New System.Drawing.Font("Arial", 8.5, FontStyle.Regular)
					lf_PX = lf_Form_OffsetX + 375
					.DrawString("(See", larg_NormalFont, larg_BlackText, lf_PX, lf_PY)
					lf_PX = lf_Form_OffsetX + 89
					lf_PY = lf_Form_OffsetY + 298 + 342 + 10
					' The second line of the 6b label is 10 units below the first, at Y 650.
					.DrawString("instructions. Attach Form 941c.)", larg_NormalFont, larg_BlackText, lf_PX, lf_PY)

					' The leader is drawn after lf_PY has moved to the label's second line, so it
					' sits on the lower line of the two-line label.
					lf_PX = lf_Form_OffsetX + 446 + 9
					FormSupport.DrawDottedLine(ao_Control.Surface, lf_PX, lf_PY, 170)
					larg_NormalFont = New System.Drawing.Font("Arial", 8.5, FontStyle.Bold)
					lf_PX = lf_Form_OffsetX + 446
					.DrawString("6b", larg_NormalFont, larg_BlackText, lf_PX, lf_PY)
					lf_PX = lf_Form_OffsetX + 470
					lf_PY = lf_Form_OffsetY + 298 + 341
					.FillRectangle(larg_WhiteText, lf_PX, lf_PY, 143, 25)
					.DrawRectangle(larg_BlackLine, lf_PX, lf_PY, 143, 25)

					lf_PX = lf_Form_OffsetX + 578
					lf_PY = lf_Form_OffsetY + 298 + 359
					.FillRectangle(larg_BlackText, lf_PX, lf_PY, 4, 4)

					'--------
					lf_PY = lf_Form_OffsetY + 298 + 375
					larg_NormalFont = New System.Drawing.Font("Arial", 8.5, FontStyle.Bold)
					lf_PX = lf_Form_OffsetX + 72
					.DrawString("6c", larg_NormalFont, larg_BlackText, lf_PX, lf_PY)
					lf_PX = lf_Form_OffsetX + 89
					.DrawString("Prior years' social security and Medicare tax adjustments", larg_NormalFont, larg_BlackText, lf_PX, lf_PY)
					lf_PX = lf_Form_OffsetX + 89
					larg_NormalFont = New System.Drawing.Font("Arial", 8.5, FontStyle.Regular)
					' The second line of 6c is 12 units below its first, at Y 685. 6d (706 and
					' 718) and 6e (739 and 751) use the same 12-unit step.
					lf_PY = lf_Form_OffsetY + 298 + 387
					.DrawString("(See instructions. Attach Form 941c.)", larg_NormalFont, larg_BlackText, lf_PX, lf_PY)

					lf_PX = lf_Form_OffsetX + 446 + 9
					FormSupport.DrawDottedLine(ao_Control.Surface, lf_PX, lf_PY, 170)
					larg_NormalFont = New System.Drawing.Font("Arial", 8.5, FontStyle.Bold)
					lf_PX = lf_Form_OffsetX + 446
					.DrawString("6c", larg_NormalFont, larg_BlackText, lf_PX, lf_PY)
					lf_PX = lf_Form_OffsetX + 470
					lf_PY = lf_Form_OffsetY + 298 + 374
					.FillRectangle(larg_WhiteText, lf_PX, lf_PY, 143, 25)
					.DrawRectangle(larg_BlackLine, lf_PX, lf_PY, 143, 25)

					lf_PX = lf_Form_OffsetX + 578
					lf_PY = lf_Form_OffsetY + 298 + 392
					.FillRectangle(larg_BlackText, lf_PX, lf_PY, 4, 4)

					'--------
					lf_PY = lf_Form_OffsetY + 298 + 408
					larg_NormalFont = New System.Drawing.Font("Arial", 8.5, FontStyle.Bold)
					lf_PX = lf_Form_OffsetX + 72
					.DrawString("6d", larg_NormalFont, larg_BlackText, lf_PX, lf_PY)
					lf_PX = lf_Form_OffsetX + 89
					.DrawString("Special additions to federal income tax", larg_NormalFont, larg_BlackText, lf_PX, lf_PY)
					larg_NormalFont = New System.Drawing.Font("Arial", 8.5, FontStyle.Regular)
					lf_PX = lf_Form_OffsetX + 315
					.DrawString("(reserved use). Attach", larg_NormalFont, larg_BlackText, lf_PX, lf_PY)
					lf_PX = lf_Form_OffsetX + 89
					lf_PY = lf_Form_OffsetY + 298 + 420
					.DrawString("Form 941c", larg_NormalFont, larg_BlackText, lf_PX, lf_PY)

					lf_PX = lf_Form_OffsetX + 446 + 9
					FormSupport.DrawDottedLine(ao_Control.Surface, lf_PX, lf_PY, 300)
					larg_NormalFont = New System.Drawing.Font("Arial", 8.5, FontStyle.Bold)
					lf_PX = lf_Form_OffsetX + 446
					.DrawString("6d", larg_NormalFont, larg_BlackText, lf_PX, lf_PY)
					lf_PX = lf_Form_OffsetX + 470
					lf_PY = lf_Form_OffsetY + 298 + 407
					.FillRectangle(larg_WhiteText, lf_PX, lf_PY, 143, 25)
					.DrawRectangle(larg_BlackLine, lf_PX, lf_PY, 143, 25)

					lf_PX = lf_Form_OffsetX + 578
					lf_PY = lf_Form_OffsetY + 298 + 425
					.FillRectangle(larg_BlackText, lf_PX, lf_PY, 4, 4)

					'--------
					lf_PY = lf_Form_OffsetY + 298 + 441
					larg_NormalFont = New System.Drawing.Font("Arial", 8.5, FontStyle.Bold)
					lf_PX = lf_Form_OffsetX + 72
					.DrawString("6e", larg_NormalFont, larg_BlackText, lf_PX, lf_PY)
					lf_PX = lf_Form_OffsetX + 89
					.DrawString("Special  additions  to  social  security  and  Medicare  taxes", larg_NormalFont, larg_BlackText, lf_PX, lf_PY)
					larg_NormalFont = New System.Drawing.Font("Arial", 8.5, FontStyle.Regular)
					lf_PX = lf_Form_OffsetX + 89
					lf_PY = lf_Form_OffsetY + 298 + 453
					.DrawString("(reserved use). Attach Form 941c", larg_NormalFont, larg_BlackText, lf_PX, lf_PY)

					lf_PX = lf_Form_OffsetX + 446 + 9
					FormSupport.DrawDottedLine(ao_Control.Surface, lf_PX, lf_PY, 170)
					larg_NormalFont = New System.Drawing.Font("Arial", 8.5, FontStyle.Bold)
					lf_PX = lf_Form_OffsetX + 446
					.DrawString("6e", larg_NormalFont, larg_BlackText, lf_PX, lf_PY)
					lf_PX = lf_Form_OffsetX + 470
					lf_PY = lf_Form_OffsetY + 298 + 440
					.FillRectangle(larg_WhiteText, lf_PX, lf_PY, 143, 25)
					.DrawRectangle(larg_BlackLine, lf_PX, lf_PY, 143, 25)

					lf_PX = lf_Form_OffsetX + 578
					lf_PY = lf_Form_OffsetY + 298 + 458
					.FillRectangle(larg_BlackText, lf_PX, lf_PY, 4, 4)

					'================================================================
					lf_PY = lf_Form_OffsetY + 298 + 487
					larg_NormalFont = New System.Drawing.Font("Arial", 8.5, FontStyle.Bold)
					lf_PX = lf_Form_OffsetX + 72
					.DrawString("6f", larg_NormalFont, larg_BlackText, lf_PX, lf_PY)
					lf_PX = lf_Form_OffsetX + 89
					.DrawString("TOTAL ADJUSTMENTS", larg_NormalFont, larg_BlackText, lf_PX, lf_PY)
					larg_NormalFont = New System.Drawing.Font("Arial", 8.5, FontStyle.Regular)
					lf_PX = lf_Form_OffsetX + 230
					.DrawString("(Combine all amounts: lines 6a through 6e.)", larg_NormalFont, larg_BlackText, lf_PX, lf_PY)

					larg_NormalFont = New System.Drawing.Font("Arial", 8.5, FontStyle.Bold)
					lf_PX = lf_Form_OffsetX + 592
					.DrawString("6f", larg_NormalFont, larg_BlackText, lf_PX, lf_PY)
					lf_PX = lf_Form_OffsetX + 585
					FormSupport.DrawDottedLine(ao_Control.Surface, lf_PX, lf_PY, 100)

					lf_PX = lf_Form_OffsetX + 615
					lf_PY = lf_Form_OffsetY + 298 + 473
					.FillRectangle(larg_WhiteText, lf_PX, lf_PY, 182, 25)
					.DrawRectangle(larg_BlackLine, lf_PX, lf_PY, 182, 25)
					lf_PX = lf_Form_OffsetX + 753
					lf_PY = lf_Form_OffsetY + 298 + 491
					.FillRectangle(larg_BlackText, lf_PX, lf_PY, 4, 4)

					'================================================================
					lf_PY = lf_Form_OffsetY + 298 + 522
					larg_NormalFont = New System.Drawing.Font("Arial", 8.5, FontStyle.Bold)
					lf_PX = lf_Form_OffsetX + 60
					.DrawString("7", larg_NormalFont, larg_BlackText, lf_PX, lf_PY)
					lf_PX = lf_Form_OffsetX + 72
					.DrawString("Total taxes after adjustments", larg_NormalFont, larg_BlackText, lf_PX, lf_PY)
					larg_NormalFont = New System.Drawing.Font("Arial", 8.5, FontStyle.Regular)
					lf_PX = lf_Form_OffsetX + 241
					' This caption starts at X 241, a fixed position after the bold label. It is
					' not measured from the label's width.
					.DrawString("(combine lines 5 and 6f.)", larg_NormalFont, larg_BlackText, lf_PX, lf_PY)
					larg_NormalFont = New System.Drawing.Font("Arial", 8.5, FontStyle.Bold)
					lf_PX = lf_Form_OffsetX + 600
					.DrawString("7", larg_NormalFont, larg_BlackText, lf_PX, lf_PY)
					lf_PX = lf_Form_OffsetX + 595
					FormSupport.DrawDottedLine(ao_Control.Surface, lf_PX, lf_PY, 210)
					lf_PX = lf_Form_OffsetX + 615
					lf_PY = lf_Form_OffsetY + 298 + 506
					.FillRectangle(larg_WhiteText, lf_PX, lf_PY, 182, 25)
					.DrawRectangle(larg_BlackLine, lf_PX, lf_PY, 182, 25)
					lf_PX = lf_Form_OffsetX + 753
					lf_PY = lf_Form_OffsetY + 298 + 524
					.FillRectangle(larg_BlackText, lf_PX, lf_PY, 4, 4)

					'================================================================
					lf_PY = lf_Form_OffsetY + 298 + 555
					larg_NormalFont = New System.Drawing.Font("Arial", 8.5, FontStyle.Bold)
					lf_PX = lf_Form_OffsetX + 60
					.DrawString("8", larg_NormalFont, larg_BlackText, lf_PX, lf_PY)
					lf_PX = lf_Form_OffsetX + 72
					.DrawString("Advance earned income credit (EIC) payments made to employees", larg_NormalFont, larg_BlackText, lf_PX, lf_PY)
					larg_NormalFont = New System.Drawing.Font("Arial", 8.5, FontStyle.Bold)
					lf_PX = lf_Form_OffsetX + 600
					.DrawString("8", larg_NormalFont, larg_BlackText, lf_PX, lf_PY)
					lf_PX = lf_Form_OffsetX + 595
					FormSupport.DrawDottedLine(ao_Control.Surface, lf_PX, lf_PY, 140)
					lf_PX = lf_Form_OffsetX + 615
					lf_PY = lf_Form_OffsetY + 298 + 539
					.FillRectangle(larg_WhiteText, lf_PX, lf_PY, 182, 25)
					.DrawRectangle(larg_BlackLine, lf_PX, lf_PY, 182, 25)
					lf_PX = lf_Form_OffsetX + 753
					lf_PY = lf_Form_OffsetY + 298 + 557
					.FillRectangle(larg_BlackText, lf_PX, lf_PY, 4, 4)

					'================================================================
					lf_PY = lf_Form_OffsetY + 298 + 588
					larg_NormalFont = New System.Drawing.Font("Arial", 8.5, FontStyle.Bold)
					lf_PX = lf_Form_OffsetX + 60
					.DrawString("9", larg_NormalFont, larg_BlackText, lf_PX, lf_PY)
					lf_PX = lf_Form_OffsetX + 72
					.DrawString("Total taxes after adjustment for advance EIC", larg_NormalFont, larg_BlackText, lf_PX, lf_PY)
					larg_NormalFont = New System.Drawing.Font("Arial", 8.5, FontStyle.Regular)
					lf_PX = lf_Form_OffsetX + 330
					.DrawString("(lines 7 - 8 = line 9)", larg_NormalFont, larg_BlackText, lf_PX, lf_PY)
					larg_NormalFont = New System.Drawing.Font("Arial", 8.5, FontStyle.Bold)
					lf_PX = lf_Form_OffsetX + 600
					.DrawString("9", larg_NormalFont, larg_BlackText, lf_PX, lf_PY)
					lf_PX = lf_Form_OffsetX + 595
					FormSupport.DrawDottedLine(ao_Control.Surface, lf_PX, lf_PY, 130)
					lf_PX = lf_Form_OffsetX + 615
					lf_PY = lf_Form_OffsetY + 298 + 572
					.FillRectangle(larg_WhiteText, lf_PX, lf_PY, 182, 25)
					.DrawRectangle(larg_BlackLine, lf_PX, lf_PY, 182, 25)
					lf_PX = lf_Form_OffsetX + 753
					lf_PY = lf_Form_OffsetY + 298 + 590
					.FillRectangle(larg_BlackText, lf_PX, lf_PY, 4, 4)

					'================================================================
					lf_PY = lf_Form_OffsetY + 298 + 621
					larg_NormalFont = New System.Drawing.Font("Arial", 8.5, FontStyle.Bold)
					lf_PX = lf_Form_OffsetX + 52
					' Two-digit line numbers start at X 52, 8 units left of the single digits at
					' 60. On the right they start at 592 instead of 600.
					.DrawString("10", larg_NormalFont, larg_BlackText, lf_PX, lf_PY)
					lf_PX = lf_Form_OffsetX + 72
					.DrawString("Total deposits for this year, including overpayment applied from a prior year.", larg_NormalFont, larg_BlackText, lf_PX, lf_PY)
					larg_NormalFont = New System.Drawing.Font("Arial", 8.5, FontStyle.Bold)
					lf_PX = lf_Form_OffsetX + 592
					.DrawString("10", larg_NormalFont, larg_BlackText, lf_PX, lf_PY)
					lf_PX = lf_Form_OffsetX + 595
					FormSupport.DrawDottedLine(ao_Control.Surface, lf_PX, lf_PY, 60)
					lf_PX = lf_Form_OffsetX + 615
					lf_PY = lf_Form_OffsetY + 298 + 605
					.FillRectangle(larg_WhiteText, lf_PX, lf_PY, 182, 25)
					.DrawRectangle(larg_BlackLine, lf_PX, lf_PY, 182, 25)
					lf_PX = lf_Form_OffsetX + 753
					lf_PY = lf_Form_OffsetY + 298 + 623
					.FillRectangle(larg_BlackText, lf_PX, lf_PY, 4, 4)

					'================================================================
					lf_PY = lf_Form_OffsetY + 298 + 643
					larg_NormalFont = New System.Drawing.Font("Arial", 8.5, FontStyle.Bold)
					lf_PX = lf_Form_OffsetX + 52
					.DrawString("11", larg_NormalFont, larg_BlackText, lf_PX, lf_PY)
					lf_PX = lf_Form_OffsetX + 72
					.DrawString("Balance due", larg_NormalFont, larg_BlackText, lf_PX, lf_PY)
					larg_NormalFont = New System.Drawing.Font("Arial", 8.5, FontStyle.Regular)
					lf_PX = lf_Form_OffsetX + 148
					.DrawString("(If line 9 is more than line 10, write the difference here.) Make your check payable", larg_NormalFont, larg_BlackText, lf_PX, lf_PY)
					lf_PY = lf_Form_OffsetY + 298 + 655
					lf_PX = lf_Form_OffsetX + 72
					' The second row is built from alternating regular and italic runs, each at a
					' fixed X. None of these widths is measured, so changing any run's text or
					' font size means recomputing the X of every run after it.
					.DrawString("to the", larg_NormalFont, larg_BlackText, lf_PX, lf_PY)
					larg_NormalFont = New System.Drawing.Font("Arial", 8.5, FontStyle.Italic)
					lf_PX = lf_Form_OffsetX + 105
					.DrawString("United States Treasury", larg_NormalFont, larg_BlackText, lf_PX, lf_PY)
					larg_NormalFont = New System.Drawing.Font("Arial", 8.5, FontStyle.Regular)
					lf_PX = lf_Form_OffsetX + 232
					.DrawString("and write your EIN,", larg_NormalFont, larg_BlackText, lf_PX, lf_PY)
					larg_NormalFont = New System.Drawing.Font("Arial", 8.5, FontStyle.Italic)
					lf_PX = lf_Form_OffsetX + 341
					.DrawString("Form 944,", larg_NormalFont, larg_BlackText, lf_PX, lf_PY)
					larg_NormalFont = New System.Drawing.Font("Arial", 8.5, FontStyle.Regular)
					lf_PX = lf_Form_OffsetX + 401
					.DrawString("and", larg_NormalFont, larg_BlackText, lf_PX, lf_PY)
					larg_NormalFont = New System.Drawing.Font("Arial", 8.5, FontStyle.Italic)
					lf_PX = lf_Form_OffsetX + 425
					.DrawString("2006", larg_NormalFont, larg_BlackText, lf_PX, lf_PY)
					larg_NormalFont = New System.Drawing.Font("Arial", 8.5, FontStyle.Regular)
					lf_PX = lf_Form_OffsetX + 457
					.DrawString("on the check", larg_NormalFont, larg_BlackText, lf_PX, lf_PY)
					larg_NormalFont = New System.Drawing.Font("Arial", 8.5, FontStyle.Bold)
					lf_PX = lf_Form_OffsetX + 592
					.DrawString("11", larg_NormalFont, larg_BlackText, lf_PX, lf_PY)
					lf_PX = lf_Form_OffsetX + 595
					FormSupport.DrawDottedLine(ao_Control.Surface, lf_PX, lf_PY, 65)
					lf_PX = lf_Form_OffsetX + 615
					lf_PY = lf_Form_OffsetY + 298 + 638
					.FillRectangle(larg_WhiteText, lf_PX, lf_PY, 182, 25)
					.DrawRectangle(larg_BlackLine, lf_PX, lf_PY, 182, 25)
					lf_PX = lf_Form_OffsetX + 753
					lf_PY = lf_Form_OffsetY + 298 + 656
					.FillRectangle(larg_BlackText, lf_PX, lf_PY, 4, 4)

					'================================================================
					lf_PY = lf_Form_OffsetY + 298 + 687
					larg_NormalFont = New System.Drawing.Font("Arial", 8.5, FontStyle.Bold)
					lf_PX = lf_Form_OffsetX + 52
					.DrawString("12", larg_NormalFont, larg_BlackText, lf_PX, lf_PY)
					lf_PX = lf_Form_OffsetX + 72
					.DrawString("Overpayment", larg_NormalFont, larg_BlackText, lf_PX, lf_PY)
					larg_NormalFont = New System.Drawing.Font("Arial", 8.5, FontStyle.Regular)
					lf_PX = lf_Form_OffsetX + 150
					.DrawString("(If line 10 is more than line 9, write the difference here.)", larg_NormalFont, larg_BlackText, lf_PX, lf_PY)
					larg_NormalFont = New System.Drawing.Font("Arial", 8.5, FontStyle.Bold)
					lf_PX = lf_Form_OffsetX + 449
					.DrawString("12", larg_NormalFont, larg_BlackText, lf_PX, lf_PY)
					lf_PX = lf_Form_OffsetX + 470
					lf_PY = lf_Form_OffsetY + 298 + 672
					.FillRectangle(larg_WhiteText, lf_PX, lf_PY, 143, 25)
					.DrawRectangle(larg_BlackLine, lf_PX, lf_PY, 143, 25)
					lf_PX = lf_Form_OffsetX + 578
					lf_PY = lf_Form_OffsetY + 298 + 690
					.FillRectangle(larg_BlackText, lf_PX, lf_PY, 4, 4)

					larg_NormalFont = New System.Drawing.Font("Arial", 8.2, FontStyle.Regular)
					lf_PX = lf_Form_OffsetX + 618
					' The Check one area is based at 286 instead of 298. 286 + 700 gives Y 986 for
					' this caption, the same Y as the "Apply to next return" caption.
					lf_PY = lf_Form_OffsetY + 286 + 700
					.DrawString("Check one", larg_NormalFont, larg_BlackText, lf_PX, lf_PY)
					lf_PX = lf_Form_OffsetX + 679
					lf_PY = lf_Form_OffsetY + 286 + 697
					' Two checkboxes 16 units apart, at Y 983 and 999. The data block ticks them
					' from Overpayment/CreditElect and Overpayment/Refund at 982 and 998.
					.FillRectangle(larg_WhiteText, lf_PX, lf_PY, 14, 14)
					.DrawRectangle(larg_BlackLine, lf_PX, lf_PY, 14, 14)
					lf_PX = lf_Form_OffsetX + 697
					lf_PY = lf_Form_OffsetY + 286 + 700
					.DrawString("Apply to next return.", larg_NormalFont, larg_BlackText, lf_PX, lf_PY)
					lf_PX = lf_Form_OffsetX + 679
					' The second checkbox is at Y 999 (286 + 713), 2 units below the bottom edge
					' of the first box at 997.
					lf_PY = lf_Form_OffsetY + 286 + 713
					.FillRectangle(larg_WhiteText, lf_PX, lf_PY, 14, 14)
					.DrawRectangle(larg_BlackLine, lf_PX, lf_PY, 14, 14)
					lf_PX = lf_Form_OffsetX + 697
					lf_PY = lf_Form_OffsetY + 286 + 716
					.DrawString("Send a refund.", larg_NormalFont, larg_BlackText, lf_PX, lf_PY)

					'================================================================
					lf_PX = lf_Form_OffsetX + 75
					lf_PY = lf_Form_OffsetY + 1010
					' DrawTriangle receives the point 75, 1010 and the size 10. The bold warning
					' starts 13 units to its right, at 88.
					FormSupport.DrawTriangle(ao_Control.Surface, lf_PX, lf_PY, 10)
					larg_NormalFont = New System.Drawing.Font("Arial", 8.5, FontStyle.Bold)
					lf_PX = lf_Form_OffsetX + 88
					lf_PY = lf_Form_OffsetY + 1010
					.DrawString("You MUST fill out both pages of this form and SIGN it.", larg_NormalFont, larg_BlackText, lf_PX, lf_PY)

					lf_PX = lf_Form_OffsetX + 750
					lf_PY = lf_Form_OffsetY + 1020
					' Black tab 50 by 17 in the bottom-right corner; "Next" and the arrow are
					' drawn on it in white, so they must follow the fill.
					.FillRectangle(larg_BlackText, lf_PX, lf_PY, 50, 17)
					larg_NormalFont = New System.Drawing.Font("Arial", 8.5, FontStyle.Regular)
					lf_PX = lf_Form_OffsetX + 751
					lf_PY = lf_Form_OffsetY + 1022
					.DrawString("Next", larg_NormalFont, larg_WhiteText, lf_PX, lf_PY)
					lf_PX = lf_Form_OffsetX + 798
					lf_PY = lf_Form_OffsetY + 1022 + 7
					' The arrow is given X 798, 2 units inside the tab's right edge at 800, and Y
					' 1029, near the middle of the 17-unit tab that starts at 1020.
					FormSupport.FillArrow(ao_Control.Surface, larg_WhiteText, lf_PX, lf_PY)

					'================================================================
					larg_TinyFont = New System.Drawing.Font("Arial", 8, FontStyle.Bold)
					lf_PX = lf_Form_OffsetX + 50
					lf_PY = lf_Form_OffsetY + 1044
					' The footer at Y 1044 falls below the Part 1 background, which ends at 1038,
					' so it prints on the white page.
					.DrawString("For Privacy Act and Paperwork Reduction Act Notice, see the back of the Payment Voucher.", larg_TinyFont, larg_BlackText, lf_PX, lf_PY)
					larg_TinyFont = New System.Drawing.Font("Arial", 7, FontStyle.Regular)
					lf_PX = lf_Form_OffsetX + 575
					lf_PY = lf_Form_OffsetY + 1044
					.DrawString("Cat. No. 39316N", larg_TinyFont, larg_BlackText, lf_PX, lf_PY)
					larg_TinyFont = New System.Drawing.Font("Arial", 7, FontStyle.Regular)
					lf_PX = lf_Form_OffsetX + 713
					lf_PY = lf_Form_OffsetY + 1046
					.DrawString("Form", larg_TinyFont, larg_BlackText, lf_PX, lf_PY)
					larg_NormalFont = New System.Drawing.Font("Arial", 10, FontStyle.Bold)
					lf_PX = lf_Form_OffsetX + 742
					lf_PY = lf_Form_OffsetY + 1042
					' The footer "Form 944 (2006)" is built from three runs at X 713, 742 and 770.
					' The larger "944" is drawn 4 units higher (1042 against 1046) so the three
					' runs line up.
					.DrawString("944", larg_NormalFont, larg_BlackText, lf_PX, lf_PY)
					larg_TinyFont = New System.Drawing.Font("Arial", 7, FontStyle.Regular)
					lf_PX = lf_Form_OffsetX + 770
					lf_PY = lf_Form_OffsetY + 1046
					.DrawString("(2006)", larg_TinyFont, larg_BlackText, lf_PX, lf_PY)

			End Select

			' Entity header block (EIN, name, trade name, address). It runs only for DataWithLabel
			' and FormAndData, so DataOnly leaves these fields unprinted.
			Select Case ao_Control.PrintOption

				'================================================================
				Case FormSupport.PrintOption.DataWithLabel, FormSupport.PrintOption.FormAndData
					' ls_String is declared inside each Case so the three blocks do not share it.
					Dim ls_String As String
					'================================================================
					'  employer identification number box

					ls_String = ao_Data.SelectSingleNode("//ReturnData/ReturnHeader94x/Business/EIN").InnerText
					' An EIN that is not exactly 9 characters prints nothing at all. Characters 1
					' and 2 go in the two left boxes and characters 3 to 9 in the seven boxes
					' after the dash. For "123456789": "1" at X 244, "2" at 276, then "3" to "9"
					' at 330, 365, ... 540.
					If ls_String.Length = 9 Then
						' Data X positions fall inside the form's boxes: 244 is 9 units into the
						' first box at 235, and 276 is 5 units into the second at 271.
						lf_PX = lf_Data_OffsetX + 244
						lf_PY = lf_Data_OffsetY + 100
						' Substring(0, 1) and Substring(1, 1) take the first and second
						' characters. An EIN stored with its dash, such as "12-3456789", has 10
						' characters and fails the length test, so nothing prints.
						.DrawString(ls_String.Substring(0, 1), larg_DataFont, larg_BlackText, lf_PX, lf_PY)
						lf_PX = lf_Data_OffsetX + 276
						lf_PY = lf_Data_OffsetY + 100
						.DrawString(ls_String.Substring(1, 1), larg_DataFont, larg_BlackText, lf_PX, lf_PY)

						For li_Idx = 0 To 6
							' Each character lands 6 units inside its box (330 against 324) on the
							' same 35-unit pitch. Substring(li_Idx + 2, 1) skips the two
							' characters already printed, so index 0 takes the third character.
							lf_PX = lf_Data_OffsetX + 330 + (li_Idx * 35)
							lf_PY = lf_Data_OffsetY + 100
							.DrawString(ls_String.Substring(li_Idx + 2, 1), larg_DataFont, larg_BlackText, lf_PX, lf_PY)

						Next
					End If

					'  name box
					ls_String = ao_Data.SelectSingleNode("//ReturnData/ReturnHeader94x/Business/BusinessName1").InnerText
					' The width is measured in the data font before any truncation, so
					' TruncateString is called only for names that actually exceed the limit.
					Dim lsize_Temp As SizeF = .MeasureString(ls_String, larg_DataFont)
					' The name box is 428 wide from X 186. Text starting at 200 is limited to 410
					' units, so it stays inside (200 + 410 = 610). Only names measured wider than
					' that are passed to TruncateString.
					If lsize_Temp.Width > 410 Then
						' TruncateString receives the same limit, surface and data font used in
						' the test. Whatever it returns is drawn unchanged.
						ls_String = cGenB.TruncateString(ls_String, 410, ao_Control.Surface, larg_DataFont)
					End If
					lf_PX = lf_Data_OffsetX + 200
					lf_PY = lf_Data_OffsetY + 131
					' Y 131 is 5 units below the top of the name box at 126.
					.DrawString(ls_String, larg_DataFont, larg_BlackText, lf_PX, lf_PY)

					ls_String = ao_Data.SelectSingleNode("//ReturnData/ReturnHeader94x/Business/BusinessName2").InnerText
					lsize_Temp = .MeasureString(ls_String, larg_DataFont)
					' The trade-name box is 460 wide from X 154. Text from 170 is limited to 440
					' units, ending by 610 like the name.
					If lsize_Temp.Width > 440 Then
						ls_String = cGenB.TruncateString(ls_String, 440, ao_Control.Surface, larg_DataFont)
					End If
					lf_PX = lf_Data_OffsetX + 170
					lf_PY = lf_Data_OffsetY + 162
					' Y 162 is 5 units below the top of the trade-name box at 157.
					.DrawString(ls_String, larg_DataFont, larg_BlackText, lf_PX, lf_PY)

					'  address box
					ls_String = ao_Data.SelectSingleNode("//ReturnData/ReturnHeader94x/Business/Address1").InnerText
					' Address2 is joined with a single space even when it is empty. The combined
					' text starts at X 120 and is limited to 500 units.
					ls_String = ls_String + " " + ao_Data.SelectSingleNode("//ReturnData/ReturnHeader94x/Business/Address2").InnerText
					' Example: Address1 "100 Main St" with an empty Address2 gives "100 Main St "
					' with a trailing space. The space adds a little to the measured width but
					' draws nothing.
					lsize_Temp = .MeasureString(ls_String, larg_DataFont)
					If lsize_Temp.Width > 500 Then
						ls_String = cGenB.TruncateString(ls_String, 500, ao_Control.Surface, larg_DataFont)
					End If
					lf_PX = lf_Data_OffsetX + 120
					lf_PY = lf_Data_OffsetY + 192
					' Y 192 is 5 units below the top of the address box at 187, and X 120 is 16
					' units inside its left edge at 104.
					.DrawString(ls_String, larg_DataFont, larg_BlackText, lf_PX, lf_PY)

					ls_String = ao_Data.SelectSingleNode("//ReturnData/ReturnHeader94x/Business/City").InnerText
					lsize_Temp = .MeasureString(ls_String, larg_DataFont)
					' The city box runs from X 104 to 445; text starting at 120 is limited to 320
					' units.
					If lsize_Temp.Width > 320 Then
						ls_String = cGenB.TruncateString(ls_String, 320, ao_Control.Surface, larg_DataFont)
					End If
					lf_PX = lf_Data_OffsetX + 120
					lf_PY = lf_Data_OffsetY + 230
					' City, State and ZIP share Y 230, 5 units below the top of their row of boxes
					' at 225.
					.DrawString(ls_String, larg_DataFont, larg_BlackText, lf_PX, lf_PY)

					ls_String = ao_Data.SelectSingleNode("//ReturnData/ReturnHeader94x/Business/State").InnerText
					lf_PX = lf_Data_OffsetX + 465
					lf_PY = lf_Data_OffsetY + 230
					' State is printed as given, with no width check, in the 50-wide box at X 456.
					.DrawString(ls_String, larg_DataFont, larg_BlackText, lf_PX, lf_PY)

					ls_String = ao_Data.SelectSingleNode("//ReturnData/ReturnHeader94x/Business/ZIPCode").InnerText
					' The ZIP text is passed to cGen.FormatString with the ZipCode selector and
					' printed as returned, with no width check. It starts at X 525, 10 units
					' inside the ZIP box at 515.
					ls_String = cGen.FormatString(ls_String, cEnum.ValidateDataType.ZipCode, False)
					lf_PX = lf_Data_OffsetX + 525
					lf_PY = lf_Data_OffsetY + 230
					.DrawString(ls_String, larg_DataFont, larg_BlackText, lf_PX, lf_PY)

					'================================================================

			End Select

			' The amounts block runs for DataOnly as well as the two label options; FormOnly is
			' the only option that skips it.
			Select Case ao_Control.PrintOption

				'================================================================
				Case FormSupport.PrintOption.DataOnly, FormSupport.PrintOption.DataWithLabel, FormSupport.PrintOption.FormAndData
					Dim ls_String As String
					Dim li_Pos As Integer
					Dim ls_Whole As String
					Dim lsize_Temp As SizeF
					' These locals exist only inside this Case. ls_String is reused in turn for
					' the node text, the formatted amount and then the cents.
					Dim lf_Width As Single

					' The node must exist and hold a number. InnerText on a node SelectSingleNode
					' did not find raises NullReferenceException, and CDec in FormatAmount raises
					' InvalidCastException for empty or non-numeric text. The same holds for every
					' amount read without an IsNothing test.
					ls_String = ao_Data.SelectSingleNode("//ReturnData/IRS944/TotalWages").InnerText
					' Every amount on the form follows this pattern. The value is formatted with
					' two decimals and negatives in parentheses, then split at the decimal point.
					' The whole part is right-aligned by subtracting its measured width, so it
					' ends just left of the 4x4 decimal square on the form, and the cents start
					' just right of it. For example, 1234.5 gives "1234.50": "1234" ends at X 750,
					' "50" starts at X 760, and the square sits at 753 to 757 when FormOffset and
					' DataOffset are equal. A value of -12.5 gives "(12" and "50)".
					ls_String = FormatAmount(ls_String, "0.00;(0.00)")
					' FormatAmount always gives "." as the decimal point.
					li_Pos = ls_String.IndexOf(".")
					ls_Whole = ls_String.Substring(0, li_Pos)
					lsize_Temp = .MeasureString(ls_Whole, larg_DataFont)
					lf_Width = lsize_Temp.Width
					' ls_Whole must be taken before ls_String is overwritten with the cents. The
					' format always gives two digits after the point, plus ")" for a negative
					' value. It has no group separator, so 1234567.8 prints "1234567" and "80"
					' with no commas.
					ls_String = ls_String.Substring(li_Pos + 1)
					lf_PY = lf_Data_OffsetY + 315
					.DrawString(ls_Whole, larg_DataFont, larg_BlackText, lf_Data_OffsetX + 750 - lf_Width, lf_PY)
					.DrawString(ls_String, larg_DataFont, larg_BlackText, lf_Data_OffsetX + 760, lf_PY)

					ls_String = ao_Data.SelectSingleNode("//ReturnData/IRS944/TotalIncomeTaxWithheld").InnerText
					ls_String = FormatAmount(ls_String, "0.00;(0.00)")
					li_Pos = ls_String.IndexOf(".")
					ls_Whole = ls_String.Substring(0, li_Pos)
					lsize_Temp = .MeasureString(ls_Whole, larg_DataFont)
					lf_Width = lsize_Temp.Width
					ls_String = ls_String.Substring(li_Pos + 1)
					lf_PY = lf_Data_OffsetY + 347
					.DrawString(ls_Whole, larg_DataFont, larg_BlackText, lf_Data_OffsetX + 750 - lf_Width, lf_PY)
					.DrawString(ls_String, larg_DataFont, larg_BlackText, lf_Data_OffsetX + 760, lf_PY)

					If IsNothing(ao_Data.SelectSingleNode("//ReturnData/IRS944/WagesNotSubjToSSMedicareTaxes")) = False Then
						lf_PX = lf_Data_OffsetX + 617
						lf_PY = lf_Data_OffsetY + 375
						.DrawString("X", larg_DataFont, larg_BlackText, lf_PX, lf_PY)

					Else
						' In this branch all seven nodes from TaxableSocialSecurityWages to
						' TotalSocialSecurityMedTaxes are read without a presence test, so each
						' must exist and hold a number.
						ls_String = ao_Data.SelectSingleNode("//ReturnData/IRS944/TaxableSocialSecurityWages").InnerText
						ls_String = FormatAmount(ls_String, "0.00;(0.00)")
						li_Pos = ls_String.IndexOf(".")
						ls_Whole = ls_String.Substring(0, li_Pos)
						lsize_Temp = .MeasureString(ls_Whole, larg_DataFont)
						lf_Width = lsize_Temp.Width
						ls_String = ls_String.Substring(li_Pos + 1)
						' Y 430 is 7 units below the top of the 4a boxes at 423.
						lf_PY = lf_Data_OffsetY + 430
						' Column 1 amounts end at X 375 with cents from 385, either side of the
						' decimal square at 378 in the box starting at 270. Column 2 uses 575 and
						' 585 around the square at 578 in the box starting at 470.
						.DrawString(ls_Whole, larg_DataFont, larg_BlackText, lf_Data_OffsetX + 375 - lf_Width, lf_PY)
						.DrawString(ls_String, larg_DataFont, larg_BlackText, lf_Data_OffsetX + 385, lf_PY)
						ls_String = ao_Data.SelectSingleNode("//ReturnData/IRS944/TaxOnSocialSecurityWages").InnerText
						ls_String = FormatAmount(ls_String, "0.00;(0.00)")
						li_Pos = ls_String.IndexOf(".")
						ls_Whole = ls_String.Substring(0, li_Pos)
						lsize_Temp = .MeasureString(ls_Whole, larg_DataFont)
						lf_Width = lsize_Temp.Width
						ls_String = ls_String.Substring(li_Pos + 1)
						' Printed on the same row as the wages figure above, because lf_PY is left
						' unchanged.
						.DrawString(ls_Whole, larg_DataFont, larg_BlackText, lf_Data_OffsetX + 575 - lf_Width, lf_PY)
						.DrawString(ls_String, larg_DataFont, larg_BlackText, lf_Data_OffsetX + 585, lf_PY)

						ls_String = ao_Data.SelectSingleNode("//ReturnData/IRS944/TaxableSocialSecurityTips").InnerText
						ls_String = FormatAmount(ls_String, "0.00;(0.00)")
						li_Pos = ls_String.IndexOf(".")
						ls_Whole = ls_String.Substring(0, li_Pos)
						lsize_Temp = .MeasureString(ls_Whole, larg_DataFont)
						lf_Width = lsize_Temp.Width
						ls_String = ls_String.Substring(li_Pos + 1)
						' Row 4b prints at Y 465, 7 units below its boxes at 458. Both columns
						' share this Y.
						lf_PY = lf_Data_OffsetY + 465
						.DrawString(ls_Whole, larg_DataFont, larg_BlackText, lf_Data_OffsetX + 375 - lf_Width, lf_PY)
						.DrawString(ls_String, larg_DataFont, larg_BlackText, lf_Data_OffsetX + 385, lf_PY)
						ls_String = ao_Data.SelectSingleNode("//ReturnData/IRS944/TaxOnSocialSecurityTips").InnerText
						ls_String = FormatAmount(ls_String, "0.00;(0.00)")
						li_Pos = ls_String.IndexOf(".")
						ls_Whole = ls_String.Substring(0, li_Pos)
						lsize_Temp = .MeasureString(ls_Whole, larg_DataFont)
						lf_Width = lsize_Temp.Width
						ls_String = ls_String.Substring(li_Pos + 1)
						.DrawString(ls_Whole, larg_DataFont, larg_BlackText, lf_Data_OffsetX + 575 - lf_Width, lf_PY)
						.DrawString(ls_String, larg_DataFont, larg_BlackText, lf_Data_OffsetX + 585, lf_PY)

						ls_String = ao_Data.SelectSingleNode("//ReturnData/IRS944/TaxableMedicareWagesTips").InnerText
						ls_String = FormatAmount(ls_String, "0.00;(0.00)")
						li_Pos = ls_String.IndexOf(".")
						ls_Whole = ls_String.Substring(0, li_Pos)
						lsize_Temp = .MeasureString(ls_Whole, larg_DataFont)
						lf_Width = lsize_Temp.Width
						ls_String = ls_String.Substring(li_Pos + 1)
						' Row 4c prints at Y 495, 7 units below its boxes at 488. Both columns
						' share this Y.
						lf_PY = lf_Data_OffsetY + 495
						.DrawString(ls_Whole, larg_DataFont, larg_BlackText, lf_Data_OffsetX + 375 - lf_Width, lf_PY)
						.DrawString(ls_String, larg_DataFont, larg_BlackText, lf_Data_OffsetX + 385, lf_PY)
						ls_String = ao_Data.SelectSingleNode("//ReturnData/IRS944/TaxOnMedicareWagesTips").InnerText
						ls_String = FormatAmount(ls_String, "0.00;(0.00)")
						li_Pos = ls_String.IndexOf(".")
						ls_Whole = ls_String.Substring(0, li_Pos)
						lsize_Temp = .MeasureString(ls_Whole, larg_DataFont)
						lf_Width = lsize_Temp.Width
						ls_String = ls_String.Substring(li_Pos + 1)
						.DrawString(ls_Whole, larg_DataFont, larg_BlackText, lf_Data_OffsetX + 575 - lf_Width, lf_PY)
						.DrawString(ls_String, larg_DataFont, larg_BlackText, lf_Data_OffsetX + 585, lf_PY)

						ls_String = ao_Data.SelectSingleNode("//ReturnData/IRS944/TotalSocialSecurityMedTaxes").InnerText
						ls_String = FormatAmount(ls_String, "0.00;(0.00)")
						li_Pos = ls_String.IndexOf(".")
						ls_Whole = ls_String.Substring(0, li_Pos)
						lsize_Temp = .MeasureString(ls_Whole, larg_DataFont)
						lf_Width = lsize_Temp.Width
						ls_String = ls_String.Substring(li_Pos + 1)
						' 4d goes back to the right-hand column edges at 750 and 760. It prints at
						' Y 528, 6 units below its box top at 522.
						lf_PY = lf_Data_OffsetY + 528
						.DrawString(ls_Whole, larg_DataFont, larg_BlackText, lf_Data_OffsetX + 750 - lf_Width, lf_PY)
						.DrawString(ls_String, larg_DataFont, larg_BlackText, lf_Data_OffsetX + 760, lf_PY)

					End If

					ls_String = ao_Data.SelectSingleNode("//ReturnData/IRS944/TotalTaxesBeforeAdjustmentsAmt").InnerText
					ls_String = FormatAmount(ls_String, "0.00;(0.00)")
					li_Pos = ls_String.IndexOf(".")
					ls_Whole = ls_String.Substring(0, li_Pos)
					lsize_Temp = .MeasureString(ls_Whole, larg_DataFont)
					lf_Width = lsize_Temp.Width
					ls_String = ls_String.Substring(li_Pos + 1)
					lf_PY = lf_Data_OffsetY + 561
					.DrawString(ls_Whole, larg_DataFont, larg_BlackText, lf_Data_OffsetX + 750 - lf_Width, lf_PY)
					.DrawString(ls_String, larg_DataFont, larg_BlackText, lf_Data_OffsetX + 760, lf_PY)

					'================================================================
					ls_String = ao_Data.SelectSingleNode("//ReturnData/IRS944/FractionsOfCentsAdjustment").InnerText
					ls_String = FormatAmount(ls_String, "0.00;(0.00)")
					li_Pos = ls_String.IndexOf(".")
					ls_Whole = ls_String.Substring(0, li_Pos)
					lsize_Temp = .MeasureString(ls_Whole, larg_DataFont)
					lf_Width = lsize_Temp.Width
					ls_String = ls_String.Substring(li_Pos + 1)
					' Y 613 is 7 units below the 6a box at 606. 6b to 6e follow 33 units apart, at
					' 646, 679, 712 and 745.
					lf_PY = lf_Data_OffsetY + 613
					' The 6a to 6e adjustments go in the narrower inner column, ending at X 575;
					' the 6f total below returns to the right column ending at 750.
					.DrawString(ls_Whole, larg_DataFont, larg_BlackText, lf_Data_OffsetX + 575 - lf_Width, lf_PY)
					.DrawString(ls_String, larg_DataFont, larg_BlackText, lf_Data_OffsetX + 585, lf_PY)

					' Optional adjustment: when the node is absent, the 6b box stays empty rather
					' than showing zero. The node is selected twice, once to test and once to
					' read.
					If IsNothing(ao_Data.SelectSingleNode("//ReturnData/IRS944/WithheldIncomeTaxAdjustment")) = False Then
						ls_String = ao_Data.SelectSingleNode("//ReturnData/IRS944/WithheldIncomeTaxAdjustment").InnerText
						ls_String = FormatAmount(ls_String, "0.00;(0.00)")
						li_Pos = ls_String.IndexOf(".")
						ls_Whole = ls_String.Substring(0, li_Pos)
						lsize_Temp = .MeasureString(ls_Whole, larg_DataFont)
						lf_Width = lsize_Temp.Width
						ls_String = ls_String.Substring(li_Pos + 1)
						lf_PY = lf_Data_OffsetY + 646
						.DrawString(ls_Whole, larg_DataFont, larg_BlackText, lf_Data_OffsetX + 575 - lf_Width, lf_PY)
						.DrawString(ls_String, larg_DataFont, larg_BlackText, lf_Data_OffsetX + 585, lf_PY)

					End If

					'================================================================
					If IsNothing(ao_Data.SelectSingleNode("//ReturnData/IRS944/PriorYearAdjSSMedicareTaxes")) = False Then
						' 6c works like 6b: the node is tested, selected a second time to read it,
						' and printed at Y 679 in the inner column.
						ls_String = ao_Data.SelectSingleNode("//ReturnData/IRS944/PriorYearAdjSSMedicareTaxes").InnerText
						ls_String = FormatAmount(ls_String, "0.00;(0.00)")
						li_Pos = ls_String.IndexOf(".")
						ls_Whole = ls_String.Substring(0, li_Pos)
						lsize_Temp = .MeasureString(ls_Whole, larg_DataFont)
						lf_Width = lsize_Temp.Width
						ls_String = ls_String.Substring(li_Pos + 1)
						lf_PY = lf_Data_OffsetY + 679
						.DrawString(ls_Whole, larg_DataFont, larg_BlackText, lf_Data_OffsetX + 575 - lf_Width, lf_PY)
						.DrawString(ls_String, larg_DataFont, larg_BlackText, lf_Data_OffsetX + 585, lf_PY)

					End If

					If IsNothing(ao_Data.SelectSingleNode("//ReturnData/IRS944/SpecialAdditionsFederalIncomeTax")) = False Then
						ls_String = ao_Data.SelectSingleNode("//ReturnData/IRS944/SpecialAdditionsFederalIncomeTax").InnerText
						ls_String = FormatAmount(ls_String, "0.00;(0.00)")
						li_Pos = ls_String.IndexOf(".")
						ls_Whole = ls_String.Substring(0, li_Pos)
						lsize_Temp = .MeasureString(ls_Whole, larg_DataFont)
						lf_Width = lsize_Temp.Width
						ls_String = ls_String.Substring(li_Pos + 1)
						lf_PY = lf_Data_OffsetY + 712
						.DrawString(ls_Whole, larg_DataFont, larg_BlackText, lf_Data_OffsetX + 575 - lf_Width, lf_PY)
						.DrawString(ls_String, larg_DataFont, larg_BlackText, lf_Data_OffsetX + 585, lf_PY)

					End If

					' 6e, like 6b to 6d, prints only when its node is present. A present but empty
					' element still passes the IsNothing test and then fails in FormatAmount's
					' CDec.
					If IsNothing(ao_Data.SelectSingleNode("//ReturnData/IRS944/SpecialAdditionsSocialSecurityMedicare")) = False Then
						ls_String = ao_Data.SelectSingleNode("//ReturnData/IRS944/SpecialAdditionsSocialSecurityMedicare").InnerText
						ls_String = FormatAmount(ls_String, "0.00;(0.00)")
						li_Pos = ls_String.IndexOf(".")
						ls_Whole = ls_String.Substring(0, li_Pos)
						lsize_Temp = .MeasureString(ls_Whole, larg_DataFont)
						lf_Width = lsize_Temp.Width
						ls_String = ls_String.Substring(li_Pos + 1)
						lf_PY = lf_Data_OffsetY + 745
						.DrawString(ls_Whole, larg_DataFont, larg_BlackText, lf_Data_OffsetX + 575 - lf_Width, lf_PY)
						.DrawString(ls_String, larg_DataFont, larg_BlackText, lf_Data_OffsetX + 585, lf_PY)

					End If

					'================================================================
					ls_String = ao_Data.SelectSingleNode("//ReturnData/IRS944/TotalAdjustmentsAmount").InnerText
					ls_String = FormatAmount(ls_String, "0.00;(0.00)")
					li_Pos = ls_String.IndexOf(".")
					ls_Whole = ls_String.Substring(0, li_Pos)
					lsize_Temp = .MeasureString(ls_Whole, larg_DataFont)
					lf_Width = lsize_Temp.Width
					ls_String = ls_String.Substring(li_Pos + 1)
					lf_PY = lf_Data_OffsetY + 778
					.DrawString(ls_Whole, larg_DataFont, larg_BlackText, lf_Data_OffsetX + 750 - lf_Width, lf_PY)
					.DrawString(ls_String, larg_DataFont, larg_BlackText, lf_Data_OffsetX + 760, lf_PY)

					'================================================================
					ls_String = ao_Data.SelectSingleNode("//ReturnData/IRS944/TotalTax").InnerText
					ls_String = FormatAmount(ls_String, "0.00;(0.00)")
					li_Pos = ls_String.IndexOf(".")
					ls_Whole = ls_String.Substring(0, li_Pos)
					lsize_Temp = .MeasureString(ls_Whole, larg_DataFont)
					lf_Width = lsize_Temp.Width
					ls_String = ls_String.Substring(li_Pos + 1)
					lf_PY = lf_Data_OffsetY + 811
					.DrawString(ls_Whole, larg_DataFont, larg_BlackText, lf_Data_OffsetX + 750 - lf_Width, lf_PY)
					.DrawString(ls_String, larg_DataFont, larg_BlackText, lf_Data_OffsetX + 760, lf_PY)

					'================================================================
					ls_String = ao_Data.SelectSingleNode("//ReturnData/IRS944/AdvanceEarnedIncomeCreditPymts").InnerText
					ls_String = FormatAmount(ls_String, "0.00;(0.00)")
					li_Pos = ls_String.IndexOf(".")
					ls_Whole = ls_String.Substring(0, li_Pos)
					lsize_Temp = .MeasureString(ls_Whole, larg_DataFont)
					lf_Width = lsize_Temp.Width
					ls_String = ls_String.Substring(li_Pos + 1)
					lf_PY = lf_Data_OffsetY + 844
					.DrawString(ls_Whole, larg_DataFont, larg_BlackText, lf_Data_OffsetX + 750 - lf_Width, lf_PY)
					.DrawString(ls_String, larg_DataFont, larg_BlackText, lf_Data_OffsetX + 760, lf_PY)

					'================================================================
					ls_String = ao_Data.SelectSingleNode("//ReturnData/IRS944/NetTaxes").InnerText
					ls_String = FormatAmount(ls_String, "0.00;(0.00)")
					li_Pos = ls_String.IndexOf(".")
					ls_Whole = ls_String.Substring(0, li_Pos)
					lsize_Temp = .MeasureString(ls_Whole, larg_DataFont)
					lf_Width = lsize_Temp.Width
					ls_String = ls_String.Substring(li_Pos + 1)
					lf_PY = lf_Data_OffsetY + 877
					.DrawString(ls_Whole, larg_DataFont, larg_BlackText, lf_Data_OffsetX + 750 - lf_Width, lf_PY)
					.DrawString(ls_String, larg_DataFont, larg_BlackText, lf_Data_OffsetX + 760, lf_PY)

					'================================================================
					ls_String = ao_Data.SelectSingleNode("//ReturnData/IRS944/TotalDepositsForYear").InnerText
					ls_String = FormatAmount(ls_String, "0.00;(0.00)")
					li_Pos = ls_String.IndexOf(".")
					ls_Whole = ls_String.Substring(0, li_Pos)
					lsize_Temp = .MeasureString(ls_Whole, larg_DataFont)
					lf_Width = lsize_Temp.Width
					ls_String = ls_String.Substring(li_Pos + 1)
					lf_PY = lf_Data_OffsetY + 910
					.DrawString(ls_Whole, larg_DataFont, larg_BlackText, lf_Data_OffsetX + 750 - lf_Width, lf_PY)
					.DrawString(ls_String, larg_DataFont, larg_BlackText, lf_Data_OffsetX + 760, lf_PY)

					'================================================================
					ls_String = "//ReturnData/IRS944/BalanceDue"
					If IsNothing(ao_Data.SelectSingleNode(ls_String)) = False Then
						ls_String = ao_Data.SelectSingleNode(ls_String).InnerText
						' Only a zero or positive balance is printed, so the negative section of
						' "0.00;[0.00]" is never reached here. A zero balance prints as "0" and
						' "00".
						If CDec(ls_String) >= 0 Then
							' Example: a BalanceDue of 1500.5 formats as "1500.50", so "1500" ends
							' at X 750 and "50" starts at 760. A negative balance fails the test
							' above and prints nothing.
							ls_String = FormatAmount(ls_String, "0.00;[0.00]")
							li_Pos = ls_String.IndexOf(".")
							ls_Whole = ls_String.Substring(0, li_Pos)
							lsize_Temp = .MeasureString(ls_Whole, larg_DataFont)
							lf_Width = lsize_Temp.Width
							ls_String = ls_String.Substring(li_Pos + 1)
							lf_PY = lf_Data_OffsetY + 943
							.DrawString(ls_Whole, larg_DataFont, larg_BlackText, lf_Data_OffsetX + 750 - lf_Width, lf_PY)
							.DrawString(ls_String, larg_DataFont, larg_BlackText, lf_Data_OffsetX + 760, lf_PY)

						End If

					End If

					ls_String = "//ReturnData/IRS944/Overpayment/Amount"
					If IsNothing(ao_Data.SelectSingleNode(ls_String)) = False Then
						ls_String = ao_Data.SelectSingleNode(ls_String).InnerText
						' Unlike the balance due, a zero overpayment prints nothing, because this
						' test is > 0 rather than >= 0. A negative amount also prints nothing.
						If CDec(ls_String) > 0 Then
							ls_String = FormatAmount(ls_String, "0.00;[0.00]")
							li_Pos = ls_String.IndexOf(".")
							ls_Whole = ls_String.Substring(0, li_Pos)
							lsize_Temp = .MeasureString(ls_Whole, larg_DataFont)
							lf_Width = lsize_Temp.Width
							ls_String = ls_String.Substring(li_Pos + 1)
							lf_PY = lf_Data_OffsetY + 976
							.DrawString(ls_Whole, larg_DataFont, larg_BlackText, lf_Data_OffsetX + 575 - lf_Width, lf_PY)
							.DrawString(ls_String, larg_DataFont, larg_BlackText, lf_Data_OffsetX + 585, lf_PY)

						End If

					End If

					ls_String = "//ReturnData/IRS944/Overpayment/CreditElect"
					' CreditElect and Refund are optional. If either node is absent, its box stays
					' clear and no error is raised.
					If IsNothing(ao_Data.SelectSingleNode(ls_String)) = False Then
						ls_String = ao_Data.SelectSingleNode(ls_String).InnerText
						' Only the text "X" ticks the "Apply to next return" box at Y 982; any
						' other value, including an empty one, leaves it clear.
						If ls_String = "X" Then
							' The "X" is drawn at X 680, 1 unit inside the checkbox at 679, and at
							' Y 982, 1 unit above the box's top at 983.
							lf_PX = lf_Data_OffsetX + 680
							lf_PY = lf_Data_OffsetY + 982
							.DrawString("X", larg_DataFont, larg_BlackText, lf_PX, lf_PY)

						End If

					End If

					ls_String = "//ReturnData/IRS944/Overpayment/Refund"
					If IsNothing(ao_Data.SelectSingleNode(ls_String)) = False Then
						ls_String = ao_Data.SelectSingleNode(ls_String).InnerText
						' The refund box at Y 998 follows the same rule. The two boxes are checked
						' independently, so data with both set to "X" ticks both.
						If ls_String = "X" Then
							lf_PX = lf_Data_OffsetX + 680
							lf_PY = lf_Data_OffsetY + 998
							.DrawString("X", larg_DataFont, larg_BlackText, lf_PX, lf_PY)

						End If

					End If

			End Select

		End With

		' Only the pens and brushes created above are disposed here. DataFont came from ao_Control
		' and is left to the caller. These calls run only if drawing finished without an
		' exception, since no Try block wraps the drawing.
		larg_BlackLine.Dispose()
		larg_BlackText.Dispose()
		larg_DarkBG.Dispose()
		larg_LightBG.Dispose()
		larg_WhiteText.Dispose()

	End Sub

	'==================================================================
	Public Shared Sub Print_Page2(ByVal ao_Control As FormSupport.FormControlType, ByVal ao_Data As System.Xml.XmlDocument)

		' Draws page 2: the blank form, the name and EIN header, then Parts 2 to 6 from the data,
		' each pass chosen by PrintOption as on page 1.
		Dim li_Shading As Integer
		' Page 2 declares ls_String and the coordinates once for the whole method, so the Case
		' blocks below share them instead of declaring their own.
		Dim li_Idx As Integer
		Dim ls_String As String
		Dim lf_PX As Single
		Dim lf_PY As Single

		'  shading percentage
		li_Shading = 225 + (100 - ao_Control.RelativeShade)
		' Same light-gray rule as page 1: a level of 225 plus the drop in RelativeShade, held at
		' 255 for a RelativeShade of 70 or below.
		If li_Shading > 255 Then
			li_Shading = 255
			If li_Shading < 0 Then li_Shading = 0
		End If

		'  initialize form-variables based on whether we're being called by the "printer" or the "viewer"
		Dim lf_Form_OffsetX As Single = ao_Control.FormOffset.X + 2
		' Page 2 shifts 2 units right where page 1 shifts 2 left, so the same FormOffset places
		' the two pages 4 units apart horizontally. The 17-unit lift is the same as on page 1.
		Dim lf_Form_OffsetY As Single = ao_Control.FormOffset.Y - 17
		' The data gets the same 2-unit shift to the right, so printed values stay aligned with
		' this page's boxes when both offsets are equal.
		Dim lf_Data_OffsetX As Single = ao_Control.DataOffset.X + 2
		Dim lf_Data_OffsetY As Single = ao_Control.DataOffset.Y - 17

		'  initialize variables specific to this (every) form
		Dim larg_Shading As System.Drawing.Color = System.Drawing.Color.FromArgb(255, li_Shading, li_Shading, li_Shading)
		'  darker shading for dark bacground
		li_Shading = 140 + (100 - ao_Control.RelativeShade)
		If li_Shading > 255 Then
			li_Shading = 255
			If li_Shading < 0 Then li_Shading = 0
		End If
		Dim larg_DarkShading As System.Drawing.Color = System.Drawing.Color.FromArgb(255, li_Shading, li_Shading, li_Shading)
		Dim larg_BlackLine As New System.Drawing.Pen(System.Drawing.Color.Black)
		Dim larg_BlackText As System.Drawing.Brush = New System.Drawing.SolidBrush(System.Drawing.Color.Black)
		Dim larg_DarkBG As System.Drawing.Brush = New System.Drawing.SolidBrush(larg_DarkShading)
		Dim larg_LightBG As System.Drawing.Brush = New System.Drawing.SolidBrush(larg_Shading)
		Dim larg_WhiteText As System.Drawing.Brush = New System.Drawing.SolidBrush(System.Drawing.Color.White)
		' Page 2 keeps a single font variable for all form text, and each label reassigns it
		' before drawing.
		Dim larg_DataFont As System.Drawing.Font = ao_Control.DataFont
		Dim larg_NormalFont As System.Drawing.Font

		'  generic variables used throughout
		Dim ldt_Date As Date
		'  print form for both actual form or preview form
		With ao_Control.Surface
			Select Case ao_Control.PrintOption

				'================================================================
				Case FormSupport.PrintOption.FormOnly, FormSupport.PrintOption.FormAndData
					' The right-aligned code string is the only item drawn above the header rule
					' on this page; page 1's title block is not repeated here.
					larg_NormalFont = New System.Drawing.Font("RenbeTix OCR", 12, FontStyle.Regular)
					' Same right-alignment to X 805 as the string on page 1.
					ls_String = "790206"
					Dim ls_MaxX As Single = lf_Form_OffsetX + 805
					Dim lsize_Temp As SizeF = .MeasureString(ls_String, larg_NormalFont)
					lf_PX = ls_MaxX - lsize_Temp.Width
					' The string is drawn at Y 50 here, against 57 on page 1.
					lf_PY = lf_Form_OffsetY + 50
					.DrawString(ls_String, larg_NormalFont, larg_BlackText, lf_PX, lf_PY)

					lf_PX = lf_Form_OffsetX + 50
					lf_PY = lf_Form_OffsetY + 80
					' Rule across the top, with a vertical divider at X 550 separating the name
					' area from the EIN area.
					.DrawLine(larg_BlackLine, lf_PX, lf_PY, lf_Form_OffsetX + 800, lf_PY)
					lf_PX = lf_Form_OffsetX + 550
					' The divider runs from Y 80 to 115. The shaded area and the black bar are
					' drawn afterwards from Y 110, so only the part from 80 to 110 stays visible.
					.DrawLine(larg_BlackLine, lf_PX, lf_PY, lf_PX, lf_Form_OffsetY + 115)

					larg_NormalFont = New System.Drawing.Font("Arial", 7, FontStyle.Bold)
					lf_PX = lf_Form_OffsetX + 50
					lf_PY = lf_Form_OffsetY + 82
					.DrawString("Name", larg_NormalFont, larg_BlackText, lf_PX, lf_PY)
					larg_NormalFont = New System.Drawing.Font("Arial", 7, FontStyle.Italic)
					lf_PX = lf_Form_OffsetX + 77
					.DrawString("(not your trade name)", larg_NormalFont, larg_BlackText, lf_PX, lf_PY)
					larg_NormalFont = New System.Drawing.Font("Arial", 7, FontStyle.Bold)
					lf_PX = lf_Form_OffsetX + 560
					' The EIN caption starts at X 560, 10 units right of the divider. The data
					' pass prints the EIN at X 570 below it.
					.DrawString("Employer Identification Number (EIN)", larg_NormalFont, larg_BlackText, lf_PX, lf_PY)

					'================================================================

					lf_PX = lf_Form_OffsetX + 50
					lf_PY = lf_Form_OffsetY + 110
					' Shaded background for everything below the header, Y 110 to 1034. The black
					' Part 2 bar and all the white boxes are drawn over it afterwards, so it must
					' come first.
					.FillRectangle(larg_LightBG, lf_PX, lf_PY, 750, 924)
					lf_PY = lf_Form_OffsetY + 110
					' The Part 2 bar is drawn over the top 25 units of the shaded area, Y 110 to
					' 135, and its heading at Y 116.
					.FillRectangle(larg_BlackText, lf_PX, lf_PY, 750, 25)
					larg_NormalFont = New System.Drawing.Font("Arial", 9, FontStyle.Bold)
					lf_PX = lf_Form_OffsetX + 65
					lf_PY = lf_Form_OffsetY + 116
					.DrawString("Part 2: Tell us about your tax liability for 2006.", larg_NormalFont, larg_WhiteText, lf_PX, lf_PY)

					'================================================================

					larg_NormalFont = New System.Drawing.Font("Arial", 8.5, FontStyle.Bold)
					lf_PX = lf_Form_OffsetX + 51
					lf_PY = lf_Form_OffsetY + 150
					.DrawString("13  Check one:", larg_NormalFont, larg_BlackText, lf_PX, lf_PY)

					lf_PX = lf_Form_OffsetX + 148
					lf_PY = lf_Form_OffsetY + 147
					.FillRectangle(larg_WhiteText, lf_PX, lf_PY, 14, 14)
					' Two 14-unit checkboxes 25 units apart, at Y 147 and 172. The data pass draws
					' its "X" at exactly these corners: 148, 147 or 148, 172.
					.DrawRectangle(larg_BlackLine, lf_PX, lf_PY, 14, 14)
					lf_PX = lf_Form_OffsetX + 176
					lf_PY = lf_Form_OffsetY + 150
					.DrawString("Line 9 is less than $2,500. Go to Part 3.", larg_NormalFont, larg_BlackText, lf_PX, lf_PY)
					lf_PX = lf_Form_OffsetX + 148
					lf_PY = lf_Form_OffsetY + 172
					.FillRectangle(larg_WhiteText, lf_PX, lf_PY, 14, 14)
					.DrawRectangle(larg_BlackLine, lf_PX, lf_PY, 14, 14)
					lf_PX = lf_Form_OffsetX + 176
					lf_PY = lf_Form_OffsetY + 175
					' Both captions start at X 176, 14 units right of the boxes' right edge at
					' 162, and 3 units below each box's top.
					.DrawString("Line 9 is $2,500 or more, fill out the tax liability for each month.", larg_NormalFont, larg_BlackText, lf_PX, lf_PY)

					'-------
					larg_NormalFont = New System.Drawing.Font("Arial", 8.5, FontStyle.Bold)
					lf_PX = lf_Form_OffsetX + 150
					lf_PY = lf_Form_OffsetY + 219
					' Each month has three parts. The line letter (13a) sits left of its box at
					' the box's Y plus 9, the month name sits 13 units above the box, and the box
					' itself carries a decimal square.
					.DrawString("13a", larg_NormalFont, larg_BlackText, lf_PX, lf_PY)
					larg_NormalFont = New System.Drawing.Font("Arial", 8.5, FontStyle.Regular)
					lf_PX = lf_Form_OffsetX + 227
					lf_PY = lf_Form_OffsetY + 197
					' The month boxes form a 3-by-4 grid filled down each column: Jan to Mar at X
					' 179, Apr to Jun at 349, Jul to Sep at 520 and Oct to Dec at 684. Rows are 41
					' units apart, at Y 210, 251 and 292.
					.DrawString("Jan.", larg_NormalFont, larg_BlackText, lf_PX, lf_PY)
					lf_PX = lf_Form_OffsetX + 179
					lf_PY = lf_Form_OffsetY + 210
					.FillRectangle(larg_WhiteText, lf_PX, lf_PY, 120, 23)
					.DrawRectangle(larg_BlackLine, lf_PX, lf_PY, 120, 23)
					lf_PX = lf_Form_OffsetX + 262
					lf_PY = lf_Form_OffsetY + 226
					' The decimal square sits 83 units into each 120-wide month box (179 + 83 =
					' 262). The data block ends dollars at 259 and starts cents at 269.
					.FillRectangle(larg_BlackText, lf_PX, lf_PY, 4, 4)

					larg_NormalFont = New System.Drawing.Font("Arial", 8.5, FontStyle.Bold)
					lf_PX = lf_Form_OffsetX + 150
					lf_PY = lf_Form_OffsetY + 260
					.DrawString("13b", larg_NormalFont, larg_BlackText, lf_PX, lf_PY)
					larg_NormalFont = New System.Drawing.Font("Arial", 8.5, FontStyle.Regular)
					lf_PX = lf_Form_OffsetX + 227
					lf_PY = lf_Form_OffsetY + 238
					.DrawString("Feb.", larg_NormalFont, larg_BlackText, lf_PX, lf_PY)
					lf_PX = lf_Form_OffsetX + 179
					lf_PY = lf_Form_OffsetY + 251
					.FillRectangle(larg_WhiteText, lf_PX, lf_PY, 120, 23)
					.DrawRectangle(larg_BlackLine, lf_PX, lf_PY, 120, 23)
					lf_PX = lf_Form_OffsetX + 262
					lf_PY = lf_Form_OffsetY + 268
					.FillRectangle(larg_BlackText, lf_PX, lf_PY, 4, 4)

					'-------
					larg_NormalFont = New System.Drawing.Font("Arial", 8.5, FontStyle.Bold)
					lf_PX = lf_Form_OffsetX + 150
					lf_PY = lf_Form_OffsetY + 301
					.DrawString("13c", larg_NormalFont, larg_BlackText, lf_PX, lf_PY)
					larg_NormalFont = New System.Drawing.Font("Arial", 8.5, FontStyle.Regular)
					lf_PX = lf_Form_OffsetX + 227
					lf_PY = lf_Form_OffsetY + 280
					.DrawString("Mar.", larg_NormalFont, larg_BlackText, lf_PX, lf_PY)
					lf_PX = lf_Form_OffsetX + 179
					lf_PY = lf_Form_OffsetY + 292
					.FillRectangle(larg_WhiteText, lf_PX, lf_PY, 120, 23)
					.DrawRectangle(larg_BlackLine, lf_PX, lf_PY, 120, 23)
					lf_PX = lf_Form_OffsetX + 262
					lf_PY = lf_Form_OffsetY + 309
					.FillRectangle(larg_BlackText, lf_PX, lf_PY, 4, 4)

					'-------
					larg_NormalFont = New System.Drawing.Font("Arial", 8.5, FontStyle.Bold)
					lf_PX = lf_Form_OffsetX + 321
					lf_PY = lf_Form_OffsetY + 219
					' Second column: the box starts at X 349 and its square at 431, 82 units into
					' the box. The data pass right-aligns dollars to 428 and starts cents at 438.
					.DrawString("13d", larg_NormalFont, larg_BlackText, lf_PX, lf_PY)
					larg_NormalFont = New System.Drawing.Font("Arial", 8.5, FontStyle.Regular)
					lf_PX = lf_Form_OffsetX + 398
					lf_PY = lf_Form_OffsetY + 197
					.DrawString("Apr.", larg_NormalFont, larg_BlackText, lf_PX, lf_PY)
					lf_PX = lf_Form_OffsetX + 349
					lf_PY = lf_Form_OffsetY + 210
					.FillRectangle(larg_WhiteText, lf_PX, lf_PY, 120, 23)
					.DrawRectangle(larg_BlackLine, lf_PX, lf_PY, 120, 23)
					lf_PX = lf_Form_OffsetX + 431
					lf_PY = lf_Form_OffsetY + 226
					.FillRectangle(larg_BlackText, lf_PX, lf_PY, 4, 4)

					'-------
					larg_NormalFont = New System.Drawing.Font("Arial", 8.5, FontStyle.Bold)
					lf_PX = lf_Form_OffsetX + 321
					lf_PY = lf_Form_OffsetY + 260
					.DrawString("13e", larg_NormalFont, larg_BlackText, lf_PX, lf_PY)
					larg_NormalFont = New System.Drawing.Font("Arial", 8.5, FontStyle.Regular)
					lf_PX = lf_Form_OffsetX + 398
					lf_PY = lf_Form_OffsetY + 238
					.DrawString("May", larg_NormalFont, larg_BlackText, lf_PX, lf_PY)
					lf_PX = lf_Form_OffsetX + 349
					lf_PY = lf_Form_OffsetY + 251
					.FillRectangle(larg_WhiteText, lf_PX, lf_PY, 120, 23)
					.DrawRectangle(larg_BlackLine, lf_PX, lf_PY, 120, 23)
					lf_PX = lf_Form_OffsetX + 431
					lf_PY = lf_Form_OffsetY + 268
					.FillRectangle(larg_BlackText, lf_PX, lf_PY, 4, 4)

					'-------
					larg_NormalFont = New System.Drawing.Font("Arial", 8.5, FontStyle.Bold)
					lf_PX = lf_Form_OffsetX + 321
					lf_PY = lf_Form_OffsetY + 301
					.DrawString("13f", larg_NormalFont, larg_BlackText, lf_PX, lf_PY)
					larg_NormalFont = New System.Drawing.Font("Arial", 8.5, FontStyle.Regular)
					lf_PX = lf_Form_OffsetX + 398
					lf_PY = lf_Form_OffsetY + 280
					.DrawString("Jun.", larg_NormalFont, larg_BlackText, lf_PX, lf_PY)
					lf_PX = lf_Form_OffsetX + 349
					lf_PY = lf_Form_OffsetY + 292
					.FillRectangle(larg_WhiteText, lf_PX, lf_PY, 120, 23)
					.DrawRectangle(larg_BlackLine, lf_PX, lf_PY, 120, 23)
					lf_PX = lf_Form_OffsetX + 431
					lf_PY = lf_Form_OffsetY + 309
					.FillRectangle(larg_BlackText, lf_PX, lf_PY, 4, 4)

					'-------
					larg_NormalFont = New System.Drawing.Font("Arial", 8.5, FontStyle.Bold)
					lf_PX = lf_Form_OffsetX + 493
					lf_PY = lf_Form_OffsetY + 219
					' Third column: the box starts at X 520 and its square at 603, 83 units in.
					' The data edges are 600 and 610.
					.DrawString("13g", larg_NormalFont, larg_BlackText, lf_PX, lf_PY)
					larg_NormalFont = New System.Drawing.Font("Arial", 8.5, FontStyle.Regular)
					lf_PX = lf_Form_OffsetX + 568
					lf_PY = lf_Form_OffsetY + 197
					.DrawString("Jul.", larg_NormalFont, larg_BlackText, lf_PX, lf_PY)
					lf_PX = lf_Form_OffsetX + 520
					lf_PY = lf_Form_OffsetY + 210
					.FillRectangle(larg_WhiteText, lf_PX, lf_PY, 120, 23)
					.DrawRectangle(larg_BlackLine, lf_PX, lf_PY, 120, 23)
					lf_PX = lf_Form_OffsetX + 603
					lf_PY = lf_Form_OffsetY + 226
					.FillRectangle(larg_BlackText, lf_PX, lf_PY, 4, 4)

					larg_NormalFont = New System.Drawing.Font("Arial", 8.5, FontStyle.Bold)
					lf_PX = lf_Form_OffsetX + 493
					lf_PY = lf_Form_OffsetY + 260
					.DrawString("13h", larg_NormalFont, larg_BlackText, lf_PX, lf_PY)
					larg_NormalFont = New System.Drawing.Font("Arial", 8.5, FontStyle.Regular)
					lf_PX = lf_Form_OffsetX + 568
					lf_PY = lf_Form_OffsetY + 238
					.DrawString("Aug.", larg_NormalFont, larg_BlackText, lf_PX, lf_PY)
					lf_PX = lf_Form_OffsetX + 520
					lf_PY = lf_Form_OffsetY + 251
					.FillRectangle(larg_WhiteText, lf_PX, lf_PY, 120, 23)
					.DrawRectangle(larg_BlackLine, lf_PX, lf_PY, 120, 23)
					lf_PX = lf_Form_OffsetX + 603
					lf_PY = lf_Form_OffsetY + 268
					.FillRectangle(larg_BlackText, lf_PX, lf_PY, 4, 4)

					larg_NormalFont = New System.Drawing.Font("Arial", 8.5, FontStyle.Bold)
					lf_PX = lf_Form_OffsetX + 493
					lf_PY = lf_Form_OffsetY + 301
					.DrawString("13i", larg_NormalFont, larg_BlackText, lf_PX, lf_PY)
					larg_NormalFont = New System.Drawing.Font("Arial", 8.5, FontStyle.Regular)
					lf_PX = lf_Form_OffsetX + 568
					lf_PY = lf_Form_OffsetY + 280
					.DrawString("Sep.", larg_NormalFont, larg_BlackText, lf_PX, lf_PY)
					lf_PX = lf_Form_OffsetX + 520
					lf_PY = lf_Form_OffsetY + 292
					.FillRectangle(larg_WhiteText, lf_PX, lf_PY, 120, 23)
					.DrawRectangle(larg_BlackLine, lf_PX, lf_PY, 120, 23)
					lf_PX = lf_Form_OffsetX + 603
					lf_PY = lf_Form_OffsetY + 309
					.FillRectangle(larg_BlackText, lf_PX, lf_PY, 4, 4)

					'-------
					larg_NormalFont = New System.Drawing.Font("Arial", 8.5, FontStyle.Bold)
					lf_PX = lf_Form_OffsetX + 660
					lf_PY = lf_Form_OffsetY + 219
					' Fourth column: the boxes start at X 684, with the line letters at 660 and
					' the month names at 730. The square is at 764, 80 units into the narrower
					' box, and the data edges are 763 and 773.
					.DrawString("13j", larg_NormalFont, larg_BlackText, lf_PX, lf_PY)
					larg_NormalFont = New System.Drawing.Font("Arial", 8.5, FontStyle.Regular)
					lf_PX = lf_Form_OffsetX + 730
					lf_PY = lf_Form_OffsetY + 197
					.DrawString("Oct.", larg_NormalFont, larg_BlackText, lf_PX, lf_PY)
					lf_PX = lf_Form_OffsetX + 684
					lf_PY = lf_Form_OffsetY + 210
					' Boxes in the fourth column are 115 wide instead of 120, so they end at X
					' 799, inside the 800 right edge.
					.FillRectangle(larg_WhiteText, lf_PX, lf_PY, 115, 23)
					.DrawRectangle(larg_BlackLine, lf_PX, lf_PY, 115, 23)
					lf_PX = lf_Form_OffsetX + 764
					lf_PY = lf_Form_OffsetY + 226
					.FillRectangle(larg_BlackText, lf_PX, lf_PY, 4, 4)

					larg_NormalFont = New System.Drawing.Font("Arial", 8.5, FontStyle.Bold)
					lf_PX = lf_Form_OffsetX + 660
					lf_PY = lf_Form_OffsetY + 260
					.DrawString("13k", larg_NormalFont, larg_BlackText, lf_PX, lf_PY)
					larg_NormalFont = New System.Drawing.Font("Arial", 8.5, FontStyle.Regular)
					lf_PX = lf_Form_OffsetX + 730
					lf_PY = lf_Form_OffsetY + 238
					.DrawString("Nov.", larg_NormalFont, larg_BlackText, lf_PX, lf_PY)
					lf_PX = lf_Form_OffsetX + 684
					lf_PY = lf_Form_OffsetY + 251
					.FillRectangle(larg_WhiteText, lf_PX, lf_PY, 115, 23)
					.DrawRectangle(larg_BlackLine, lf_PX, lf_PY, 115, 23)
					lf_PX = lf_Form_OffsetX + 764
					lf_PY = lf_Form_OffsetY + 268
					.FillRectangle(larg_BlackText, lf_PX, lf_PY, 4, 4)

					larg_NormalFont = New System.Drawing.Font("Arial", 8.5, FontStyle.Bold)
					lf_PX = lf_Form_OffsetX + 660
					lf_PY = lf_Form_OffsetY + 301
					.DrawString("13l", larg_NormalFont, larg_BlackText, lf_PX, lf_PY)
					larg_NormalFont = New System.Drawing.Font("Arial", 8.5, FontStyle.Regular)
					lf_PX = lf_Form_OffsetX + 730
					lf_PY = lf_Form_OffsetY + 280
					.DrawString("Dec.", larg_NormalFont, larg_BlackText, lf_PX, lf_PY)
					lf_PX = lf_Form_OffsetX + 684
					lf_PY = lf_Form_OffsetY + 292
					.FillRectangle(larg_WhiteText, lf_PX, lf_PY, 115, 23)
					.DrawRectangle(larg_BlackLine, lf_PX, lf_PY, 115, 23)
					lf_PX = lf_Form_OffsetX + 764
					lf_PY = lf_Form_OffsetY + 309
					.FillRectangle(larg_BlackText, lf_PX, lf_PY, 4, 4)

					'-------
					larg_NormalFont = New System.Drawing.Font("Arial", 8.5, FontStyle.Bold)
					lf_PX = lf_Form_OffsetX + 149
					lf_PY = lf_Form_OffsetY + 335
					.DrawString("Total liability for year", larg_NormalFont, larg_BlackText, lf_PX, lf_PY)
					larg_NormalFont = New System.Drawing.Font("Arial", 8.5, FontStyle.Regular)
					lf_PX = lf_Form_OffsetX + 276
					.DrawString("(add lines a through l).  Total must equal line 9.", larg_NormalFont, larg_BlackText, lf_PX, lf_PY)

					larg_NormalFont = New System.Drawing.Font("Arial", 8.5, FontStyle.Bold)
					lf_PX = lf_Form_OffsetX + 592
					' The 13m total box spans X 629 to 800 and Y 326 to 349. Its square at X 764
					' lines up with the October to December squares, so the total's dollars and
					' cents fall under that column.
					.DrawString("13m", larg_NormalFont, larg_BlackText, lf_PX, lf_PY)
					lf_PX = lf_Form_OffsetX + 629
					lf_PY = lf_Form_OffsetY + 326
					.FillRectangle(larg_WhiteText, lf_PX, lf_PY, 171, 23)
					.DrawRectangle(larg_BlackLine, lf_PX, lf_PY, 171, 23)
					lf_PX = lf_Form_OffsetX + 764
					lf_PY = lf_Form_OffsetY + 343
					.FillRectangle(larg_BlackText, lf_PX, lf_PY, 4, 4)

					'================================================================
					larg_NormalFont = New System.Drawing.Font("Arial", 8.5, FontStyle.Bold)
					lf_PX = lf_Form_OffsetX + 51
					lf_PY = lf_Form_OffsetY + 368
					.DrawString("14", larg_NormalFont, larg_BlackText, lf_PX, lf_PY)
					lf_PX = lf_Form_OffsetX + 79
					lf_PY = lf_Form_OffsetY + 350
					' Two 25-unit boxes hold the two letters of the deposit state code. The data
					' block prints one letter in each, at X 85 and 115.
					.FillRectangle(larg_WhiteText, lf_PX, lf_PY, 25, 25)
					.DrawRectangle(larg_BlackLine, lf_PX, lf_PY, 25, 25)
					' The second box starts at X 108, 4 units after the first ends at 104.
					lf_PX = lf_Form_OffsetX + 108

					.FillRectangle(larg_WhiteText, lf_PX, lf_PY, 25, 25)
					.DrawRectangle(larg_BlackLine, lf_PX, lf_PY, 25, 25)
					lf_PX = lf_Form_OffsetX + 149
					lf_PY = lf_Form_OffsetY + 355
					.DrawString("If you made deposits of taxes reported on this form, write the state abbreviation for the state where you", larg_NormalFont, larg_BlackText, lf_PX, lf_PY)
					lf_PX = lf_Form_OffsetX + 149
					lf_PY = lf_Form_OffsetY + 368
					.DrawString("made your deposits", larg_NormalFont, larg_BlackText, lf_PX, lf_PY)
					larg_NormalFont = New System.Drawing.Font("Arial", 8.5, FontStyle.Regular)
					lf_PX = lf_Form_OffsetX + 265
					.DrawString("OR", larg_NormalFont, larg_BlackText, lf_PX, lf_PY)
					larg_NormalFont = New System.Drawing.Font("Arial", 8.5, FontStyle.Bold)
					lf_PX = lf_Form_OffsetX + 286
					.DrawString("write", larg_NormalFont, larg_BlackText, lf_PX, lf_PY)
					' FontStyle flags combine with Or, which gives a bold italic font for the
					' emphasised words.
					larg_NormalFont = New System.Drawing.Font("Arial", 8.5, FontStyle.Bold Or FontStyle.Italic)
					lf_PX = lf_Form_OffsetX + 318
					' The line is assembled from runs at fixed X positions (149, 265, 286, 318,
					' 340, 500 and 550). None is measured, so changing a word or the font size
					' means moving every run after it.
					.DrawString("MU", larg_NormalFont, larg_BlackText, lf_PX, lf_PY)
					larg_NormalFont = New System.Drawing.Font("Arial", 8.5, FontStyle.Bold)
					lf_PX = lf_Form_OffsetX + 340
					.DrawString("if you made your deposits in", larg_NormalFont, larg_BlackText, lf_PX, lf_PY)
					larg_NormalFont = New System.Drawing.Font("Arial", 8.5, FontStyle.Bold Or FontStyle.Italic)
					lf_PX = lf_Form_OffsetX + 500
					.DrawString("multiple", larg_NormalFont, larg_BlackText, lf_PX, lf_PY)
					larg_NormalFont = New System.Drawing.Font("Arial", 8.5, FontStyle.Bold)
					lf_PX = lf_Form_OffsetX + 550
					.DrawString("states.", larg_NormalFont, larg_BlackText, lf_PX, lf_PY)

					'================================================================
					lf_PX = lf_Form_OffsetX + 50
					lf_PY = lf_Form_OffsetY + 384
					.FillRectangle(larg_BlackText, lf_PX, lf_PY, 750, 25)
					larg_NormalFont = New System.Drawing.Font("Arial", 9, FontStyle.Bold)
					lf_PX = lf_Form_OffsetX + 65
					lf_PY = lf_Form_OffsetY + 390
					.DrawString("Part 3: Tell us about your business. If question 15 does NOT apply to your business, leave it blank.", larg_NormalFont, larg_WhiteText, lf_PX, lf_PY)

					'================================================================

					larg_NormalFont = New System.Drawing.Font("Arial", 8.5, FontStyle.Bold)
					lf_PX = lf_Form_OffsetX + 51
					lf_PY = lf_Form_OffsetY + 420
					.DrawString("15  If your business has closed or you stopped paying wages...", larg_NormalFont, larg_BlackText, lf_PX, lf_PY)

					lf_PX = lf_Form_OffsetX + 80
					lf_PY = lf_Form_OffsetY + 453
					.FillRectangle(larg_WhiteText, lf_PX, lf_PY, 15, 15)
					' The final-return checkbox spans X 80 to 95 and Y 453 to 468. The data pass
					' puts its "X" at 80, 452.
					.DrawRectangle(larg_BlackLine, lf_PX, lf_PY, 15, 15)
					larg_NormalFont = New System.Drawing.Font("Arial", 8.5, FontStyle.Regular)
					lf_PX = lf_Form_OffsetX + 109
					lf_PY = lf_Form_OffsetY + 457
					.DrawString("Check here, and enter the final date you paid wages.", larg_NormalFont, larg_BlackText, lf_PX, lf_PY)
					lf_PX = lf_Form_OffsetX + 419
					lf_PY = lf_Form_OffsetY + 442
					' Final-wages date box, 110 wide at X 419; the data date is printed 11 units
					' in, at 430.
					.FillRectangle(larg_WhiteText, lf_PX, lf_PY, 110, 25)
					.DrawRectangle(larg_BlackLine, lf_PX, lf_PY, 110, 25)

					'================================================================
					lf_PX = lf_Form_OffsetX + 50
					lf_PY = lf_Form_OffsetY + 476
					.FillRectangle(larg_BlackText, lf_PX, lf_PY, 750, 25)
					larg_NormalFont = New System.Drawing.Font("Arial", 9, FontStyle.Bold)
					lf_PX = lf_Form_OffsetX + 65
					lf_PY = lf_Form_OffsetY + 482
					.DrawString("Part 4: May we contact your third-party designee?", larg_NormalFont, larg_WhiteText, lf_PX, lf_PY)

					'================================================================

					larg_NormalFont = New System.Drawing.Font("Arial", 8.1, FontStyle.Bold)
					lf_PX = lf_Form_OffsetX + 60
					lf_PY = lf_Form_OffsetY + 510
					' The note "(See the instructions" continues the same row at X 657 and wraps
					' to "for details.)" 12 units lower, at the left margin.
					.DrawString("Do you want to allow an employee, a paid tax preparer, or another person to discuss this return with the IRS?", larg_NormalFont, larg_BlackText, lf_PX, lf_PY)
					larg_NormalFont = New System.Drawing.Font("Arial", 8.2, FontStyle.Regular)
					lf_PX = lf_Form_OffsetX + 657
					.DrawString("(See the instructions", larg_NormalFont, larg_BlackText, lf_PX, lf_PY)
					lf_PX = lf_Form_OffsetX + 60
					lf_PY = lf_Form_OffsetY + 510 + 12
					.DrawString("for details.)", larg_NormalFont, larg_BlackText, lf_PX, lf_PY)

					lf_PX = lf_Form_OffsetX + 60
					lf_PY = lf_Form_OffsetY + 545
					.FillRectangle(larg_WhiteText, lf_PX, lf_PY, 15, 15)
					.DrawRectangle(larg_BlackLine, lf_PX, lf_PY, 15, 15)
					lf_PX = lf_Form_OffsetX + 78
					lf_PY = lf_Form_OffsetY + 540 + 9
					.DrawString("Yes.", larg_NormalFont, larg_BlackText, lf_PX, lf_PY)
					lf_PX = lf_Form_OffsetX + 108
					.DrawString("Designee's name", larg_NormalFont, larg_BlackText, lf_PX, lf_PY)
					lf_PX = lf_Form_OffsetX + 209
					lf_PY = lf_Form_OffsetY + 534
					.FillRectangle(larg_WhiteText, lf_PX, lf_PY, 580, 25)
					' The designee name box spans X 209 to 789 and Y 534 to 559. The data pass
					' prints the name at 230, 542.
					.DrawRectangle(larg_BlackLine, lf_PX, lf_PY, 580, 25)

					'--------
					lf_PX = lf_Form_OffsetX + 79
					lf_PY = lf_Form_OffsetY + 573 + 9
					.DrawString("Select a 5-digit Personal Identification Number (PIN) to use when talking to IRS.", larg_NormalFont, larg_BlackText, lf_PX, lf_PY)

					For li_Idx = 0 To 4
						' Five 20-unit PIN boxes on a 30-unit pitch, X 520 to 640. The data block
						' places each DPIN digit 5 units inside its box.
						lf_PX = lf_Form_OffsetX + 520 + (li_Idx * 30)
						lf_PY = lf_Form_OffsetY + 571
						.FillRectangle(larg_WhiteText, lf_PX, lf_PY, 20, 20)
						' Each PIN box is filled white before it is outlined, as everywhere on the
						' shaded area, so the gray does not show inside it.
						.DrawRectangle(larg_BlackLine, lf_PX, lf_PY, 20, 20)

					Next

					lf_PX = lf_Form_OffsetX + 60
					lf_PY = lf_Form_OffsetY + 602
					.FillRectangle(larg_WhiteText, lf_PX, lf_PY, 15, 15)
					.DrawRectangle(larg_BlackLine, lf_PX, lf_PY, 15, 15)
					lf_PX = lf_Form_OffsetX + 78
					lf_PY = lf_Form_OffsetY + 606 + 3
					' The No box spans Y 602 to 617. When AuthorizeThirdParty is absent, the data
					' pass marks it at 60, 603.
					.DrawString("No.", larg_NormalFont, larg_BlackText, lf_PX, lf_PY)

					'================================================================
					lf_PX = lf_Form_OffsetX + 50
					lf_PY = lf_Form_OffsetY + 625
					.FillRectangle(larg_BlackText, lf_PX, lf_PY, 750, 25)
					larg_NormalFont = New System.Drawing.Font("Arial", 9, FontStyle.Bold)
					lf_PX = lf_Form_OffsetX + 65
					lf_PY = lf_Form_OffsetY + 631
					' The Part 5 bar spans Y 625 to 650. Its heading repeats the sign-here warning
					' shown at the foot of page 1.
					.DrawString("Part 5: Sign here. You MUST fill out both pages of this form and SIGN it.", larg_NormalFont, larg_WhiteText, lf_PX, lf_PY)

					'================================================================

					larg_NormalFont = New System.Drawing.Font("Arial", 8.6, FontStyle.Regular)
					lf_PX = lf_Form_OffsetX + 55
					lf_PY = lf_Form_OffsetY + 655
					.DrawString("Under penalties of perjury, I declare that I have examined this return, including accompanying schedules and statements, and to the best", larg_NormalFont, larg_BlackText, lf_PX, lf_PY)
					lf_PY = lf_Form_OffsetY + 667
					.DrawString("of my knowledge and belief, it is true, correct, and complete.", larg_NormalFont, larg_BlackText, lf_PX, lf_PY)
					Dim lfrm_Temp As New frmImages
					' The image is copied into a new Bitmap so MakeTransparent changes the copy,
					' not the picture on the form. Turning white transparent lets the shaded
					' background show around the mark.
					Dim lbit_Scale As New System.Drawing.Bitmap(lfrm_Temp.picBigX.Image)
					lbit_Scale.MakeTransparent(Color.White)
					lf_PX = lf_Form_OffsetX + 52
					lf_PY = lf_Form_OffsetY + 692
					' The mark is scaled to 62 by 77 units, whatever the image's own size.
					.DrawImage(lbit_Scale, lf_PX, lf_PY, 62, 77)
					' The bitmap copy is disposed first, then the temporary form that supplied the
					' image. Both are released before the rest of the page is drawn.
					lbit_Scale.Dispose()
					lfrm_Temp.Dispose()

					larg_NormalFont = New System.Drawing.Font("Arial", 9.5, FontStyle.Bold)
					lf_PX = lf_Form_OffsetX + 120
					lf_PY = lf_Form_OffsetY + 707
					.DrawString("Sign your", larg_NormalFont, larg_BlackText, lf_PX, lf_PY)
					lf_PY = lf_Form_OffsetY + 722
					' The two caption lines are 15 units apart, at Y 707 and 722, to the right of
					' the mark, which spans X 52 to 114.
					.DrawString("name here", larg_NormalFont, larg_BlackText, lf_PX, lf_PY)

					lf_PX = lf_Form_OffsetX + 203
					lf_PY = lf_Form_OffsetY + 689
					' The signature box is left empty; no data is printed in it.
					.FillRectangle(larg_WhiteText, lf_PX, lf_PY, 301, 61)
					' The signature box spans X 203 to 504 and Y 689 to 750.
					.DrawRectangle(larg_BlackLine, lf_PX, lf_PY, 301, 61)
					larg_NormalFont = New System.Drawing.Font("Arial", 8.5, FontStyle.Regular)
					lf_PX = lf_Form_OffsetX + 520
					lf_PY = lf_Form_OffsetY + 690
					.DrawString("Print your", larg_NormalFont, larg_BlackText, lf_PX, lf_PY)
					lf_PY = lf_Form_OffsetY + 690 + 12
					.DrawString("name here", larg_NormalFont, larg_BlackText, lf_PX, lf_PY)
					lf_PX = lf_Form_OffsetX + 590
					lf_PY = lf_Form_OffsetY + 688
					.FillRectangle(larg_WhiteText, lf_PX, lf_PY, 200, 25)
					' The print-name box spans X 590 to 790 and Y 688 to 713. The signer's Name
					' prints at 600, 695.
					.DrawRectangle(larg_BlackLine, lf_PX, lf_PY, 200, 25)

					larg_NormalFont = New System.Drawing.Font("Arial", 8.5, FontStyle.Regular)
					lf_PX = lf_Form_OffsetX + 520
					lf_PY = lf_Form_OffsetY + 727
					.DrawString("Print your", larg_NormalFont, larg_BlackText, lf_PX, lf_PY)
					lf_PY = lf_Form_OffsetY + 727 + 12
					.DrawString("title here", larg_NormalFont, larg_BlackText, lf_PX, lf_PY)
					lf_PX = lf_Form_OffsetX + 590
					lf_PY = lf_Form_OffsetY + 725
					.FillRectangle(larg_WhiteText, lf_PX, lf_PY, 200, 25)
					' The title box spans Y 725 to 750 in the same column. The signer's Title
					' prints at 600, 732.
					.DrawRectangle(larg_BlackLine, lf_PX, lf_PY, 200, 25)

					lf_PX = lf_Form_OffsetX + 169
					lf_PY = lf_Form_OffsetY + 773
					.DrawString("Date", larg_NormalFont, larg_BlackText, lf_PX, lf_PY)
					lf_PX = lf_Form_OffsetX + 203
					lf_PY = lf_Form_OffsetY + 758
					.FillRectangle(larg_WhiteText, lf_PX, lf_PY, 111, 25)
					' The Date box spans X 203 to 314. This method prints no data in it.
					.DrawRectangle(larg_BlackLine, lf_PX, lf_PY, 111, 25)
					lf_PX = lf_Form_OffsetX + 520
					lf_PY = lf_Form_OffsetY + 773
					.DrawString("Best daytime phone", larg_NormalFont, larg_BlackText, lf_PX, lf_PY)
					lf_PX = lf_Form_OffsetX + 635
					lf_PY = lf_Form_OffsetY + 759
					.FillRectangle(larg_WhiteText, lf_PX, lf_PY, 154, 25)
					' The phone box spans X 635 to 789 and Y 759 to 784. The formatted phone
					' prints at 650, 766.
					.DrawRectangle(larg_BlackLine, lf_PX, lf_PY, 154, 25)

					'================================================================
					lf_PX = lf_Form_OffsetX + 50
					lf_PY = lf_Form_OffsetY + 791
					.FillRectangle(larg_BlackText, lf_PX, lf_PY, 750, 25)
					larg_NormalFont = New System.Drawing.Font("Arial", 9, FontStyle.Bold)
					lf_PX = lf_Form_OffsetX + 65
					lf_PY = lf_Form_OffsetY + 797
					.DrawString("Part 6: For paid preparers only", larg_NormalFont, larg_WhiteText, lf_PX, lf_PY)
					larg_NormalFont = New System.Drawing.Font("Arial", 9, FontStyle.Bold Or FontStyle.Italic)
					lf_PX = lf_Form_OffsetX + 255
					lf_PY = lf_Form_OffsetY + 797
					' The bold italic "(optional)" continues the white heading on the same bar at
					' X 255.
					.DrawString("(optional)", larg_NormalFont, larg_WhiteText, lf_PX, lf_PY)

					'================================================================

					larg_NormalFont = New System.Drawing.Font("Arial", 8.1, FontStyle.Regular)
					lf_PX = lf_Form_OffsetX + 55
					lf_PY = lf_Form_OffsetY + 822
					' The notice is one 8.1-point string. DrawString given only a point and no
					' layout rectangle does not wrap, so it runs on a single line.
					.DrawString("If you were PAID to prepare this return and are not an employee of the business that is fiing this return, you may choose to fill out Part 6.", larg_NormalFont, larg_BlackText, lf_PX, lf_PY)
					lf_PY = lf_Form_OffsetY + 844
					.DrawString("Paid Preparer's", larg_NormalFont, larg_BlackText, lf_PX, lf_PY)
					lf_PY = lf_Form_OffsetY + 856
					.DrawString("name", larg_NormalFont, larg_BlackText, lf_PX, lf_PY)
					lf_PX = lf_Form_OffsetX + 169
					lf_PY = lf_Form_OffsetY + 840
					.FillRectangle(larg_WhiteText, lf_PX, lf_PY, 336, 25)
					' The preparer name box spans X 169 to 505 and Y 840 to 865, and its data
					' prints at 185, 845. The signature box below it, Y 873 to 898, receives no
					' data.
					.DrawRectangle(larg_BlackLine, lf_PX, lf_PY, 336, 25)
					lf_PX = lf_Form_OffsetX + 55
					lf_PY = lf_Form_OffsetY + 877
					.DrawString("Paid Preparer's", larg_NormalFont, larg_BlackText, lf_PX, lf_PY)
					lf_PY = lf_Form_OffsetY + 889
					.DrawString("signature", larg_NormalFont, larg_BlackText, lf_PX, lf_PY)
					lf_PX = lf_Form_OffsetX + 169
					lf_PY = lf_Form_OffsetY + 873
					.FillRectangle(larg_WhiteText, lf_PX, lf_PY, 336, 25)
					.DrawRectangle(larg_BlackLine, lf_PX, lf_PY, 336, 25)
					lf_PX = lf_Form_OffsetX + 169
					lf_PY = lf_Form_OffsetY + 910
					.FillRectangle(larg_WhiteText, lf_PX, lf_PY, 15, 15)
					' The self-employed checkbox is at X 169, Y 910. The data pass puts its "X" at
					' 170, 910.
					.DrawRectangle(larg_BlackLine, lf_PX, lf_PY, 15, 15)
					lf_PX = lf_Form_OffsetX + 200
					lf_PY = lf_Form_OffsetY + 910 + 5
					.DrawString("Check if you are self-employed.", larg_NormalFont, larg_BlackText, lf_PX, lf_PY)

					lf_PX = lf_Form_OffsetX + 55
					lf_PY = lf_Form_OffsetY + 932 + 14
					.DrawString("Firm's name", larg_NormalFont, larg_BlackText, lf_PX, lf_PY)
					lf_PX = lf_Form_OffsetX + 169
					lf_PY = lf_Form_OffsetY + 932
					.FillRectangle(larg_WhiteText, lf_PX, lf_PY, 331, 25)
					' The firm name, address and city boxes share X 169 and step 33 units, at Y
					' 932, 965 and 998. Each caption sits 14 units below its box's top.
					.DrawRectangle(larg_BlackLine, lf_PX, lf_PY, 331, 25)
					lf_PX = lf_Form_OffsetX + 55
					lf_PY = lf_Form_OffsetY + 965 + 14
					.DrawString("Address", larg_NormalFont, larg_BlackText, lf_PX, lf_PY)
					lf_PX = lf_Form_OffsetX + 169
					lf_PY = lf_Form_OffsetY + 965
					.FillRectangle(larg_WhiteText, lf_PX, lf_PY, 331, 25)
					.DrawRectangle(larg_BlackLine, lf_PX, lf_PY, 331, 25)
					lf_PX = lf_Form_OffsetX + 55
					lf_PY = lf_Form_OffsetY + 998 + 14
					.DrawString("City", larg_NormalFont, larg_BlackText, lf_PX, lf_PY)
					lf_PX = lf_Form_OffsetX + 169
					lf_PY = lf_Form_OffsetY + 998
					.FillRectangle(larg_WhiteText, lf_PX, lf_PY, 222, 25)
					.DrawRectangle(larg_BlackLine, lf_PX, lf_PY, 222, 25)
					lf_PX = lf_Form_OffsetX + 400
					lf_PY = lf_Form_OffsetY + 1012
					.DrawString("State", larg_NormalFont, larg_BlackText, lf_PX, lf_PY)
					lf_PX = lf_Form_OffsetX + 440
					lf_PY = lf_Form_OffsetY + 998
					.FillRectangle(larg_WhiteText, lf_PX, lf_PY, 61, 25)
					' The state box spans X 440 to 501. The firm's state prints at 455, 1003.
					.DrawRectangle(larg_BlackLine, lf_PX, lf_PY, 61, 25)

					lf_PX = lf_Form_OffsetX + 542
					lf_PY = lf_Form_OffsetY + 844
					.DrawString("Preparer's", larg_NormalFont, larg_BlackText, lf_PX, lf_PY)
					lf_PY = lf_Form_OffsetY + 856
					.DrawString("SSN/PTIN", larg_NormalFont, larg_BlackText, lf_PX, lf_PY)
					lf_PX = lf_Form_OffsetX + 630
					lf_PY = lf_Form_OffsetY + 840
					.FillRectangle(larg_WhiteText, lf_PX, lf_PY, 158, 25)
					' The right-hand preparer column has boxes at X 630 for the SSN/PTIN (Y 840),
					' date (873), firm EIN (932) and ZIP (998). Data prints at X 640, 10 units in
					' and 5 below each box top; the date box gets none.
					.DrawRectangle(larg_BlackLine, lf_PX, lf_PY, 158, 25)
					lf_PX = lf_Form_OffsetX + 542
					lf_PY = lf_Form_OffsetY + 889
					.DrawString("Date", larg_NormalFont, larg_BlackText, lf_PX, lf_PY)
					lf_PX = lf_Form_OffsetX + 630
					lf_PY = lf_Form_OffsetY + 873
					.FillRectangle(larg_WhiteText, lf_PX, lf_PY, 110, 25)
					.DrawRectangle(larg_BlackLine, lf_PX, lf_PY, 110, 25)
					lf_PX = lf_Form_OffsetX + 542
					lf_PY = lf_Form_OffsetY + 932 + 14
					.DrawString("Firm's EIN", larg_NormalFont, larg_BlackText, lf_PX, lf_PY)
					lf_PX = lf_Form_OffsetX + 630
					lf_PY = lf_Form_OffsetY + 932
					.FillRectangle(larg_WhiteText, lf_PX, lf_PY, 158, 25)
					.DrawRectangle(larg_BlackLine, lf_PX, lf_PY, 158, 25)
					lf_PX = lf_Form_OffsetX + 542
					lf_PY = lf_Form_OffsetY + 998 + 14
					.DrawString("ZIP Code", larg_NormalFont, larg_BlackText, lf_PX, lf_PY)
					lf_PX = lf_Form_OffsetX + 630
					lf_PY = lf_Form_OffsetY + 998
					.FillRectangle(larg_WhiteText, lf_PX, lf_PY, 158, 25)
					.DrawRectangle(larg_BlackLine, lf_PX, lf_PY, 158, 25)

					'================================================================
					lf_PX = lf_Form_OffsetX + 50
					lf_PY = lf_Form_OffsetY + 1035
					' The footer rule at Y 1035 sits just below the shaded area, which ends at
					' 1034.
					.DrawLine(larg_BlackLine, lf_PX, lf_PY, lf_PX + 750, lf_PY)
					larg_NormalFont = New System.Drawing.Font("Arial", 7, FontStyle.Regular)
					lf_PX = lf_Form_OffsetX + 50
					lf_PY = lf_Form_OffsetY + 1040
					.DrawString("Page", larg_NormalFont, larg_BlackText, lf_PX, lf_PY)
					larg_NormalFont = New System.Drawing.Font("Arial", 10, FontStyle.Bold)
					lf_PX = lf_Form_OffsetX + 76
					lf_PY = lf_Form_OffsetY + 1036
					.DrawString("2", larg_NormalFont, larg_BlackText, lf_PX, lf_PY)
					larg_NormalFont = New System.Drawing.Font("Arial", 7, FontStyle.Regular)
					lf_PX = lf_Form_OffsetX + 705
					lf_PY = lf_Form_OffsetY + 1040
					.DrawString("Form", larg_NormalFont, larg_BlackText, lf_PX, lf_PY)
					larg_NormalFont = New System.Drawing.Font("Arial", 10, FontStyle.Bold)
					lf_PX = lf_Form_OffsetX + 739
					lf_PY = lf_Form_OffsetY + 1037
					.DrawString("944", larg_NormalFont, larg_BlackText, lf_PX, lf_PY)
					larg_NormalFont = New System.Drawing.Font("Arial", 7, FontStyle.Regular)
					lf_PX = lf_Form_OffsetX + 770
					lf_PY = lf_Form_OffsetY + 1040
					.DrawString("(2006)", larg_NormalFont, larg_BlackText, lf_PX, lf_PY)
			End Select

			Select Case ao_Control.PrintOption

				'================================================================
				Case FormSupport.PrintOption.DataWithLabel, FormSupport.PrintOption.FormAndData
					ls_String = ao_Data.SelectSingleNode("//ReturnData/ReturnHeader94x/Business/BusinessName1").InnerText
					' The name prints at X 60, Y 93 with no width check, unlike the name on page
					' 1.
					lf_PX = lf_Data_OffsetX + 60
					lf_PY = lf_Data_OffsetY + 93
					.DrawString(ls_String, larg_DataFont, larg_BlackText, lf_PX, lf_PY)
					ls_String = ao_Data.SelectSingleNode("//ReturnData/ReturnHeader94x/Business/EIN").InnerText
					' A nine-character EIN is shown as "12-3456789", because Insert(2, "-") places
					' the dash after the second character. Any other length prints nothing.
					If ls_String.Length = 9 Then
						ls_String = ls_String.Insert(2, "-")
						lf_PX = lf_Data_OffsetX + 570
						lf_PY = lf_Data_OffsetY + 93
						.DrawString(ls_String, larg_DataFont, larg_BlackText, lf_PX, lf_PY)
					End If

			End Select

			Select Case ao_Control.PrintOption

				'================================================================
				Case FormSupport.PrintOption.DataOnly, FormSupport.PrintOption.DataWithLabel, FormSupport.PrintOption.FormAndData

					' NetTaxes must exist and be numeric for every data print. The cut is strict.
					' 2499.99 ticks the first box and nothing else in Part 2 prints. 2500 ticks
					' the second box and prints all twelve months and the total.
					If CDec(ao_Data.SelectSingleNode("//ReturnData/IRS944/NetTaxes").InnerText) < 2500 Then
						lf_PX = lf_Data_OffsetX + 148
						lf_PY = lf_Data_OffsetY + 147
						.DrawString("X", larg_DataFont, larg_BlackText, lf_PX, lf_PY)

					Else
						Dim li_Pos As Integer
						Dim ls_Whole As String
						Dim lsize_Temp As SizeF
						Dim lf_Width As Single

						' In this branch, Month1Liability to Month12Liability and
						' TotalAnnualLiability must all exist and be numeric.
						lf_PX = lf_Data_OffsetX + 148
						lf_PY = lf_Data_OffsetY + 172
						.DrawString("X", larg_DataFont, larg_BlackText, lf_PX, lf_PY)
						' The month values are read in calendar order. Month1 to Month3 fill the
						' first column from top to bottom, Month4 to Month6 the second column, and
						' so on.
						ls_String = ao_Data.SelectSingleNode("//ReturnData/IRS944/Month1Liability").InnerText
						ls_String = FormatAmount(ls_String, "0.00;(0.00)")
						li_Pos = ls_String.IndexOf(".")
						ls_Whole = ls_String.Substring(0, li_Pos)
						lsize_Temp = .MeasureString(ls_Whole, larg_DataFont)
						lf_Width = lsize_Temp.Width
						ls_String = ls_String.Substring(li_Pos + 1)
						' Rows use Y 217, 258 and 299, each 7 units below the box tops at 210, 251
						' and 292.
						lf_PY = lf_Data_OffsetY + 217
						' Month amounts use the same dollars-and-cents split as page 1. Dollars
						' are right-aligned to the column edges 259, 428, 600 and 763, and the
						' cents start 10 units right of each edge.
						.DrawString(ls_Whole, larg_DataFont, larg_BlackText, lf_Data_OffsetX + 259 - lf_Width, lf_PY)
						.DrawString(ls_String, larg_DataFont, larg_BlackText, lf_Data_OffsetX + 269, lf_PY)
						ls_String = ao_Data.SelectSingleNode("//ReturnData/IRS944/Month2Liability").InnerText
						ls_String = FormatAmount(ls_String, "0.00;(0.00)")
						li_Pos = ls_String.IndexOf(".")
						ls_Whole = ls_String.Substring(0, li_Pos)
						lsize_Temp = .MeasureString(ls_Whole, larg_DataFont)
						lf_Width = lsize_Temp.Width
						ls_String = ls_String.Substring(li_Pos + 1)
						lf_PY = lf_Data_OffsetY + 258
						.DrawString(ls_Whole, larg_DataFont, larg_BlackText, lf_Data_OffsetX + 259 - lf_Width, lf_PY)
						.DrawString(ls_String, larg_DataFont, larg_BlackText, lf_Data_OffsetX + 269, lf_PY)
						ls_String = ao_Data.SelectSingleNode("//ReturnData/IRS944/Month3Liability").InnerText
						ls_String = FormatAmount(ls_String, "0.00;(0.00)")
						li_Pos = ls_String.IndexOf(".")
						ls_Whole = ls_String.Substring(0, li_Pos)
						lsize_Temp = .MeasureString(ls_Whole, larg_DataFont)
						lf_Width = lsize_Temp.Width
						ls_String = ls_String.Substring(li_Pos + 1)
						lf_PY = lf_Data_OffsetY + 299
						.DrawString(ls_Whole, larg_DataFont, larg_BlackText, lf_Data_OffsetX + 259 - lf_Width, lf_PY)
						.DrawString(ls_String, larg_DataFont, larg_BlackText, lf_Data_OffsetX + 269, lf_PY)
						' Month 4 starts the second column, back at the top row, Y 217.
						ls_String = ao_Data.SelectSingleNode("//ReturnData/IRS944/Month4Liability").InnerText
						ls_String = FormatAmount(ls_String, "0.00;(0.00)")
						li_Pos = ls_String.IndexOf(".")
						ls_Whole = ls_String.Substring(0, li_Pos)
						lsize_Temp = .MeasureString(ls_Whole, larg_DataFont)
						lf_Width = lsize_Temp.Width
						ls_String = ls_String.Substring(li_Pos + 1)
						lf_PY = lf_Data_OffsetY + 217
						.DrawString(ls_Whole, larg_DataFont, larg_BlackText, lf_Data_OffsetX + 428 - lf_Width, lf_PY)
						.DrawString(ls_String, larg_DataFont, larg_BlackText, lf_Data_OffsetX + 438, lf_PY)
						ls_String = ao_Data.SelectSingleNode("//ReturnData/IRS944/Month5Liability").InnerText
						ls_String = FormatAmount(ls_String, "0.00;(0.00)")
						li_Pos = ls_String.IndexOf(".")
						ls_Whole = ls_String.Substring(0, li_Pos)
						lsize_Temp = .MeasureString(ls_Whole, larg_DataFont)
						lf_Width = lsize_Temp.Width
						ls_String = ls_String.Substring(li_Pos + 1)
						lf_PY = lf_Data_OffsetY + 258
						.DrawString(ls_Whole, larg_DataFont, larg_BlackText, lf_Data_OffsetX + 428 - lf_Width, lf_PY)
						.DrawString(ls_String, larg_DataFont, larg_BlackText, lf_Data_OffsetX + 438, lf_PY)
						ls_String = ao_Data.SelectSingleNode("//ReturnData/IRS944/Month6Liability").InnerText
						ls_String = FormatAmount(ls_String, "0.00;(0.00)")
						li_Pos = ls_String.IndexOf(".")
						ls_Whole = ls_String.Substring(0, li_Pos)
						lsize_Temp = .MeasureString(ls_Whole, larg_DataFont)
						lf_Width = lsize_Temp.Width
						ls_String = ls_String.Substring(li_Pos + 1)
						lf_PY = lf_Data_OffsetY + 299
						.DrawString(ls_Whole, larg_DataFont, larg_BlackText, lf_Data_OffsetX + 428 - lf_Width, lf_PY)
						.DrawString(ls_String, larg_DataFont, larg_BlackText, lf_Data_OffsetX + 438, lf_PY)
						' Month 7 starts the third column, again at Y 217.
						ls_String = ao_Data.SelectSingleNode("//ReturnData/IRS944/Month7Liability").InnerText
						ls_String = FormatAmount(ls_String, "0.00;(0.00)")
						li_Pos = ls_String.IndexOf(".")
						ls_Whole = ls_String.Substring(0, li_Pos)
						lsize_Temp = .MeasureString(ls_Whole, larg_DataFont)
						lf_Width = lsize_Temp.Width
						ls_String = ls_String.Substring(li_Pos + 1)
						lf_PY = lf_Data_OffsetY + 217
						.DrawString(ls_Whole, larg_DataFont, larg_BlackText, lf_Data_OffsetX + 600 - lf_Width, lf_PY)
						.DrawString(ls_String, larg_DataFont, larg_BlackText, lf_Data_OffsetX + 610, lf_PY)
						ls_String = ao_Data.SelectSingleNode("//ReturnData/IRS944/Month8Liability").InnerText
						ls_String = FormatAmount(ls_String, "0.00;(0.00)")
						li_Pos = ls_String.IndexOf(".")
						ls_Whole = ls_String.Substring(0, li_Pos)
						lsize_Temp = .MeasureString(ls_Whole, larg_DataFont)
						lf_Width = lsize_Temp.Width
						ls_String = ls_String.Substring(li_Pos + 1)
						lf_PY = lf_Data_OffsetY + 258
						.DrawString(ls_Whole, larg_DataFont, larg_BlackText, lf_Data_OffsetX + 600 - lf_Width, lf_PY)
						.DrawString(ls_String, larg_DataFont, larg_BlackText, lf_Data_OffsetX + 610, lf_PY)
						ls_String = ao_Data.SelectSingleNode("//ReturnData/IRS944/Month9Liability").InnerText
						ls_String = FormatAmount(ls_String, "0.00;(0.00)")
						li_Pos = ls_String.IndexOf(".")
						ls_Whole = ls_String.Substring(0, li_Pos)
						lsize_Temp = .MeasureString(ls_Whole, larg_DataFont)
						lf_Width = lsize_Temp.Width
						ls_String = ls_String.Substring(li_Pos + 1)
						lf_PY = lf_Data_OffsetY + 299
						.DrawString(ls_Whole, larg_DataFont, larg_BlackText, lf_Data_OffsetX + 600 - lf_Width, lf_PY)
						.DrawString(ls_String, larg_DataFont, larg_BlackText, lf_Data_OffsetX + 610, lf_PY)
						' Month 10 starts the fourth column. Its edges, 763 and 773, are also used
						' for the annual total below.
						ls_String = ao_Data.SelectSingleNode("//ReturnData/IRS944/Month10Liability").InnerText
						ls_String = FormatAmount(ls_String, "0.00;(0.00)")
						li_Pos = ls_String.IndexOf(".")
						ls_Whole = ls_String.Substring(0, li_Pos)
						lsize_Temp = .MeasureString(ls_Whole, larg_DataFont)
						lf_Width = lsize_Temp.Width
						ls_String = ls_String.Substring(li_Pos + 1)
						lf_PY = lf_Data_OffsetY + 217
						.DrawString(ls_Whole, larg_DataFont, larg_BlackText, lf_Data_OffsetX + 763 - lf_Width, lf_PY)
						.DrawString(ls_String, larg_DataFont, larg_BlackText, lf_Data_OffsetX + 773, lf_PY)
						ls_String = ao_Data.SelectSingleNode("//ReturnData/IRS944/Month11Liability").InnerText
						ls_String = FormatAmount(ls_String, "0.00;(0.00)")
						li_Pos = ls_String.IndexOf(".")
						ls_Whole = ls_String.Substring(0, li_Pos)
						lsize_Temp = .MeasureString(ls_Whole, larg_DataFont)
						lf_Width = lsize_Temp.Width
						ls_String = ls_String.Substring(li_Pos + 1)
						lf_PY = lf_Data_OffsetY + 258
						.DrawString(ls_Whole, larg_DataFont, larg_BlackText, lf_Data_OffsetX + 763 - lf_Width, lf_PY)
						.DrawString(ls_String, larg_DataFont, larg_BlackText, lf_Data_OffsetX + 773, lf_PY)
						ls_String = ao_Data.SelectSingleNode("//ReturnData/IRS944/Month12Liability").InnerText
						ls_String = FormatAmount(ls_String, "0.00;(0.00)")
						li_Pos = ls_String.IndexOf(".")
						ls_Whole = ls_String.Substring(0, li_Pos)
						lsize_Temp = .MeasureString(ls_Whole, larg_DataFont)
						lf_Width = lsize_Temp.Width
						ls_String = ls_String.Substring(li_Pos + 1)
						lf_PY = lf_Data_OffsetY + 299
						.DrawString(ls_Whole, larg_DataFont, larg_BlackText, lf_Data_OffsetX + 763 - lf_Width, lf_PY)
						.DrawString(ls_String, larg_DataFont, larg_BlackText, lf_Data_OffsetX + 773, lf_PY)

						ls_String = ao_Data.SelectSingleNode("//ReturnData/IRS944/TotalAnnualLiability").InnerText
						ls_String = FormatAmount(ls_String, "0.00;(0.00)")
						li_Pos = ls_String.IndexOf(".")
						ls_Whole = ls_String.Substring(0, li_Pos)
						lsize_Temp = .MeasureString(ls_Whole, larg_DataFont)
						lf_Width = lsize_Temp.Width
						ls_String = ls_String.Substring(li_Pos + 1)
						lf_PY = lf_Data_OffsetY + 333
						.DrawString(ls_Whole, larg_DataFont, larg_BlackText, lf_Data_OffsetX + 763 - lf_Width, lf_PY)
						.DrawString(ls_String, larg_DataFont, larg_BlackText, lf_Data_OffsetX + 773, lf_PY)

						' The state code is printed only when deposits were made, and only in this
						' 2,500-or-more branch. It must be exactly 2 characters, one per box; any
						' other length prints nothing.
						If CDec(ao_Data.SelectSingleNode("//ReturnData/IRS944/TotalDepositsForYear").InnerText) > 0 Then
							ls_String = ao_Data.SelectSingleNode("//ReturnData/IRS944/DepositStateCode").InnerText
							If ls_String.Length = 2 Then
								lf_PX = lf_Data_OffsetX + 85
								lf_PY = lf_Data_OffsetY + 355
								.DrawString(ls_String.Substring(0, 1), larg_DataFont, larg_BlackText, lf_PX, lf_PY)
								lf_PX = lf_Data_OffsetX + 115
								.DrawString(ls_String.Substring(1, 1), larg_DataFont, larg_BlackText, lf_PX, lf_PY)

							End If

						End If

					End If

					'================================================================
					If (IsNothing(ao_Data.SelectSingleNode("//ReturnData/IRS944/FinalReturn")) = False) Then
						lf_PX = lf_Data_OffsetX + 80
						lf_PY = lf_Data_OffsetY + 452
						.DrawString("X", larg_DataFont, larg_BlackText, lf_PX, lf_PY)
						ls_String = ao_Data.SelectSingleNode("//ReturnData/IRS944/DateFinalWagesPaid").InnerText
						' A blank date leaves the date box empty, and a date of 1/1/1753 is
						' treated the same way. CDate parses the text using the current culture's
						' date rules.
						If ls_String.Trim <> "" Then
							' CDate raises InvalidCastException for text it cannot read as a date,
							' which ends page 2 at this point.
							ldt_Date = CDate(ls_String)
							If ldt_Date <> #1/1/1753# Then
								' Printed with a two-digit month and day and a four-digit year.
								ls_String = Format(ldt_Date, "MM/dd/yyyy")
								' The date prints at Y 450, 8 units below the top of the date box
								' at 442.
								lf_PX = lf_Data_OffsetX + 430
								lf_PY = lf_Data_OffsetY + 450
								.DrawString(ls_String, larg_DataFont, larg_BlackText, lf_PX, lf_PY)
							End If
						End If
					End If

					'================================================================
					If Not IsNothing(ao_Data.SelectSingleNode("//ReturnData/ReturnHeader94x/ThirdPartyAuthorization/AuthorizeThirdParty")) Then
						' The presence of AuthorizeThirdParty ticks "Yes", and DesigneeName and
						' DPIN must then exist. Without it the "No" box is ticked, so exactly one
						' of the two is always marked.
						lf_PX = lf_Data_OffsetX + 60
						lf_PY = lf_Data_OffsetY + 546
						.DrawString("X", larg_DataFont, larg_BlackText, lf_PX, lf_PY)

						' DesigneeName prints at X 230, Y 542 with no width check, in the 580-wide
						' box that starts at 209.
						ls_String = ao_Data.SelectSingleNode("//ReturnData/ReturnHeader94x/ThirdPartyAuthorization/DesigneeName").InnerText
						lf_PX = lf_Data_OffsetX + 230
						lf_PY = lf_Data_OffsetY + 542
						.DrawString(ls_String, larg_DataFont, larg_BlackText, lf_PX, lf_PY)

						ls_String = ao_Data.SelectSingleNode("//ReturnData/ReturnHeader94x/ThirdPartyAuthorization/DPIN").InnerText
						' The DPIN prints only when it is exactly 5 characters, one character per
						' box.
						If ls_String.Length = 5 Then
							For li_Idx = 0 To 4
								' Example: DPIN "12345" prints "1" at X 525 through "5" at 645,
								' each 5 units right of and 4 units below its box's corner.
								lf_PX = lf_Data_OffsetX + 525 + (li_Idx * 30)
								lf_PY = lf_Data_OffsetY + 575
								.DrawString(ls_String.Substring(li_Idx, 1), larg_DataFont, larg_BlackText, lf_PX, lf_PY)

							Next
						End If

					Else
						lf_PX = lf_Data_OffsetX + 60
						lf_PY = lf_Data_OffsetY + 603
						.DrawString("X", larg_DataFont, larg_BlackText, lf_PX, lf_PY)

					End If

					'================================================================
					ls_String = "//ReturnData/ReturnHeader94x/ReturnSigner/Name"
					' Signer name, title and phone are each optional and print independently of
					' one another.
					If IsNothing(ao_Data.SelectSingleNode(ls_String)) = False Then
						' Name and Title print as given at X 600, with no width check and no
						' formatting.
						ls_String = ao_Data.SelectSingleNode(ls_String).InnerText
						lf_PX = lf_Data_OffsetX + 600
						lf_PY = lf_Data_OffsetY + 695
						.DrawString(ls_String, larg_DataFont, larg_BlackText, lf_PX, lf_PY)
					End If

					ls_String = "//ReturnData/ReturnHeader94x/ReturnSigner/Title"
					If IsNothing(ao_Data.SelectSingleNode(ls_String)) = False Then
						ls_String = ao_Data.SelectSingleNode(ls_String).InnerText
						lf_PX = lf_Data_OffsetX + 600
						lf_PY = lf_Data_OffsetY + 732
						.DrawString(ls_String, larg_DataFont, larg_BlackText, lf_PX, lf_PY)
					End If

					ls_String = "//ReturnData/ReturnHeader94x/ReturnSigner/Phone"
					If IsNothing(ao_Data.SelectSingleNode(ls_String)) = False Then
						ls_String = ao_Data.SelectSingleNode(ls_String).InnerText
						' The phone text goes through cGen.FormatString with the Phone selector.
						' Only the returned text is tested and printed.
						ls_String = cGen.FormatString(ls_String, cEnum.ValidateDataType.Phone, False)
						' The phone is printed only if the formatted text is not blank.
						If ls_String.Trim.Length > 0 Then
							lf_PX = lf_Data_OffsetX + 650
							lf_PY = lf_Data_OffsetY + 766
							.DrawString(ls_String, larg_DataFont, larg_BlackText, lf_PX, lf_PY)
						End If
					End If

					'================================================================
					If IsNothing(ao_Data.SelectSingleNode("//ReturnData/ReturnHeader94x/Preparer")) = False Then
						'  preparer
						ls_String = ao_Data.SelectSingleNode("//ReturnData/ReturnHeader94x/Preparer/Name").InnerText
						' This whole block is gated on the Preparer node alone. Once it exists,
						' Preparer/Name, Preparer/SSN and the PreparerFirm BusinessName1,
						' Address1, Address2, City, State, EIN and ZIPCode nodes are all required.
						lf_PX = lf_Data_OffsetX + 185
						' The preparer's name prints at X 185, Y 845, inside the box at 169, 840.
						lf_PY = lf_Data_OffsetY + 845
						.DrawString(ls_String, larg_DataFont, larg_BlackText, lf_PX, lf_PY)
						If IsNothing(ao_Data.SelectSingleNode("//ReturnData/ReturnHeader94x/Preparer/SelfEmployed")) = False Then
							' SelfEmployed is optional; the box is ticked only for the text "X".
							If ao_Data.SelectSingleNode("//ReturnData/ReturnHeader94x/Preparer/SelfEmployed").InnerText = "X" Then
								lf_PX = lf_Data_OffsetX + 170
								lf_PY = lf_Data_OffsetY + 910
								.DrawString("X", larg_DataFont, larg_BlackText, lf_PX, lf_PY)
							End If
						End If

						'  preparer's firm
						ls_String = ao_Data.SelectSingleNode("//ReturnData/ReturnHeader94x/PreparerFirm/BusinessName1").InnerText
						lf_PX = lf_Data_OffsetX + 185
						lf_PY = lf_Data_OffsetY + 937
						.DrawString(ls_String, larg_DataFont, larg_BlackText, lf_PX, lf_PY)
						ls_String = ao_Data.SelectSingleNode("//ReturnData/ReturnHeader94x/PreparerFirm/Address1").InnerText
						' Address1 and Address2 are joined with one space, as for the business
						' address on page 1, and printed with no width check.
						ls_String = ls_String + " " + ao_Data.SelectSingleNode("//ReturnData/ReturnHeader94x/PreparerFirm/Address2").InnerText
						lf_PX = lf_Data_OffsetX + 185
						lf_PY = lf_Data_OffsetY + 970
						.DrawString(ls_String, larg_DataFont, larg_BlackText, lf_PX, lf_PY)
						ls_String = ao_Data.SelectSingleNode("//ReturnData/ReturnHeader94x/PreparerFirm/City").InnerText
						lf_PX = lf_Data_OffsetX + 185
						lf_PY = lf_Data_OffsetY + 1003
						.DrawString(ls_String, larg_DataFont, larg_BlackText, lf_PX, lf_PY)
						ls_String = ao_Data.SelectSingleNode("//ReturnData/ReturnHeader94x/PreparerFirm/State").InnerText
						lf_PX = lf_Data_OffsetX + 455
						lf_PY = lf_Data_OffsetY + 1003
						' The state prints at X 455 in the 61-wide box that starts at 440.
						.DrawString(ls_String, larg_DataFont, larg_BlackText, lf_PX, lf_PY)

						' The SSN is printed as given, without reformatting, in the SSN/PTIN box.
						ls_String = ao_Data.SelectSingleNode("//ReturnData/ReturnHeader94x/Preparer/SSN").InnerText
						lf_PX = lf_Data_OffsetX + 640
						lf_PY = lf_Data_OffsetY + 845
						.DrawString(ls_String, larg_DataFont, larg_BlackText, lf_PX, lf_PY)

						ls_String = ao_Data.SelectSingleNode("//ReturnData/ReturnHeader94x/PreparerFirm/EIN").InnerText
						' The firm EIN is formatted by cGen.FormatString with the EIN selector.
						' The header EIN on this page is instead hyphenated with Insert.
						ls_String = cGen.FormatString(ls_String, cEnum.ValidateDataType.EIN, False)
						lf_PX = lf_Data_OffsetX + 640
						lf_PY = lf_Data_OffsetY + 937
						.DrawString(ls_String, larg_DataFont, larg_BlackText, lf_PX, lf_PY)

						ls_String = ao_Data.SelectSingleNode("//ReturnData/ReturnHeader94x/PreparerFirm/ZIPCode").InnerText
						ls_String = cGen.FormatString(ls_String, cEnum.ValidateDataType.ZipCode, False)
						lf_PX = lf_Data_OffsetX + 640
						lf_PY = lf_Data_OffsetY + 1003
						.DrawString(ls_String, larg_DataFont, larg_BlackText, lf_PX, lf_PY)
					End If

			End Select

		End With

		' Same release as on page 1: pens and brushes only. The caller's DataFont is not disposed.
		larg_BlackLine.Dispose()
		larg_BlackText.Dispose()
		larg_DarkBG.Dispose()
		larg_LightBG.Dispose()
		larg_WhiteText.Dispose()

	End Sub

	'==================================================================
	Public Shared Sub Print_Voucher(ByVal ao_Control As FormSupport.FormControlType, ByVal ao_Data As System.Xml.XmlDocument)

		' Draws the voucher: the instruction sheet and the detachable slip, then the EIN, name and
		' address and the amount as selected by Option1 and Option2. lsng_ScriptLine is the step
		' between instruction lines, so a paragraph's nth following line sits at its first Y plus
		' n times 15.
		Dim lsng_ScriptCenter As Single = 33.33333
		Dim lsng_ScriptTitle As Single = 16.66667
		Dim lsng_ScriptLine As Single = 15
		Dim lsng_ScriptNote As Single = 12.5
		' The voucher uses the same shift as page 2: 2 units right and 17 up from the user's
		' offsets.
		Dim lf_Form_OffsetX As Single = ao_Control.FormOffset.X + 2
		' The page-level shift is the same for form and data, so equal FormOffset and DataOffset
		' keep the slip's data inside its boxes.
		Dim lf_Form_OffsetY As Single = ao_Control.FormOffset.Y - 17
		Dim lf_Data_OffsetX As Single = ao_Control.DataOffset.X + 2
		Dim lf_Data_OffsetY As Single = ao_Control.DataOffset.Y - 17
		'  initialize variables specific to this (every) form

		Dim larg_BlackLine As New System.Drawing.Pen(System.Drawing.Color.Black)
		' This pen draws dashes (DashStyle.Dash) and is used for the detach line across the page
		' at Y 773.
		Dim larg_BlackDotLine As New System.Drawing.Pen(System.Drawing.Color.Black) With {.DashStyle = System.Drawing.Drawing2D.DashStyle.Dash}
		' This pen draws dots (DashStyle.Dot) and is used for the short divider at X 120 inside
		' the EIN box.
		Dim larg_BlackDashLine As New System.Drawing.Pen(System.Drawing.Color.Black) With {.DashStyle = System.Drawing.Drawing2D.DashStyle.Dot}
		' The 2-unit pen draws the heavy rules above and below the title, the outline of the
		' amount box and the divider at X 590.
		Dim larg_BlackBoldLine As New System.Drawing.Pen(System.Drawing.Color.Black) With {.Width = 2}

		Dim larg_BlackText As System.Drawing.Brush = New System.Drawing.SolidBrush(System.Drawing.Color.Black)
		' The voucher's gray is fixed LightGray; RelativeShade does not affect it.
		Dim larg_GrayBG As System.Drawing.Brush = New System.Drawing.SolidBrush(System.Drawing.Color.LightGray)
		' All voucher data, from the EIN to the amount, is drawn in the caller's DataFont under
		' this second name.
		Dim larg_NumberFont As System.Drawing.Font = ao_Control.DataFont
		Dim larg_ScriptFont As New System.Drawing.Font("Arial", 10, FontStyle.Regular)
		' These two fonts are created once for the whole voucher and disposed at the end. The
		' fonts assigned to larg_NormalFont item by item are separate.
		Dim larg_BoldFont As New System.Drawing.Font("Arial", 10, FontStyle.Bold)
		Dim larg_NormalFont As System.Drawing.Font
		' The path collects the outlined "20" of the year during the form pass. It is created and
		' disposed on every call, whether or not anything was added to it.
		Dim larg_GraphicsPath As New System.Drawing.Drawing2D.GraphicsPath
		Dim ls_String As String
		Dim lf_PX As Single
		Dim lf_PY As Single

		'  print form for both actual form or preview form
		With ao_Control.Surface
			Select Case ao_Control.PrintOption

				'================================================================
				Case FormSupport.PrintOption.FormOnly, FormSupport.PrintOption.FormAndData
					lf_PX = lf_Form_OffsetX + 50
					lf_PY = lf_Form_OffsetY + 50
					' A heavy rule from X 50 to 780. The title lines follow at Y 65 and 85, and a
					' second rule is at 116.
					.DrawLine(larg_BlackBoldLine, lf_PX, lf_PY, lf_PX + 730, lf_PY)
					larg_NormalFont = New System.Drawing.Font("Arial", 12, FontStyle.Bold)
					lf_PY = lf_Form_OffsetY + 65
					.DrawString("Form 944-V,", larg_NormalFont, larg_BlackText, lf_PX, lf_PY)
					lf_PY = lf_Form_OffsetY + 85
					.DrawString("Payment Voucher", larg_NormalFont, larg_BlackText, lf_PX, lf_PY)
					lf_PY = lf_Form_OffsetY + 116
					.DrawLine(larg_BlackBoldLine, lf_PX, lf_PY, lf_PX + 730, lf_PY)

					larg_NormalFont = New System.Drawing.Font("Arial", 12, FontStyle.Bold)
					lf_PX = lf_Form_OffsetX + 50
					lf_PY = lf_Form_OffsetY + 129
					.DrawString("Purpose of Form", larg_NormalFont, larg_BlackText, lf_PX, lf_PY)
					lf_PY = lf_Form_OffsetY + 129 + 25
					.DrawString("Complete Form 944-V, Voucher Payment, if you are", larg_ScriptFont, larg_BlackText, lf_PX, lf_PY)
					' The paragraph's line Y values are 129 + 25 + n × 15 for n from 0 to 4, which
					' gives 154, 169, 184, 199 and 214.
					lf_PY = lf_Form_OffsetY + 129 + 25 + lsng_ScriptLine
					.DrawString("making a payment with Form 944, Employer's ANNUAL", larg_ScriptFont, larg_BlackText, lf_PX, lf_PY)
					lf_PY = lf_Form_OffsetY + 129 + 25 + (lsng_ScriptLine * 2)
					.DrawString("Federal Tax Return. We will use the completed voucher", larg_ScriptFont, larg_BlackText, lf_PX, lf_PY)
					lf_PY = lf_Form_OffsetY + 129 + 25 + (lsng_ScriptLine * 3)
					.DrawString("to credit your payment more promptly and accurately,", larg_ScriptFont, larg_BlackText, lf_PX, lf_PY)
					lf_PY = lf_Form_OffsetY + 129 + 25 + (lsng_ScriptLine * 4)
					.DrawString("and to improve our service to you.", larg_ScriptFont, larg_BlackText, lf_PX, lf_PY)

					lf_PY = lf_Form_OffsetY + 238
					' The first line of each paragraph is indented 15 units; the lines after it
					' start at the margin.
					.DrawString("If you have your return prepared by someone else", larg_ScriptFont, larg_BlackText, lf_PX + 15, lf_PY)
					lf_PY = lf_Form_OffsetY + 238 + lsng_ScriptLine
					.DrawString("and make a payment with that return, please provide", larg_ScriptFont, larg_BlackText, lf_PX, lf_PY)
					lf_PY = lf_Form_OffsetY + 238 + (lsng_ScriptLine * 2)
					.DrawString("this payment voucher to the return preparer.", larg_ScriptFont, larg_BlackText, lf_PX, lf_PY)

					lf_PY = lf_Form_OffsetY + 294
					.DrawString("Making Payments With Form 944", larg_NormalFont, larg_BlackText, lf_PX, lf_PY)
					lf_PY = lf_Form_OffsetY + 315
					.DrawString("Make your payment with Form 944", larg_ScriptFont, larg_BlackText, lf_PX, lf_PY)
					' The bold "only if " and the regular remainder are placed at fixed offsets of
					' 220 and 268 from the margin; neither is measured.
					.DrawString("only if ", larg_BoldFont, larg_BlackText, lf_PX + 220, lf_PY)
					.DrawString("one of the", larg_ScriptFont, larg_BlackText, lf_PX + 268, lf_PY)
					lf_PY = lf_Form_OffsetY + 315 + lsng_ScriptLine
					.DrawString("following applies.", larg_ScriptFont, larg_BlackText, lf_PX, lf_PY)
					' Bullets are 7-unit filled circles at the left margin. The first text line
					' after each bullet is indented 13 units to clear it.
					.FillEllipse(larg_BlackText, lf_PX, lf_Form_OffsetY + 360, 7, 7)
					' The bullet circle is at Y 360, 5 units below this text row at 355. The other
					' bullets keep the same 5-unit relation: 415 against 410 and 498 against 493.
					lf_PY = lf_Form_OffsetY + 355
					.DrawString("Your net taxes for the year (line 9 on Form 944) are", larg_ScriptFont, larg_BlackText, lf_PX + 13, lf_PY)
					lf_PY = lf_Form_OffsetY + 355 + lsng_ScriptLine
					.DrawString("less than $2,500 and you are paying in full with a", larg_ScriptFont, larg_BlackText, lf_PX, lf_PY)
					lf_PY = lf_Form_OffsetY + 355 + (lsng_ScriptLine * 2)
					.DrawString("timely filed return.", larg_ScriptFont, larg_BlackText, lf_PX, lf_PY)
					.FillEllipse(larg_BlackText, lf_PX, lf_Form_OffsetY + 415, 7, 7)
					lf_PY = lf_Form_OffsetY + 410
					.DrawString("You already deposited the taxes you owed for the", larg_ScriptFont, larg_BlackText, lf_PX + 13, lf_PY)
					lf_PY = lf_Form_OffsetY + 410 + lsng_ScriptLine
					' The three bullet paragraphs start at Y 355, 410 and 493. Each line below the
					' first adds 15 units, and each paragraph's start leaves a gap after the last
					' line of the one before.
					.DrawString("first, second, and third quarters of 2006, the tax you", larg_ScriptFont, larg_BlackText, lf_PX, lf_PY)
					lf_PY = lf_Form_OffsetY + 410 + (lsng_ScriptLine * 2)
					.DrawString("owe for the fourth quarter of 2006 is less than $2,500,", larg_ScriptFont, larg_BlackText, lf_PX, lf_PY)
					lf_PY = lf_Form_OffsetY + 410 + (lsng_ScriptLine * 3)
					.DrawString("and you are paying, in full, the tax you owe for the", larg_ScriptFont, larg_BlackText, lf_PX, lf_PY)
					lf_PY = lf_Form_OffsetY + 410 + (lsng_ScriptLine * 4)
					.DrawString("fourth quarter of 2006 with a timely filed return.", larg_ScriptFont, larg_BlackText, lf_PX, lf_PY)
					.FillEllipse(larg_BlackText, lf_PX, lf_Form_OffsetY + 498, 7, 7)
					lf_PY = lf_Form_OffsetY + 493
					.DrawString("You are a monthly schedule depositor making a", larg_ScriptFont, larg_BlackText, lf_PX + 13, lf_PY)
					lf_PY = lf_Form_OffsetY + 493 + lsng_ScriptLine
					.DrawString("payment in accordance with the", larg_ScriptFont, larg_BlackText, lf_PX, lf_PY)
					.DrawString("Accuracy of", larg_BoldFont, larg_BlackText, lf_PX + 202, lf_PY)
					lf_PY = lf_Form_OffsetY + 493 + (lsng_ScriptLine * 2)
					.DrawString("Deposits Rule", larg_BoldFont, larg_BlackText, lf_PX, lf_PY)
					.DrawString("(See section 11 of Pub. 15 (Circular E),", larg_ScriptFont, larg_BlackText, lf_PX + 100, lf_PY)
					lf_PY = lf_Form_OffsetY + 493 + (lsng_ScriptLine * 3)
					.DrawString("Employer's Tax Guide, for etails.) In this case, your", larg_ScriptFont, larg_BlackText, lf_PX, lf_PY)
					lf_PY = lf_Form_OffsetY + 493 + (lsng_ScriptLine * 4)
					.DrawString("payment may be $2,500 or more.", larg_ScriptFont, larg_BlackText, lf_PX, lf_PY)
					lf_PY = lf_Form_OffsetY + 575
					' The closing paragraph starts at Y 575 with the 15-unit first-line indent
					' used by the unbulleted paragraphs.
					.DrawString("Otherwise, you must deposit the amount at an", larg_ScriptFont, larg_BlackText, lf_PX + 15, lf_PY)
					lf_PY = lf_Form_OffsetY + 575 + lsng_ScriptLine
					.DrawString("authorized financial institution or by electronic funds", larg_ScriptFont, larg_BlackText, lf_PX, lf_PY)
					lf_PY = lf_Form_OffsetY + 575 + (lsng_ScriptLine * 2)
					.DrawString("transfer. (See section 11 of Pub. 15 (Circular E) for", larg_ScriptFont, larg_BlackText, lf_PX, lf_PY)
					lf_PY = lf_Form_OffsetY + 575 + (lsng_ScriptLine * 3)
					.DrawString("deposit instructions.) Do not use Form 944-V to make", larg_ScriptFont, larg_BlackText, lf_PX, lf_PY)
					lf_PY = lf_Form_OffsetY + 575 + (lsng_ScriptLine * 4)
					.DrawString("federal tax deposits.", larg_ScriptFont, larg_BlackText, lf_PX, lf_PY)

					lf_PX = lf_Form_OffsetX + 430
					lf_PY = lf_Form_OffsetY + 134
					.DrawString("Caution.", larg_BoldFont, larg_BlackText, lf_PX, lf_PY)
					larg_NormalFont = New System.Drawing.Font("Arial", 10, FontStyle.Italic)
					' The right column starts at X 430. "Caution." is bold and the rest of the
					' paragraph italic, except "Deposit Penalties", which uses the regular script
					' font at X 510 (430 + 80).
					.DrawString("If you pay amounts with Form 944 that", larg_NormalFont, larg_BlackText, lf_PX + 60, lf_PY)
					lf_PY = lf_Form_OffsetY + 134 + lsng_ScriptLine
					.DrawString("should have been deposited, you may be subject to a", larg_NormalFont, larg_BlackText, lf_PX, lf_PY)
					lf_PY = lf_Form_OffsetY + 134 + (lsng_ScriptLine * 2)
					.DrawString("penalty. See", larg_NormalFont, larg_BlackText, lf_PX, lf_PY)
					.DrawString("Deposit Penalties", larg_ScriptFont, larg_BlackText, lf_PX + 80, lf_PY)
					.DrawString("in section 11 of Pub. 15", larg_NormalFont, larg_BlackText, lf_PX + 195, lf_PY)
					lf_PY = lf_Form_OffsetY + 134 + (lsng_ScriptLine * 3)
					.DrawString("(Circular E).", larg_NormalFont, larg_BlackText, lf_PX, lf_PY)

					larg_NormalFont = New System.Drawing.Font("Arial", 12, FontStyle.Bold)
					lf_PY = lf_Form_OffsetY + 207
					.DrawString("Specific Instructions", larg_NormalFont, larg_BlackText, lf_PX, lf_PY)
					lf_PY = lf_Form_OffsetY + 230
					' Each Box heading is bold, and its explanation continues in regular type on
					' the same row at a fixed offset: 300 for Box 1, 145 for Box 2 and 185 for Box
					' 3.
					.DrawString("Box 1 - Employer identification number (EIN).", larg_BoldFont, larg_BlackText, lf_PX, lf_PY)
					lf_PY = lf_Form_OffsetY + 230
					.DrawString("If you", larg_ScriptFont, larg_BlackText, lf_PX + 300, lf_PY)
					lf_PY = lf_Form_OffsetY + 230 + lsng_ScriptLine
					.DrawString("do not have an EIN, apply for one on Form SS-4,", larg_ScriptFont, larg_BlackText, lf_PX, lf_PY)
					lf_PY = lf_Form_OffsetY + 230 + (lsng_ScriptLine * 2)
					.DrawString("Application for Employer Identification Number, and", larg_ScriptFont, larg_BlackText, lf_PX, lf_PY)
					lf_PY = lf_Form_OffsetY + 230 + (lsng_ScriptLine * 3)
					.DrawString("write ''Applied For'' and the date you applied in this", larg_ScriptFont, larg_BlackText, lf_PX, lf_PY)
					lf_PY = lf_Form_OffsetY + 230 + (lsng_ScriptLine * 4)
					.DrawString("entry space.", larg_ScriptFont, larg_BlackText, lf_PX, lf_PY)

					lf_PY = lf_Form_OffsetY + 315
					.DrawString("Box 2 - Amount paid.", larg_BoldFont, larg_BlackText, lf_PX, lf_PY)
					.DrawString("Enter the amount paid with", larg_ScriptFont, larg_BlackText, lf_PX + 145, lf_PY)
					lf_PY = lf_Form_OffsetY + 315 + lsng_ScriptLine
					.DrawString("Form 944.", larg_ScriptFont, larg_BlackText, lf_PX, lf_PY)

					lf_PY = lf_Form_OffsetY + 352
					.DrawString("Box 3 - Name and address.", larg_BoldFont, larg_BlackText, lf_PX, lf_PY)
					.DrawString("Enter your name and", larg_ScriptFont, larg_BlackText, lf_PX + 185, lf_PY)
					lf_PY = lf_Form_OffsetY + 352 + lsng_ScriptLine
					.DrawString("address as shown on Form 944.", larg_ScriptFont, larg_BlackText, lf_PX, lf_PY)
					' The right-column bullets are at Y 396 and 478, 5 units below their text rows
					' at 391 and 473.
					.FillEllipse(larg_BlackText, lf_PX, lf_Form_OffsetY + 396, 7, 7)
					lf_PY = lf_Form_OffsetY + 391
					.DrawString("Enclose your check or money order made payable to", larg_ScriptFont, larg_BlackText, lf_PX + 15, lf_PY)
					lf_PY = lf_Form_OffsetY + 391 + lsng_ScriptLine
					.DrawString("the ''United States Treasury.'' and write your EIN, ''Form", larg_ScriptFont, larg_BlackText, lf_PX, lf_PY)
					lf_PY = lf_Form_OffsetY + 391 + (lsng_ScriptLine * 2)
					.DrawString("Form 944,'' and ''2006 on your check or money order. Do", larg_ScriptFont, larg_BlackText, lf_PX, lf_PY)
					lf_PY = lf_Form_OffsetY + 391 + (lsng_ScriptLine * 3)
					.DrawString("not send cash. Please do not staple Form 944-V or", larg_ScriptFont, larg_BlackText, lf_PX, lf_PY)
					lf_PY = lf_Form_OffsetY + 391 + (lsng_ScriptLine * 4)
					.DrawString("your payment to the return (or to each other).", larg_ScriptFont, larg_BlackText, lf_PX, lf_PY)
					.FillEllipse(larg_BlackText, lf_PX, lf_Form_OffsetY + 478, 7, 7)
					lf_PY = lf_Form_OffsetY + 473
					.DrawString("Detach the Form 944-V and send it with your", larg_ScriptFont, larg_BlackText, lf_PX + 15, lf_PY)
					lf_PY = lf_Form_OffsetY + 473 + lsng_ScriptLine
					.DrawString("payment and Form 944 to the address provided in the", larg_ScriptFont, larg_BlackText, lf_PX, lf_PY)
					lf_PY = lf_Form_OffsetY + 473 + (lsng_ScriptLine * 2)
					.DrawString("Instructions for Form 944.", larg_ScriptFont, larg_BlackText, lf_PX, lf_PY)

					lf_PY = lf_Form_OffsetY + 524
					.DrawString("Note.", larg_BoldFont, larg_BlackText, lf_PX, lf_PY)
					.DrawString("You must also complete the entity information", larg_ScriptFont, larg_BlackText, lf_PX + 40, lf_PY)
					lf_PY = lf_Form_OffsetY + 524 + lsng_ScriptLine
					.DrawString("above Part 1 on Form 944.", larg_ScriptFont, larg_BlackText, lf_PX, lf_PY)

					larg_NormalFont = New System.Drawing.Font("Arial", 12, FontStyle.Bold)
					lf_PX = lf_Form_OffsetX + 180
					lf_PY = lf_Form_OffsetY + 735
					' The detach heading is at X 180, Y 735, above the markers at 758 and the
					' detach line at 773.
					.DrawString("Detach Here and Mail With Your Payment and Tax Return.", larg_NormalFont, larg_BlackText, lf_PX, lf_PY)
					lf_PX = lf_Form_OffsetX + 230
					lf_PY = lf_Form_OffsetY + 758
					' Two markers drawn between the detach heading and the detach line at Y 773,
					' at X 230 and 595.
					FormSupport.DrawTriangleDown(ao_Control.Surface, lf_PX, lf_PY, 10, 0)
					lf_PX = lf_Form_OffsetX + 595
					FormSupport.DrawTriangleDown(ao_Control.Surface, lf_PX, lf_PY, 10, 0)

					lf_PX = lf_Form_OffsetX + 50
					lf_PY = lf_Form_OffsetY + 773
					.DrawLine(larg_BlackDotLine, lf_PX, lf_PY, lf_PX + 730, lf_PY)

					larg_NormalFont = New System.Drawing.Font("Arial", 7, FontStyle.Regular)
					' Everything between this call and the RotateTransform(90) below is drawn in a
					' coordinate system turned a quarter turn counterclockwise. The two calls must
					' stay paired, or every later item on the voucher comes out rotated as well.
					.RotateTransform(-90)
					lf_PX = lf_Form_OffsetX + 47
					' The rotation maps a drawing point (u, v) to the page point (v, -u), which is
					' why X and Y are passed swapped and the Y value is negated. With u = -OffsetY
					' - 815 and v = OffsetX + 47, the word lands at page X OffsetX + 47, Y OffsetY
					' + 815, reading bottom to top beside the "944-V" title.
					lf_PY = (-lf_Form_OffsetY) - 815
					.DrawString("Form", larg_NormalFont, larg_BlackText, lf_PY, lf_PX)
					' Rotating back by the same angle restores the transform the surface had
					' before the -90, so the rest of the voucher uses ordinary page coordinates
					' again.
					.RotateTransform(90)
					larg_NormalFont = New System.Drawing.Font("Arial", 24, FontStyle.Bold)
					lf_PX = lf_Form_OffsetX + 55
					lf_PY = lf_Form_OffsetY + 782
					' The large title starts at X 55, 8 units right of the rotated "Form", and at
					' Y 782, just below the detach line at 773.
					.DrawString("944-V", larg_NormalFont, larg_BlackText, lf_PX, lf_PY)
					larg_NormalFont = New System.Drawing.Font("Arial", 6, FontStyle.Regular)
					lf_PX = lf_Form_OffsetX + 50
					lf_PY = lf_Form_OffsetY + 820
					.DrawString("Department of the Treasury", larg_NormalFont, larg_BlackText, lf_PX, lf_PY)
					lf_PX = lf_Form_OffsetX + 50
					lf_PY = lf_Form_OffsetY + 830
					.DrawString("Internal Revenue Service", larg_NormalFont, larg_BlackText, lf_PX, lf_PY)
					lf_PX = lf_Form_OffsetX + 168
					lf_PY = lf_Form_OffsetY + 790
					' Vertical rules at X 168 and 660 divide the slip's header band, Y 790 to 840,
					' into the title block, the centre and the OMB and year block.
					.DrawLine(larg_BlackLine, lf_PX, lf_PY, lf_PX, lf_PY + 50)
					larg_NormalFont = New System.Drawing.Font("Arial", 14, FontStyle.Bold)
					lf_PX = lf_Form_OffsetX + 344
					lf_PY = lf_Form_OffsetY + 788
					.DrawString("Payment Voucher", larg_NormalFont, larg_BlackText, lf_PX, lf_PY)
					lf_PX = lf_Form_OffsetX + 260
					lf_PY = lf_Form_OffsetY + 822
					' The triangle is drawn at X 260, and the bold warning starts 12 units to its
					' right, at 272.
					FormSupport.DrawTriangle(ao_Control.Surface, lf_PX, lf_PY, 8)
					larg_NormalFont = New System.Drawing.Font("Arial", 8, FontStyle.Bold)
					lf_PX = lf_Form_OffsetX + 272
					lf_PY = lf_Form_OffsetY + 820
					.DrawString("Do not staple or attach this voucher to your payment.", larg_NormalFont, larg_BlackText, lf_PX, lf_PY)
					lf_PX = lf_Form_OffsetX + 660
					lf_PY = lf_Form_OffsetY + 790
					.DrawLine(larg_BlackLine, lf_PX, lf_PY, lf_PX, lf_PY + 50)
					lf_PX = lf_Form_OffsetX + 660
					lf_PY = lf_Form_OffsetY + 802
					' A short rule at Y 802, from X 660 to 779, separates the OMB number above it
					' from the year below.
					.DrawLine(larg_BlackLine, lf_PX, lf_PY, lf_PX + 119, lf_PY)
					larg_NormalFont = New System.Drawing.Font("Arial", 7, FontStyle.Regular)
					lf_PX = lf_Form_OffsetX + 675
					lf_PY = lf_Form_OffsetY + 790
					.DrawString("OMB No. 1545-2007", larg_NormalFont, larg_BlackText, lf_PX, lf_PY)
					lf_PX = lf_Form_OffsetX + 685
					lf_PY = lf_Form_OffsetY + 804
					' The "20" is added to a path and stroked with DrawPath so it prints as hollow
					' outlined digits, while the "06" beside it is filled bold text. Style 0 is
					' regular and 29 is the em size in path units; CInt rounds the start point to
					' whole units.
					larg_GraphicsPath.AddString("20", New System.Drawing.FontFamily("Arial"), 0, 29, New System.Drawing.Point(CInt(lf_PX), CInt(lf_PY)), System.Drawing.StringFormat.GenericDefault)
					.DrawPath(larg_BlackLine, larg_GraphicsPath)
					larg_NormalFont = New System.Drawing.Font("Arial", 22, FontStyle.Bold)
					' Substring(2, 2) of "2006" yields "06". It starts 33 units right of the
					' outlined "20" and 1 unit higher so the two halves read as one year.
					.DrawString("2006".Substring(2, 2), larg_NormalFont, larg_BlackText, lf_PX + 33, lf_PY - 1)
					lf_PX = lf_Form_OffsetX + 50
					lf_PY = lf_Form_OffsetY + 840
					' This full-width rule at Y 840 forms the top edge of the slip's entry rows
					' and the top of the amount box.
					.DrawLine(larg_BlackLine, lf_PX, lf_PY, lf_PX + 730, lf_PY)
					larg_NormalFont = New System.Drawing.Font("Arial", 7, FontStyle.Regular)
					lf_PX = lf_Form_OffsetX + 50
					lf_PY = lf_Form_OffsetY + 845
					' Box 1's caption wraps to a second line indented 10 units, at X 60, Y 855.
					' The EIN itself prints below it at Y 870.
					.DrawString("1   Enter your employer identification", larg_NormalFont, larg_BlackText, lf_PX, lf_PY)
					lf_PX = lf_Form_OffsetX + 60
					lf_PY = lf_Form_OffsetY + 855
					.DrawString("number (EIN).", larg_NormalFont, larg_BlackText, lf_PX, lf_PY)
					lf_PX = lf_Form_OffsetX + 290
					lf_PY = lf_Form_OffsetY + 840
					' Bold box from X 290 to 780 holding the amount. The bold divider at 590 and
					' the thin one at 730 split it into the label area, Dollars and Cents.
					.DrawRectangle(larg_BlackBoldLine, lf_PX, lf_PY, 490, 50)

					lf_PX = lf_Form_OffsetX + 300
					lf_PY = lf_Form_OffsetY + 845
					.DrawString("2", larg_NormalFont, larg_BlackText, lf_PX, lf_PY)
					lf_PX = lf_Form_OffsetX + 310
					lf_PY = lf_Form_OffsetY + 859
					' The bold prompt at X 310, Y 859 sits in the label part of the amount box,
					' which ends at the bold divider at 590.
					.DrawString("Enter the amount of your payment.", larg_BoldFont, larg_BlackText, lf_PX, lf_PY)
					lf_PX = lf_Form_OffsetX + 550
					lf_PY = lf_Form_OffsetY + 860
					FormSupport.DrawTriangle(ao_Control.Surface, lf_PX, lf_PY, 9)

					lf_PX = lf_Form_OffsetX + 590
					lf_PY = lf_Form_OffsetY + 840
					.DrawLine(larg_BlackBoldLine, lf_PX, lf_PY, lf_PX, lf_PY + 50)
					lf_PX = lf_Form_OffsetX + 730
					lf_PY = lf_Form_OffsetY + 840
					.DrawLine(larg_BlackLine, lf_PX, lf_PY, lf_PX, lf_PY + 50)
					lf_PX = lf_Form_OffsetX + 647
					lf_PY = lf_Form_OffsetY + 845
					.DrawString("Dollars", larg_NormalFont, larg_BlackText, lf_PX, lf_PY)
					lf_PX = lf_Form_OffsetX + 745
					lf_PY = lf_Form_OffsetY + 845
					' The Dollars and Cents captions at Y 845 head the two amount columns, 590 to
					' 730 and 730 to 780.
					.DrawString("Cents", larg_NormalFont, larg_BlackText, lf_PX, lf_PY)

					lf_PX = lf_Form_OffsetX + 120
					lf_PY = lf_Form_OffsetY + 870
					' A dotted divider at X 120 from Y 870 to 890, where the data pass splits the
					' EIN.
					.DrawLine(larg_BlackDashLine, lf_PX, lf_PY, lf_PX, lf_PY + 20)

					lf_PX = lf_Form_OffsetX + 50
					lf_PY = lf_Form_OffsetY + 890
					' Gray fill 240 wide to the left of the name-and-address area, which starts at
					' X 290. The line at Y 890 reaches only to X 340, while the one at 990 spans
					' the full width.
					.FillRectangle(larg_GrayBG, lf_PX, lf_PY, 240, 100)
					lf_PY = lf_Form_OffsetY + 890
					.DrawLine(larg_BlackLine, lf_PX, lf_PY, lf_PX + 290, lf_PY)
					lf_PY = lf_Form_OffsetY + 990
					.DrawLine(larg_BlackLine, lf_PX, lf_PY, lf_PX + 730, lf_PY)
					lf_PX = lf_Form_OffsetX + 290
					lf_PY = lf_Form_OffsetY + 890
					' The vertical rule at X 290, from Y 890 to 990, closes the gray area's right
					' side and forms the left side of the name-and-address area.
					.DrawLine(larg_BlackLine, lf_PX, lf_PY, lf_PX, lf_PY + 100)

					lf_PX = lf_Form_OffsetX + 300
					lf_PY = lf_Form_OffsetY + 895
					.DrawString("3   Enter your business name (individual name if sole proprietor).", larg_NormalFont, larg_BlackText, lf_PX, lf_PY)
					lf_PX = lf_Form_OffsetX + 310
					lf_PY = lf_Form_OffsetY + 925
					.DrawString("Enter your address.", larg_NormalFont, larg_BlackText, lf_PX, lf_PY)

					lf_PY = lf_Form_OffsetY + 961
					.DrawString("Enter your city, state, and ZIP code.", larg_NormalFont, larg_BlackText, lf_PX, lf_PY)

					lf_PY = lf_Form_OffsetY + 923
					' The rules at Y 923 and 956 run from X 310 to 780 and separate the three
					' entry rows. The data pass prints at Y 905, 938 and 971.
					.DrawLine(larg_BlackLine, lf_PX, lf_PY, lf_PX + 470, lf_PY)
					lf_PY = lf_Form_OffsetY + 956
					.DrawLine(larg_BlackLine, lf_PX, lf_PY, lf_PX + 470, lf_PY)

			End Select

			' The voucher's data pass runs only for DataWithLabel and FormAndData, so DataOnly
			' prints nothing on the voucher.
			Select Case ao_Control.PrintOption

				'================================================================
				Case FormSupport.PrintOption.DataWithLabel, FormSupport.PrintOption.FormAndData
					' Option1 controls the EIN, name and address, and Option2 controls the amount.
					' Each is tested on its own, so either part may print without the other.
					If ao_Control.Option1 = True Then
						'---------------------------------------------------------------------------
						ls_String = ao_Data.SelectSingleNode("//ReturnData/ReturnHeader94x/Business/EIN").InnerText
						' An EIN longer than 3 characters is split after its second character so
						' the two parts fall either side of the dotted divider at X 120: "12" at X
						' 80 and the rest at 135. Shorter text prints whole at X 80.
						If ls_String.Length > 3 Then
							lf_PX = lf_Data_OffsetX + 80
							lf_PY = lf_Data_OffsetY + 870
							.DrawString(ls_String.Substring(0, 2), larg_NumberFont, larg_BlackText, lf_PX, lf_PY)
							lf_PX = lf_Data_OffsetX + 135
							lf_PY = lf_Data_OffsetY + 870
							' Substring(2) takes everything after the second character, so a
							' stored dash is kept: "12-3456789" prints "-3456789" after the
							' divider.
							.DrawString(ls_String.Substring(2), larg_NumberFont, larg_BlackText, lf_PX, lf_PY)
						Else
							lf_PX = lf_Data_OffsetX + 80
							lf_PY = lf_Data_OffsetY + 870
							' Text of 3 characters or fewer, including an empty EIN, is printed
							' whole at X 80.
							.DrawString(ls_String, larg_NumberFont, larg_BlackText, lf_PX, lf_PY)
						End If
						'---------------------------------------------------------------------------
						ls_String = ao_Data.SelectSingleNode("//ReturnData/ReturnHeader94x/Business/BusinessName1").InnerText
						lf_PX = lf_Data_OffsetX + 320
						lf_PY = lf_Data_OffsetY + 905
						' The name prints at X 320, Y 905 with no width check on the slip.
						.DrawString(ls_String, larg_NumberFont, larg_BlackText, lf_PX, lf_PY)
						'---------------------------------------------------------------------------
						ls_String = ao_Data.SelectSingleNode("//ReturnData/ReturnHeader94x/Business/Address1").InnerText
						ls_String = ls_String + " " + ao_Data.SelectSingleNode("//ReturnData/ReturnHeader94x/Business/Address2").InnerText
						lf_PX = lf_Data_OffsetX + 320
						lf_PY = lf_Data_OffsetY + 938
						' Address1 and Address2 are joined with a single space, as on page 1, and
						' printed at Y 938.
						.DrawString(ls_String, larg_NumberFont, larg_BlackText, lf_PX, lf_PY)
						'---------------------------------------------------------------------------
						ls_String = ao_Data.SelectSingleNode("//ReturnData/ReturnHeader94x/Business/City").InnerText
						' City, state and the formatted ZIP are joined with single spaces on one
						' line at Y 971.
						ls_String = ls_String + " " + ao_Data.SelectSingleNode("//ReturnData/ReturnHeader94x/Business/State").InnerText
						Dim ls_ZIP As String = ao_Data.SelectSingleNode("//ReturnData/ReturnHeader94x/Business/ZIPCode").InnerText
						ls_String = ls_String + " " + cGen.FormatString(ls_ZIP, cEnum.ValidateDataType.ZipCode, False)
						lf_PX = lf_Data_OffsetX + 320
						lf_PY = lf_Data_OffsetY + 971
						' Example: City "Springfield" and State "IL" become "Springfield IL "
						' followed by the text FormatString returns for the ZIP, all drawn from X
						' 320.
						.DrawString(ls_String, larg_NumberFont, larg_BlackText, lf_PX, lf_PY)
						'---------------------------------------------------------------------------
					End If
					'================================================================
					If ao_Control.Option2 = True Then
						ls_String = "//ReturnData/IRS944/BalanceDue"
						If IsNothing(ao_Data.SelectSingleNode(ls_String)) = False Then
							ls_String = ao_Data.SelectSingleNode(ls_String).InnerText
							' Only a zero or positive balance prints. Dollars end at X 720 inside
							' the Dollars column (590 to 730) and cents start at 740 in the Cents
							' column, so the divider at 730 takes the place of the decimal point.
							If CDec(ls_String) >= 0 Then
								' Example: a BalanceDue of 1500.5 gives "1500.50", so "1500" ends
								' at X 720 and "50" starts at 740. The amount printed on the slip
								' is always the BalanceDue node; there is no separate payment
								' figure.
								ls_String = FormatAmount(ls_String, "0.00;[0.00]")
								Dim li_Dec As Integer = ls_String.IndexOf(".")
								Dim ls_Whole As String = ls_String.Substring(0, li_Dec)
								Dim lsize_Temp As SizeF = .MeasureString(ls_Whole, larg_NumberFont)
								Dim lf_Width As Single = lsize_Temp.Width
								ls_String = ls_String.Substring(li_Dec + 1)
								' The dollars are right-aligned by subtracting their measured
								' width from 720, so the last digit stays 10 units left of the
								' divider between Dollars and Cents at 730.
								lf_PX = lf_Data_OffsetX + 720 - lf_Width
								lf_PY = lf_Data_OffsetY + 870
								.DrawString(ls_Whole, larg_NumberFont, larg_BlackText, lf_PX, lf_PY)
								lf_PX = lf_Data_OffsetX + 740
								.DrawString(ls_String, larg_NumberFont, larg_BlackText, lf_PX, lf_PY)
							End If
						End If
					End If

			End Select

		End With

		' Besides the pens and brush, the voucher disposes the path and its two whole-method
		' fonts. DataFont, held here as larg_NumberFont, stays with the caller.
		larg_GraphicsPath.Dispose()
		larg_BlackLine.Dispose()
		larg_BlackDotLine.Dispose()
		larg_BlackDashLine.Dispose()
		larg_BlackBoldLine.Dispose()
		larg_BlackText.Dispose()
		larg_GrayBG.Dispose()
		larg_ScriptFont.Dispose()
		larg_BoldFont.Dispose()

	End Sub

	'==================================================================
	Private Shared Function FormatAmount(ByVal as_Value As String, ByVal as_Format As String) As String

		' Amounts are read in the current culture, as clsRpTX_Form944 writes them, and the result
		' always has "." as its decimal point.
		Return CDec(as_Value).ToString(as_Format, System.Globalization.CultureInfo.InvariantCulture)

	End Function

End Class
