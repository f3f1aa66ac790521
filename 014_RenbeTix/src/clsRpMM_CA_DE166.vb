' Reads the California magnetic media file named by the submitter settings, turns it into an XML
' form document, then draws that document one page per print event. Generate must run first,
' because it stores the report controller and the built document in shared fields that PrintPage
' reads. In the file, each RE line sets the current employer name and FEIN, and each RS line sets
' the state ID. Every RST line then writes one Firm element from those values plus its own
' amounts. Firms are grouped into Page elements, and the Setup counts are filled in once reading
' ends.
Imports Microsoft.VisualBasic
Imports System.IO
Imports System.Console
Imports RenbeTix.Support
Imports RenbeTix.Support.cEnumB
Imports RenbeTix.Support.Magnetic_Media
Imports RenbeTix.Data.Company.Settings

Public Class clsRpMM_CA_DE166

  ''' <summary>
  ''' Set by Generate and read by PrintPage; PrintPage fails on its first use of it if Generate has
  ''' not stored a controller yet.
  ''' </summary>
  Private Shared mo_RpCtrl As clsRpController
#Region " Generate Report "


  ''' <summary>
  ''' Shared form document that Generate rebuilds on each call and that PrintPage hands to the form
  ''' printer page by page.
  ''' </summary>
  Private Shared doc As New System.Xml.XmlDocument()

  Friend Shared Sub Generate(ByVal ao_RpCtrl As clsRpController)
    mo_RpCtrl = ao_RpCtrl

    ' The drive setting is joined directly to the file name setting with no separator added, so
    ' with the defaults the path is A:\MMREF.
    Dim s_Path As String = go_Program.GetSetting("Mag Media Submitter", "Disk Drive", "A:\")
    s_Path = s_Path & go_Program.GetSetting("Mag Media Submitter", "CA File Name", "MMREF")

    doc = New System.Xml.XmlDocument()
    'Add a root node.
    doc.LoadXml("<Form>" & _
      "<Title>California DE 166</Title>" & _
      "</Form>")
    Dim xmlnode As System.Xml.XmlNode
    Dim xmldecl As System.Xml.XmlDeclaration
    xmldecl = doc.CreateXmlDeclaration("1.0", Nothing, Nothing)

    'Add the new node to the document.
    Dim root As System.Xml.XmlElement = doc.DocumentElement
    doc.InsertBefore(xmldecl, root)

    root.AppendChild(clsRpSupport.XML_Submitter(doc))

    Dim el_FI, el_SE As System.Xml.XmlElement

    el_SE = doc.CreateElement("Setup")
    Dim el As System.Xml.XmlElement

    'Quarter
    el = doc.CreateElement("Quarter")
    ' Written as one more than the value cGen.Quarter returns for the controller's end date.
    el.InnerText = CStr(cGen.Quarter(go_RpController.DateEnd) + 1)
    el_SE.AppendChild(el)

    'Year
    el = doc.CreateElement("Year")
    el.InnerText = "2006"
    el_SE.AppendChild(el)

    'Media
    el = doc.CreateElement("Media")
    el.InnerText = go_Program.GetSetting("Mag Media Submitter", "CA Media", "Disk")
    el_SE.AppendChild(el)

    'Test
    el = doc.CreateElement("Test")
    el.InnerText = go_Program.GetSetting("Mag Media Submitter", "CA Test", "0")
    el_SE.AppendChild(el)

    ' FirmCount and TotalPages start at zero and are overwritten after the file has been read.
    el = doc.CreateElement("FirmCount")
    el.InnerText = "0"
    el_SE.AppendChild(el)

    el = doc.CreateElement("TotalPages")
    el.InnerText = "0"
    el_SE.AppendChild(el)

    el = doc.CreateElement("Inventory")
    el.InnerText = go_Program.GetSetting("Mag Media Submitter", "Inventory Number", "1")
    el_SE.AppendChild(el)

    root.AppendChild(el_SE)

    Dim s_FEIN As String
    Dim s_SEIN As String

    Dim i_Page As Integer = 1
    Dim b_First As Boolean = False

    ' i_Pages counts pages already appended to root, i_Fins counts all firms, and i_Firms counts
    ' firms on the current page only.
    Dim i_Pages As Integer = 0
    Dim i_Fins As Integer = 0
    Dim i_Firms As Integer = 0

    Dim el_Page As System.Xml.XmlElement = doc.CreateElement("Page" & CStr(i_Page))

    Dim s_Amount As String
    Dim io_DE166 As StreamReader = Nothing

    Try
      io_DE166 = New StreamReader(s_Path)

      Dim s_Line As String = ""
      Dim s_Name As String

      While io_DE166.Peek >= 0
        s_Line = io_DE166.ReadLine
        ' Each line is classed by its leading characters, and RST must be tested before RS because
        ' every RST line also starts with RS. A line too short for the Substring raises an error
        ' that the general Catch below reports.
        If s_Line.Substring(0, 2) = "RE" Then
          s_Name = s_Line.Substring(29, 57).Trim
          s_FEIN = s_Line.Substring(7, 9).Trim
        ElseIf s_Line.Substring(0, 3) = "RST" Then

          ' el_SE is reused for each Firm; the Setup element it held before is already attached to
          ' root.
          el_SE = doc.CreateElement("Firm")

          el = doc.CreateElement("Name")
          el.InnerText = s_Name
          el_SE.AppendChild(el)

          el = doc.CreateElement("StateID")
          el.InnerText = s_SEIN
          el_SE.AppendChild(el)


          el = doc.CreateElement("FEIN")
          el.InnerText = s_FEIN
          el_SE.AppendChild(el)

          ' Amounts are fixed-width cents, so a field of 00000000123456 becomes 1234.56; a
          ' non-numeric field makes CDec throw and ends the read.
          el = doc.CreateElement("SubjectWages")
          s_Amount = s_Line.Substring(15, 14)
          el.InnerText = Format(CDec(s_Amount) / 100, "0.00")
          el_SE.AppendChild(el)

          el = doc.CreateElement("PITWages")
          s_Amount = s_Line.Substring(29, 14)
          el.InnerText = Format(CDec(s_Amount) / 100, "0.00")
          el_SE.AppendChild(el)

          el = doc.CreateElement("PITWithheld")
          s_Amount = s_Line.Substring(44, 14)
          el.InnerText = Format(CDec(s_Amount) / 100, "0.00")
          el_SE.AppendChild(el)

          el = doc.CreateElement("NumberOfEmployees")
          s_Amount = s_Line.Substring(3, 7)
          el.InnerText = CStr(CInt(s_Amount))
          el_SE.AppendChild(el)

          el_Page.AppendChild(el_SE)

          i_Fins += 1
          i_Firms += 1

          ' Page 1 holds two firms and later pages hold six. With nine firms, page 1 gets firms
          ' 1-2 and page 2 gets firms 3-8. Firm 9 stays in el_Page for the check after the loop,
          ' giving three pages.
          If i_Page = 1 AndAlso i_Firms = 2 Then
            root.AppendChild(el_Page)
            i_Pages += 1
            i_Page += 1
            el_Page = doc.CreateElement("Page" & CStr(i_Page))
            i_Firms = 0
          ElseIf i_Firms = 6 Then
            root.AppendChild(el_Page)
            i_Pages += 1
            i_Page += 1
            el_Page = doc.CreateElement("Page" & CStr(i_Page))
            i_Firms = 0
          End If

        ElseIf s_Line.Substring(0, 2) = "RS" Then
          'State employer ID
          s_SEIN = s_Line.Substring(247, 8).Trim
        End If
      End While
      io_DE166.Close()
    Catch ex As IOException
      ' After either message reading stops, but the firms and pages gathered so far are kept and
      ' still printed.
      MessageBox.Show("The magnetic media file could not be opened.", "Magnetic Media File", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
    Catch ex As Exception
      MessageBox.Show("The magnetic media file could not be read.", "Magnetic Media File", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
    Finally
      If io_DE166 IsNot Nothing Then
        io_DE166.Close()
      End If
    End Try

    ' Appends the last, partly filled page. When the firm count fills a page exactly, the empty
    ' page element already created is dropped.
    If i_Firms > 0 Then
      root.AppendChild(el_Page)
      i_Pages += 1
    End If

    doc.SelectSingleNode("//Setup/FirmCount").InnerText = CStr(i_Fins)
    doc.SelectSingleNode("//Setup/TotalPages").InnerText = CStr(i_Pages)

    ' PrintPage adds one before printing, so starting at zero makes the first printed page number
    ' 1.
    mo_RpCtrl.PageNumber = 0 '  If try to print the page is advanced by one.
    mo_RpCtrl.TotalPages = i_Pages

    ' The XML copy on disk is a side output only; a failed save is ignored, and printing still
    ' uses the in-memory document.
    Try
      doc.Save("C:\XMLSchemas\Instances\CA_DE166.xml")
    Catch
    End Try

  End Sub


#End Region


#Region " Print Page "

  ''' <summary>
  ''' Draws one page per print event from the controller and document that Generate stored. Without
  ''' permission only the heading and notice are drawn, and HasMorePages is left at its default.
  ''' </summary>
  Public Shared Sub PrintPage(ByVal PArgs As System.Drawing.Printing.PrintPageEventArgs)


    Dim i_Tab As Integer
    Dim i_Line As Integer
    Dim i_TabD As Integer
    Dim i_LineD As Integer
    If mo_RpCtrl.PermissionOK = False Then
      Dim f_Margin As Single = clsRpSupport.Heading(PArgs, mo_RpCtrl, go_Company.Name, mo_RpCtrl.Title, mo_RpCtrl.DateString)
      clsRpSupport.NoPermission(PArgs, f_Margin)
      Exit Sub
    End If
    Dim s_Section As String = "Report:" & mo_RpCtrl.Tag

    ' Get Up/Down, Left/Right
    i_Line = go_Company.GetSetting(s_Section, "Form Up/Down Offset", "0")
    ' Offsets are company settings kept per report tag, read as text and converted to Integer on
    ' assignment.
    i_Tab = go_Company.GetSetting(s_Section, "Form Left/Right Offset", "0")
    i_LineD = go_Company.GetSetting(s_Section, "Data Up/Down Offset", "0")
    i_TabD = go_Company.GetSetting(s_Section, "Data Left/Right Offset", "0")

    ' Get form printing option global flags
    Dim FormHelper As New RenbeTix.TaxForms.FormSupport.FormControlType
    With FormHelper
      .Surface = PArgs.Graphics
      .DataFont = mo_RpCtrl.BodyFont

      ' On screen the stored offsets are ignored. In print, Full applies both offsets, Partial
      ' only the form offset and Data only the data offset. With PageLeft 100 and a form left
      ' offset of 5, the form X is 100 - 25 + 5 = 80.
      If mo_RpCtrl.IsDisplayed Then
        .PrintOption = TaxForms.FormSupport.PrintOption.Image
        .FormOffset = New Point(CInt(mo_RpCtrl.PageLeft) - 25, CInt(mo_RpCtrl.PageTop) - 25)
        .DataOffset = New Point(CInt(mo_RpCtrl.PageLeft) - 25, CInt(mo_RpCtrl.PageTop) - 25)
      Else

        Select Case mo_RpCtrl.FormOption
          Case RpFormOption.Full
            .PrintOption = TaxForms.FormSupport.PrintOption.Image
            .FormOffset = New Point(CInt(mo_RpCtrl.PageLeft) - 25 + i_Tab, CInt(mo_RpCtrl.PageTop) - 25 + i_Line)
            .DataOffset = New Point(CInt(mo_RpCtrl.PageLeft) - 25 + i_TabD, CInt(mo_RpCtrl.PageTop) - 25 + i_LineD)
          Case RpFormOption.Partial
            .PrintOption = TaxForms.FormSupport.PrintOption.Outline
            .FormOffset = New Point(CInt(mo_RpCtrl.PageLeft) - 25 + i_Tab, CInt(mo_RpCtrl.PageTop) - 25 + i_Line)
          Case RpFormOption.Data
            .PrintOption = TaxForms.FormSupport.PrintOption.Data
            .DataOffset = New Point(CInt(mo_RpCtrl.PageLeft) - 25 + i_TabD, CInt(mo_RpCtrl.PageTop) - 25 + i_LineD)
        End Select
      End If
    End With

    ' Auto Increment Page
    mo_RpCtrl.PageNumber += 1

    ' With TotalPages 3, calls 1 and 2 ask for another page and call 3 stops. If no page was
    ' built, TotalPages is 0 and one page is still drawn before printing stops.
    TaxForms.CA_DE166.Print(FormHelper, doc, mo_RpCtrl.PageNumber)

    ' No More Pages ?
    If mo_RpCtrl.PageNumber >= mo_RpCtrl.TotalPages Then
      PArgs.HasMorePages = False
    Else
      PArgs.HasMorePages = True
    End If

  End Sub

#End Region

End Class
