''' <summary>
''' Draws a notice that the user lacks permission to view the report. It draws the base-class title,
''' then two body-font lines, each centred on the usable width, with the second one body line below
''' the first.
''' </summary>
Public Class cPrMC_NoPermission
	Inherits cPrBase

	Public Sub New(ByVal ao_PrArgs As PrArgsType)
		mu_PrArgs = ao_PrArgs

		Initialize()

	End Sub

	Public Sub Print()

		Dim ls_Text As String
		Dim lr_X As Single
		Dim lr_Y As Single
		Dim lo_SizeF As SizeF
		Dim lo_Gr As Graphics

		lo_Gr = mu_PrArgs.Graphics

		lr_Y = PrintTitle("", "", "None")
		lr_Y = lr_Y + 50

		ls_Text = "You do not have permission to view this report."
		lo_SizeF = lo_Gr.MeasureString(ls_Text, mo_BodyFont)
		' The text is centred by moving half its width left of the page centre. For example, dX
		' 50, usable width 700 and text width 300 give x = 50 + 350 - 150 = 250.
		lr_X = dX + mr_UsableWidth / 2 - lo_SizeF.Width / 2

		lo_Gr.DrawString(ls_Text, mo_BodyFont, mo_Brush, lr_X, lr_Y)

		lr_Y += mr_BVert

		ls_Text = "Check with your system administrator."
		lo_SizeF = lo_Gr.MeasureString(ls_Text, mo_BodyFont)
		lr_X = dX + mr_UsableWidth / 2 - lo_SizeF.Width / 2

		lo_Gr.DrawString(ls_Text, mo_BodyFont, mo_Brush, lr_X, lr_Y)

		lo_Gr = Nothing

	End Sub

End Class
