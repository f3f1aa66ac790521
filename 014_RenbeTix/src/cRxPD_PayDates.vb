' Builds and shows a list of every distinct pay date on aPy rows with Status 1. Process runs
' either the no-permission body or Generate, then Display, and the display form's print button
' calls PrintOnPaper. Generate writes the common declaration, layout and company parts first. It
' then adds a ReportData element of PageN elements, each holding Column elements of Date entries,
' and stores the page count in bi_TotalPages.
Imports System.Xml
Imports System.Data.OleDb
Imports RenbeTix.Support.cEnumR

Friend Class cRxPD_PayDates
	Inherits cRxBase

	Public Sub New()
		MyBase.new()
		Me.be_Identifier = RpIdentifier.PayDates
		Me.bs_Title = "Payroll Pay Date List"
		Me.bb_HasPermission = (gu_Core.Permissions.Checked(Support.cEnumB.UserPermission.Payroll) = True)
		Me.bs_HelpTopic = "RpPD_PayDates"

		' 08.20.2004 - fine as is because no layout info is available
		GetLayout()
	End Sub
	Public Sub Process()
		If Me.bb_HasPermission = False Then
			Me.GenerateNoPermission()
		Else
			Generate()
		End If
		Display()
	End Sub
#Region "Event Handlers"
	' ==================================================================================================
	' E V E N T   H A N D L E R S
	' ==================================================================================================
	Private Sub DoPrint() Handles bf_Display.ClickPrint
		Me.PrintOnPaper()
	End Sub
#End Region
#Region "Report Writers"
	' ==================================================================================================
	' R E P O R T   W R I T E R S
	' ==================================================================================================
	Public Sub Generate()
		Dim lu_Reader As OleDbDataReader

		Dim lb_FirstColumn, lb_FirstPage As Boolean

		Dim li_PageColumns As Integer
		Dim lf_PageHeight, lf_PageWidth As Single
		Dim lr_Column, lr_Page, lr_Element, lr_ReportData As XmlElement

		Dim li_Page As Integer

		Me.Base_XML_Declaration()
		Me.Base_XML_Layout()
		Me.Base_XML_Company()

		' get the report data
		lr_ReportData = bo_RpXML.CreateElement("ReportData")

		If Me.bb_HasPermission = False Then
			' no data
			li_Page = 1
		Else
			' This sets the CommandText of gu_Core.Co.Cmd, the same command object the other
			' reports use, so any earlier text is overwritten.
			gu_Core.Co.Cmd.CommandText = "SELECT DISTINCT PayDate FROM aPy WHERE " & _
				"Status = " & CStr(1) & " ORDER BY PayDate"
			lu_Reader = gu_Core.Co.Cmd.ExecuteReader
			' The Finally closes the reader on every path, including when a read or a date
			' conversion throws.
			Try

			If Not lu_Reader.HasRows Then
				li_Page = 1
				lr_Page = bo_RpXML.CreateElement("Page1")
				lr_Column = bo_RpXML.CreateElement("Column")

				lr_Element = bo_RpXML.CreateElement("Date")
				lr_Element.InnerText = "No Pay Dates"
				lr_Column.AppendChild(lr_Element)
				lr_Page.AppendChild(lr_Column)
				lr_ReportData.AppendChild(lr_Page)
			Else

				' this one puts in one PayDate in each Column and pallates them out from left to right
				lb_FirstPage = True
				lb_FirstColumn = True
				li_Page = 0
				' Each column starts at a height of 110 and gains BodyY per date. Once it passes
				' UsableHeight less 50, the column is closed and the page width grows by seven
				' BodyY. With BodyY 20 and UsableHeight 1000, a column closes at its 43rd date
				' (110 + 860 = 970 > 950).
				Do While lu_Reader.Read
					If lb_FirstPage Then
						li_Page = li_Page + 1
						li_PageColumns = 0
						lr_Page = bo_RpXML.CreateElement("Page" & CStr(li_Page))
						lf_PageHeight = 110
						lf_PageWidth = 0
						lb_FirstPage = False
						lb_FirstColumn = True
					End If
					If lb_FirstColumn Then
						li_PageColumns = li_PageColumns + 1
						lr_Column = bo_RpXML.CreateElement("Column")
						lf_PageHeight = 110
						lb_FirstColumn = False
					End If
					lr_Element = bo_RpXML.CreateElement("Date")
					lr_Element.InnerText = Format(CDate(lu_Reader.Item("PayDate")), gu_Core.Co.DateFormat)
					lr_Column.AppendChild(lr_Element)

					lf_PageHeight = lf_PageHeight + Me.bo_Layout.BodyY
					If lf_PageHeight > Me.bo_Layout.UsableHeight - 50 Then
						lr_Page.AppendChild(lr_Column)
						lb_FirstColumn = True
						lf_PageWidth = lf_PageWidth + (Me.bo_Layout.BodyY * 7) ' hard-coded to 7 columns wide
					End If
					' Closing the page here makes the next row open a new PageN with its width
					' reset to 0. With BodyY 20 and UsableWidth 800 the limit is 660, so the fifth
					' column (width 700) ends the page.
					If lf_PageWidth > Me.bo_Layout.UsableWidth - (Me.bo_Layout.BodyY * 7) Then
						lr_ReportData.AppendChild(lr_Page)
						lb_FirstPage = True
					End If

				Loop

				' add the last column/page
				If Not lb_FirstColumn Then
					lr_Page.AppendChild(lr_Column)
				End If
				If Not lb_FirstPage Then
					lr_ReportData.AppendChild(lr_Page)
				End If
			End If

			Finally
				lu_Reader.Close()
			End Try

		End If

		bo_RpXML.DocumentElement.AppendChild(lr_ReportData)
		Me.bi_TotalPages = li_Page
	End Sub
#End Region
End Class
