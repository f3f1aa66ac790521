''' <summary>
''' Draws a sample report page from fixed placeholder text. The page has a title with the current
''' date, a row-label column, six right-aligned columns with underlined headings, and eleven rows
''' that all repeat one sample number.
''' </summary>
Public Class cPrMC_Preview
	Inherits cPrBase

	Public Sub New(ByVal au_PrArgs As PrArgsType)
		mu_PrArgs = au_PrArgs

		Initialize()

	End Sub

	Public Sub Print()

		Dim lo_Gr As Graphics
		Dim lr_Vert As Single
		Dim lr_Width As Single
		Dim li_Col As Int32
		Dim la_Col(7) As Single
		Dim li_Row As Int32
		Dim ls_Text As String
		Dim lr_Title As Single
		Dim lr_Horiz As Single
		Dim lo_SizeF As SizeF

		lo_Gr = mu_PrArgs.Graphics

		lr_Title = PrintTitle("", "", Format(Now, ms_DateFormat))
		' The left margin doubles as the x position of the label column's heading.
		lr_Vert = dX

		lr_Width = mr_UsableWidth / 7
		la_Col(0) = dX
		' Column 0 takes two widths for row labels and the others are one width apart, e.g. page
		' usable width 700 puts columns 1 to 6 at dX+200 through dX+700, the right margin.
		la_Col(1) = la_Col(0) + lr_Width + lr_Width

		For li_Col = 2 To 6

			la_Col(li_Col) = la_Col(li_Col - 1) + lr_Width

		Next li_Col

		ls_Text = "Heading"

		lo_SizeF = lo_Gr.MeasureString(ls_Text, mo_HeadingFont)

		' From here lr_Width holds the heading text width, not a column width. Each heading
		' therefore ends at its column position, and its underline starts 10 units left of the
		' text.
		lr_Width = lo_SizeF.Width

		lo_Gr.DrawString(ls_Text, mo_HeadingFont, mo_Brush, lr_Vert, lr_Title)

		lo_Gr.DrawLine(mo_Pen, lr_Vert, lr_Title + mr_HVert, lr_Vert + lr_Width + 10, lr_Title + mr_HVert)

		For li_Col = 1 To 6

			lo_Gr.DrawString(ls_Text, mo_HeadingFont, mo_Brush, la_Col(li_Col) - lr_Width, lr_Title)

			lo_Gr.DrawLine(mo_Pen, la_Col(li_Col) - lr_Width - 10, lr_Title + mr_HVert, la_Col(li_Col), lr_Title + mr_HVert)

		Next li_Col

		' Moves down half a heading line before the rows. Each of the eleven rows (0 to 10) then
		' adds one body line.
		lr_Title += mr_HVert / 2

		ls_Text = "123.45"

		lo_SizeF = lo_Gr.MeasureString(ls_Text, mo_BodyFont)
		lr_Width = lo_SizeF.Width

		For li_Row = 0 To 10

			lr_Title += mr_BVert

			lo_Gr.DrawString("Data" , mo_BodyFont, mo_Brush, la_Col(0), lr_Title)

			For li_Col = 1 To 6

				' Values are right-aligned by subtracting the sample text's width from the column
				' position.
				lo_Gr.DrawString(ls_Text, mo_BodyFont, mo_Brush, la_Col(li_Col) - lr_Width, lr_Title)

			Next li_Col

		Next li_Row

		lo_Gr = Nothing

	End Sub

End Class
