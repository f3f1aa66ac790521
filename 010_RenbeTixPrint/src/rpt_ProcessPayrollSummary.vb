' Prints three list-style report pages from report XML. Each class stores the print arguments,
' calls Initialize, and draws a heading with PrintTitle. It then lays out rows from the current
' page's XML node, moving down by the shared vertical spacing values mr_HVert and mr_BVert. The
' payroll-processing summary lists each employee's result with optional multi-line notes. The
' billing report lays out five aligned columns, and the totals page draws three header lines.
Imports System.Drawing.Printing
Imports System.Xml

Public Class cPrRM_PyProcess
	Inherits cPrBase

	Public Sub New(ByVal au_PrArgs As PrArgsType)

		mu_PrArgs = au_PrArgs
		Initialize()

	End Sub
	Public Sub Print()
		Dim ldt_PayDate As Date
		'Formatted values for fields to be printed on the report
		Dim lu_LineItem As XmlNode
		Dim ls_DispData As String
		Dim lr_Y As Single
		Dim lr_X As Single
		Dim lo_ChEnum As CharEnumerator
		Dim lc_Char As Char
		Dim lu_Gr As Drawing.Graphics

		'Initialize your local Graphic object with the reference to the Printers 
		'Graphics object
		'This is required to implicit exists, so your code does not need to 
		'reference mu_PrArgs.Graphics.?
		lu_Gr = mu_PrArgs.Graphics

		' PrintTitle returns the Y where page content starts; without permission the notice is
		' drawn there in place of the report.
		lr_Y = PrintTitle("", "", "None")
		lr_X = dX
		If Not mb_HasPermission Then
			PrintNoPermission(lr_X, lr_Y)
			Exit Sub
		End If

		ldt_PayDate = CDate(CType(mu_PrArgs.RpXML, XmlNode).SelectSingleNode("//ReportData/Summary/PayDate").InnerText)
		ls_DispData = Format(ldt_PayDate, ms_DateFormat)

		lr_X = dX
		lu_Gr.DrawString(ls_DispData, mo_HeadingFont, mo_Brush, lr_X, lr_Y)

		' The title begins 25 units after the measured width of the pay date, so both share one
		' heading row whatever the date format produces.
		lr_X = dX + lu_Gr.MeasureString(ls_DispData, mo_HeadingFont).Width + 25
		ls_DispData = CType(mu_PrArgs.RpXML, XmlNode).SelectSingleNode("//ReportData/Summary/Title").InnerText
		lu_Gr.DrawString(ls_DispData, mo_HeadingFont, mo_Brush, lr_X, lr_Y)

		' Leaves half a heading row before the first employee; each row then moves down one body
		' row before it is drawn.
		lr_Y = lr_Y + mr_HVert / 2
		'Process the report line item nodes for Type Employee
		For Each lu_LineItem In CType(mu_PrArgs.RpXML, XmlNode).SelectNodes("//ReportData/Page" & mu_PrArgs.Page & "/Employee")
			lr_Y = lr_Y + mr_BVert
			ls_DispData = lu_LineItem.SelectSingleNode("Name").InnerText

			lr_X = dX
			lu_Gr.DrawString(ls_DispData, mo_BodyFont, mo_Brush, lr_X, lr_Y)

			ls_DispData = lu_LineItem.SelectSingleNode("Result").InnerText

			lr_X = dX + 250
			lu_Gr.DrawString(ls_DispData, mo_BodyFont, mo_Brush, lr_X, lr_Y)

			' Notes are optional; when present they start on the next row, indented 25 units.
			If Not IsNothing(lu_LineItem.SelectSingleNode("Notes")) Then
				lr_Y = lr_Y + mr_BVert
				ls_DispData = lu_LineItem.SelectSingleNode("Notes").InnerText

				lr_X = dX + 25
				lu_Gr.DrawString(ls_DispData, mo_BodyFont, mo_Brush, lr_X, lr_Y)

				' DrawString renders the whole note and breaks it at newline characters, so Y
				' moves down one row for each carriage return to skip the rows it used, plus one
				' row after. A note with two carriage returns moves Y three rows past its first
				' row; line feeds alone do not move Y.
				lo_ChEnum = ls_DispData.GetEnumerator
				Do While lo_ChEnum.MoveNext
					lc_Char = lo_ChEnum.Current
					If lc_Char = Chr(13) Then
						lr_Y = lr_Y + mr_BVert
					End If
				Loop
				lr_Y = lr_Y + mr_BVert
			End If
		Next

		lu_Gr = Nothing
	End Sub

End Class

'Process Payroll Billing
Public Class cPrRM_Billing
	Inherits cPrBase

	Public Sub New(ByVal au_PrArgs As PrArgsType)

		mu_PrArgs = au_PrArgs
		Initialize()

	End Sub
	Public Sub Print()
		' Columns sit at dX, dX+125, dX+425, dX+625 and dX+655. Column 3 is a right edge used to
		' right-align Records and each ItemCount, and Status starts 30 units after it.
		Dim la_ColX(4) As Single
		Dim ls_Title As String
		Dim ls_PType As String
		Dim lu_LineItem As XmlNode
		Dim ls_DispData As String
		Dim lr_Y As Single
		Dim lr_X As Single
		Dim lu_Gr As Drawing.Graphics

		'Initialize your local Graphic object with the reference to the Printers 
		'Graphics object
		'This is required to implicit exists, so your code does not need to 
		'reference mu_PrArgs.Graphics.?
		lu_Gr = mu_PrArgs.Graphics

		ls_Title = CType(mu_PrArgs.RpXML, XmlNode).SelectSingleNode("//Title").InnerText
		ls_DispData = CType(mu_PrArgs.RpXML, XmlNode).SelectSingleNode("//ReportPeriod/Display").InnerText
		lr_Y = PrintTitle(ls_Title, ls_DispData, "None")

		lr_X = dX
		If Not mb_HasPermission Then
			PrintNoPermission(lr_X, lr_Y)
			Exit Sub
		End If

		'Setup Column Header Positions
		la_ColX(0) = dX
		la_ColX(1) = la_ColX(0) + 125
		la_ColX(2) = la_ColX(1) + 300
		la_ColX(3) = la_ColX(2) + 200
		la_ColX(4) = la_ColX(3) + 30

		'Print the Column Headers
		lu_Gr.DrawString("Date", mo_HeadingFont, mo_Brush, la_ColX(0), lr_Y)
		lu_Gr.DrawString("Company", mo_HeadingFont, mo_Brush, la_ColX(1), lr_Y)
		lu_Gr.DrawString("Type", mo_HeadingFont, mo_Brush, la_ColX(2), lr_Y)
		
		ls_DispData = "Records"
		lr_X = la_ColX(3) - lu_Gr.MeasureString(ls_DispData, mo_HeadingFont).Width
		lu_Gr.DrawString(ls_DispData, mo_HeadingFont, mo_Brush, lr_X, lr_Y)
		
		lu_Gr.DrawString("Status", mo_HeadingFont, mo_Brush, la_ColX(4), lr_Y)

		lr_Y = lr_Y + mr_HVert / 2
		'Process the report line item nodes for Type Bill
		For Each lu_LineItem In CType(mu_PrArgs.RpXML, XmlNode).SelectNodes("//ReportData/Page" & mu_PrArgs.Page & "/Bill")
			' Bill rows advance by the heading spacing mr_HVert, not by the body spacing.
			lr_Y = lr_Y + mr_HVert
			ls_DispData = lu_LineItem.SelectSingleNode("BillDate").InnerText
			' This BillDate value is treated as no date and drawn blank; any other value is parsed
			' with CDate and shown in ms_DateFormat.
			If ls_DispData = "1753-01-01" Then
				ls_DispData = ""
			Else
				ls_DispData = Format(CDate(lu_LineItem.SelectSingleNode("BillDate").InnerText), ms_DateFormat)
			End If

			lu_Gr.DrawString(ls_DispData, mo_BodyFont, mo_Brush, la_ColX(0), lr_Y)

			ls_DispData = lu_LineItem.SelectSingleNode("CoName").InnerText
			lu_Gr.DrawString(ls_DispData, mo_BodyFont, mo_Brush, la_ColX(1), lr_Y)

			ls_PType = lu_LineItem.SelectSingleNode("ItemType").InnerText
			' ItemType 0 is drawn blank and 1 as Process Payroll.
			If ls_PType = "0" Then
				ls_DispData = ""
			ElseIf ls_PType = "1" Then
				ls_DispData = "Process Payroll"
			End If
			lu_Gr.DrawString(ls_DispData, mo_BodyFont, mo_Brush, la_ColX(2), lr_Y)

			ls_DispData = lu_LineItem.SelectSingleNode("ItemCount").InnerText
			lr_X = la_ColX(3) - lu_Gr.MeasureString(ls_DispData, mo_BodyFont).Width
			lu_Gr.DrawString(ls_DispData, mo_BodyFont, mo_Brush, lr_X, lr_Y)

			ls_DispData = lu_LineItem.SelectSingleNode("Status").InnerText
			lu_Gr.DrawString(ls_DispData, mo_BodyFont, mo_Brush, la_ColX(4), lr_Y)

		Next

		lu_Gr = Nothing
	End Sub

End Class

'Payroll Delivery Report Final Totals
Public Class cPrPD_Totals
	Inherits cPrBase

	Public Sub New(ByVal au_PrArgs As PrArgsType)

		mu_PrArgs = au_PrArgs
		Initialize()

	End Sub
	Public Sub Print()
		Dim ls_Data As String
		Dim lu_Gr As Drawing.Graphics
		Dim lr_X, lr_Y As Single

		lu_Gr = mu_PrArgs.Graphics

		' Company, title and page number are drawn 20, 40 and 60 units below the Y that PrintTitle
		' returns. InnerText of //Company joins the text of all its child nodes.
		lr_Y = PrintTitle("", "", "")
		lr_X = dX

		'PageTitle
		ls_Data = CType(mu_PrArgs.RpXML, XmlNode).SelectSingleNode("//Company").InnerText
		lu_Gr.DrawString(ls_Data, mo_BodyFont, mo_Brush, lr_X, lr_Y + 20)

		ls_Data = CType(mu_PrArgs.RpXML, XmlNode).SelectSingleNode("//Title").InnerText
		lu_Gr.DrawString(ls_Data, mo_BodyFont, mo_Brush, lr_X, lr_Y + 40)

		ls_Data = "Page: " & mu_PrArgs.Page
		lu_Gr.DrawString(ls_Data, mo_BodyFont, mo_Brush, lr_X, lr_Y + 60)

		lu_Gr = Nothing

	End Sub


End Class
