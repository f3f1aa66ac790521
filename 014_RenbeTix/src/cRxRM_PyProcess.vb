' Turns an XML element of remote payroll process results into a paged report and shows it. The
' constructor keeps the element in mx_Data. Generate reads a Summary with its PayDate and Title
' from it, then one Employee entry per Employee child with Name, Result and word-wrapped Notes,
' and splits the entries into PageN elements by height. Process runs Generate or the no-permission
' body before Display, and the display form's print button calls PrintOnPaper.
Imports System.Xml
Imports RenbeTix.Support.cEnumR

Friend Class cRxRM_PyProcess
	Inherits cRxBase

	''' <summary>
	''' Set only by the constructor. Generate needs PayDate, Title and Employee children, and Name,
	''' Result and Notes under each Employee, because reading InnerText from a node that is not
	''' found fails.
	''' </summary>
	Private mx_Data As XmlElement

	Public Sub New(ByVal ax_Data As XmlElement)
		MyBase.new()
		Me.be_Identifier = RpIdentifier.RemotePayProcess
		Me.bs_Title = "Remote Payroll Process Report"
		Me.bb_HasPermission = (gu_Core.Permissions.Checked(Support.cEnumB.UserPermission.RemotePayroll) = True)
		Me.bb_ShowFileButton = False
		Me.bb_ShowSetupButton = False ' no setup screen for process
		Me.GetLayout()
		Me.mx_Data = ax_Data
	End Sub
	Public Sub Process()
		If Not Me.bb_HasPermission Then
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
		Dim li_LineCount As Integer
		Dim li_Page As Integer
		Dim lf_LinePosition As Single

		Dim ls_NoteLineCurrent, ls_NoteLinesOnPage As String
		Dim li_LinesOnPage As Integer
		Dim larr_NoteLines() As String
		Dim li_NoteIndex As Integer
		Dim lr_Row As XmlElement, lr_Node As XmlNode
		Dim lr_Any As XmlElement

		Dim lr_ReportData As XmlElement
		Dim lr_Column, lr_Node2 As XmlElement

		Me.Base_XML_Declaration()
		Me.Base_XML_Layout()
		Me.Base_XML_Company()

		lr_ReportData = bo_RpXML.CreateElement("ReportData")

		If Me.bb_HasPermission = False Then
			' no data
			li_Page = 1
		Else
			' --------------------------------------------------------
			'  s u m m a r y   t o t a l s
			lr_Node2 = bo_RpXML.CreateElement("Summary")
			lr_Any = bo_RpXML.CreateElement("PayDate")
			lr_Any.InnerText = Me.mx_Data.SelectSingleNode("PayDate").InnerText
			lr_Node2.AppendChild(lr_Any)

			lr_Any = bo_RpXML.CreateElement("Title")
			lr_Any.InnerText = Me.mx_Data.SelectSingleNode("Title").InnerText
			lr_Node2.AppendChild(lr_Any)
			lr_ReportData.AppendChild(lr_Node2)

			' --------------------------------------------------------
			' e m p l o y e e   p a g e s
			li_Page = 1
			li_LineCount = 0
			lr_Column = bo_RpXML.CreateElement("Page" & CStr(li_Page))
			lf_LinePosition = Me.bo_Layout.StartPosition

			For Each lr_Node In Me.mx_Data.SelectNodes("Employee")
				lr_Row = bo_RpXML.CreateElement("Employee")
				lr_Any = bo_RpXML.CreateElement("Name")
				lr_Any.InnerText = lr_Node.SelectSingleNode("Name").InnerText
				lr_Row.AppendChild(lr_Any)

				lr_Any = bo_RpXML.CreateElement("Result")
				lr_Any.InnerText = lr_Node.SelectSingleNode("Result").InnerText
				lr_Row.AppendChild(lr_Any)

				' The name and result take one line, and any notes add to it below.
				li_LineCount = 1

				If lr_Node.SelectSingleNode("Notes").InnerText.Length > 0 Then
					ls_NoteLinesOnPage = lr_Node.SelectSingleNode("Notes").InnerText
					' Putting a space after each line break keeps the break attached to the word
					' before it when the text is split on spaces, so the wrapped notes keep their
					' own breaks.
					ls_NoteLinesOnPage = Replace(ls_NoteLinesOnPage, vbCrLf, vbCrLf & " ")
					larr_NoteLines = Split(ls_NoteLinesOnPage, " ")
					ls_NoteLinesOnPage = ""
					ls_NoteLineCurrent = ""
					li_LinesOnPage = 0

					For li_NoteIndex = 0 To larr_NoteLines.GetUpperBound(0)
						' Wrapping is greedy: a word that would take the current line past 100
						' characters ends that line with a break and starts the next one. For
						' example, a current line of 96 characters plus a 5-letter word gives 101,
						' so the word moves down. Only these added breaks are counted in
						' li_LinesOnPage.
						If ls_NoteLineCurrent.Length + larr_NoteLines(li_NoteIndex).Length > 100 Then
							ls_NoteLinesOnPage = ls_NoteLinesOnPage & ls_NoteLineCurrent & vbCrLf
							ls_NoteLineCurrent = larr_NoteLines(li_NoteIndex) & " "
							li_LinesOnPage = li_LinesOnPage + 1
						Else
							ls_NoteLineCurrent = ls_NoteLineCurrent & larr_NoteLines(li_NoteIndex) & " "
						End If
					Next li_NoteIndex

					ls_NoteLinesOnPage = ls_NoteLinesOnPage & ls_NoteLineCurrent
					li_LinesOnPage = li_LinesOnPage + 1
					lr_Any = bo_RpXML.CreateElement("Notes")
					lr_Any.InnerText = ls_NoteLinesOnPage
					lr_Row.AppendChild(lr_Any)
					' One more line is added after the notes, so 3 wrapped lines make the row 1 +
					' 3 + 1 = 5 lines.
					li_LineCount = li_LineCount + li_LinesOnPage + 1
				End If

				' li_LineCount holds the lines of the current row only. The row that would pass UsableHeight
				' less 50 opens the next page.
				If (lf_LinePosition + Me.bo_Layout.BodyY * li_LineCount) > (Me.bo_Layout.UsableHeight - 50) Then
					lr_ReportData.AppendChild(lr_Column)
					li_Page = li_Page + 1
					lr_Column = bo_RpXML.CreateElement("Page" & CStr(li_Page))
					' The row is the first on the new page, so the position starts past it: with
					' StartPosition 100, BodyY 20 and 5 lines it is 200.
					lf_LinePosition = Me.bo_Layout.StartPosition + Me.bo_Layout.BodyY * li_LineCount
					lr_Column.AppendChild(lr_Row)
				Else
					lr_Column.AppendChild(lr_Row)
					lf_LinePosition = lf_LinePosition + Me.bo_Layout.BodyY * li_LineCount
				End If
			Next
			' The last page is always added, so with no Employee children the report has one empty
			' Page1.
			lr_ReportData.AppendChild(lr_Column)
		End If

		bo_RpXML.DocumentElement.AppendChild(lr_ReportData)
		Me.bi_TotalPages = li_Page
	End Sub
#End Region
End Class
