' Builds an XML document for a Virginia magnetic media transmittal form from a fixed-width wage
' file, then prints it one page at a time. Generate must run first. It fills the shared document
' with submitter and setup data and adds one Company element per employer record, grouped into
' numbered Page elements. It also stores the page count on the report controller. PrintPage then
' passes that document and the next page number to the TaxForms printer, placing form and data by
' the controller's margins and the company's calibration offsets.
Imports RenbeTix.Support

Public Class clsRpMM_VA_VECMM001

	Private Shared mo_RpCtrl As clsRpController

	Friend Shared Sub Generate(ByVal ao_RpCtrl As clsRpController)

		mo_RpCtrl = ao_RpCtrl
		Dim li_Index As Integer
		Dim li_PageIndex As Integer
		Dim lo_File As System.IO.StreamReader = Nothing
		Dim ls_LineIn As String
		' The drive setting and file name are joined directly, so the drive setting must end in a
		' separator, as the default does.
		Dim ls_FileName As String = go_Program.GetSetting("Mag Media Submitter", "Disk Drive", "A:\")
		ls_FileName = ls_FileName & go_Program.GetSetting("Mag Media Submitter", "VA UI File Name", "W2REPORT")

		doc = New System.Xml.XmlDocument()
		doc.LoadXml("<Form><Title>Virginia Magnetic Media Transmittal Form</Title></Form>")

		Dim xmlDec As System.Xml.XmlDeclaration = doc.CreateXmlDeclaration("1.0", Nothing, Nothing)
		Dim xmlRoot As System.Xml.XmlElement = doc.DocumentElement
		Dim x_VAP As System.Xml.XmlElement
		doc.InsertBefore(xmlDec, xmlRoot)

		xmlRoot.AppendChild(clsRpSupport.XML_Submitter(doc))
		Dim x_Setup As System.Xml.XmlElement
		Dim x_Element As System.Xml.XmlElement

		x_Setup = doc.CreateElement("Setup")
		x_Element = doc.CreateElement("InventoryNumber")
		x_Element.InnerText = go_Program.GetSetting("Mag Media Submitter", "Inventory Number", "1")
		x_Setup.AppendChild(x_Element)
		x_Element = doc.CreateElement("Quarter")
		x_Element.InnerText = CStr(cGen.Quarter(go_RpController.DateEnd) + 1)
		x_Setup.AppendChild(x_Element)
		x_Element = doc.CreateElement("Year")
		x_Element.InnerText = "2006"
		x_Setup.AppendChild(x_Element)
		x_Element = doc.CreateElement("Media")
		x_Element.InnerText = go_Program.GetSetting("Mag Media Submitter", "VA Media", "Disk")
		x_Setup.AppendChild(x_Element)

		xmlRoot.AppendChild(x_Setup)

		li_PageIndex = 1
		li_Index = 0

		' Companies are grouped under elements named Page1, Page2 and so on, and each page element
		' is attached to the root only once it fills or the file ends.
		x_VAP = doc.CreateElement("Page" + CStr(li_PageIndex))

		Try
			lo_File = New System.IO.StreamReader(ls_FileName)
			Do While lo_File.Peek >= 0
				ls_LineIn = lo_File.ReadLine()
				' An RE record supplies the FEIN from the nine characters at offset 7. The line
				' straight after it supplies the UI account from the twenty characters at offset
				' 257. A line too short for these offsets, or a missing follow-up line, throws and
				' lands in the general Catch below.
				If ls_LineIn.Substring(0, 2) = "RE" Then
					x_Setup = doc.CreateElement("Company")
					x_Element = doc.CreateElement("FEIN")
					x_Element.InnerText = ls_LineIn.Substring(7, 9).Trim
					x_Setup.AppendChild(x_Element)
					ls_LineIn = lo_File.ReadLine
					x_Element = doc.CreateElement("UIAccount")
					x_Element.InnerText = ls_LineIn.Substring(257, 20).Trim
					x_Setup.AppendChild(x_Element)
					x_VAP.AppendChild(x_Setup)
					li_Index += 1
				End If
				' The first page takes 4 companies and each later page takes 25. For 30 companies,
				' Page1 gets 4, Page2 gets 25, and the last one goes to Page3 after the loop.
				If (li_PageIndex = 1 And li_Index >= 4) Or li_Index >= 25 Then
					xmlRoot.AppendChild(x_VAP)
					li_Index = 0
					li_PageIndex += 1
					x_VAP = doc.CreateElement("Page" + CStr(li_PageIndex))
				End If
			Loop
			lo_File.Close()
			' When the last page closed exactly full, the loop has already started an empty next
			' page, so the count is stepped back. With 29 companies, li_PageIndex ends at 3 with
			' no entries and is reduced to 2.
			If li_Index <> 0 Then
				xmlRoot.AppendChild(x_VAP)
			ElseIf li_PageIndex > 1 Then
				li_PageIndex -= 1
			End If
		Catch Exc As System.IO.IOException
			MessageBox.Show("The magnetic media file could not be opened.", "Magnetic Media File", MessageBoxButtons.OK, MessageBoxIcon.Warning)
		Catch
			MessageBox.Show("The magnetic media file could not be read completely.", "Magnetic Media File", MessageBoxButtons.OK, MessageBoxIcon.Warning)
		Finally
			If lo_File IsNot Nothing Then
				lo_File.Close()
			End If
		End Try

		' PageNumber restarts at 0 because PrintPage increments it before printing, so the first
		' printed page is 1.
		mo_RpCtrl.PageNumber = 0
		mo_RpCtrl.TotalPages = li_PageIndex

		Try
			doc.Save("C:\XMLSchemas\Instances\myVAVECMM001.xml")
		Catch

		End Try

	End Sub

	''' <summary>
	''' Generate replaces this document and PrintPage reads it for every page.
	''' </summary>
	Private Shared doc As New System.Xml.XmlDocument

	Public Shared Sub PrintPage(ByVal PArgs As System.Drawing.Printing.PrintPageEventArgs)

		Dim li_FUD As Integer
		Dim li_FLR As Integer
		Dim li_DUD As Integer
		Dim li_DLR As Integer

		If mo_RpCtrl.PermissionOK = False Then
			Dim lf_YPos As Single = clsRpSupport.Heading(PArgs, mo_RpCtrl, go_Company.Name, mo_RpCtrl.Title, mo_RpCtrl.DateString)
			clsRpSupport.NoPermission(PArgs, lf_YPos)
			Exit Sub
		End If

		' Calibration offsets are read per report tag and are added only when printing to paper.
		li_FUD = CInt(go_Company.GetSetting("Report:" + mo_RpCtrl.Tag, "Form Up/Down Offset", "0"))
		li_FLR = CInt(go_Company.GetSetting("Report:" + mo_RpCtrl.Tag, "Form Left/Right Offset", "0"))
		li_DUD = CInt(go_Company.GetSetting("Report:" + mo_RpCtrl.Tag, "Data Up/Down Offset", "0"))
		li_DLR = CInt(go_Company.GetSetting("Report:" + mo_RpCtrl.Tag, "Data Left/Right Offset", "0"))

		Dim lo_FormCtrl As New TaxForms.FormSupport.FormControlType

		With lo_FormCtrl

			.Surface = PArgs.Graphics
			.DataFont = mo_RpCtrl.BodyFont

			' Preview ignores calibration. Each print mode sets only the offsets it draws with:
			' full form sets both, inverted preprinted only the form offset, and preprinted only
			' the data offset. For example, PageLeft 50 with a form left/right offset of 3 puts
			' the form X at 28.
			If mo_RpCtrl.IsDisplayed Then
				.PrintOption = TaxForms.FormSupport.PrintOption.Preview + TaxForms.FormSupport.PrintOption.Variable
				.FormOffset = New System.Drawing.Point(CInt(mo_RpCtrl.PageLeft) - 25, CInt(mo_RpCtrl.PageTop) - 25)
				.DataOffset = New System.Drawing.Point(CInt(mo_RpCtrl.PageLeft) - 25, CInt(mo_RpCtrl.PageTop) - 25)
			Else
				Select Case mo_RpCtrl.FormOption
					Case cEnumB.RpFormOption.FullForm
						.PrintOption = TaxForms.FormSupport.PrintOption.Print + TaxForms.FormSupport.PrintOption.Variable
						.FormOffset = New System.Drawing.Point(CInt(mo_RpCtrl.PageLeft) - 25 + li_FLR, CInt(mo_RpCtrl.PageTop) - 25 + li_FUD)
						.DataOffset = New System.Drawing.Point(CInt(mo_RpCtrl.PageLeft) - 25 + li_DLR, CInt(mo_RpCtrl.PageTop) - 25 + li_DUD)
					Case cEnumB.RpFormOption.PreprintedForm_Inverted
						.PrintOption = TaxForms.FormSupport.PrintOption.Print + TaxForms.FormSupport.PrintOption.Preprinted
						.FormOffset = New System.Drawing.Point(CInt(mo_RpCtrl.PageLeft) - 25 + li_FLR, CInt(mo_RpCtrl.PageTop) - 25 + li_FUD)
					Case cEnumB.RpFormOption.PreprintedForm
						.PrintOption = TaxForms.FormSupport.PrintOption.Preprinted
						.DataOffset = New System.Drawing.Point(CInt(mo_RpCtrl.PageLeft) - 25 + li_DLR, CInt(mo_RpCtrl.PageTop) - 25 + li_DUD)
				End Select
			End If

			mo_RpCtrl.PageNumber += 1

			TaxForms.VA_VECMM001.Print(lo_FormCtrl, doc, mo_RpCtrl.PageNumber)

			' Pages are requested until PageNumber reaches the TotalPages set by Generate.
			If mo_RpCtrl.PageNumber >= mo_RpCtrl.TotalPages Then
				PArgs.HasMorePages = False
			Else
				PArgs.HasMorePages = True
			End If

		End With

	End Sub

End Class
