' Draws one page of a Maine combined income tax withholding and unemployment contributions return
' onto the printer graphics in mu_PrArgs, taking every value from the report XML in
' mu_PrArgs.RpXML. Print reads the TestData flag into mb_Test, finds the PageN node for the
' current page and dispatches on its PageType text. Print_Form941C1 draws in three separately
' switched layers: the blank form artwork, the label block, and the amounts and employee counts.
' When the page is displayed, all three layers are drawn. In test mode each data field gets fixed
' X or 9 placeholder characters instead of XML values, which shows where each field falls and how
' wide it is.
Imports System.Drawing.Printing
Imports System.Xml

Public Class cPrTX_ME_941C1
	Inherits cPrBase

	''' <summary>
	''' Set by Print from the //TestData node before any page method runs; every data field below
	''' checks it to choose between a placeholder and the XML value.
	''' </summary>
	Dim mb_Test As Boolean
	''' <summary>
	''' Drawn unchanged at the top right of the form artwork next to the barcode; it is never read
	''' from the report XML.
	''' </summary>
	Dim ms_RenbeTixVIC As String = "31"

	''' <summary>
	''' Assigns mu_PrArgs first, so it is already set when Initialize runs.
	''' </summary>
	Public Sub New(ByVal au_PrArgs As PrArgsType)

		mu_PrArgs = au_PrArgs
		Initialize()

	End Sub

	Public Sub Print()

		'Print the specified page to the stream
		Dim lu_PageNode As XmlNode
		Dim ls_PageType As String

		' CBool converts the node text, so TestData must exist and hold text CBool accepts; a
		' missing node leaves SelectSingleNode returning Nothing and the InnerText access fails.
		mb_Test = CBool(CType(mu_PrArgs.RpXML, XmlNode).SelectSingleNode("//TestData").InnerText)

		' The page node is found by name anywhere in the XML: Page 3 selects the first //Page3
		' element.
		lu_PageNode = CType(mu_PrArgs.RpXML, XmlNode).SelectSingleNode("//Page" & mu_PrArgs.Page)

		ls_PageType = lu_PageNode.SelectSingleNode("PageType").InnerText

		' Any PageType other than the two named here goes to Print_Schedule2C1, the only branch
		' that is handed the page node.
		If ls_PageType = "Form941C1" Then
			Print_Form941C1()
		ElseIf ls_PageType = "Schedule1C1" Then
			Print_Schedule1C1()
		Else
			Print_Schedule2C1(lu_PageNode)
		End If

	End Sub

	''' <summary>
	''' Uses no page node; every value comes from fixed paths in the whole report XML. Form artwork
	''' is placed from fX/fY and data from dX/dY, so the two origins can be moved independently.
	''' </summary>
	Public Sub Print_Form941C1()

		Dim lr_LineVert As Single = 16.6666
		'State Specific Variables
		Dim ld_DateStart As Date
		Dim ld_DateEnd As Date
		Dim ls_DispData As String
		Dim ls_YN As String
		'Generic Variables
		Dim lo_Font As Drawing.Font
		Dim lo_DashPen As Drawing.Pen
		Dim lr_Y As Single
		Dim lr_X As Single
		Dim lr_YG As Single
		Dim lr_XG As Single
		Dim lo_BC As Neodynamic.WinControls.BarcodeProfessional.BarcodeProfessional
		Dim lu_Gr As Drawing.Graphics
		Dim ls_PCode As String

		'InitializeBase your local Graphic object with the reference to the Printers Graphics object
		'This is required to implicit exists, so your code does not need to reference mu_PrArgs.Graphics.?
		lu_Gr = mu_PrArgs.Graphics

		' Dotted pen for the answer leader lines; it is disposed on both the no-permission exit
		' and at the end.
		lo_DashPen = New Drawing.Pen(Drawing.Color.Black)
		lo_DashPen.DashStyle = Drawing.Drawing2D.DashStyle.Dot

		' This changes the stored offsets themselves, moving both origins 24 left and 16 up, so
		' every coordinate below, including the no-permission branch, is measured from the shifted
		' origin.
		fX -= 24
		fY -= 16
		dX -= 24
		dY -= 16

		' Without permission only the title and the no-permission notice are drawn, at the Y
		' PrintTitle returns and the shifted dX, and none of the three layers is drawn.
		If Not mb_HasPermission Then
			lr_YG = PrintTitle("", "", "None")
			lr_XG = dX
			PrintNoPermission(lr_XG, lr_YG)
			lo_DashPen.Dispose()
			Exit Sub
		End If
		' Layer one, the blank form artwork: static labels, barcode, boxes and leader lines, drawn
		' when the page is displayed or Form_Generate is set.
		If mu_PrArgs.IsDisplayed Or mu_PrArgs.Form_Generate Then
			' Each style change goes through ReplaceFont, which disposes the font it replaces, so
			' only the last font needs the Dispose at the end of this block.
			lo_Font = New Drawing.Font("Arial", 11, Drawing.FontStyle.Bold)
			lr_XG = fX + 105
			lr_YG = fY + 50
			lu_Gr.DrawString("FORM 941/C1-ME Loose", lo_Font, mo_Brush, lr_XG, lr_YG)

			ReplaceFont(lo_Font, New Drawing.Font("Arial", 20, Drawing.FontStyle.Bold))
			'Year Field
			ls_YN = CType(mu_PrArgs.RpXML, XmlNode).SelectSingleNode("//ReportPeriod/Year").InnerText
			lr_XG = fX + 126
			lr_YG = fY + 70
			lu_Gr.DrawString(ls_YN, lo_Font, mo_Brush, lr_XG, lr_YG)

			ReplaceFont(lo_Font, New Drawing.Font("Arial", 11, Drawing.FontStyle.Bold))
			lr_XG = fX + 120
			lr_YG = fY + 105
			lu_Gr.DrawString("QUARTER #", lo_Font, mo_Brush, lr_XG, lr_YG)

			ReplaceFont(lo_Font, New Drawing.Font("Arial", 8.5, Drawing.FontStyle.Bold))
			lr_XG = fX + 347
			lr_YG = fY + 50
			lu_Gr.DrawString("MAINE REVENUE SERVICES", lo_Font, mo_Brush, lr_XG, lr_YG)
			lr_XG = fX + 333
			lr_YG = fY + 64
			lu_Gr.DrawString("MAINE DEPARTMENT OF LABOR", lo_Font, mo_Brush, lr_XG, lr_YG)

			ReplaceFont(lo_Font, New Drawing.Font("Arial", 9.6, Drawing.FontStyle.Bold))
			lr_XG = fX + 255
			lr_YG = fY + 82
			lu_Gr.DrawString("COMBINED FILING FOR INCOME TAX WITHHOLDING", lo_Font, mo_Brush, lr_XG, lr_YG)
			lr_XG = fX + 296
			lr_YG = fY + 99
			lu_Gr.DrawString("AND UNEMPLOYMENT CONTRIBUTIONS", lo_Font, mo_Brush, lr_XG, lr_YG)

			'BARCODE...Do this once for all states!
			ls_PCode = "06085V0"
			lr_XG = fX + 592
			lr_YG = fY + 46
			lo_BC = New Neodynamic.WinControls.BarcodeProfessional.BarcodeProfessional
			lo_BC.Text = ""
			lo_BC.Code = ls_PCode
			' Code 39 without a checksum and without the library's own caption; the caption is
			' drawn separately below in Courier.
			lo_BC.Symbology = Neodynamic.WinControls.BarcodeProfessional.Symbology.Code39
			lo_BC.DisplayCode = False
			lo_BC.Size = New Drawing.Size(160, 39)
			lo_BC.BarHeight = 26
			lo_BC.AddChecksum = False
			lo_BC.AutoSize = True

			' The bars are drawn directly onto the printer graphics at the shifted position, and
			' the control is disposed right after because nothing else uses it.
			lo_BC.DrawOnCanvas(mu_PrArgs.Graphics, New Drawing.PointF(lr_XG, lr_YG), 1.35)
			lo_BC.Dispose()

			ReplaceFont(lo_Font, New Drawing.Font("Courier New", 12, Drawing.FontStyle.Regular))
			lr_XG = fX + 646
			lr_YG = fY + 89
			' The asterisks are the Code 39 start and stop characters, so the printed text matches
			' the full symbol the bars encode.
			lu_Gr.DrawString("*" & ls_PCode & "*", lo_Font, mo_Brush, lr_XG, lr_YG)

			ReplaceFont(lo_Font, New Drawing.Font("Arial", 12, Drawing.FontStyle.Bold))
			lr_XG = fX + 782
			lr_YG = fY + 71
			lu_Gr.DrawString(ms_RenbeTixVIC, lo_Font, mo_Brush, lr_XG, lr_YG)

			ReplaceFont(lo_Font, New Drawing.Font("Arial", 6.5, Drawing.FontStyle.Bold))
			lr_XG = fX + 64
			lr_YG = fY + 155
			lu_Gr.DrawString("Name", lo_Font, mo_Brush, lr_XG, lr_YG)
			lr_XG = fX + 64
			lr_YG = fY + 188
			lu_Gr.DrawString("Street Address", lo_Font, mo_Brush, lr_XG, lr_YG)
			lr_XG = fX + 64
			lr_YG = fY + 222
			lu_Gr.DrawString("City", lo_Font, mo_Brush, lr_XG, lr_YG)
			lr_XG = fX + 332
			lr_YG = fY + 222
			lu_Gr.DrawString("State", lo_Font, mo_Brush, lr_XG, lr_YG)
			lr_XG = fX + 374
			lr_YG = fY + 222
			lu_Gr.DrawString("ZIP Code", lo_Font, mo_Brush, lr_XG, lr_YG)

			ReplaceFont(lo_Font, New Drawing.Font("Arial", 8.2, Drawing.FontStyle.Bold))
			lr_XG = fX + 448
			lr_YG = fY + 130
			lu_Gr.DrawString("Withholding", lo_Font, mo_Brush, lr_XG, lr_YG)
			lr_XG = fX + 448
			lr_YG = fY + 142
			lu_Gr.DrawString("Account No:", lo_Font, mo_Brush, lr_XG, lr_YG)
			lr_XG = fX + 448
			lr_YG = fY + 161
			lu_Gr.DrawString("UC Employer", lo_Font, mo_Brush, lr_XG, lr_YG)
			lr_XG = fX + 448
			lr_YG = fY + 173
			lu_Gr.DrawString("Account No:", lo_Font, mo_Brush, lr_XG, lr_YG)

			lr_XG = fX + 448
			lr_YG = fY + 195
			lu_Gr.DrawString("Period", lo_Font, mo_Brush, lr_XG, lr_YG)
			lr_XG = fX + 448
			lr_YG = fY + 207
			lu_Gr.DrawString("Covered:", lo_Font, mo_Brush, lr_XG, lr_YG)

			ReplaceFont(lo_Font, New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular))
			lr_XG = fX + 650
			lr_YG = fY + 205
			lu_Gr.DrawString("to", lo_Font, mo_Brush, lr_XG, lr_YG)
			lr_XG = fX + 554
			lr_YG = fY + 222
			lu_Gr.DrawString("MM", lo_Font, mo_Brush, lr_XG, lr_YG)
			lr_XG = fX + 585
			lr_YG = fY + 222
			lu_Gr.DrawString("DD", lo_Font, mo_Brush, lr_XG, lr_YG)
			lr_XG = fX + 612
			lr_YG = fY + 222
			lu_Gr.DrawString("YY", lo_Font, mo_Brush, lr_XG, lr_YG)
			lr_XG = fX + 685
			lr_YG = fY + 222
			lu_Gr.DrawString("MM", lo_Font, mo_Brush, lr_XG, lr_YG)
			lr_XG = fX + 714
			lr_YG = fY + 222
			lu_Gr.DrawString("DD", lo_Font, mo_Brush, lr_XG, lr_YG)
			lr_XG = fX + 745
			lr_YG = fY + 222
			lu_Gr.DrawString("YY", lo_Font, mo_Brush, lr_XG, lr_YG)

			' Outer frame of both parts, 750 wide and 490 high, from Y 235 to 725; the full-width
			' rules at Y 376 and 690 divide it into Part One, Part Two and the bottom strip.
			lr_XG = fX + 52
			lr_YG = fY + 235
			lu_Gr.DrawRectangle(mo_Pen, lr_XG, lr_YG, 750, 490)
			lr_XG = fX + 52
			lr_YG = fY + 376
			lu_Gr.DrawLine(mo_Pen, lr_XG, lr_YG, lr_XG + 750, lr_YG)
			lr_XG = fX + 52
			lr_YG = fY + 690
			lu_Gr.DrawLine(mo_Pen, lr_XG, lr_YG, lr_XG + 750, lr_YG)

			ReplaceFont(lo_Font, New Drawing.Font("Arial", 8.2, Drawing.FontStyle.Bold Or Drawing.FontStyle.Underline))
			lr_XG = fX + 328
			lr_YG = fY + 235
			lu_Gr.DrawString("Part One - Income Tax Withholding", lo_Font, mo_Brush, lr_XG, lr_YG)

			ReplaceFont(lo_Font, New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular))
			lr_XG = fX + 557
			lr_YG = fY + 249
			lu_Gr.DrawString("A. Number of payees subject to", lo_Font, mo_Brush, lr_XG, lr_YG)
			lr_XG = fX + 571
			lr_YG = fY + 258
			lu_Gr.DrawString("Maine income tax withholding", lo_Font, mo_Brush, lr_XG, lr_YG)

			lr_XG = fX + 57
			lr_YG = fY + 279
			lu_Gr.DrawString("1.", lo_Font, mo_Brush, lr_XG, lr_YG)
			lr_XG = fX + 82
			lr_YG = fY + 279
			lu_Gr.DrawString("Maine income tax withheld this quarter (from Schedule 2/C1, line 19b)", lo_Font, mo_Brush, lr_XG, lr_YG)
			lr_XG = fX + 82
			lr_YG = fY + 291
			lu_Gr.DrawString("(Semiweekly filiers complete Schedule 1/C1 on reverse side)", lo_Font, mo_Brush, lr_XG, lr_YG)

			' Each dotted leader runs from the end of its label to about X 664, just left of the
			' line number drawn at 666; the start X varies with the label's length (352+312,
			' 167+497, 293+370).
			lr_XG = fX + 352
			lr_YG = fY + 303
			lu_Gr.DrawLine(lo_DashPen, lr_XG, lr_YG, lr_XG + 312, lr_YG)

			lr_XG = fX + 666
			lr_YG = fY + 291
			lu_Gr.DrawString("1.", lo_Font, mo_Brush, lr_XG, lr_YG)

			lr_XG = fX + 57
			lr_YG = fY + 314
			lu_Gr.DrawString("2.", lo_Font, mo_Brush, lr_XG, lr_YG)
			lr_XG = fX + 82
			lr_YG = fY + 314
			lu_Gr.DrawString("Less any semiweekly payments (From Schedule 1/C1, line 13 on reverse side)", lo_Font, mo_Brush, lr_XG, lr_YG)
			lr_XG = fX + 82
			lr_YG = fY + 326
			lu_Gr.DrawString("(See instructions)", lo_Font, mo_Brush, lr_XG, lr_YG)

			lr_XG = fX + 167
			lr_YG = fY + 338
			lu_Gr.DrawLine(lo_DashPen, lr_XG, lr_YG, lr_XG + 497, lr_YG)

			lr_XG = fX + 666
			lr_YG = fY + 326
			lu_Gr.DrawString("2.", lo_Font, mo_Brush, lr_XG, lr_YG)

			lr_XG = fX + 57
			lr_YG = fY + 360
			lu_Gr.DrawString("3.", lo_Font, mo_Brush, lr_XG, lr_YG)
			lr_XG = fX + 82
			lr_YG = fY + 360
			lu_Gr.DrawString("Income tax withholding due (line 1 minus line 2)", lo_Font, mo_Brush, lr_XG, lr_YG)

			lr_XG = fX + 293
			lr_YG = fY + 370
			lu_Gr.DrawLine(lo_DashPen, lr_XG, lr_YG, lr_XG + 370, lr_YG)

			lr_XG = fX + 666
			lr_YG = fY + 360
			lu_Gr.DrawString("3.", lo_Font, mo_Brush, lr_XG, lr_YG)

			' The short verticals at X 62, 232 and 471 and the rules at Y 411 and 454 enclose the
			' office-use cells for seasonal code and period, left of the monthly columns.
			lr_XG = fX + 62
			lr_YG = fY + 376
			lu_Gr.DrawLine(mo_Pen, lr_XG, lr_YG, lr_XG, lr_YG + 78)
			lr_XG = fX + 232
			lr_YG = fY + 376
			lu_Gr.DrawLine(mo_Pen, lr_XG, lr_YG, lr_XG, lr_YG + 35)

			lr_XG = fX + 471
			lr_YG = fY + 411
			lu_Gr.DrawLine(mo_Pen, lr_XG, lr_YG, lr_XG, lr_YG + 43)
			lr_XG = fX + 232
			lr_YG = fY + 411
			lu_Gr.DrawLine(mo_Pen, lr_XG, lr_YG, lr_XG + 239, lr_YG)
			lr_XG = fX + 62
			lr_YG = fY + 454
			lu_Gr.DrawLine(mo_Pen, lr_XG, lr_YG, lr_XG + 409, lr_YG)

			ReplaceFont(lo_Font, New Drawing.Font("Arial", 8.2, Drawing.FontStyle.Bold))
			lr_XG = fX + 64
			lr_YG = fY + 379
			lu_Gr.DrawString("Office use only:", lo_Font, mo_Brush, lr_XG, lr_YG)

			ReplaceFont(lo_Font, New Drawing.Font("Arial", 7.2, Drawing.FontStyle.Bold))
			lr_XG = fX + 82
			lr_YG = fY + 396
			lu_Gr.DrawString("Seasonal Code", lo_Font, mo_Brush, lr_XG, lr_YG)
			lr_XG = fX + 82
			lr_YG = fY + 426
			lu_Gr.DrawString("Seasonal Period", lo_Font, mo_Brush, lr_XG, lr_YG)
			lr_XG = fX + 274
			lr_YG = fY + 426
			lu_Gr.DrawString("to", lo_Font, mo_Brush, lr_XG, lr_YG)

			ReplaceFont(lo_Font, New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular))
			lr_XG = fX + 177
			lr_YG = fY + 439
			lu_Gr.DrawString("MM", lo_Font, mo_Brush, lr_XG, lr_YG)
			lr_XG = fX + 207
			lr_YG = fY + 439
			lu_Gr.DrawString("DD", lo_Font, mo_Brush, lr_XG, lr_YG)
			lr_XG = fX + 234
			lr_YG = fY + 439
			lu_Gr.DrawString("YY", lo_Font, mo_Brush, lr_XG, lr_YG)
			lr_XG = fX + 302
			lr_YG = fY + 439
			lu_Gr.DrawString("MM", lo_Font, mo_Brush, lr_XG, lr_YG)
			lr_XG = fX + 333
			lr_YG = fY + 439
			lu_Gr.DrawString("DD", lo_Font, mo_Brush, lr_XG, lr_YG)
			lr_XG = fX + 364
			lr_YG = fY + 439
			lu_Gr.DrawString("YY", lo_Font, mo_Brush, lr_XG, lr_YG)

			ReplaceFont(lo_Font, New Drawing.Font("Arial", 8.4, Drawing.FontStyle.Bold Or Drawing.FontStyle.Underline))
			lr_XG = fX + 290
			lr_YG = fY + 382
			lu_Gr.DrawString("Part Two - Unemployment Contributions Report", lo_Font, mo_Brush, lr_XG, lr_YG)

			ReplaceFont(lo_Font, New Drawing.Font("Arial", 7.2, Drawing.FontStyle.Bold))
			lr_XG = fX + 516
			lr_YG = fY + 441
			lu_Gr.DrawString("1st Month", lo_Font, mo_Brush, lr_XG, lr_YG)
			lr_XG = fX + 624
			lr_YG = fY + 441
			lu_Gr.DrawString("2nd Month", lo_Font, mo_Brush, lr_XG, lr_YG)
			lr_XG = fX + 725
			lr_YG = fY + 441
			lu_Gr.DrawString("3rd Month", lo_Font, mo_Brush, lr_XG, lr_YG)

			ReplaceFont(lo_Font, New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular))
			lr_XG = fX + 57
			lr_YG = fY + 458
			lu_Gr.DrawString("4.", lo_Font, mo_Brush, lr_XG, lr_YG)

			ReplaceFont(lo_Font, New Drawing.Font("Arial", 5.4, Drawing.FontStyle.Regular))
			lr_XG = fX + 83
			lr_YG = fY + 458
			lu_Gr.DrawString("Enter in the space under each month the total of all full-" & _
																			"time and part-" & _
																			"time workers who worked during or received", lo_Font, mo_Brush, lr_XG, lr_YG)
			lr_XG = fX + 83
			lr_YG = fY + 468
			lu_Gr.DrawString("pay reportable for unemployment insurance purposes for the " & _
																			"payroll period which includes the 12th of each month.", lo_Font, mo_Brush, lr_XG, lr_YG)
			ReplaceFont(lo_Font, New Drawing.Font("Arial", 6.2, Drawing.FontStyle.Underline))
			lr_XG = fX + 83
			lr_YG = fY + 478
			lu_Gr.DrawString("If you had no employment in the payroll period, enter zero (" & _
																			"0)", lo_Font, mo_Brush, lr_XG, lr_YG)

			lr_XG = fX + 325
			lr_YG = fY + 486
			lu_Gr.DrawLine(lo_DashPen, lr_XG, lr_YG, lr_XG + 155, lr_YG)

			ReplaceFont(lo_Font, New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular))
			lr_XG = fX + 486
			lr_YG = fY + 478
			lu_Gr.DrawString("4.", lo_Font, mo_Brush, lr_XG, lr_YG)

			lr_XG = fX + 57
			lr_YG = fY + 510
			lu_Gr.DrawString("5.", lo_Font, mo_Brush, lr_XG, lr_YG)
			lr_XG = fX + 83
			lr_YG = fY + 510
			lu_Gr.DrawString("Number of female employees included on line 4. If none, ent" & _
																			"er zero (0)", lo_Font, mo_Brush, lr_XG, lr_YG)
			lr_XG = fX + 398
			lr_YG = fY + 518
			lu_Gr.DrawLine(lo_DashPen, lr_XG, lr_YG, lr_XG + 86, lr_YG)

			lr_XG = fX + 486
			lr_YG = fY + 510
			lu_Gr.DrawString("5.", lo_Font, mo_Brush, lr_XG, lr_YG)
			lo_Font.Dispose()

		End If

		' Layer two, the label data: quarter, company name and address, account numbers and period
		' dates. It is drawn when the page is displayed or Form_PrintLabelData is set, and all
		' positions come from dX/dY.
		If mu_PrArgs.IsDisplayed Or mu_PrArgs.Form_PrintLabelData Then
			'Quarter
			If mb_Test Then
				ls_DispData = "X"
			Else
				ls_DispData = CType(mu_PrArgs.RpXML, XmlNode).SelectSingleNode("//ReportPeriod/Quarter").InnerText
			End If
			lr_X = dX + 230
			lr_Y = dY + 105
			lu_Gr.DrawString(ls_DispData, mo_BodyFont, mo_Brush, lr_X, lr_Y)

			' Test placeholders are as wide as the field allows: 35 characters for name and
			' street, 25 for city, five digits for the postal code.
			If mb_Test Then
				ls_DispData = New String("X"c, 35)
			Else
				ls_DispData = CType(mu_PrArgs.RpXML, XmlNode).SelectSingleNode("//Company/Name").InnerText
			End If
			lr_X = dX + 63
			lr_Y = dY + 136
			lu_Gr.DrawString(ls_DispData, mo_BodyFont, mo_Brush, lr_X, lr_Y)

			If mb_Test Then
				ls_DispData = New String("X"c, 35)
			Else
				' Street1 and Street2 are joined with one space and cut to 35 characters. A
				' 30-character Street1 and a 10-character Street2 give 41 characters, and only the
				' first 35 are drawn. An empty Street2 still leaves a trailing space.
				ls_DispData = CType(mu_PrArgs.RpXML, XmlNode).SelectSingleNode("//Company/Street1").InnerText
				ls_DispData = ls_DispData & " " & CType(mu_PrArgs.RpXML, XmlNode).SelectSingleNode("//Company/Street2").InnerText
				If ls_DispData.Length > 35 Then ls_DispData = ls_DispData.Substring(0, 35)
			End If
			lr_X = dX + 63
			lr_Y = dY + 169
			lu_Gr.DrawString(ls_DispData, mo_BodyFont, mo_Brush, lr_X, lr_Y)

			If mb_Test Then
				ls_DispData = New String("X"c, 25)
			Else
				ls_DispData = CType(mu_PrArgs.RpXML, XmlNode).SelectSingleNode("//Company/City").InnerText
			End If
			lr_X = dX + 63
			lr_Y = dY + 203
			lu_Gr.DrawString(ls_DispData, mo_BodyFont, mo_Brush, lr_X, lr_Y)

			If mb_Test Then
				ls_DispData = "XX"
			Else
				ls_DispData = CType(mu_PrArgs.RpXML, XmlNode).SelectSingleNode("//Company/State").InnerText
			End If
			lr_X = dX + 333
			lr_Y = dY + 203
			lu_Gr.DrawString(ls_DispData, mo_BodyFont, mo_Brush, lr_X, lr_Y)

			If mb_Test Then
				ls_DispData = New String("9"c, 5)
			Else
				' Only the first five characters of the postal code are drawn, so 12345-6789
				' prints as 12345; shorter text is drawn unchanged.
				ls_DispData = CType(mu_PrArgs.RpXML, XmlNode).SelectSingleNode("//Company/PostalCode").InnerText
				If ls_DispData.Length > 5 Then ls_DispData = ls_DispData.Substring(0, 5)
			End If
			lr_X = dX + 369
			lr_Y = dY + 203
			lu_Gr.DrawString(ls_DispData, mo_BodyFont, mo_Brush, lr_X, lr_Y)

			If mb_Test Then
				ls_DispData = "99-999999999"
			Else
				ls_DispData = CType(mu_PrArgs.RpXML, XmlNode).SelectSingleNode("//Company/StateAccountWH").InnerText
			End If
			lr_X = dX + 547
			lr_Y = dY + 136
			lu_Gr.DrawString(ls_DispData, mo_BodyFont, mo_Brush, lr_X, lr_Y)

			If mb_Test Then
				ls_DispData = New String("9"c, 10)
			Else
				ls_DispData = CType(mu_PrArgs.RpXML, XmlNode).SelectSingleNode("//Company/StateAccountUI").InnerText
			End If
			lr_X = dX + 547
			lr_Y = dY + 169
			lu_Gr.DrawString(ls_DispData, mo_BodyFont, mo_Brush, lr_X, lr_Y)

			If mb_Test Then
				ls_DispData = "99-99-99"
			Else
				' CDate parses the XML text under the current culture's rules and Format renders
				' it as two-digit month, day and year joined by dashes; text CDate cannot parse
				' raises an error.
				ld_DateStart = CDate(CType(mu_PrArgs.RpXML, XmlNode).SelectSingleNode("//ReportPeriod/DateStart").InnerText)
				ls_DispData = Format(ld_DateStart, "MM-dd-yy")
			End If
			lr_X = dX + 547
			lr_Y = dY + 203
			lu_Gr.DrawString(ls_DispData, mo_BodyFont, mo_Brush, lr_X, lr_Y)

			If mb_Test Then
				ls_DispData = "99-99-99"
			Else
				ld_DateEnd = CDate(CType(mu_PrArgs.RpXML, XmlNode).SelectSingleNode("//ReportPeriod/DateEnd").InnerText)
				ls_DispData = Format(ld_DateEnd, "MM-dd-yy")
			End If
			lr_X = dX + 676
			lr_Y = dY + 203
			lu_Gr.DrawString(ls_DispData, mo_BodyFont, mo_Brush, lr_X, lr_Y)

			' The seasonal code and period have no XML source; they are filled only in test mode,
			' which shows where those office-use cells fall.
			If mb_Test Then
				lr_X = dX + 172
				lr_Y = dY + 386
				lu_Gr.DrawString("XX", mo_BodyFont, mo_Brush, lr_X, lr_Y)

				lr_X = dX + 170
				lr_Y = dY + 419
				lu_Gr.DrawString("99-99-99", mo_BodyFont, mo_Brush, lr_X, lr_Y)
				lr_X = dX + 299
				lr_Y = dY + 419
				lu_Gr.DrawString("99-99-99", mo_BodyFont, mo_Brush, lr_X, lr_Y)

			End If

		End If

		' Layer three, amounts and counts, drawn when the page is displayed or Form_PrintOtherData
		' is set. Each value is right-aligned by subtracting its measured width from a fixed right
		' edge.
		If mu_PrArgs.IsDisplayed Or _
		  mu_PrArgs.Form_PrintOtherData Then
			If mb_Test Then
				ls_DispData = New String("9"c, 5)
			Else
				ls_DispData = CType(mu_PrArgs.RpXML, XmlNode).SelectSingleNode("//IncomeTax/Employees").InnerText
			End If
			' Right edge is dX + 797: a string 40 units wide starts at dX + 757, so values of any
			' length end at the same column.
			lr_X = dX + 797 - lu_Gr.MeasureString(ls_DispData, mo_BodyFont).Width
			lr_Y = dY + 252
			lu_Gr.DrawString(ls_DispData, mo_BodyFont, mo_Brush, lr_X, lr_Y)

			If mb_Test Then
				' The test amount is ten characters, seven nines and two decimals, which is the
				' widest value this layout is drawn with in test mode.
				ls_DispData = New String("9"c, 7) & ".99"
			Else
				' Amounts are drawn exactly as the XML text holds them; no number formatting or
				' arithmetic happens here.
				ls_DispData = CType(mu_PrArgs.RpXML, XmlNode).SelectSingleNode("//IncomeTax/IncomeTaxWithheld").InnerText
			End If
			lr_X = dX + 797 - lu_Gr.MeasureString(ls_DispData, mo_BodyFont).Width
			lr_Y = dY + 287
			lu_Gr.DrawString(ls_DispData, mo_BodyFont, mo_Brush, lr_X, lr_Y)

			If mb_Test Then
				ls_DispData = New String("9"c, 7) & ".99"
			Else
				ls_DispData = CType(mu_PrArgs.RpXML, XmlNode).SelectSingleNode("//IncomeTax/IncomeTaxDeposits").InnerText
			End If
			lr_X = dX + 797 - lu_Gr.MeasureString(ls_DispData, mo_BodyFont).Width
			lr_Y = dY + 320
			lu_Gr.DrawString(ls_DispData, mo_BodyFont, mo_Brush, lr_X, lr_Y)

			If mb_Test Then
				ls_DispData = New String("9"c, 7) & ".99"
			Else
				ls_DispData = CType(mu_PrArgs.RpXML, XmlNode).SelectSingleNode("//IncomeTax/IncomeTaxDue").InnerText
			End If
			lr_X = dX + 797 - lu_Gr.MeasureString(ls_DispData, mo_BodyFont).Width
			lr_Y = dY + 353
			lu_Gr.DrawString(ls_DispData, mo_BodyFont, mo_Brush, lr_X, lr_Y)

			If mb_Test Then
				ls_DispData = New String("9"c, 5)
			Else
				' Each month's total and female count share one right edge: 565, 677 and 777 for
				' months 1 to 3. Totals sit at Y 470 and female counts at Y 503.
				ls_DispData = CType(mu_PrArgs.RpXML, XmlNode).SelectSingleNode("//EmployeeCount/Month1").InnerText
			End If
			lr_X = dX + 565 - lu_Gr.MeasureString(ls_DispData, mo_BodyFont).Width
			lr_Y = dY + 470
			lu_Gr.DrawString(ls_DispData, mo_BodyFont, mo_Brush, lr_X, lr_Y)
			If mb_Test Then
				ls_DispData = New String("9"c, 5)
			Else
				ls_DispData = CType(mu_PrArgs.RpXML, XmlNode).SelectSingleNode("//EmployeeCount/Month1Female").InnerText
			End If
			lr_X = dX + 565 - lu_Gr.MeasureString(ls_DispData, mo_BodyFont).Width
			lr_Y = dY + 503
			lu_Gr.DrawString(ls_DispData, mo_BodyFont, mo_Brush, lr_X, lr_Y)

			If mb_Test Then
				ls_DispData = New String("9"c, 5)
			Else
				ls_DispData = CType(mu_PrArgs.RpXML, XmlNode).SelectSingleNode("//EmployeeCount/Month2").InnerText
			End If
			lr_X = dX + 677 - lu_Gr.MeasureString(ls_DispData, mo_BodyFont).Width
			lr_Y = dY + 470
			lu_Gr.DrawString(ls_DispData, mo_BodyFont, mo_Brush, lr_X, lr_Y)
			If mb_Test Then
				ls_DispData = New String("9"c, 5)
			Else
				ls_DispData = CType(mu_PrArgs.RpXML, XmlNode).SelectSingleNode("//EmployeeCount/Month2Female").InnerText
			End If
			lr_X = dX + 677 - lu_Gr.MeasureString(ls_DispData, mo_BodyFont).Width
			lr_Y = dY + 503
			lu_Gr.DrawString(ls_DispData, mo_BodyFont, mo_Brush, lr_X, lr_Y)

			If mb_Test Then
				ls_DispData = New String("9"c, 5)
			Else
				ls_DispData = CType(mu_PrArgs.RpXML, XmlNode).SelectSingleNode("//EmployeeCount/Month3").InnerText
			End If
			lr_X = dX + 777 - lu_Gr.MeasureString(ls_DispData, mo_BodyFont).Width
			lr_Y = dY + 470
			lu_Gr.DrawString(ls_DispData, mo_BodyFont, mo_Brush, lr_X, lr_Y)
			If mb_Test Then
				ls_DispData = New String("9"c, 5)
			Else
				ls_DispData = CType(mu_PrArgs.RpXML, XmlNode).SelectSingleNode("//EmployeeCount/Month3Female").InnerText
			End If
			lr_X = dX + 777 - lu_Gr.MeasureString(ls_DispData, mo_BodyFont).Width
			lr_Y = dY + 503
			lu_Gr.DrawString(ls_DispData, mo_BodyFont, mo_Brush, lr_X, lr_Y)

		End If

		' Only the pen created in this method is disposed; mo_Pen, mo_Brush and mo_BodyFont are
		' not created here and are left alone.
		lo_DashPen.Dispose()
		lu_Gr = Nothing
	End Sub

	''' <summary>
	''' Disposes the current font before pointing the ByRef variable at the new one, so each style
	''' change is a single call that frees the old font. A Nothing current font is simply replaced.
	''' </summary>
	Private Sub ReplaceFont(ByRef ao_Font As Drawing.Font, ByVal ao_New As Drawing.Font)
		If ao_Font IsNot Nothing Then ao_Font.Dispose()
		ao_Font = ao_New
	End Sub

	Public Sub Print_Schedule1C1()


	End Sub

	Public Sub Print_Schedule2C1(ByVal ae_PageNode As XmlNode)


	End Sub

End Class
