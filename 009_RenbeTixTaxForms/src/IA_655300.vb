' Draws a quarterly employer contribution and payroll report onto a Graphics surface supplied by
' the caller. It has a first page with the payment computation, rates, account data, a payroll
' grid and a labor market section, and continuation pages that list further employees. Print
' chooses the page routine by page number, and both routines read every value by XPath from one
' shared XmlDocument (UIData, CompanyIdentification, ReportPeriod, GrandTotals, OtherData,
' Preparer, Signatory and PageN elements). Inside each routine, three Select Case blocks on
' PrintOption decide what is drawn: the form artwork, the identifying data, and the amounts and
' employee rows. Artwork is placed from FormOffset and data from DataOffset, so the two layers can
' be shifted against each other.
Imports System.Xml
Imports RenbeTix.FormSupport
Imports RenbeTix.Support

''' <summary>
''' Has only shared methods and keeps no state between calls. Each call creates its own pens,
''' brushes and fonts and disposes them before it returns. The Graphics surface and the body font
''' stay with the caller and are never disposed here.
''' </summary>
Public Class IA_655300

	''' <summary>
	''' Sends page 1 to PrintPage1 and every other value, including zero or a negative number, to
	''' PrintPageX. Only the continuation routine receives ai_Page, which it uses both to find the
	''' matching PageN element and to print the page number.
	''' </summary>
	Public Shared Sub Print(ByVal ao_Control As FormControlType, ByVal ao_Data As Xml.XmlDocument, _
	  ByVal ai_Page As Integer, ByVal ao_BodyFont As Drawing.Font)
		If ai_Page = 1 Then
			Call PrintPage1(ao_Control, ao_Data, ao_BodyFont)
		Else
			Call PrintPageX(ao_Control, ao_Data, ai_Page, ao_BodyFont)
		End If
	End Sub

	''' <summary>
	''' Renders the first page in three passes over ao_Control.PrintOption. FormOnly and FormAndData
	''' draw the artwork. DataWithLabel and FormAndData draw the rates, account, period and employer
	''' address. Every data option draws the amounts, the employee rows from Page1, the totals and
	''' the labor market answers. Nodes that are missing make SelectSingleNode return Nothing, and
	''' reading InnerText on it then throws.
	''' </summary>
	Public Shared Sub PrintPage1(ByVal ao_Control As FormControlType, ByVal ao_Data As Xml.XmlDocument, _
	  ByVal ao_BodyFont As Drawing.Font)

		Dim lf_Left As Single
		Dim lf_Top As Single
		Dim lf_Row As Single
		Dim lf_FromLeft As Single
		Dim lf_FromTop As Single
		Dim li_Shade As Integer

		Dim ll_Rate As Decimal
		' Starts at zero and collects the sum of the three rates read in the second block, so the
		' Total Rate box shows their sum.
		Dim ll_TotalRate As Decimal = 0
		Dim li_X As Integer

		lf_Row = 16.66667!

		' Artwork coordinates come from FormOffset and data coordinates from DataOffset, so
		' printed values can be nudged apart from the form. Both are raised by 15 units, so a
		' hard-coded Y of 139 lands at offset Y + 124.
		lf_FromLeft = 0 + ao_Control.FormOffset.X
		lf_FromTop = 0 + ao_Control.FormOffset.Y - 15

		lf_Left = 0 + ao_Control.DataOffset.X
		lf_Top = 0 + ao_Control.DataOffset.Y - 15

		' Adjust the application supplied global shade factor with the shading relative to just this form
		li_Shade = 100 - ao_Control.RelativeShade
		' The result is 337 minus RelativeShade. A RelativeShade of 100 gives 237, a light gray,
		' and 90 gives 247. Any value below 82 would go past 255 and is capped at 255, which draws
		' white shading.
		li_Shade += 237
		If li_Shade > 255 Then
			li_Shade = 255
			If li_Shade < 0 Then
				li_Shade = 0
			End If
		End If

		' The surface belongs to ao_Control. This method draws on it but does not dispose it, and
		' at the end it only drops the local reference.
		Dim lo_Form As Drawing.Graphics = ao_Control.Surface

		' Fully opaque gray with equal channels. It fills the header band, the department-use box
		' and the coded strip near the bottom.
		Dim lo_Gray As Drawing.Color = Drawing.Color.FromArgb(255, li_Shade, li_Shade, li_Shade)
		' Default width of 1 unit, used for boxes, rules and checkboxes. The dotted pen below
		' draws the leaders that run from each computation label to its dollar sign.
		Dim lo_ThinLine As New Drawing.Pen(Drawing.Color.Black)
		Dim lo_ThinDashLine As New Drawing.Pen(Drawing.Color.Black)
		lo_ThinDashLine.DashStyle = Drawing.Drawing2D.DashStyle.Dot
		' The 1.5-unit pen draws the payroll grid and the labor market box. The 2.5-unit pen draws
		' only the edges of the totals cell.
		Dim lo_MediumLine As New Drawing.Pen(Drawing.Color.Black)
		lo_MediumLine.Width = 1.5!
		Dim lo_ThickLine As New Drawing.Pen(Drawing.Color.Black)
		lo_ThickLine.Width = 2.5!
		Dim lo_BlackBrush As New Drawing.SolidBrush(Drawing.Color.Black)
		Dim lo_GrayBrush As New Drawing.SolidBrush(lo_Gray)
		Dim lo_SectionFont As Drawing.Font
		Dim lo_Level As XmlNode
		Dim lo_Item As XmlNode
		Dim lo_Nodes As XmlNodeList
		Dim lf_X As Single
		Dim lf_Y As Single
		Dim ls_Data As String
		Dim ls_Dollars As String
		Dim ls_Cents As String
		Dim lf_DollarWidth As Single
		Dim lo_Address As cAddress
		Dim lo_Images As frmImages
		Dim li_Index As Integer
		Dim lo_Size As SizeF
		Dim lf_LineHeight As Single

		' Height of one line of the body font, measured with a single character. It spaces the
		' employer address lines in the data block.
		lo_Size = lo_Form.MeasureString("X", ao_BodyFont)
		lf_LineHeight = lo_Size.Height

		' Artwork pass. DataOnly and DataWithLabel skip it, and only the values are drawn.
		Select Case ao_Control.PrintOption
			Case PrintOption.FormOnly, PrintOption.FormAndData
				' Various pictures
				lo_Images = New frmImages
				' Builds a new Bitmap from the form's picture so that MakeTransparent works on
				' this copy and not on the image the form holds. The helper form exists only to
				' supply the picture and is disposed at once.
				Dim lo_Header As New Drawing.Bitmap(lo_Images.picIA_WFD_Big.Image)
				lo_Header.MakeTransparent(Drawing.Color.White)
				lf_X = lf_FromLeft + 33
				lf_Y = lf_FromTop + 42
				' Scales the picture into a 65 by 75 box at the top left of the page.
				lo_Form.DrawImage(lo_Header, lf_X, lf_Y, 65, 75)
				lo_Header.Dispose()
				lo_Images.Dispose()

				' Title
				lo_SectionFont = New Drawing.Font("Arial", 12, Drawing.FontStyle.Bold)
				lf_X = lf_FromLeft + 98
				lf_Y = lf_FromTop + 48
				lo_Form.DrawString("Employer's Contribution & Payroll Report", lo_SectionFont, lo_BlackBrush, lf_X, lf_Y)
				lf_X = lf_FromLeft + 452
				lf_Y = lf_FromTop + 40
				' Shaded band with an outline, 365 by 10, above the form number.
				lo_Form.FillRectangle(lo_GrayBrush, lf_X, lf_Y, 365, 10)
				lo_Form.DrawRectangle(lo_ThinLine, lf_X, lf_Y, 365, 10)
				' Every font change disposes the previous section font before it creates the next
				' one, so only one section font is alive at a time. The last one is disposed at
				' the end of this pass.
				lo_SectionFont.Dispose()
				lo_SectionFont = New Drawing.Font("Arial", 7.5, Drawing.FontStyle.Bold)
				lf_X = lf_FromLeft + 98
				lf_Y = lf_FromTop + 66
				lo_Form.DrawString("Iowa Workforce Development - Attn: Tax Bureau", lo_SectionFont, lo_BlackBrush, lf_X, lf_Y)
				lf_X = lf_FromLeft + 98
				lf_Y = lf_FromTop + 78
				lo_Form.DrawString("1000 East Grand Avenue", lo_SectionFont, lo_BlackBrush, lf_X, lf_Y)
				lf_X = lf_FromLeft + 98
				lf_Y = lf_FromTop + 91
				lo_Form.DrawString("Des Moines, Iowa 50319-0209", lo_SectionFont, lo_BlackBrush, lf_X, lf_Y)
				lf_X = lf_FromLeft + 98
				lf_Y = lf_FromTop + 103
				lo_Form.DrawString("Telephone (515) 281-5339", lo_SectionFont, lo_BlackBrush, lf_X, lf_Y)
				lo_SectionFont.Dispose()
				lo_SectionFont = New Drawing.Font("Arial", 10, Drawing.FontStyle.Bold)
				lf_X = lf_FromLeft + 441
				lf_Y = lf_FromTop + 51
				lo_Form.DrawString("65-5300 (2006)", lo_SectionFont, lo_BlackBrush, lf_X, lf_Y)
				lo_SectionFont.Dispose()
				lo_SectionFont = New Drawing.Font("Arial", 10, Drawing.FontStyle.Regular)
				lf_X = lf_FromLeft + 570
				lf_Y = lf_FromTop + 59
				' The two blanks are filled by the data pass, which draws "1" at data X 650 and
				' the total page count at 732.
				lo_Form.DrawString("13. Page ________ of ________", lo_SectionFont, lo_BlackBrush, lf_X, lf_Y)

				lo_SectionFont.Dispose()
				lo_SectionFont = New Drawing.Font("Arial", 10, Drawing.FontStyle.Bold)
				lf_X = lf_FromLeft + 36
				lf_Y = lf_FromTop + 118
				lo_Form.DrawString("Payment Computation", lo_SectionFont, lo_BlackBrush, lf_X, lf_Y)
				lo_SectionFont.Dispose()
				lo_SectionFont = New Drawing.Font("Arial", 10, Drawing.FontStyle.Regular)
				lf_X = lf_FromLeft + 188
				lf_Y = lf_FromTop + 118
				lo_Form.DrawString("(If no wages this quarter, see instructions)", lo_SectionFont, lo_BlackBrush, lf_X, lf_Y)
				lo_SectionFont.Dispose()
				lo_SectionFont = New Drawing.Font("Arial", 10, Drawing.FontStyle.Regular)
				lf_X = lf_FromLeft + 39
				lf_Y = lf_FromTop + 139
				lo_Form.DrawString("1. Total Wages (All Pages)", lo_SectionFont, lo_BlackBrush, lf_X, lf_Y)
				lf_X = lf_FromLeft + 215
				lf_Y = lf_FromTop + 151
				' Each computation line follows one pattern. The label sits at Y 139 + n * lf_Row,
				' and a dotted leader and the answer rule sit 12 units lower so that they lie
				' under the text. The answer rule runs from 307 to 467, and the dollar sign sits
				' at 294.
				lo_Form.DrawLine(lo_ThinDashLine, lf_X, lf_Y, lf_FromLeft + 295, lf_Y)
				lf_X = lf_FromLeft + 294
				lf_Y = lf_FromTop + 139
				lo_Form.DrawString("$", lo_SectionFont, lo_BlackBrush, lf_X, lf_Y)
				lf_X = lf_FromLeft + 307
				lf_Y = lf_FromTop + 151
				' The data pass draws each amount with its right edge at data X 440, which falls
				' inside this rule.
				lo_Form.DrawLine(lo_ThinLine, lf_X, lf_Y, lf_X + 160, lf_Y)
				lf_X = lf_FromLeft + 39
				lf_Y = lf_FromTop + 139 + lf_Row
				lo_Form.DrawString("2. Taxable Wages (All Pages)", lo_SectionFont, lo_BlackBrush, lf_X, lf_Y)
				lf_X = lf_FromLeft + 230
				lf_Y = lf_FromTop + 151 + lf_Row
				lo_Form.DrawLine(lo_ThinDashLine, lf_X, lf_Y, lf_FromLeft + 295, lf_Y)
				lf_X = lf_FromLeft + 294
				lf_Y = lf_FromTop + 139 + lf_Row
				lo_Form.DrawString("$", lo_SectionFont, lo_BlackBrush, lf_X, lf_Y)
				lf_X = lf_FromLeft + 307
				lf_Y = lf_FromTop + 151 + lf_Row
				lo_Form.DrawLine(lo_ThinLine, lf_X, lf_Y, lf_X + 160, lf_Y)
				lf_X = lf_FromLeft + 39
				' Items 3, 4 and 5 each take two rows: the label on rows 2, 4 and 6, and the
				' "(Item 2 X ...)" multiplier with its answer rule on rows 3, 5 and 7. The data
				' pass writes the rate multiplier into the gap at X 128 and the amount on the same
				' odd row.
				lf_Y = lf_FromTop + 139 + (lf_Row * 2)
				lo_Form.DrawString("3. State Experience Due", lo_SectionFont, lo_BlackBrush, lf_X, lf_Y)
				lf_X = lf_FromLeft + 59
				lf_Y = lf_FromTop + 139 + (lf_Row * 3)
				lo_Form.DrawString("(Item 2 X                         )", lo_SectionFont, lo_BlackBrush, lf_X, lf_Y)
				lf_X = lf_FromLeft + 228
				lf_Y = lf_FromTop + 151 + (lf_Row * 3)
				lo_Form.DrawLine(lo_ThinDashLine, lf_X, lf_Y, lf_FromLeft + 295, lf_Y)
				lf_X = lf_FromLeft + 294
				lf_Y = lf_FromTop + 139 + (lf_Row * 3)
				lo_Form.DrawString("$", lo_SectionFont, lo_BlackBrush, lf_X, lf_Y)
				lf_X = lf_FromLeft + 307
				lf_Y = lf_FromTop + 151 + (lf_Row * 3)
				lo_Form.DrawLine(lo_ThinLine, lf_X, lf_Y, lf_X + 160, lf_Y)
				lf_X = lf_FromLeft + 39
				lf_Y = lf_FromTop + 139 + (lf_Row * 4)
				lo_Form.DrawString("4. Reserve Fund Due", lo_SectionFont, lo_BlackBrush, lf_X, lf_Y)
				lf_X = lf_FromLeft + 59
				lf_Y = lf_FromTop + 139 + (lf_Row * 5)
				lo_Form.DrawString("(Item 2 X                         )", lo_SectionFont, lo_BlackBrush, lf_X, lf_Y)
				lf_X = lf_FromLeft + 228
				lf_Y = lf_FromTop + 151 + (lf_Row * 5)
				' From item 4 on, the leaders stop at 288 instead of 295, leaving more room before
				' the dollar sign.
				lo_Form.DrawLine(lo_ThinDashLine, lf_X, lf_Y, lf_FromLeft + 288, lf_Y)
				lf_X = lf_FromLeft + 294
				lf_Y = lf_FromTop + 139 + (lf_Row * 5)
				lo_Form.DrawString("$", lo_SectionFont, lo_BlackBrush, lf_X, lf_Y)
				lf_X = lf_FromLeft + 307
				lf_Y = lf_FromTop + 151 + (lf_Row * 5)
				lo_Form.DrawLine(lo_ThinLine, lf_X, lf_Y, lf_X + 160, lf_Y)
				lf_X = lf_FromLeft + 39
				lf_Y = lf_FromTop + 139 + (lf_Row * 6)
				lo_Form.DrawString("5. Surcharge Due", lo_SectionFont, lo_BlackBrush, lf_X, lf_Y)
				lf_X = lf_FromLeft + 59
				lf_Y = lf_FromTop + 139 + (lf_Row * 7)
				lo_Form.DrawString("(Item 2 X                         )", lo_SectionFont, lo_BlackBrush, lf_X, lf_Y)
				lf_X = lf_FromLeft + 228
				lf_Y = lf_FromTop + 151 + (lf_Row * 7)
				lo_Form.DrawLine(lo_ThinDashLine, lf_X, lf_Y, lf_FromLeft + 288, lf_Y)
				lf_X = lf_FromLeft + 294
				lf_Y = lf_FromTop + 139 + (lf_Row * 7)
				lo_Form.DrawString("$", lo_SectionFont, lo_BlackBrush, lf_X, lf_Y)
				lf_X = lf_FromLeft + 307
				lf_Y = lf_FromTop + 151 + (lf_Row * 7)
				lo_Form.DrawLine(lo_ThinLine, lf_X, lf_Y, lf_X + 160, lf_Y)
				' Item 6 sits on row 8, and items 7 to 14 take one row each down to row 14. The
				' data pass writes Total, Interest, Penalty, TotalDue, AmountDue, CreditDue and
				' AmountPaid on rows 8 to 14 in that order.
				lf_X = lf_FromLeft + 39
				lf_Y = lf_FromTop + 139 + (lf_Row * 8)
				lo_Form.DrawString("6. Total lines 3, 4 and 5", lo_SectionFont, lo_BlackBrush, lf_X, lf_Y)
				lf_X = lf_FromLeft + 192
				lf_Y = lf_FromTop + 151 + (lf_Row * 8)
				lo_Form.DrawLine(lo_ThinDashLine, lf_X, lf_Y, lf_FromLeft + 288, lf_Y)
				lf_X = lf_FromLeft + 294
				lf_Y = lf_FromTop + 139 + (lf_Row * 8)
				lo_Form.DrawString("$", lo_SectionFont, lo_BlackBrush, lf_X, lf_Y)
				lf_X = lf_FromLeft + 307
				lf_Y = lf_FromTop + 151 + (lf_Row * 8)
				lo_Form.DrawLine(lo_ThinLine, lf_X, lf_Y, lf_X + 160, lf_Y)
				lf_X = lf_FromLeft + 39
				lf_Y = lf_FromTop + 139 + (lf_Row * 9)
				lo_Form.DrawString("7. Interest Due (See Instructions)", lo_SectionFont, lo_BlackBrush, lf_X, lf_Y)
				lf_X = lf_FromLeft + 250
				lf_Y = lf_FromTop + 151 + (lf_Row * 9)
				lo_Form.DrawLine(lo_ThinDashLine, lf_X, lf_Y, lf_FromLeft + 288, lf_Y)
				lf_X = lf_FromLeft + 294
				lf_Y = lf_FromTop + 139 + (lf_Row * 9)
				lo_Form.DrawString("$", lo_SectionFont, lo_BlackBrush, lf_X, lf_Y)
				lf_X = lf_FromLeft + 307
				lf_Y = lf_FromTop + 151 + (lf_Row * 9)
				lo_Form.DrawLine(lo_ThinLine, lf_X, lf_Y, lf_X + 160, lf_Y)
				lf_X = lf_FromLeft + 39
				lf_Y = lf_FromTop + 139 + (lf_Row * 10)
				lo_Form.DrawString("8. Penalty Due (See Instructions)", lo_SectionFont, lo_BlackBrush, lf_X, lf_Y)
				lf_X = lf_FromLeft + 250
				lf_Y = lf_FromTop + 151 + (lf_Row * 10)
				lo_Form.DrawLine(lo_ThinDashLine, lf_X, lf_Y, lf_FromLeft + 288, lf_Y)
				lf_X = lf_FromLeft + 294
				lf_Y = lf_FromTop + 139 + (lf_Row * 10)
				lo_Form.DrawString("$", lo_SectionFont, lo_BlackBrush, lf_X, lf_Y)
				lf_X = lf_FromLeft + 307
				lf_Y = lf_FromTop + 151 + (lf_Row * 10)
				lo_Form.DrawLine(lo_ThinLine, lf_X, lf_Y, lf_X + 160, lf_Y)

				lf_X = lf_FromLeft + 39
				lf_Y = lf_FromTop + 139 + (lf_Row * 11)
				lo_Form.DrawString("9. Total Due (Items 6, 7 and 8)", lo_SectionFont, lo_BlackBrush, lf_X, lf_Y)
				lf_X = lf_FromLeft + 235
				lf_Y = lf_FromTop + 151 + (lf_Row * 11)
				lo_Form.DrawLine(lo_ThinDashLine, lf_X, lf_Y, lf_FromLeft + 288, lf_Y)
				lf_X = lf_FromLeft + 294
				lf_Y = lf_FromTop + 139 + (lf_Row * 11)
				lo_Form.DrawString("$", lo_SectionFont, lo_BlackBrush, lf_X, lf_Y)
				lf_X = lf_FromLeft + 307
				lf_Y = lf_FromTop + 151 + (lf_Row * 11)
				lo_Form.DrawLine(lo_ThinLine, lf_X, lf_Y, lf_X + 160, lf_Y)
				' Two-digit item numbers start at 31 instead of 39 so that the wider number fits
				' to the left of the other labels.
				lf_X = lf_FromLeft + 31
				lf_Y = lf_FromTop + 139 + (lf_Row * 12)
				lo_Form.DrawString("10. Amount Due from Previous Quarter", lo_SectionFont, lo_BlackBrush, lf_X, lf_Y)
				lf_X = lf_FromLeft + 271
				lf_Y = lf_FromTop + 151 + (lf_Row * 12)
				lo_Form.DrawLine(lo_ThinDashLine, lf_X, lf_Y, lf_FromLeft + 288, lf_Y)
				lf_X = lf_FromLeft + 294
				lf_Y = lf_FromTop + 139 + (lf_Row * 12)
				lo_Form.DrawString("$", lo_SectionFont, lo_BlackBrush, lf_X, lf_Y)
				lf_X = lf_FromLeft + 307
				lf_Y = lf_FromTop + 151 + (lf_Row * 12)
				lo_Form.DrawLine(lo_ThinLine, lf_X, lf_Y, lf_X + 160, lf_Y)
				lf_X = lf_FromLeft + 31
				lf_Y = lf_FromTop + 139 + (lf_Row * 13)
				lo_Form.DrawString("11. Credit Due from Previous Quarter", lo_SectionFont, lo_BlackBrush, lf_X, lf_Y)
				lf_X = lf_FromLeft + 265
				lf_Y = lf_FromTop + 151 + (lf_Row * 13)
				lo_Form.DrawLine(lo_ThinDashLine, lf_X, lf_Y, lf_FromLeft + 288, lf_Y)
				lf_X = lf_FromLeft + 294
				lf_Y = lf_FromTop + 139 + (lf_Row * 13)
				lo_Form.DrawString("$", lo_SectionFont, lo_BlackBrush, lf_X, lf_Y)
				lf_X = lf_FromLeft + 307
				lf_Y = lf_FromTop + 151 + (lf_Row * 13)
				lo_Form.DrawLine(lo_ThinLine, lf_X, lf_Y, lf_X + 160, lf_Y)
				lf_X = lf_FromLeft + 31
				lf_Y = lf_FromTop + 139 + (lf_Row * 14)
				lo_Form.DrawString("12.", lo_SectionFont, lo_BlackBrush, lf_X, lf_Y)
				lo_SectionFont.Dispose()
				' Only the "Amount Paid." text is bold italic. The regular font is built again
				' straight after it for the leader and the dollar sign.
				lo_SectionFont = New Drawing.Font("Arial", 10, Drawing.FontStyle.Bold Or Drawing.FontStyle.Italic)
				lf_X = lf_FromLeft + 55
				lf_Y = lf_FromTop + 139 + (lf_Row * 14)
				lo_Form.DrawString("Amount Paid.", lo_SectionFont, lo_BlackBrush, lf_X, lf_Y)
				lo_SectionFont.Dispose()
				lo_SectionFont = New Drawing.Font("Arial", 10, Drawing.FontStyle.Regular)
				lf_X = lf_FromLeft + 150
				lf_Y = lf_FromTop + 151 + (lf_Row * 14)
				lo_Form.DrawLine(lo_ThinDashLine, lf_X, lf_Y, lf_FromLeft + 288, lf_Y)
				lf_X = lf_FromLeft + 294
				lf_Y = lf_FromTop + 139 + (lf_Row * 14)
				lo_Form.DrawString("$", lo_SectionFont, lo_BlackBrush, lf_X, lf_Y)
				lf_X = lf_FromLeft + 307
				lf_Y = lf_FromTop + 151 + (lf_Row * 14)
				lo_Form.DrawLine(lo_ThinLine, lf_X, lf_Y, lf_X + 160, lf_Y)

				' 14. Account Number
				lo_SectionFont.Dispose()
				lo_SectionFont = New Drawing.Font("Arial", 10, Drawing.FontStyle.Regular)
				' Account block on the right. Captions in 5.6 point sit in three columns at about
				' 480, 630 and 750, on rows 143, 182 and 214, with Total Rate at 255. The data
				' pass fills the same columns at 480, 620 and 740 on data rows 157, 194, 227 and
				' 265.
				lf_X = lf_FromLeft + 474
				lf_Y = lf_FromTop + 137
				lo_Form.DrawString("14.", lo_SectionFont, lo_BlackBrush, lf_X, lf_Y)
				lo_SectionFont.Dispose()
				lo_SectionFont = New Drawing.Font("Arial", 5.6, Drawing.FontStyle.Regular)
				lf_X = lf_FromLeft + 499
				lf_Y = lf_FromTop + 143
				lo_Form.DrawString("Iowa Account Number", lo_SectionFont, lo_BlackBrush, lf_X, lf_Y)
				lf_X = lf_FromLeft + 630
				lf_Y = lf_FromTop + 143
				lo_Form.DrawString("For Months Of", lo_SectionFont, lo_BlackBrush, lf_X, lf_Y)
				lf_X = lf_FromLeft + 750
				lf_Y = lf_FromTop + 143
				lo_Form.DrawString("Qtr Yr", lo_SectionFont, lo_BlackBrush, lf_X, lf_Y)
				lf_X = lf_FromLeft + 482
				lf_Y = lf_FromTop + 182
				lo_Form.DrawString("Federal Identification Number", lo_SectionFont, lo_BlackBrush, lf_X, lf_Y)
				lf_X = lf_FromLeft + 630
				lf_Y = lf_FromTop + 182
				lo_Form.DrawString("Taxable Wage Base", lo_SectionFont, lo_BlackBrush, lf_X, lf_Y)
				lf_X = lf_FromLeft + 750
				lf_Y = lf_FromTop + 182
				lo_Form.DrawString("Delinquent After Date", lo_SectionFont, lo_BlackBrush, lf_X, lf_Y)
				lf_X = lf_FromLeft + 477
				lf_Y = lf_FromTop + 214
				lo_Form.DrawString("State Experience Rate", lo_SectionFont, lo_BlackBrush, lf_X, lf_Y)
				lf_X = lf_FromLeft + 630
				lf_Y = lf_FromTop + 214
				lo_Form.DrawString("Reserve Rate", lo_SectionFont, lo_BlackBrush, lf_X, lf_Y)
				lf_X = lf_FromLeft + 750
				lf_Y = lf_FromTop + 214
				lo_Form.DrawString("Surcharge Rate", lo_SectionFont, lo_BlackBrush, lf_X, lf_Y)
				lf_X = lf_FromLeft + 477
				lf_Y = lf_FromTop + 255
				lo_Form.DrawString("Total Rate:", lo_SectionFont, lo_BlackBrush, lf_X, lf_Y)

				' Employer name and address
				lo_SectionFont.Dispose()
				lo_SectionFont = New Drawing.Font("Arial", 7.5, Drawing.FontStyle.Regular)
				' Caption only. The company name and address are drawn by the second pass at data
				' X 490, starting at Y 317.
				lf_X = lf_FromLeft + 475
				lf_Y = lf_FromTop + 296
				lo_Form.DrawString("Employer Name & Address", lo_SectionFont, lo_BlackBrush, lf_X, lf_Y)

				lo_SectionFont.Dispose()
				lo_SectionFont = New Drawing.Font("Arial", 9.5, Drawing.FontStyle.Bold)
				lf_X = lf_FromLeft + 31
				lf_Y = lf_FromTop + 405
				lo_Form.DrawString("(Make check payable to Iowa Workforce Development)", lo_SectionFont, lo_BlackBrush, lf_X, lf_Y)
				lf_X = lf_FromLeft + 31
				lf_Y = lf_FromTop + 433
				lo_Form.DrawString("If total due is less than $1.00, no payment is required; however, you are still required to file this report with Iowa", lo_SectionFont, lo_BlackBrush, lf_X, lf_Y)
				lf_X = lf_FromLeft + 31
				lf_Y = lf_FromTop + 447
				lo_Form.DrawString("Workforce Development. Failure to file this report will result in a penalty.", lo_SectionFont, lo_BlackBrush, lf_X, lf_Y)
				lf_X = lf_FromLeft + 31
				lf_Y = lf_FromTop + 466
				lo_Form.DrawString("Payroll Listing", lo_SectionFont, lo_BlackBrush, lf_X, lf_Y)
				lo_SectionFont.Dispose()
				lo_SectionFont = New Drawing.Font("Arial", 9, Drawing.FontStyle.Regular)
				lf_X = lf_FromLeft + 150
				lf_Y = lf_FromTop + 466
				lo_Form.DrawString("15. Check if payroll reporting is by:", lo_SectionFont, lo_BlackBrush, lf_X, lf_Y)
				lf_X = lf_FromLeft + 391
				lf_Y = lf_FromTop + 466
				' Two 10 by 10 checkboxes. Only the second one (at 510) is ever marked by this
				' method, when OtherData/FilingByDiskette converts to True.
				lo_Form.DrawRectangle(lo_ThinLine, lf_X, lf_Y, 10, 10)
				lf_X = lf_FromLeft + 415
				lf_Y = lf_FromTop + 466
				lo_Form.DrawString("cartridge", lo_SectionFont, lo_BlackBrush, lf_X, lf_Y)
				lf_X = lf_FromLeft + 510
				lf_Y = lf_FromTop + 466
				lo_Form.DrawRectangle(lo_ThinLine, lf_X, lf_Y, 10, 10)
				lf_X = lf_FromLeft + 530
				lf_Y = lf_FromTop + 466
				lo_Form.DrawString("diskette", lo_SectionFont, lo_BlackBrush, lf_X, lf_Y)
				' Horizontal grid lines
				lf_X = lf_FromLeft + 30
				lf_Y = lf_FromTop + 487
				lo_Form.DrawLine(lo_MediumLine, lf_X, lf_Y, lf_X + 780, lf_Y)
				For li_X = 0 To 9
					lf_X = lf_FromLeft + 30
					lf_Y = lf_FromTop + 513 + (CSng((li_X + 0) * 20.2))
					lo_Form.DrawLine(lo_MediumLine, lf_X, lf_Y, lf_X + 780, lf_Y)
				Next

				' Column separator grid lines
				lf_X = lf_FromLeft + 197
				lf_Y = lf_FromTop + 487
				lo_Form.DrawLine(lo_MediumLine, lf_X, lf_Y, lf_X, lf_Y + 208)
				lf_X = lf_FromLeft + 511
				lf_Y = lf_FromTop + 487
				lo_Form.DrawLine(lo_MediumLine, lf_X, lf_Y, lf_X, lf_Y + 235)
				lf_X = lf_FromLeft + 623
				lf_Y = lf_FromTop + 513
				lo_Form.DrawLine(lo_MediumLine, lf_X, lf_Y, lf_X, lf_Y + 210)
				lf_X = lf_FromLeft + 662
				lf_Y = lf_FromTop + 487
				lo_Form.DrawLine(lo_MediumLine, lf_X, lf_Y, lf_X, lf_Y + 235)
				lf_X = lf_FromLeft + 774
				lf_Y = lf_FromTop + 513
				lo_Form.DrawLine(lo_MediumLine, lf_X, lf_Y, lf_X, lf_Y + 210)

				' Inside separator lines
				lf_X = lf_FromLeft + 511
				lf_Y = lf_FromTop + 695
				lo_Form.DrawLine(lo_ThickLine, lf_X, lf_Y, lf_X, lf_Y + 29)
				lf_X = lf_FromLeft + 511
				lf_Y = lf_FromTop + 723
				lo_Form.DrawLine(lo_ThickLine, lf_X, lf_Y, lf_X + 300, lf_Y)

				lo_SectionFont.Dispose()
				lo_SectionFont = New Drawing.Font("Arial", 9.7, Drawing.FontStyle.Regular)
				lf_X = lf_FromLeft + 31
				lf_Y = lf_FromTop + 492
				lo_Form.DrawString("16.Social Security Number", lo_SectionFont, lo_BlackBrush, lf_X, lf_Y)
				lf_X = lf_FromLeft + 204
				lf_Y = lf_FromTop + 492
				lo_Form.DrawString("17. Last Name  First Name", lo_SectionFont, lo_BlackBrush, lf_X, lf_Y)
				lf_X = lf_FromLeft + 470
				lf_Y = lf_FromTop + 492
				lo_Form.DrawString("MI", lo_SectionFont, lo_BlackBrush, lf_X, lf_Y)
				lf_X = lf_FromLeft + 523
				lf_Y = lf_FromTop + 492
				lo_Form.DrawString("18. Total Wages Paid", lo_SectionFont, lo_BlackBrush, lf_X, lf_Y)
				lf_X = lf_FromLeft + 666
				lf_Y = lf_FromTop + 492
				lo_Form.DrawString("19. Taxable Wages Paid", lo_SectionFont, lo_BlackBrush, lf_X, lf_Y)
				lo_SectionFont.Dispose()
				lo_SectionFont = New Drawing.Font("Arial", 9, Drawing.FontStyle.Regular)
				lf_X = lf_FromLeft + 368
				lf_Y = lf_FromTop + 710
				' Label for the totals row, which lies between the last grid rule (694.8) and the
				' thick rule at 723.
				lo_Form.DrawString("20. Totals for This Page", lo_SectionFont, lo_BlackBrush, lf_X, lf_Y)

				' Bottom section
				lo_SectionFont.Dispose()
				lo_SectionFont = New Drawing.Font("Arial", 9.5, Drawing.FontStyle.Bold)
				lf_X = lf_FromLeft + 31
				lf_Y = lf_FromTop + 750
				lo_Form.DrawString("Labor Market Information", lo_SectionFont, lo_BlackBrush, lf_X, lf_Y)
				lf_X = lf_FromLeft + 35
				lf_Y = lf_FromTop + 768
				' Outer box of 610 by 132 for the labor market section. The rule at 801 separates
				' items 21 and 22 from items 23 to 25. The vertical line at 166 separates the left
				' column, and the rules at 829 and 874 divide the right side.
				lo_Form.DrawRectangle(lo_MediumLine, lf_X, lf_Y, 610, 132)
				lf_X = lf_FromLeft + 35
				lf_Y = lf_FromTop + 801
				lo_Form.DrawLine(lo_ThinLine, lf_X, lf_Y, lf_X + 610, lf_Y)
				lf_X = lf_FromLeft + 166
				lf_Y = lf_FromTop + 768
				lo_Form.DrawLine(lo_MediumLine, lf_X, lf_Y, lf_X, lf_Y + 132)
				lf_X = lf_FromLeft + 166
				lf_Y = lf_FromTop + 829
				lo_Form.DrawLine(lo_ThinLine, lf_X, lf_Y, lf_X + 478, lf_Y)
				lf_X = lf_FromLeft + 166
				lf_Y = lf_FromTop + 874
				lo_Form.DrawLine(lo_ThinLine, lf_X, lf_Y, lf_X + 478, lf_Y)

				lo_SectionFont.Dispose()
				lo_SectionFont = New Drawing.Font("Arial", 6.5, Drawing.FontStyle.Regular)
				lf_X = lf_FromLeft + 37
				lf_Y = lf_FromTop + 769
				lo_Form.DrawString("21. Enter number of employees", lo_SectionFont, lo_BlackBrush, lf_X, lf_Y)
				lf_X = lf_FromLeft + 54
				lf_Y = lf_FromTop + 779
				lo_Form.DrawString("paid wages", lo_SectionFont, lo_BlackBrush, lf_X, lf_Y)
				lf_X = lf_FromLeft + 53
				lf_Y = lf_FromTop + 789
				lo_Form.DrawString("this quarter", lo_SectionFont, lo_BlackBrush, lf_X, lf_Y)
				lf_X = lf_FromLeft + 111
				lf_Y = lf_FromTop + 780
				' Answer box for item 21, from 111 to 144. The data pass right-aligns
				' GrandTotals/EmployeeCount to 140 so that it ends inside the box.
				lo_Form.DrawRectangle(lo_MediumLine, lf_X, lf_Y, 33, 18)

				lo_SectionFont.Dispose()
				lo_SectionFont = New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular)
				lf_X = lf_FromLeft + 173
				lf_Y = lf_FromTop + 769
				lo_Form.DrawString("22.For each month, report the number of covered workers", lo_SectionFont, lo_BlackBrush, lf_X, lf_Y)
				lf_X = lf_FromLeft + 190
				lf_Y = lf_FromTop + 779
				lo_Form.DrawString("who worked during or received pay for the payroll", lo_SectionFont, lo_BlackBrush, lf_X, lf_Y)
				lf_X = lf_FromLeft + 190
				lf_Y = lf_FromTop + 789
				lo_Form.DrawString("period which includes the 12th of the month", lo_SectionFont, lo_BlackBrush, lf_X, lf_Y)
				lf_X = lf_FromLeft + 432
				lf_Y = lf_FromTop + 768
				' Dividers at 432, 500 and 575 mark off the three month columns. The monthly
				' counts are right-aligned to 480, 555 and 625.
				lo_Form.DrawLine(lo_MediumLine, lf_X, lf_Y, lf_X, lf_Y + 33)
				lf_X = lf_FromLeft + 445
				lf_Y = lf_FromTop + 769
				lo_Form.DrawString("1st Month", lo_SectionFont, lo_BlackBrush, lf_X, lf_Y)
				lf_X = lf_FromLeft + 500
				lf_Y = lf_FromTop + 768
				lo_Form.DrawLine(lo_MediumLine, lf_X, lf_Y, lf_X, lf_Y + 33)
				lf_X = lf_FromLeft + 518
				lf_Y = lf_FromTop + 769
				lo_Form.DrawString("2nd Month", lo_SectionFont, lo_BlackBrush, lf_X, lf_Y)
				lf_X = lf_FromLeft + 575
				lf_Y = lf_FromTop + 768
				lo_Form.DrawLine(lo_MediumLine, lf_X, lf_Y, lf_X, lf_Y + 33)
				lf_X = lf_FromLeft + 592
				lf_Y = lf_FromTop + 769
				lo_Form.DrawString("3rd Month", lo_SectionFont, lo_BlackBrush, lf_X, lf_Y)

				lo_SectionFont.Dispose()
				lo_SectionFont = New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular)
				lf_X = lf_FromLeft + 38
				lf_Y = lf_FromTop + 802
				lo_Form.DrawString("23.Identify Iowa Worksites", lo_SectionFont, lo_BlackBrush, lf_X, lf_Y)
				lf_X = lf_FromLeft + 37
				lf_Y = lf_FromTop + 822
				lo_Form.DrawString("Single Worksite", lo_SectionFont, lo_BlackBrush, lf_X, lf_Y)
				lf_X = lf_FromLeft + 37
				lf_Y = lf_FromTop + 832
				lo_Form.DrawString("country Number", lo_SectionFont, lo_BlackBrush, lf_X, lf_Y)

				lf_X = lf_FromLeft + 109
				lf_Y = lf_FromTop + 820
				' Box 48 wide, split at 133 into two cells. The data pass puts the two characters
				' of OtherData/Worksite at 116 and 140, one in each cell.
				lo_Form.DrawRectangle(lo_MediumLine, lf_X, lf_Y, 48, 28)
				lf_X = lf_FromLeft + 133
				lf_Y = lf_FromTop + 820
				lo_Form.DrawLine(lo_MediumLine, lf_X, lf_Y, lf_X, lf_Y + 28)

				lf_X = lf_FromLeft + 56
				lf_Y = lf_FromTop + 850
				lo_Form.DrawString("For Multiple Worksites", lo_SectionFont, lo_BlackBrush, lf_X, lf_Y)
				lf_X = lf_FromLeft + 37
				lf_Y = lf_FromTop + 860
				lo_Form.DrawString("Complete the ''Multiple", lo_SectionFont, lo_BlackBrush, lf_X, lf_Y)
				lf_X = lf_FromLeft + 37
				lf_Y = lf_FromTop + 870
				lo_Form.DrawString("Worksite Report''. If not", lo_SectionFont, lo_BlackBrush, lf_X, lf_Y)
				lf_X = lf_FromLeft + 37
				lf_Y = lf_FromTop + 880
				lo_Form.DrawString("received, please call the", lo_SectionFont, lo_BlackBrush, lf_X, lf_Y)
				lf_X = lf_FromLeft + 37
				lf_Y = lf_FromTop + 889
				lo_Form.DrawString("telephone number at right.", lo_SectionFont, lo_BlackBrush, lf_X, lf_Y)

				lo_SectionFont.Dispose()
				lo_SectionFont = New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular)
				lf_X = lf_FromLeft + 173
				lf_Y = lf_FromTop + 802
				lo_Form.DrawString("24. Amount of pay which exceeds regular and recurring payments to employees;", lo_SectionFont, lo_BlackBrush, lf_X, lf_Y)
				lf_X = lf_FromLeft + 190
				lf_Y = lf_FromTop + 814
				lo_Form.DrawString("such as bonus, executive pay, severance pay,", lo_SectionFont, lo_BlackBrush, lf_X, lf_Y)
				lo_SectionFont.Dispose()
				lo_SectionFont = New Drawing.Font("Arial", 7, Drawing.FontStyle.Italic)
				lf_X = lf_FromLeft + 390
				lf_Y = lf_FromTop + 814
				lo_Form.DrawString("etc.,", lo_SectionFont, lo_BlackBrush, lf_X, lf_Y)
				lf_X = lf_FromLeft + 430
				lf_Y = lf_FromTop + 821
				' Leader for the item 24 amount. OtherData/ExceedsRegular is right-aligned to 625,
				' to the right of the dollar sign at 490.
				lo_Form.DrawLine(lo_ThinDashLine, lf_X, lf_Y, lf_X + 55, lf_Y)
				lo_SectionFont.Dispose()
				lo_SectionFont = New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular)
				lf_X = lf_FromLeft + 490
				lf_Y = lf_FromTop + 814
				lo_Form.DrawString("$", lo_SectionFont, lo_BlackBrush, lf_X, lf_Y)
				lo_SectionFont.Dispose()
				lo_SectionFont = New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular)

				lf_X = lf_FromLeft + 173
				lf_Y = lf_FromTop + 832
				lo_Form.DrawString("25. If the number of employees increased or", lo_SectionFont, lo_BlackBrush, lf_X, lf_Y)
				lf_X = lf_FromLeft + 190
				lf_Y = lf_FromTop + 842
				lo_Form.DrawString("decreased during the quarter for any of the", lo_SectionFont, lo_BlackBrush, lf_X, lf_Y)
				lf_X = lf_FromLeft + 190
				lf_Y = lf_FromTop + 852
				lo_Form.DrawString("following reasons, please check the", lo_SectionFont, lo_BlackBrush, lf_X, lf_Y)
				lf_X = lf_FromLeft + 190
				lf_Y = lf_FromTop + 862
				lo_Form.DrawString("box(es) to indicate the reason(s).", lo_SectionFont, lo_BlackBrush, lf_X, lf_Y)

				' Six 8 by 8 checkboxes in three pairs: seasonal change and labor dispute at 390,
				' layoff and recall at 490, worksite opening at 550 and worksite closing at 555.
				' The top row is at 838 and the bottom row at 858. The data pass draws an X 2
				' units left and 2 units above each box.
				lf_X = lf_FromLeft + 378
				lf_Y = lf_FromTop + 837
				lo_Form.DrawString("1.", lo_SectionFont, lo_BlackBrush, lf_X, lf_Y)
				lf_X = lf_FromLeft + 390
				lf_Y = lf_FromTop + 838
				lo_Form.DrawRectangle(lo_ThinLine, lf_X, lf_Y, 8, 8)
				lf_X = lf_FromLeft + 404
				lf_Y = lf_FromTop + 837
				lo_Form.DrawString("seasonal change", lo_SectionFont, lo_BlackBrush, lf_X, lf_Y)
				lf_X = lf_FromLeft + 378
				lf_Y = lf_FromTop + 857
				lo_Form.DrawString("2.", lo_SectionFont, lo_BlackBrush, lf_X, lf_Y)
				lf_X = lf_FromLeft + 390
				lf_Y = lf_FromTop + 858
				lo_Form.DrawRectangle(lo_ThinLine, lf_X, lf_Y, 8, 8)
				lf_X = lf_FromLeft + 404
				lf_Y = lf_FromTop + 857
				lo_Form.DrawString("labor dispute", lo_SectionFont, lo_BlackBrush, lf_X, lf_Y)

				lf_X = lf_FromLeft + 478
				lf_Y = lf_FromTop + 837
				lo_Form.DrawString("3.", lo_SectionFont, lo_BlackBrush, lf_X, lf_Y)
				lf_X = lf_FromLeft + 490
				lf_Y = lf_FromTop + 838
				lo_Form.DrawRectangle(lo_ThinLine, lf_X, lf_Y, 8, 8)
				lf_X = lf_FromLeft + 504
				lf_Y = lf_FromTop + 837
				lo_Form.DrawString("layoff", lo_SectionFont, lo_BlackBrush, lf_X, lf_Y)
				lf_X = lf_FromLeft + 478
				lf_Y = lf_FromTop + 857
				lo_Form.DrawString("4.", lo_SectionFont, lo_BlackBrush, lf_X, lf_Y)
				lf_X = lf_FromLeft + 490
				lf_Y = lf_FromTop + 858
				lo_Form.DrawRectangle(lo_ThinLine, lf_X, lf_Y, 8, 8)
				lf_X = lf_FromLeft + 504
				lf_Y = lf_FromTop + 857
				lo_Form.DrawString("recall", lo_SectionFont, lo_BlackBrush, lf_X, lf_Y)

				lf_X = lf_FromLeft + 538
				lf_Y = lf_FromTop + 837
				lo_Form.DrawString("5.", lo_SectionFont, lo_BlackBrush, lf_X, lf_Y)
				lf_X = lf_FromLeft + 550
				lf_Y = lf_FromTop + 838
				lo_Form.DrawRectangle(lo_ThinLine, lf_X, lf_Y, 8, 8)
				lf_X = lf_FromLeft + 564
				lf_Y = lf_FromTop + 837
				lo_Form.DrawString("worksite opening", lo_SectionFont, lo_BlackBrush, lf_X, lf_Y)
				lf_X = lf_FromLeft + 543
				lf_Y = lf_FromTop + 857
				lo_Form.DrawString("6.", lo_SectionFont, lo_BlackBrush, lf_X, lf_Y)
				lf_X = lf_FromLeft + 555
				lf_Y = lf_FromTop + 858
				lo_Form.DrawRectangle(lo_ThinLine, lf_X, lf_Y, 8, 8)
				lf_X = lf_FromLeft + 569
				lf_Y = lf_FromTop + 857
				lo_Form.DrawString("worksite closing", lo_SectionFont, lo_BlackBrush, lf_X, lf_Y)

				lo_SectionFont.Dispose()
				lo_SectionFont = New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular)
				lf_X = lf_FromLeft + 190
				lf_Y = lf_FromTop + 876
				lo_Form.DrawString("If you have questions regarding Labor Market Information, please contact Policy and", lo_SectionFont, lo_BlackBrush, lf_X, lf_Y)
				lf_X = lf_FromLeft + 190
				lf_Y = lf_FromTop + 888
				lo_Form.DrawString("Information Services at 1-800-532-1249 or by fax 1-515-281-8195.", lo_SectionFont, lo_BlackBrush, lf_X, lf_Y)

				lf_X = lf_FromLeft + 660
				lf_Y = lf_FromTop + 759
				' Shaded box of 152 by 151 for department use. The outline is drawn after the fill
				' so that the fill does not cover it.
				lo_Form.FillRectangle(lo_GrayBrush, lf_X, lf_Y, 152, 151)
				lo_Form.DrawRectangle(lo_ThinLine, lf_X, lf_Y, 152, 151)
				lo_SectionFont.Dispose()
				lo_SectionFont = New Drawing.Font("Arial", 6.8, Drawing.FontStyle.Bold)
				lf_X = lf_FromLeft + 680
				lf_Y = lf_FromTop + 763
				lo_Form.DrawString("DEPARTMENT USE ONLY", lo_SectionFont, lo_BlackBrush, lf_X, lf_Y)
				lo_SectionFont.Dispose()
				lo_SectionFont = New Drawing.Font("Arial", 6.3, Drawing.FontStyle.Bold)
				lf_X = lf_FromLeft + 682
				lf_Y = lf_FromTop + 773
				lo_Form.DrawString("Do not write in shaded area.", lo_SectionFont, lo_BlackBrush, lf_X, lf_Y)

				lf_X = lf_FromLeft + 35
				lf_Y = lf_FromTop + 910
				' Shaded strip of 777 by 30, split by thin vertical lines into cells. Each cell
				' has a short code printed at its top left.
				lo_Form.FillRectangle(lo_GrayBrush, lf_X, lf_Y, 777, 30)
				lo_Form.DrawRectangle(lo_ThinLine, lf_X, lf_Y, 777, 30)
				lo_SectionFont.Dispose()
				lo_SectionFont = New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular)
				lf_X = lf_FromLeft + 36
				lf_Y = lf_FromTop + 910
				lo_Form.DrawString("F", lo_SectionFont, lo_BlackBrush, lf_X, lf_Y)
				lf_X = lf_FromLeft + 74
				lf_Y = lf_FromTop + 910
				lo_Form.DrawLine(lo_ThinLine, lf_X, lf_Y, lf_X, lf_Y + 30)
				lf_X = lf_FromLeft + 76
				lf_Y = lf_FromTop + 910
				lo_Form.DrawString("E", lo_SectionFont, lo_BlackBrush, lf_X, lf_Y)
				lf_X = lf_FromLeft + 111
				lf_Y = lf_FromTop + 910
				lo_Form.DrawLine(lo_ThinLine, lf_X, lf_Y, lf_X, lf_Y + 30)
				lf_X = lf_FromLeft + 113
				lf_Y = lf_FromTop + 910
				lo_Form.DrawString("C", lo_SectionFont, lo_BlackBrush, lf_X, lf_Y)
				lf_X = lf_FromLeft + 150
				lf_Y = lf_FromTop + 910
				lo_Form.DrawLine(lo_ThinLine, lf_X, lf_Y, lf_X, lf_Y + 30)
				lf_X = lf_FromLeft + 152
				lf_Y = lf_FromTop + 910
				lo_Form.DrawString("R", lo_SectionFont, lo_BlackBrush, lf_X, lf_Y)
				lf_X = lf_FromLeft + 190
				lf_Y = lf_FromTop + 910
				lo_Form.DrawLine(lo_ThinLine, lf_X, lf_Y, lf_X, lf_Y + 30)
				lf_X = lf_FromLeft + 192
				lf_Y = lf_FromTop + 910
				lo_Form.DrawString("FD", lo_SectionFont, lo_BlackBrush, lf_X, lf_Y)
				lf_X = lf_FromLeft + 335
				lf_Y = lf_FromTop + 910
				lo_Form.DrawLine(lo_ThinLine, lf_X, lf_Y, lf_X, lf_Y + 30)
				lf_X = lf_FromLeft + 337
				lf_Y = lf_FromTop + 910
				lo_Form.DrawString("RTE", lo_SectionFont, lo_BlackBrush, lf_X, lf_Y)
				lf_X = lf_FromLeft + 392
				lf_Y = lf_FromTop + 910
				lo_Form.DrawLine(lo_ThinLine, lf_X, lf_Y, lf_X, lf_Y + 30)
				lf_X = lf_FromLeft + 397
				lf_Y = lf_FromTop + 910
				lo_Form.DrawString("UNP", lo_SectionFont, lo_BlackBrush, lf_X, lf_Y)
				lf_X = lf_FromLeft + 549
				lf_Y = lf_FromTop + 910
				lo_Form.DrawLine(lo_ThinLine, lf_X, lf_Y, lf_X, lf_Y + 30)
				lf_X = lf_FromLeft + 557
				lf_Y = lf_FromTop + 910
				lo_Form.DrawString("EC", lo_SectionFont, lo_BlackBrush, lf_X, lf_Y)
				lf_X = lf_FromLeft + 600
				lf_Y = lf_FromTop + 910
				lo_Form.DrawLine(lo_ThinLine, lf_X, lf_Y, lf_X, lf_Y + 30)
				lf_X = lf_FromLeft + 604
				lf_Y = lf_FromTop + 910
				lo_Form.DrawString("CHG", lo_SectionFont, lo_BlackBrush, lf_X, lf_Y)
				lf_X = lf_FromLeft + 660
				lf_Y = lf_FromTop + 910
				lo_Form.DrawLine(lo_ThinLine, lf_X, lf_Y, lf_X, lf_Y + 30)
				lf_X = lf_FromLeft + 663
				lf_Y = lf_FromTop + 910
				lo_Form.DrawString("LD", lo_SectionFont, lo_BlackBrush, lf_X, lf_Y)

				lo_SectionFont.Dispose()
				lo_SectionFont = New Drawing.Font("Arial", 6.5, Drawing.FontStyle.Regular)
				lf_X = lf_FromLeft + 36
				lf_Y = lf_FromTop + 950
				' Item 26 is one sentence built from five pieces in alternating regular and bold
				' italic fonts. Each piece has a fixed X, so changing any text or font size means
				' the X of the pieces that follow must be measured again.
				lo_Form.DrawString("26.If there are any", lo_SectionFont, lo_BlackBrush, lf_X, lf_Y)
				lo_SectionFont.Dispose()
				lo_SectionFont = New Drawing.Font("Arial", 6.8, Drawing.FontStyle.Bold Or Drawing.FontStyle.Italic)
				lf_X = lf_FromLeft + 112
				lf_Y = lf_FromTop + 950
				lo_Form.DrawString("CHANGES", lo_SectionFont, lo_BlackBrush, lf_X, lf_Y)
				lo_SectionFont.Dispose()
				lo_SectionFont = New Drawing.Font("Arial", 6.5, Drawing.FontStyle.Regular)
				lf_X = lf_FromLeft + 164
				lf_Y = lf_FromTop + 950
				lo_Form.DrawString("in your", lo_SectionFont, lo_BlackBrush, lf_X, lf_Y)

				lo_SectionFont.Dispose()
				lo_SectionFont = New Drawing.Font("Arial", 6.8, Drawing.FontStyle.Bold Or Drawing.FontStyle.Italic)
				lf_X = lf_FromLeft + 194
				lf_Y = lf_FromTop + 950
				lo_Form.DrawString("FEDERAL ID NUMBER, ACCOUNT NAME, ADDRESS, OR OWNERSHIP,", lo_SectionFont, lo_BlackBrush, lf_X, lf_Y)
				lo_SectionFont.Dispose()
				lo_SectionFont = New Drawing.Font("Arial", 6.5, Drawing.FontStyle.Regular)
				lf_X = lf_FromLeft + 515
				lf_Y = lf_FromTop + 950
				lo_Form.DrawString("please complete and return the", lo_SectionFont, lo_BlackBrush, lf_X, lf_Y)
				lo_SectionFont.Dispose()
				lo_SectionFont = New Drawing.Font("Arial", 6.8, Drawing.FontStyle.Bold)
				lf_X = lf_FromLeft + 642
				lf_Y = lf_FromTop + 949
				lo_Form.DrawString("''EMPLOYER'S NOTICE OF CHANGE''.", lo_SectionFont, lo_BlackBrush, lf_X, lf_Y)

				lf_X = lf_FromLeft + 36
				lf_Y = lf_FromTop + 963
				' Certification box of 775 by 100. Rules at 988, 1013 and 1038 give four rows of
				' 25 units, and the vertical line at 416 splits the lower three rows into a left
				' half and a right half. The preparer's name and the business telephone are
				' right-aligned to 390 in the left half. The preparer's telephone (590) and the
				' title (470) go in the right half.
				lo_Form.DrawRectangle(lo_ThinLine, lf_X, lf_Y, 775, 100)
				lf_X = lf_FromLeft + 36
				lf_Y = lf_FromTop + 988
				lo_Form.DrawLine(lo_ThinLine, lf_X, lf_Y, lf_X + 775, lf_Y)
				lf_X = lf_FromLeft + 36
				lf_Y = lf_FromTop + 1013
				lo_Form.DrawLine(lo_ThinLine, lf_X, lf_Y, lf_X + 775, lf_Y)
				lf_X = lf_FromLeft + 36
				lf_Y = lf_FromTop + 1038
				lo_Form.DrawLine(lo_ThinLine, lf_X, lf_Y, lf_X + 775, lf_Y)
				lf_X = lf_FromLeft + 416
				lf_Y = lf_FromTop + 988
				lo_Form.DrawLine(lo_ThinLine, lf_X, lf_Y, lf_X, lf_Y + 75)

				lo_SectionFont.Dispose()
				lo_SectionFont = New Drawing.Font("Arial", 8, Drawing.FontStyle.Bold)
				lf_X = lf_FromLeft + 38
				lf_Y = lf_FromTop + 964
				lo_Form.DrawString("I CERTIFY that this report is true and correct and that no part of the contribution was deducted from any employee's wages.", lo_SectionFont, lo_BlackBrush, lf_X, lf_Y)
				lo_SectionFont.Dispose()
				lo_SectionFont = New Drawing.Font("Arial", 8, Drawing.FontStyle.Regular)
				lf_X = lf_FromLeft + 38
				lf_Y = lf_FromTop + 989
				lo_Form.DrawString("Print Preparer's Name", lo_SectionFont, lo_BlackBrush, lf_X, lf_Y)
				lf_X = lf_FromLeft + 38
				lf_Y = lf_FromTop + 1014
				lo_Form.DrawString("Authorized Signature", lo_SectionFont, lo_BlackBrush, lf_X, lf_Y)
				lf_X = lf_FromLeft + 38
				lf_Y = lf_FromTop + 1039
				lo_Form.DrawString("Business Telephone", lo_SectionFont, lo_BlackBrush, lf_X, lf_Y)
				lf_X = lf_FromLeft + 420
				lf_Y = lf_FromTop + 989
				lo_Form.DrawString("Preparer's Telephone Number", lo_SectionFont, lo_BlackBrush, lf_X, lf_Y)
				lf_X = lf_FromLeft + 420
				lf_Y = lf_FromTop + 1014
				lo_Form.DrawString("Title", lo_SectionFont, lo_BlackBrush, lf_X, lf_Y)
				lf_X = lf_FromLeft + 420
				lf_Y = lf_FromTop + 1039
				lo_Form.DrawString("Date", lo_SectionFont, lo_BlackBrush, lf_X, lf_Y)
				lo_SectionFont.Dispose()

			' Any other PrintOption draws no artwork.
			Case Else
		End Select

		'==========================================================================================
		Select Case ao_Control.PrintOption
			' Identifying data pass. DataWithLabel and FormAndData run it, and DataOnly skips it.
			Case PrintOption.DataWithLabel, PrintOption.FormAndData
				' The stored rate is treated as a percentage. Dividing by 100 gives the multiplier
				' for "Item 2 X", shown with two to six decimals: "1.2" gives 0.012 and prints
				' "0.012", and "5" prints "0.05". CDec uses the current culture and throws on
				' empty or non-numeric text.
				ls_Data = Format(CDec(ao_Data.SelectSingleNode("//UIData/Rate").InnerText) / 100, "0.00####")
				lf_X = lf_Left + 128
				lf_Y = lf_Top + 138 + (lf_Row * 3)
				lo_Form.DrawString(ls_Data, ao_BodyFont, lo_BlackBrush, lf_X, lf_Y)
				ls_Data = Format(CDec(ao_Data.SelectSingleNode("//UIData/ReserveRate").InnerText) / 100, "0.00####")
				lf_X = lf_Left + 128
				lf_Y = lf_Top + 138 + (lf_Row * 5)
				lo_Form.DrawString(ls_Data, ao_BodyFont, lo_BlackBrush, lf_X, lf_Y)
				ls_Data = Format(CDec(ao_Data.SelectSingleNode("//UIData/SurchargeRate").InnerText) / 100, "0.00####")
				lf_X = lf_Left + 128
				lf_Y = lf_Top + 138 + (lf_Row * 7)
				lo_Form.DrawString(ls_Data, ao_BodyFont, lo_BlackBrush, lf_X, lf_Y)
				ls_Data = ao_Data.SelectSingleNode("//CompanyIdentification/StateAccountUI").InnerText
				lf_X = lf_Left + 480
				lf_Y = lf_Top + 157
				lo_Form.DrawString(ls_Data, ao_BodyFont, lo_BlackBrush, lf_X, lf_Y)
				' Only the exact strings "1", "2" and "3" select the first three quarters. Any
				' other text, including "4", an empty string or " 1", prints the fourth quarter's
				' months.
				ls_Data = ao_Data.SelectSingleNode("//ReportPeriod/Quarter").InnerText
				Select Case ls_Data
					Case "1"
						ls_Data = "Jan/Feb/Mar"
					Case "2"
						ls_Data = "Apr/May/Jun"
					Case "3"
						ls_Data = "Jul/Aug/Sep"
					Case Else
						ls_Data = "Oct/Nov/Dec"
				End Select
				lf_X = lf_Left + 620
				lf_Y = lf_Top + 157
				lo_Form.DrawString(ls_Data, ao_BodyFont, lo_BlackBrush, lf_X, lf_Y)
				' Reads the quarter again because ls_Data now holds the month names. The Qtr Yr
				' cell prints the quarter, a slash with no spaces, and the Year text as stored.
				ls_Data = ao_Data.SelectSingleNode("//ReportPeriod/Quarter").InnerText
				ls_Data = ls_Data + "/" + ao_Data.SelectSingleNode("//ReportPeriod/Year").InnerText
				lf_X = lf_Left + 740
				lf_Y = lf_Top + 157
				lo_Form.DrawString(ls_Data, ao_BodyFont, lo_BlackBrush, lf_X, lf_Y)
				ls_Data = ao_Data.SelectSingleNode("//CompanyIdentification/FEIN").InnerText
				lf_X = lf_Left + 480
				lf_Y = lf_Top + 194
				lo_Form.DrawString(ls_Data, ao_BodyFont, lo_BlackBrush, lf_X, lf_Y)
				' The wage base is printed as stored, with no number formatting.
				ls_Data = ao_Data.SelectSingleNode("//UIData/Wagebase").InnerText
				lf_X = lf_Left + 620
				lf_Y = lf_Top + 194
				lo_Form.DrawString(ls_Data, ao_BodyFont, lo_BlackBrush, lf_X, lf_Y)
				' CDate parses the due date with the current culture, and the result is printed
				' again as month/day/year. Text that cannot be parsed throws InvalidCastException.
				ls_Data = Format(CDate(ao_Data.SelectSingleNode("//ReportPeriod/DueDate").InnerText), "MM/dd/yyyy")
				lf_X = lf_Left + 740
				lf_Y = lf_Top + 194
				lo_Form.DrawString(ls_Data, ao_BodyFont, lo_BlackBrush, lf_X, lf_Y)
				ll_Rate = CDec(ao_Data.SelectSingleNode("//UIData/Rate").InnerText)
				ll_TotalRate = ll_Rate
				' The backslash makes the percent sign literal, so Format does not multiply by
				' 100: 1.2 prints "1.20%" and 0.125 prints "0.125%".
				ls_Data = Format(ll_Rate, "#0.00####\%")
				lf_X = lf_Left + 480
				lf_Y = lf_Top + 227
				lo_Form.DrawString(ls_Data, ao_BodyFont, lo_BlackBrush, lf_X, lf_Y)
				ll_Rate = CDec(ao_Data.SelectSingleNode("//UIData/ReserveRate").InnerText)
				' Decimal addition, so the sum is exact. For example 1.2 + 0.3 + 0.05 gives 1.55,
				' which prints "1.55%" under Total Rate.
				ll_TotalRate += ll_Rate
				ls_Data = Format(ll_Rate, "#0.00####\%")
				lf_X = lf_Left + 620
				lf_Y = lf_Top + 227
				lo_Form.DrawString(ls_Data, ao_BodyFont, lo_BlackBrush, lf_X, lf_Y)
				ll_Rate = CDec(ao_Data.SelectSingleNode("//UIData/SurchargeRate").InnerText)
				ll_TotalRate += ll_Rate
				ls_Data = Format(ll_Rate, "#0.00####\%")
				lf_X = lf_Left + 740
				lf_Y = lf_Top + 227
				lo_Form.DrawString(ls_Data, ao_BodyFont, lo_BlackBrush, lf_X, lf_Y)
				ls_Data = Format(ll_TotalRate, "#0.00####\%")
				lf_X = lf_Left + 480
				lf_Y = lf_Top + 265
				lo_Form.DrawString(ls_Data, ao_BodyFont, lo_BlackBrush, lf_X, lf_Y)

				' Employer name and address
				lf_X = lf_Left + 490
				lf_Y = lf_Top + 317
				' The company name is printed in upper case at 490, 317. The address lines follow
				' below it.
				ls_Data = ao_Data.SelectSingleNode("//CompanyIdentification/Company").InnerText.ToUpper
				lo_Form.DrawString(ls_Data, ao_BodyFont, lo_BlackBrush, lf_X, lf_Y)
				' cAddress is filled from five upper-cased fields, and its Lines array decides how
				' many lines are printed. Line k goes to 317 + (k + 1) * line height. With a line
				' height of 15, the lines fall at 332, 347 and so on.
				lo_Address = New cAddress
				lo_Address.Street1 = ao_Data.SelectSingleNode("//CompanyIdentification/Street1").InnerText.ToUpper
				lo_Address.Street2 = ao_Data.SelectSingleNode("//CompanyIdentification/Street2").InnerText.ToUpper
				lo_Address.City = ao_Data.SelectSingleNode("//CompanyIdentification/City").InnerText.ToUpper
				lo_Address.State = ao_Data.SelectSingleNode("//CompanyIdentification/State").InnerText.ToUpper
				lo_Address.PostalCode = ao_Data.SelectSingleNode("//CompanyIdentification/PostalCode").InnerText.ToUpper
				' GetUpperBound(0) is -1 for an empty array, and in that case the loop draws
				' nothing.
				For li_X = 0 To lo_Address.Lines.GetUpperBound(0)
					lf_X = lf_Left + 490
					lf_Y = lf_Top + 317 + lf_LineHeight + (li_X * lf_LineHeight)
					lo_Form.DrawString(lo_Address.Lines(li_X), ao_BodyFont, lo_BlackBrush, lf_X, lf_Y)
				Next

			Case Else
		End Select

		'==========================================================================================
		Select Case ao_Control.PrintOption
			' Value pass. It runs for all three data options.
			Case PrintOption.DataOnly, PrintOption.DataWithLabel, PrintOption.FormAndData
				' Pages
				lf_X = lf_Left + 650
				lf_Y = lf_Top + 57
				' Always prints "1" as the page number because this routine draws only the first
				' page. The total page count is copied from GrandTotals/Pages.
				lo_Form.DrawString("1", ao_BodyFont, lo_BlackBrush, lf_X, lf_Y)
				ls_Data = ao_Data.SelectSingleNode("//GrandTotals/Pages").InnerText
				lf_X = lf_Left + 732
				lf_Y = lf_Top + 57
				lo_Form.DrawString(ls_Data, ao_BodyFont, lo_BlackBrush, lf_X, lf_Y)

				' Amounts are drawn as stored, with no reformatting, and with their right edge at
				' data X 440. A string 60 units wide starts at 380. The rows are 0, 1, 3, 5 and 7,
				' then 8 to 14, to match the artwork. The base Y is 136, three units above the
				' label base of 139.
				ls_Data = ao_Data.SelectSingleNode("//UIData/SubjectWages").InnerText
				lf_X = lf_Left + 440 - lo_Form.MeasureString(ls_Data, ao_BodyFont).Width
				lf_Y = lf_Top + 136
				lo_Form.DrawString(ls_Data, ao_BodyFont, lo_BlackBrush, lf_X, lf_Y)
				ls_Data = ao_Data.SelectSingleNode("//UIData/TaxableWages").InnerText
				lf_X = lf_Left + 440 - lo_Form.MeasureString(ls_Data, ao_BodyFont).Width
				lf_Y = lf_Top + 136 + lf_Row
				lo_Form.DrawString(ls_Data, ao_BodyFont, lo_BlackBrush, lf_X, lf_Y)
				ls_Data = ao_Data.SelectSingleNode("//UIData/TaxDue").InnerText
				lf_X = lf_Left + 440 - lo_Form.MeasureString(ls_Data, ao_BodyFont).Width
				lf_Y = lf_Top + 136 + (lf_Row * 3)
				lo_Form.DrawString(ls_Data, ao_BodyFont, lo_BlackBrush, lf_X, lf_Y)
				ls_Data = ao_Data.SelectSingleNode("//UIData/ReserveAmount").InnerText
				lf_X = lf_Left + 440 - lo_Form.MeasureString(ls_Data, ao_BodyFont).Width
				lf_Y = lf_Top + 136 + (lf_Row * 5)
				lo_Form.DrawString(ls_Data, ao_BodyFont, lo_BlackBrush, lf_X, lf_Y)
				ls_Data = ao_Data.SelectSingleNode("//UIData/SurchargeAmount").InnerText
				lf_X = lf_Left + 440 - lo_Form.MeasureString(ls_Data, ao_BodyFont).Width
				lf_Y = lf_Top + 136 + (lf_Row * 7)
				lo_Form.DrawString(ls_Data, ao_BodyFont, lo_BlackBrush, lf_X, lf_Y)
				ls_Data = ao_Data.SelectSingleNode("//UIData/Total").InnerText
				lf_X = lf_Left + 440 - lo_Form.MeasureString(ls_Data, ao_BodyFont).Width
				lf_Y = lf_Top + 136 + (lf_Row * 8)
				lo_Form.DrawString(ls_Data, ao_BodyFont, lo_BlackBrush, lf_X, lf_Y)
				ls_Data = ao_Data.SelectSingleNode("//UIData/Interest").InnerText
				lf_X = lf_Left + 440 - lo_Form.MeasureString(ls_Data, ao_BodyFont).Width
				lf_Y = lf_Top + 136 + (lf_Row * 9)
				lo_Form.DrawString(ls_Data, ao_BodyFont, lo_BlackBrush, lf_X, lf_Y)
				ls_Data = ao_Data.SelectSingleNode("//UIData/Penalty").InnerText
				lf_X = lf_Left + 440 - lo_Form.MeasureString(ls_Data, ao_BodyFont).Width
				lf_Y = lf_Top + 136 + (lf_Row * 10)
				lo_Form.DrawString(ls_Data, ao_BodyFont, lo_BlackBrush, lf_X, lf_Y)
				ls_Data = ao_Data.SelectSingleNode("//UIData/TotalDue").InnerText
				lf_X = lf_Left + 440 - lo_Form.MeasureString(ls_Data, ao_BodyFont).Width
				lf_Y = lf_Top + 136 + (lf_Row * 11)
				lo_Form.DrawString(ls_Data, ao_BodyFont, lo_BlackBrush, lf_X, lf_Y)
				ls_Data = ao_Data.SelectSingleNode("//UIData/AmountDue").InnerText
				lf_X = lf_Left + 440 - lo_Form.MeasureString(ls_Data, ao_BodyFont).Width
				lf_Y = lf_Top + 136 + (lf_Row * 12)
				lo_Form.DrawString(ls_Data, ao_BodyFont, lo_BlackBrush, lf_X, lf_Y)
				ls_Data = ao_Data.SelectSingleNode("//UIData/CreditDue").InnerText
				lf_X = lf_Left + 440 - lo_Form.MeasureString(ls_Data, ao_BodyFont).Width
				lf_Y = lf_Top + 136 + (lf_Row * 13)
				lo_Form.DrawString(ls_Data, ao_BodyFont, lo_BlackBrush, lf_X, lf_Y)
				ls_Data = ao_Data.SelectSingleNode("//UIData/AmountPaid").InnerText
				lf_X = lf_Left + 440 - lo_Form.MeasureString(ls_Data, ao_BodyFont).Width
				lf_Y = lf_Top + 136 + (lf_Row * 14)
				lo_Form.DrawString(ls_Data, ao_BodyFont, lo_BlackBrush, lf_X, lf_Y)

				' CBool accepts "True"/"False" and numeric text (nonzero is True). Other text
				' throws. The X at 509, 464 lands in the diskette box drawn at 510, 466.
				If CBool(ao_Data.SelectSingleNode("//OtherData/FilingByDiskette").InnerText) Then
					lf_X = lf_Left + 509
					lf_Y = lf_Top + 464
					lo_Form.DrawString("X", ao_BodyFont, lo_BlackBrush, lf_X, lf_Y)
				End If

				' Page1 holds the Employee children and the page-level UIWages and UITaxableWages
				' totals. If no Page1 element exists, lo_Level is Nothing and the SelectNodes call
				' throws NullReferenceException.
				lo_Level = ao_Data.SelectSingleNode("//Page1")
				li_Index = 0
				lo_Nodes = lo_Level.SelectNodes("Employee")
				' Draws one row per Employee child in document order, 20.2 units apart starting at
				' 516. The ninth row (index 8) lands at 677.6. The loop has no row limit of its
				' own, while the grid has nine bands.
				For Each lo_Item In lo_Nodes
					lf_Y = lf_Top + 516 + (CSng((li_Index + 0) * 20.2))
					ls_Data = lo_Item.SelectSingleNode("SSAN").InnerText
					lf_X = lf_Left + 40
					lo_Form.DrawString(ls_Data, ao_BodyFont, lo_BlackBrush, lf_X, lf_Y)
					ls_Data = lo_Item.SelectSingleNode("LastName").InnerText
					' Last name, one space, then first name. An empty FirstName leaves a trailing
					' space, which is invisible on the page.
					ls_Data += " " + lo_Item.SelectSingleNode("FirstName").InnerText
					lf_X = lf_Left + 205
					lo_Form.DrawString(ls_Data, ao_BodyFont, lo_BlackBrush, lf_X, lf_Y)
					' Only the first character of the middle name is printed, in upper case. An
					' empty middle name prints nothing.
					ls_Data = lo_Item.SelectSingleNode("MiddleName").InnerText.ToUpper
					If ls_Data.Length > 0 Then
						ls_Data = ls_Data.Substring(0, 1)
						lf_X = lf_Left + 470
						lo_Form.DrawString(ls_Data, ao_BodyFont, lo_BlackBrush, lf_X, lf_Y)
					End If
					ls_Data = lo_Item.SelectSingleNode("UIWages").InnerText
					' Each amount is reformatted to two decimals and split at the point. Dollars
					' end just left of the rule at 623 and cents start just right of it. Example:
					' "1234.5" becomes "1234.50"; "1234" is right-aligned to 620 and "50" starts
					' at 630. Empty or non-numeric text makes CDec throw.
					ls_Data = CDec(ls_Data).ToString("0.00", Globalization.CultureInfo.InvariantCulture)
					li_X = ls_Data.IndexOf(".")
					ls_Dollars = ls_Data.Substring(0, li_X)
					lf_DollarWidth = lo_Form.MeasureString(ls_Dollars, ao_BodyFont).Width
					ls_Cents = ls_Data.Substring(li_X + 1)
					lo_Form.DrawString(ls_Dollars, ao_BodyFont, lo_BlackBrush, lf_Left + (620 - lf_DollarWidth), lf_Y)
					lo_Form.DrawString(ls_Cents, ao_BodyFont, lo_BlackBrush, lf_Left + 630, lf_Y)
					' Taxable wages use the same split around the cents rule at 774: dollars end
					' at 770 and cents start at 780. A negative amount keeps its sign with the
					' dollars: "-12.5" prints "-12" and "50".
					ls_Data = lo_Item.SelectSingleNode("UITaxableWages").InnerText
					ls_Data = CDec(ls_Data).ToString("0.00", Globalization.CultureInfo.InvariantCulture)
					li_X = ls_Data.IndexOf(".")
					ls_Dollars = ls_Data.Substring(0, li_X)
					lf_DollarWidth = lo_Form.MeasureString(ls_Dollars, ao_BodyFont).Width
					ls_Cents = ls_Data.Substring(li_X + 1)
					lo_Form.DrawString(ls_Dollars, ao_BodyFont, lo_BlackBrush, lf_Left + (770 - lf_DollarWidth), lf_Y)
					lo_Form.DrawString(ls_Cents, ao_BodyFont, lo_BlackBrush, lf_Left + 780, lf_Y)

					li_Index += 1
				Next

				' Page total
				lf_Y = lf_Top + 704
				ls_Data = lo_Level.SelectSingleNode("UIWages").InnerText
				ls_Data = CDec(ls_Data).ToString("0.00", Globalization.CultureInfo.InvariantCulture)
				li_X = ls_Data.IndexOf(".")
				ls_Dollars = ls_Data.Substring(0, li_X)
				lf_DollarWidth = lo_Form.MeasureString(ls_Dollars, ao_BodyFont).Width
				ls_Cents = ls_Data.Substring(li_X + 1)
				lo_Form.DrawString(ls_Dollars, ao_BodyFont, lo_BlackBrush, lf_Left + (620 - lf_DollarWidth), lf_Y)
				lo_Form.DrawString(ls_Cents, ao_BodyFont, lo_BlackBrush, lf_Left + 630, lf_Y)
				ls_Data = lo_Level.SelectSingleNode("UITaxableWages").InnerText
				ls_Data = CDec(ls_Data).ToString("0.00", Globalization.CultureInfo.InvariantCulture)
				li_X = ls_Data.IndexOf(".")
				ls_Dollars = ls_Data.Substring(0, li_X)
				lf_DollarWidth = lo_Form.MeasureString(ls_Dollars, ao_BodyFont).Width
				ls_Cents = ls_Data.Substring(li_X + 1)
				lo_Form.DrawString(ls_Dollars, ao_BodyFont, lo_BlackBrush, lf_Left + (770 - lf_DollarWidth), lf_Y)
				lo_Form.DrawString(ls_Cents, ao_BodyFont, lo_BlackBrush, lf_Left + 780, lf_Y)

				' Right-aligned to 140, so the count ends inside the item 21 box from 111 to 144
				' whatever its length.
				ls_Data = ao_Data.SelectSingleNode("//GrandTotals/EmployeeCount").InnerText
				lf_X = lf_Left + 140 - lo_Form.MeasureString(ls_Data, ao_BodyFont).Width
				lf_Y = lf_Top + 781
				lo_Form.DrawString(ls_Data, ao_BodyFont, lo_BlackBrush, lf_X, lf_Y)

				' Each month's count is right-aligned to its column: 480, 555 and 625.
				ls_Data = ao_Data.SelectSingleNode("//NumberOfEmployees/Month1").InnerText
				lf_X = lf_Left + 480 - lo_Form.MeasureString(ls_Data, ao_BodyFont).Width
				lf_Y = lf_Top + 783
				lo_Form.DrawString(ls_Data, ao_BodyFont, lo_BlackBrush, lf_X, lf_Y)
				ls_Data = ao_Data.SelectSingleNode("//NumberOfEmployees/Month2").InnerText
				lf_X = lf_Left + 555 - lo_Form.MeasureString(ls_Data, ao_BodyFont).Width
				lf_Y = lf_Top + 783
				lo_Form.DrawString(ls_Data, ao_BodyFont, lo_BlackBrush, lf_X, lf_Y)
				ls_Data = ao_Data.SelectSingleNode("//NumberOfEmployees/Month3").InnerText
				lf_X = lf_Left + 625 - lo_Form.MeasureString(ls_Data, ao_BodyFont).Width
				lf_Y = lf_Top + 783
				lo_Form.DrawString(ls_Data, ao_BodyFont, lo_BlackBrush, lf_X, lf_Y)

				ls_Data = ao_Data.SelectSingleNode("//OtherData/Worksite").InnerText
				' Fills the single-worksite box only when the text has exactly two characters, one
				' character per cell. Any other length leaves both cells blank.
				If ls_Data.Length = 2 Then
					lf_X = lf_Left + 116
					lf_Y = lf_Top + 827
					lo_Form.DrawString(ls_Data.Substring(0, 1), ao_BodyFont, lo_BlackBrush, lf_X, lf_Y)
					lf_X = lf_Left + 140
					lo_Form.DrawString(ls_Data.Substring(1, 1), ao_BodyFont, lo_BlackBrush, lf_X, lf_Y)
				End If

				ls_Data = ao_Data.SelectSingleNode("//OtherData/ExceedsRegular").InnerText
				lf_X = lf_Left + 625 - lo_Form.MeasureString(ls_Data, ao_BodyFont).Width
				lf_Y = lf_Top + 811
				lo_Form.DrawString(ls_Data, ao_BodyFont, lo_BlackBrush, lf_X, lf_Y)

				' Each of the first six characters is a flag, and a "1" marks a box. In order, the
				' flags are seasonal change, labor dispute, layoff, recall, worksite opening and
				' worksite closing. "001001" marks layoff and worksite closing. A string shorter
				' than six characters makes Substring throw at the first missing position, after
				' the earlier boxes are already drawn.
				ls_Data = ao_Data.SelectSingleNode("//OtherData/EmployeeChangeReasons").InnerText
				If ls_Data.Substring(0, 1) = "1" Then
					lf_X = lf_Left + 388
					lf_Y = lf_Top + 836
					lo_Form.DrawString("X", ao_BodyFont, lo_BlackBrush, lf_X, lf_Y)
				End If
				If ls_Data.Substring(1, 1) = "1" Then
					lf_X = lf_Left + 388
					lf_Y = lf_Top + 856
					lo_Form.DrawString("X", ao_BodyFont, lo_BlackBrush, lf_X, lf_Y)
				End If
				If ls_Data.Substring(2, 1) = "1" Then
					lf_X = lf_Left + 488
					lf_Y = lf_Top + 836
					lo_Form.DrawString("X", ao_BodyFont, lo_BlackBrush, lf_X, lf_Y)
				End If
				If ls_Data.Substring(3, 1) = "1" Then
					lf_X = lf_Left + 488
					lf_Y = lf_Top + 856
					lo_Form.DrawString("X", ao_BodyFont, lo_BlackBrush, lf_X, lf_Y)
				End If
				If ls_Data.Substring(4, 1) = "1" Then
					lf_X = lf_Left + 548
					lf_Y = lf_Top + 836
					lo_Form.DrawString("X", ao_BodyFont, lo_BlackBrush, lf_X, lf_Y)
				End If
				If ls_Data.Substring(5, 1) = "1" Then
					lf_X = lf_Left + 553
					lf_Y = lf_Top + 856
					lo_Form.DrawString("X", ao_BodyFont, lo_BlackBrush, lf_X, lf_Y)
				End If

				' Trimmed so that trailing blanks do not shift the right edge left of 390, where
				' the name is right-aligned.
				ls_Data = ao_Data.SelectSingleNode("//Preparer/Name").InnerText.Trim
				lf_X = lf_Left + 390 - lo_Form.MeasureString(ls_Data, ao_BodyFont).Width
				lf_Y = lf_Top + 995
				lo_Form.DrawString(ls_Data, ao_BodyFont, lo_BlackBrush, lf_X, lf_Y)
				ls_Data = ao_Data.SelectSingleNode("//Preparer/Telephone").InnerText
				lf_X = lf_Left + 590
				lf_Y = lf_Top + 995
				lo_Form.DrawString(ls_Data, ao_BodyFont, lo_BlackBrush, lf_X, lf_Y)
				ls_Data = ao_Data.SelectSingleNode("//Signatory/Title").InnerText
				lf_X = lf_Left + 470
				lf_Y = lf_Top + 1020
				lo_Form.DrawString(ls_Data, ao_BodyFont, lo_BlackBrush, lf_X, lf_Y)
				' The signatory's telephone is trimmed and right-aligned to 390 on the business
				' telephone row. The title goes to the right half at 470.
				ls_Data = ao_Data.SelectSingleNode("//Signatory/Telephone").InnerText.Trim
				lf_X = lf_Left + 390 - lo_Form.MeasureString(ls_Data, ao_BodyFont).Width
				lf_Y = lf_Top + 1045
				lo_Form.DrawString(ls_Data, ao_BodyFont, lo_BlackBrush, lf_X, lf_Y)

			Case Else
		End Select

		' Disposes the pens and brushes created here. The section fonts were disposed in the
		' artwork pass. ao_BodyFont and the surface belong to the caller and are left as they are.
		lo_ThinLine.Dispose()
		lo_ThinDashLine.Dispose()
		lo_MediumLine.Dispose()
		lo_ThickLine.Dispose()
		lo_BlackBrush.Dispose()
		lo_GrayBrush.Dispose()

		lo_Form = Nothing

	End Sub

	''' <summary>
	''' Renders continuation page ai_Page. It follows the same three-pass PrintOption scheme and
	''' offsets as PrintPage1, with a smaller header, the employer address in a ruled box, and a
	''' taller grid of 26 employee bands. Its rows come from the element named "Page" followed by
	''' ai_Page, and its page totals come from that element's own UIWages and UITaxableWages.
	''' </summary>
	Public Shared Sub PrintPageX(ByVal ao_Control As FormControlType, ByVal ao_Data As Xml.XmlDocument, _
	  ByVal ai_Page As Integer, ByVal ao_BodyFont As Drawing.Font)

		Dim lf_Left As Single
		Dim lf_Top As Single
		Dim lf_Row As Single
		Dim lf_FromLeft As Single
		Dim lf_FromTop As Single
		Dim li_Shade As Integer

		Dim li_X As Integer

		lf_Row = 16.66667!

		' Same offsets as the first page: artwork from FormOffset, data from DataOffset, both
		' raised by 15 units.
		lf_FromLeft = 0 + ao_Control.FormOffset.X
		lf_FromTop = 0 + ao_Control.FormOffset.Y - 15

		lf_Left = 0 + ao_Control.DataOffset.X
		lf_Top = 0 + ao_Control.DataOffset.Y - 15

		' Adjust the application supplied global shade factor with the shading relative to just this form
		li_Shade = 100 - ao_Control.RelativeShade
		' Same shade rule as the first page: 337 minus RelativeShade, capped at 255.
		li_Shade += 237
		If li_Shade > 255 Then
			li_Shade = 255
			If li_Shade < 0 Then
				li_Shade = 0
			End If
		End If

		Dim lo_Form As Drawing.Graphics = ao_Control.Surface

		Dim lo_Gray As Drawing.Color = Drawing.Color.FromArgb(255, li_Shade, li_Shade, li_Shade)
		Dim lo_ThinLine As New Drawing.Pen(Drawing.Color.Black)
		Dim lo_ThinDashLine As New Drawing.Pen(Drawing.Color.Black)
		lo_ThinDashLine.DashStyle = Drawing.Drawing2D.DashStyle.Dot
		Dim lo_MediumLine As New Drawing.Pen(Drawing.Color.Black)
		lo_MediumLine.Width = 1.5!
		Dim lo_ThickLine As New Drawing.Pen(Drawing.Color.Black)
		lo_ThickLine.Width = 2.5!
		Dim lo_BlackBrush As New Drawing.SolidBrush(Drawing.Color.Black)
		Dim lo_GrayBrush As New Drawing.SolidBrush(lo_Gray)
		Dim lo_SectionFont As Drawing.Font
		Dim lo_Form1Level As XmlNode
		Dim lo_Item As XmlNode
		Dim lo_Nodes As XmlNodeList
		Dim lf_X As Single
		Dim lf_Y As Single
		Dim ls_Data As String
		Dim ls_Dollars As String
		Dim ls_Cents As String
		Dim lf_DollarWidth As Single
		Dim lo_Address As cAddress
		Dim lo_Images As frmImages
		Dim li_Index As Integer
		Dim lo_Size As SizeF
		Dim lf_LineHeight As Single

		lo_Size = lo_Form.MeasureString("X", ao_BodyFont)
		lf_LineHeight = lo_Size.Height

		Select Case ao_Control.PrintOption
			Case PrintOption.FormOnly, PrintOption.FormAndData
				' Pictures
				lo_Images = New frmImages
				' Same picture as the first page, scaled to 51 by 74. Again it is drawn from a
				' copy made transparent, and the copy and the helper form are disposed right
				' after.
				Dim lo_Header As New Drawing.Bitmap(lo_Images.picIA_WFD_Big.Image)
				lo_Header.MakeTransparent(Drawing.Color.White)
				lf_X = lf_FromLeft + 36
				lf_Y = lf_FromTop + 45
				lo_Form.DrawImage(lo_Header, lf_X, lf_Y, 51, 74)
				lo_Header.Dispose()
				lo_Images.Dispose()

				' Title
				lo_SectionFont = New Drawing.Font("Arial", 10, Drawing.FontStyle.Bold)
				lf_X = lf_FromLeft + 92
				lf_Y = lf_FromTop + 45
				lo_Form.DrawString("Employer's Payroll Continuation Sheet", lo_SectionFont, lo_BlackBrush, lf_X, lf_Y)
				lf_X = lf_FromLeft + 389
				lf_Y = lf_FromTop + 45
				lo_Form.DrawString("60-0103 (2004)", lo_SectionFont, lo_BlackBrush, lf_X, lf_Y)
				lo_SectionFont.Dispose()
				lo_SectionFont = New Drawing.Font("Arial", 7.5, Drawing.FontStyle.Regular)
				lf_X = lf_FromLeft + 92
				lf_Y = lf_FromTop + 60
				lo_Form.DrawString("Iowa Workforce Development", lo_SectionFont, lo_BlackBrush, lf_X, lf_Y)
				lf_X = lf_FromLeft + 92
				lf_Y = lf_FromTop + 74
				lo_Form.DrawString("Attn: Tax", lo_SectionFont, lo_BlackBrush, lf_X, lf_Y)
				lf_X = lf_FromLeft + 92
				lf_Y = lf_FromTop + 88
				lo_Form.DrawString("1000 East Grand Avenue - Des Moines, Iowa 50319-0209", lo_SectionFont, lo_BlackBrush, lf_X, lf_Y)
				lf_X = lf_FromLeft + 92
				lf_Y = lf_FromTop + 102
				lo_Form.DrawString("Telephone (515) 281-5339", lo_SectionFont, lo_BlackBrush, lf_X, lf_Y)

				' Employer name and address
				lo_SectionFont.Dispose()
				lo_SectionFont = New Drawing.Font("Arial", 10.5, Drawing.FontStyle.Regular)
				lf_X = lf_FromLeft + 40
				lf_Y = lf_FromTop + 119
				lo_Form.DrawString("Employer Name & Address", lo_SectionFont, lo_BlackBrush, lf_X, lf_Y)
				lf_X = lf_FromLeft + 39
				lf_Y = lf_FromTop + 136
				' Address box of 503 by 166 with four rules at 170, 203, 236 and 269 (170 + k *
				' 33). The data pass prints the company at 148 and address line k at 183 + k * 33,
				' 13 units under each rule.
				lo_Form.DrawRectangle(lo_ThinLine, lf_X, lf_Y, 503, 166)
				For li_X = 0 To 3
					lf_X = lf_FromLeft + 39
					lf_Y = lf_FromTop + 170 + (li_X * 33)
					lo_Form.DrawLine(lo_ThinLine, lf_X, lf_Y, lf_X + 503, lf_Y)
				Next

				lo_SectionFont.Dispose()
				lo_SectionFont = New Drawing.Font("Arial", 10.5, Drawing.FontStyle.Regular)
				lf_X = lf_FromLeft + 616
				lf_Y = lf_FromTop + 75
				' The blanks are filled at data X 685 (this page's number) and 780 (total pages),
				' both at Y 76.
				lo_Form.DrawString("Page _________ of ________", lo_SectionFont, lo_BlackBrush, lf_X, lf_Y)

				lo_SectionFont.Dispose()
				lo_SectionFont = New Drawing.Font("Arial", 8.5, Drawing.FontStyle.Regular)
				lf_X = lf_FromLeft + 609
				lf_Y = lf_FromTop + 119
				lo_Form.DrawString("Iowa Account Number", lo_SectionFont, lo_BlackBrush, lf_X, lf_Y)
				lf_X = lf_FromLeft + 612
				lf_Y = lf_FromTop + 133
				' Boxes of 201 by 43 for the account number and the quarter. The data pass writes
				' into them at 650, 155 and 650, 220.
				lo_Form.DrawRectangle(lo_ThinLine, lf_X, lf_Y, 201, 43)

				lf_X = lf_FromLeft + 609
				lf_Y = lf_FromTop + 185
				lo_Form.DrawString("Quarter & Year", lo_SectionFont, lo_BlackBrush, lf_X, lf_Y)
				lf_X = lf_FromLeft + 612
				lf_Y = lf_FromTop + 199
				lo_Form.DrawRectangle(lo_ThinLine, lf_X, lf_Y, 201, 43)

				lf_X = lf_FromLeft + 40
				lf_Y = lf_FromTop + 308
				' Header rule at 308, then 27 rules at 336 + k * 25 for k from 0 to 26. The last
				' rule lies at 986 (336 + 650), where the totals box starts, which leaves 26
				' employee bands.
				lo_Form.DrawLine(lo_MediumLine, lf_X, lf_Y, lf_X + 773, lf_Y)
				For li_X = 0 To 26
					lf_X = lf_FromLeft + 40
					lf_Y = lf_FromTop + 336 + (li_X * 25)
					lo_Form.DrawLine(lo_MediumLine, lf_X, lf_Y, lf_X + 773, lf_Y)
				Next
				' The long separators at 201 and 519 run from 308 to 985. The thin lines at 624
				' and 774 start below the header and split dollars from cents. The line at 660
				' reaches 1009, through the totals box.
				lf_X = lf_FromLeft + 201
				lf_Y = lf_FromTop + 308
				lo_Form.DrawLine(lo_MediumLine, lf_X, lf_Y, lf_X, lf_Y + 677)
				lf_X = lf_FromLeft + 519
				lf_Y = lf_FromTop + 308
				lo_Form.DrawLine(lo_MediumLine, lf_X, lf_Y, lf_X, lf_Y + 677)
				lf_X = lf_FromLeft + 624
				lf_Y = lf_FromTop + 336
				lo_Form.DrawLine(lo_ThinLine, lf_X, lf_Y, lf_X, lf_Y + 674)
				lf_X = lf_FromLeft + 660
				lf_Y = lf_FromTop + 308
				lo_Form.DrawLine(lo_MediumLine, lf_X, lf_Y, lf_X, lf_Y + 701)
				lf_X = lf_FromLeft + 774
				lf_Y = lf_FromTop + 336
				lo_Form.DrawLine(lo_ThinLine, lf_X, lf_Y, lf_X, lf_Y + 674)

				lf_X = lf_FromLeft + 519
				lf_Y = lf_FromTop + 986
				' Thick totals box of 293 by 25 at 986. The page totals print inside it at data Y
				' 992.
				lo_Form.DrawRectangle(lo_ThickLine, lf_X, lf_Y, 293, 25)

				lo_SectionFont.Dispose()
				lo_SectionFont = New Drawing.Font("Arial", 9.7, Drawing.FontStyle.Regular)
				lf_X = lf_FromLeft + 50
				lf_Y = lf_FromTop + 318
				lo_Form.DrawString("Social Security Number", lo_SectionFont, lo_BlackBrush, lf_X, lf_Y)
				lf_X = lf_FromLeft + 211
				lf_Y = lf_FromTop + 318
				lo_Form.DrawString("Last Name     First Name", lo_SectionFont, lo_BlackBrush, lf_X, lf_Y)
				lf_X = lf_FromLeft + 479
				lf_Y = lf_FromTop + 318
				lo_Form.DrawString("MI", lo_SectionFont, lo_BlackBrush, lf_X, lf_Y)
				lf_X = lf_FromLeft + 531
				lf_Y = lf_FromTop + 318
				lo_Form.DrawString("Total Wages Paid", lo_SectionFont, lo_BlackBrush, lf_X, lf_Y)
				lf_X = lf_FromLeft + 674
				lf_Y = lf_FromTop + 318
				lo_Form.DrawString("Taxable Wages Paid", lo_SectionFont, lo_BlackBrush, lf_X, lf_Y)
				lo_SectionFont.Dispose()
				lo_SectionFont = New Drawing.Font("Arial", 6, Drawing.FontStyle.Regular)
				lf_X = lf_FromLeft + 40
				lf_Y = lf_FromTop + 988
				lo_Form.DrawString("This form is available at no cost to the public from Iowa Workforce Development.", lo_SectionFont, lo_BlackBrush, lf_X, lf_Y)

				lo_SectionFont.Dispose()
				lo_SectionFont = New Drawing.Font("Arial", 11, Drawing.FontStyle.Bold)
				lf_X = lf_FromLeft + 358
				lf_Y = lf_FromTop + 995
				lo_Form.DrawString("Totals for This Page", lo_SectionFont, lo_BlackBrush, lf_X, lf_Y)

				lo_SectionFont.Dispose()
				lo_SectionFont = New Drawing.Font("Arial", 10, Drawing.FontStyle.Bold)
				lf_X = lf_FromLeft + 40
				lf_Y = lf_FromTop + 1023
				lo_Form.DrawString("USE THIS FORM AS A MASTER TO MAKE ADDITIONAL COPIES OF BLANK CONTINUATION SHEETS. SEND", _
				  lo_SectionFont, lo_BlackBrush, lf_X, lf_Y)
				lf_X = lf_FromLeft + 40
				lf_Y = lf_FromTop + 1038
				lo_Form.DrawString("PREPARED ORIGINAL TO IOWA WORKFORCE DEVELOPMENT. KEEP A PHOTOCOPY FOR YOUR FILES.", _
				  lo_SectionFont, lo_BlackBrush, lf_X, lf_Y)
				lo_SectionFont.Dispose()

			Case Else
		End Select

		Select Case ao_Control.PrintOption
			Case PrintOption.DataWithLabel, PrintOption.FormAndData
				' Company name at 55, 148, upper-cased like the first page, above the ruled
				' address lines.
				lf_X = lf_Left + 55
				lf_Y = lf_Top + 148
				ls_Data = ao_Data.SelectSingleNode("//CompanyIdentification/Company").InnerText.ToUpper
				lo_Form.DrawString(ls_Data, ao_BodyFont, lo_BlackBrush, lf_X, lf_Y)
				lo_Address = New cAddress
				lo_Address.Street1 = ao_Data.SelectSingleNode("//CompanyIdentification/Street1").InnerText.ToUpper
				lo_Address.Street2 = ao_Data.SelectSingleNode("//CompanyIdentification/Street2").InnerText.ToUpper
				lo_Address.City = ao_Data.SelectSingleNode("//CompanyIdentification/City").InnerText.ToUpper
				lo_Address.State = ao_Data.SelectSingleNode("//CompanyIdentification/State").InnerText.ToUpper
				lo_Address.PostalCode = ao_Data.SelectSingleNode("//CompanyIdentification/PostalCode").InnerText.ToUpper
				For li_X = 0 To lo_Address.Lines.GetUpperBound(0)
					lf_X = lf_Left + 55
					lf_Y = lf_Top + 183 + (li_X * 33)
					lo_Form.DrawString(lo_Address.Lines(li_X), ao_BodyFont, lo_BlackBrush, lf_X, lf_Y)
				Next

				ls_Data = ao_Data.SelectSingleNode("//CompanyIdentification/StateAccountUI").InnerText
				lf_X = lf_Left + 650
				lf_Y = lf_Top + 155
				lo_Form.DrawString(ls_Data, ao_BodyFont, lo_BlackBrush, lf_X, lf_Y)
				ls_Data = ao_Data.SelectSingleNode("//ReportPeriod/Quarter").InnerText
				' Quarter and year are joined with a spaced " / ". The first page uses "/" without
				' spaces.
				ls_Data = ls_Data + " / " + ao_Data.SelectSingleNode("//ReportPeriod/Year").InnerText
				lf_X = lf_Left + 650
				lf_Y = lf_Top + 220
				lo_Form.DrawString(ls_Data, ao_BodyFont, lo_BlackBrush, lf_X, lf_Y)

			Case Else
		End Select

		Select Case ao_Control.PrintOption
			Case PrintOption.DataOnly, PrintOption.DataWithLabel, PrintOption.FormAndData
				' Page info
				lf_X = lf_Left + 685
				lf_Y = lf_Top + 76
				' The page number is printed from the argument itself, so it matches the PageN
				' element read below.
				lo_Form.DrawString(CStr(ai_Page), ao_BodyFont, lo_BlackBrush, lf_X, lf_Y)

				ls_Data = ao_Data.SelectSingleNode("//GrandTotals/Pages").InnerText
				lf_X = lf_Left + 780
				lf_Y = lf_Top + 76
				lo_Form.DrawString(ls_Data, ao_BodyFont, lo_BlackBrush, lf_X, lf_Y)

				' Page 3 searches "//Page3". If no such element exists, lo_Form1Level is Nothing
				' and SelectNodes throws NullReferenceException.
				lo_Form1Level = ao_Data.SelectSingleNode("//Page" + CStr(ai_Page))
				li_Index = 0
				lo_Nodes = lo_Form1Level.SelectNodes("Employee")
				For Each lo_Item In lo_Nodes
					' Rows are 25 units apart from 342, 6 units below each rule. Index 25 lands at
					' 967, inside the last band before 986. The loop has no row limit of its own.
					lf_Y = lf_Top + 342 + (li_Index * 25)
					ls_Data = lo_Item.SelectSingleNode("SSAN").InnerText
					lf_X = lf_Left + 55
					lo_Form.DrawString(ls_Data, ao_BodyFont, lo_BlackBrush, lf_X, lf_Y)
					ls_Data = lo_Item.SelectSingleNode("LastName").InnerText
					ls_Data += " " + lo_Item.SelectSingleNode("FirstName").InnerText
					lf_X = lf_Left + 215
					lo_Form.DrawString(ls_Data, ao_BodyFont, lo_BlackBrush, lf_X, lf_Y)
					ls_Data = lo_Item.SelectSingleNode("MiddleName").InnerText.ToUpper
					If ls_Data.Length > 0 Then
						ls_Data = ls_Data.Substring(0, 1)
						lf_X = lf_Left + 485
						lo_Form.DrawString(ls_Data, ao_BodyFont, lo_BlackBrush, lf_X, lf_Y)
					End If
					' Same split as on the first page: the amount is formatted invariantly to two
					' decimals, the dollars end at 620 and the cents start at 630. Empty or
					' non-numeric text makes CDec throw.
					ls_Data = lo_Item.SelectSingleNode("UIWages").InnerText
					ls_Data = CDec(ls_Data).ToString("0.00", Globalization.CultureInfo.InvariantCulture)
					li_X = ls_Data.IndexOf(".")
					ls_Dollars = ls_Data.Substring(0, li_X)
					lf_DollarWidth = lo_Form.MeasureString(ls_Dollars, ao_BodyFont).Width
					ls_Cents = ls_Data.Substring(li_X + 1)
					lo_Form.DrawString(ls_Dollars, ao_BodyFont, lo_BlackBrush, lf_Left + (620 - lf_DollarWidth), lf_Y)
					lo_Form.DrawString(ls_Cents, ao_BodyFont, lo_BlackBrush, lf_Left + 630, lf_Y)
					ls_Data = lo_Item.SelectSingleNode("UITaxableWages").InnerText
					ls_Data = CDec(ls_Data).ToString("0.00", Globalization.CultureInfo.InvariantCulture)
					li_X = ls_Data.IndexOf(".")
					ls_Dollars = ls_Data.Substring(0, li_X)
					lf_DollarWidth = lo_Form.MeasureString(ls_Dollars, ao_BodyFont).Width
					ls_Cents = ls_Data.Substring(li_X + 1)
					lo_Form.DrawString(ls_Dollars, ao_BodyFont, lo_BlackBrush, lf_Left + (770 - lf_DollarWidth), lf_Y)
					lo_Form.DrawString(ls_Cents, ao_BodyFont, lo_BlackBrush, lf_Left + 780, lf_Y)

					li_Index += 1
				Next

				' Page total
				lf_Y = lf_Top + 992
				ls_Data = lo_Form1Level.SelectSingleNode("UIWages").InnerText
				ls_Data = CDec(ls_Data).ToString("0.00", Globalization.CultureInfo.InvariantCulture)
				li_X = ls_Data.IndexOf(".")
				ls_Dollars = ls_Data.Substring(0, li_X)
				lf_DollarWidth = lo_Form.MeasureString(ls_Dollars, ao_BodyFont).Width
				ls_Cents = ls_Data.Substring(li_X + 1)
				lo_Form.DrawString(ls_Dollars, ao_BodyFont, lo_BlackBrush, lf_Left + (620 - lf_DollarWidth), lf_Y)
				lo_Form.DrawString(ls_Cents, ao_BodyFont, lo_BlackBrush, lf_Left + 630, lf_Y)
				ls_Data = lo_Form1Level.SelectSingleNode("UITaxableWages").InnerText
				ls_Data = CDec(ls_Data).ToString("0.00", Globalization.CultureInfo.InvariantCulture)
				li_X = ls_Data.IndexOf(".")
				ls_Dollars = ls_Data.Substring(0, li_X)
				lf_DollarWidth = lo_Form.MeasureString(ls_Dollars, ao_BodyFont).Width
				ls_Cents = ls_Data.Substring(li_X + 1)
				lo_Form.DrawString(ls_Dollars, ao_BodyFont, lo_BlackBrush, lf_Left + (770 - lf_DollarWidth), lf_Y)
				lo_Form.DrawString(ls_Cents, ao_BodyFont, lo_BlackBrush, lf_Left + 780, lf_Y)

			Case Else
		End Select

		' Releases the pens and brushes created in this call. The surface and the body font stay
		' with the caller.
		lo_ThinLine.Dispose()
		lo_ThinDashLine.Dispose()
		lo_MediumLine.Dispose()
		lo_ThickLine.Dispose()
		lo_BlackBrush.Dispose()
		lo_GrayBrush.Dispose()

		lo_Form = Nothing

	End Sub

End Class
