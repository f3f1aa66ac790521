' Builds an XML data document for the Tennessee LB-0851 transmittal from a fixed-width wage file
' and prints it one page per employer. Generate reads the file record by record. Each "E" record
' opens a CompanyN element, and the following "T" record closes it with a wage total. Generate
' then sets the shared controller's page counters and saves a copy through GenerateFinal.
' PrintPage draws page PageNumber of the shared document through TaxForms.TN_LB0851, so Generate
' must run before printing.
Imports System.Xml

Public Class clsRpMM_TN_LB0851

  'Tennessee LB-0851

#Region " Declarations "
  Private Shared mo_RpCtrl As clsRpController

#End Region
#Region " Generate Reports "

  Private Shared doc As New XmlDocument()
  Friend Shared Sub Generate(ByVal ao_RpCtrl As clsRpController)
    Cursor.Current = Cursors.WaitCursor

    mo_RpCtrl = ao_RpCtrl

    ' Drive and file name are joined with no separator, so the drive setting has to end with a
    ' backslash, as its default does.
    Dim file As String = go_Program.GetSetting("Mag Media Submitter", "Disk Drive", "A:\")
    file &= go_Program.GetSetting("Mag Media Submitter", "TN UI File Name", "UIWAGE.TXT")

    doc = New XmlDocument
    doc.LoadXml("<Form><Title>Tennessee LB-0851</Title></Form>")

    Dim data As String
    Dim xnNode As XmlElement
    Dim xnRoot As XmlNode
    Dim xnMain As XmlElement
    Dim sData As String

    Dim dc As XmlDeclaration = doc.CreateXmlDeclaration("1.0", Nothing, Nothing)
    xnMain = doc.DocumentElement
    doc.InsertBefore(dc, xnMain)

    xnNode = doc.CreateElement("IsMagMedia")
    xnNode.InnerText = "True"
    xnMain.AppendChild(xnNode)

    ' Starts False and becomes True only after the whole file has been read without an exception.
    xnNode = doc.CreateElement("MagMediaValid")
    xnNode.InnerText = "False"
    xnMain.AppendChild(xnNode)

    xnMain.AppendChild(clsRpTX_State.XML_ReportPeriod(doc, "TN"))

    Dim empCount As Integer = 0
    Dim reader As System.IO.StreamReader = Nothing
    Try
      reader = New System.IO.StreamReader(file)
      Do While reader.Peek >= 0
        data = reader.ReadLine()
        ' The record type is the first character; an empty line makes Substring throw, which ends
        ' reading through the Catch.
        If data.Substring(0, 1) = "E" Then
          empCount += 1
          ' Companies are numbered from 1 in file order, so the third "E" record becomes Company3;
          ' this count is also the page total.
          xnRoot = doc.CreateElement("Company" & CStr(empCount))
          xnNode = doc.CreateElement("StateAccountNumber")
          xnNode.InnerText = data.Substring(172, 8)
          xnRoot.AppendChild(xnNode)
          xnNode = doc.CreateElement("FEIN")
          xnNode.InnerText = data.Substring(5, 9)
          xnRoot.AppendChild(xnNode)
          xnNode = doc.CreateElement("Name")
          xnNode.InnerText = data.Substring(23, 50)
          xnRoot.AppendChild(xnNode)
          xnNode = doc.CreateElement("Address")
          xnNode.InnerText = data.Substring(73, 40)
          xnRoot.AppendChild(xnNode)
          xnNode = doc.CreateElement("City")
          xnNode.InnerText = data.Substring(113, 25)
          xnRoot.AppendChild(xnNode)
          xnNode = doc.CreateElement("State")
          xnNode.InnerText = data.Substring(138, 2)
          xnRoot.AppendChild(xnNode)
          xnNode = doc.CreateElement("PostalCode")
          ' The postal code is characters 154 to 158 followed by characters 149 to 153 of the
          ' record.
          xnNode.InnerText = data.Substring(153, 5) & data.Substring(148, 5)
          xnRoot.AppendChild(xnNode)

        End If
        If data.Substring(0, 1) = "T" Then
          xnNode = doc.CreateElement("TotalWages")
          sData = data.Substring(26, 14)
          ' The field holds cents with no decimal point, so 00000001234567 becomes 12345.67.
          sData = Format(CDec(sData) / 100, "0.00")
          xnNode.InnerText = sData
          xnRoot.AppendChild(xnNode)
          ' A company is attached to the document only when its "T" record arrives, so an "E"
          ' record with no following "T" never appears.
          xnMain.AppendChild(xnRoot)
        End If
      Loop
      reader.Close()
      doc.SelectSingleNode("//MagMediaValid").InnerText = "True"

    Catch ex As Exception
      ' Any failure while opening or reading lands here with the same message, and MagMediaValid
      ' stays False; companies read before the failure stay in the document.
      sData = file & vbCrLf & vbCrLf
      sData &= "The magnetic media file could not be found or could not be opened." & vbCrLf
      sData &= "The transmittal report requires this file. Click the Create File button to create the file."
      MessageBox.Show(sData, "Magnetic Media File Unavailable", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
    Finally
      If reader IsNot Nothing Then reader.Close()
    End Try


    mo_RpCtrl.TotalPages = empCount
    mo_RpCtrl.PageNumber = 0
    mo_RpCtrl.PrintIndex = 0

    GenerateFinal()

  End Sub

  Friend Shared Sub GenerateFinal()
    Try
      ' A failed save is ignored, and printing still uses the in-memory document.
      doc.Save("C:\XMLSchemas\Instances\TN_LB0851.xml")
    Catch
    End Try

    mo_RpCtrl.PageNumber = 0
    mo_RpCtrl.PrintIndex = 0
    Cursor.Current = Cursors.Default

  End Sub

#End Region
#Region " PrintPage "

#Region " Support Procedures "

  Public Shared Sub PrintPage(ByVal PArgs As System.Drawing.Printing.PrintPageEventArgs)
    ' ** Header **
    ' ** Body **

    If mo_RpCtrl.PermissionOK = False Then
      ' Without permission only the heading and a no-permission notice are drawn, HasMorePages
      ' stays unset and PageNumber is not advanced.
      Dim y As Single
      y = clsRpSupport.Heading(PArgs, mo_RpCtrl, go_Company.Name, mo_RpCtrl.Title, mo_RpCtrl.DateString)
      clsRpSupport.NoPermission(PArgs, y)
      Exit Sub
    End If

    ' Offsets are stored per report under "Report:" plus the controller's Tag and are added only
    ' when printing, not when the report is shown on screen.
    Dim lUpDownFormOffset As Integer = CInt(go_Company.GetSetting("Report:" & mo_RpCtrl.Tag, "Form Up/Down Offset", "0"))
    Dim lLeftRightFormOffset As Integer = CInt(go_Company.GetSetting("Report:" & mo_RpCtrl.Tag, "Form Left/Right Offset", "0"))
    Dim lUpDownDataOffset As Integer = CInt(go_Company.GetSetting("Report:" & mo_RpCtrl.Tag, "Data Up/Down Offset", "0"))
    Dim lLeftRightDataOffset As Integer = CInt(go_Company.GetSetting("Report:" & mo_RpCtrl.Tag, "Data Left/Right Offset", "0"))
    Dim oFCT As New TaxForms.FormSupport.FormControlType
    With oFCT
      .Surface = PArgs.Graphics
      .DataFont = mo_RpCtrl.BodyFont
      If mo_RpCtrl.IsDisplayed Then
        .PrintOption = TaxForms.FormSupport.PrintOption.PrintFormData
        ' Both origins sit 25 units left of and above the page margins; a PageLeft of 100 and
        ' PageTop of 50 give (75, 25).
        .FormOffset = New Point(CInt(mo_RpCtrl.PageLeft) - 25, CInt(mo_RpCtrl.PageTop) - 25)
        .DataOffset = New Point(CInt(mo_RpCtrl.PageLeft) - 25, CInt(mo_RpCtrl.PageTop) - 25)
      Else
        Select Case mo_RpCtrl.FormOption
          Case Support.cEnumB.RpFormOption.Both
            .PrintOption = TaxForms.FormSupport.PrintOption.PrintFormData
            .FormOffset = New Point(CInt(mo_RpCtrl.PageLeft) - 25 + lLeftRightFormOffset, CInt(mo_RpCtrl.PageTop) - 25 + lUpDownFormOffset)
            .DataOffset = New Point(CInt(mo_RpCtrl.PageLeft) - 25 + lLeftRightDataOffset, CInt(mo_RpCtrl.PageTop) - 25 + lUpDownDataOffset)
          Case Support.cEnumB.RpFormOption.Form
            .PrintOption = TaxForms.FormSupport.PrintOption.PrintForm
            .FormOffset = New Point(CInt(mo_RpCtrl.PageLeft) - 25 + lLeftRightFormOffset, CInt(mo_RpCtrl.PageTop) - 25 + lUpDownFormOffset)
          Case Support.cEnumB.RpFormOption.Data
            .PrintOption = TaxForms.FormSupport.PrintOption.PrintData
            .DataOffset = New Point(CInt(mo_RpCtrl.PageLeft) - 25 + lLeftRightDataOffset, CInt(mo_RpCtrl.PageTop) - 25 + lUpDownDataOffset)
          Case Support.cEnumB.RpFormOption.None
            .PrintOption = TaxForms.FormSupport.PrintOption.PrintNone
            .DataOffset = New Point(CInt(mo_RpCtrl.PageLeft) - 25 + lLeftRightDataOffset, CInt(mo_RpCtrl.PageTop) - 25 + lUpDownDataOffset)
        End Select
      End If

    End With
    TaxForms.TN_LB0851.Print(oFCT, doc, mo_RpCtrl.PageNumber, mo_RpCtrl.BodyFont)

    ' ** Footer **

    If mo_RpCtrl.TotalPages > 0 Then
      ' PageNumber counts from 0, so with TotalPages 3 pages 0 and 1 ask for more and page 2 ends
      ' the job; with TotalPages 0, HasMorePages keeps its default and PageNumber stays 0.
      If mo_RpCtrl.PageNumber < mo_RpCtrl.TotalPages - 1 Then
        PArgs.HasMorePages = True
      Else
        PArgs.HasMorePages = False
      End If
      mo_RpCtrl.PageNumber += 1
    End If


  End Sub

#End Region

#End Region

End Class
