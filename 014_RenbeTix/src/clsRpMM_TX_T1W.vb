' Builds an XML data document for the Texas magnetic media transmittal from a fixed-width wage
' file and splits it into pages of up to 22 companies. Generate adds submitter and setup data,
' then reads the file. An "E" record opens a Company element, each "S" record counts one employee,
' and the "T" record adds the totals and places the company on the current page. Generate records
' the page total on the shared controller and saves a copy through GenerateFinal. PrintPage then
' draws page PageNumber of the shared document through TaxForms.TX_T1W.
Imports System.Xml

Public Class clsRpMM_TX_T1W

  'Texas Magnetic Media Submission

#Region " Declarations "
  Private Shared mo_RpCtrl As clsRpController

#End Region
#Region " Generate Reports "

  Private Shared doc As New XmlDocument()
  Friend Shared Sub Generate(ByVal ao_RpCtrl As clsRpController)
    Cursor.Current = Cursors.WaitCursor

    mo_RpCtrl = ao_RpCtrl

    Dim empCount As Integer

    Dim file As String = go_Program.GetSetting("Mag Media Submitter", "Disk Drive", "A:\")
    file &= go_Program.GetSetting("Mag Media Submitter", "TX UI File Name", "TWCWAGES.ICE")

    doc = New XmlDocument
    doc.LoadXml("<Form><Title>Texas Magnetic Media Transmittal Form</Title></Form>")

    Dim data As String
    Dim xnPage As XmlElement

    Dim dc As XmlDeclaration = doc.CreateXmlDeclaration("1.0", Nothing, Nothing)
    Dim xnRoot As XmlNode = doc.DocumentElement
    doc.InsertBefore(dc, xnRoot)

    xnRoot.AppendChild(clsRpSupport.XML_Submitter(doc))

    Dim xnSetup As XmlElement = doc.CreateElement("Setup")
    Dim xnNode As XmlElement

    xnNode = doc.CreateElement("Quarter")
    ' The stored quarter is one more than what cGen.Quarter returns for the global controller's
    ' end date.
    xnNode.InnerText = CStr(RenbeTix.Support.cGen.Quarter(go_RpController.DateEnd) + 1)
    xnSetup.AppendChild(xnNode)

    xnNode = doc.CreateElement("Year")
    xnNode.InnerText = "2006"
    xnSetup.AppendChild(xnNode)

    xnNode = doc.CreateElement("Media")
    xnNode.InnerText = go_Program.GetSetting("Mag Media Submitter", "TX Media", "Disk")
    xnSetup.AppendChild(xnNode)

    xnRoot.AppendChild(xnSetup)

    ' pageCount starts at 1 because Page1 is created before any record is read; rowCount counts
    ' companies on the current page.
    Dim pageCount As Integer = 1
    Dim rowCount As Integer = 0

    xnPage = doc.CreateElement("Page" & CStr(pageCount))

    Dim reader As System.IO.StreamReader = Nothing
    Try
      reader = New System.IO.StreamReader(file)
      Do While reader.Peek >= 0
        data = reader.ReadLine()
        Select Case data.Substring(0, 1)
          Case "E"
            ' xnSetup is reused to hold the company being built; the Setup element already on the
            ' root is unaffected.
            xnSetup = doc.CreateElement("Company")
            xnNode = doc.CreateElement("UIAccount")
            xnNode.InnerText = data.Substring(172, 9).Trim
            xnSetup.AppendChild(xnNode)
            xnNode = doc.CreateElement("Name")
            xnNode.InnerText = data.Substring(23, 50).Trim
            xnSetup.AppendChild(xnNode)
            ' empCount restarts per company, so Employees counts only the "S" records between this
            ' "E" and its "T".
            empCount = 0
            rowCount += 1
          Case "S"
            empCount += 1
          Case "T"
            xnNode = doc.CreateElement("TotalWages")
            ' Values are trimmed and wages kept as written, with no division by 100 as in the
            ' Tennessee report.
            xnNode.InnerText = data.Substring(27, 14).Trim
            xnSetup.AppendChild(xnNode)
            xnNode = doc.CreateElement("TaxableWages")
            xnNode.InnerText = data.Substring(54, 14).Trim
            xnSetup.AppendChild(xnNode)
            xnNode = doc.CreateElement("Employees")
            xnNode.InnerText = CStr(empCount)
            xnSetup.AppendChild(xnNode)

            xnPage.AppendChild(xnSetup)

            ' rowCount rises on "E" but the page closes here on "T", so the 22nd company lands on
            ' the full page before a new one starts; 45 companies give pages of 22, 22 and 1.
            If rowCount >= 22 Then
              xnRoot.AppendChild(xnPage)
              rowCount = 0
              pageCount += 1
              xnPage = doc.CreateElement("Page" & CStr(pageCount))
            End If
        End Select
      Loop
      reader.Close()
      ' A fresh page is always created after a full one, so when the last page filled exactly an
      ' empty page is left over and dropped; 44 companies end with pageCount 3, lowered to 2.
      If rowCount <> 0 Then
        xnRoot.AppendChild(xnPage)
      Else
        pageCount -= 1
      End If

      ' If there is only one page let the page count be two
      If pageCount = 1 And rowCount > 1 Then
        pageCount = 2
      End If

      xnSetup = doc.CreateElement("Totals")

      xnNode = doc.CreateElement("Pages")
      xnNode.InnerText = CStr(pageCount)
      xnSetup.AppendChild(xnNode)

      xnRoot.AppendChild(xnSetup)


    Catch IOerr As System.IO.IOException
      ' A missing file raises FileNotFoundException, an IOException, and lands here; other
      ' failures take the next handler. Either way no Totals element is written and pageCount
      ' keeps its value at the failure.
      MessageBox.Show("The magnetic media file could not be opened.", "Magnetic Media File", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
    Catch ex As Exception
      MessageBox.Show("The magnetic media file could not be read completely.", "Magnetic Media File", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
    Finally
      If Not reader Is Nothing Then reader.Close()
    End Try

    mo_RpCtrl.PageNumber = 0
    ' An empty file ends with pageCount 0, so PrintPage never sets HasMorePages.
    mo_RpCtrl.TotalPages = pageCount
    mo_RpCtrl.PrintIndex = 0

    GenerateFinal()

  End Sub

  Friend Shared Sub GenerateFinal()
    Try
      ' A failed save is ignored, and printing still uses the in-memory document.
      doc.Save("C:\XMLSchemas\Instances\TX_T1W.xml")
    Catch
    End Try

  End Sub

#End Region
#Region " PrintPage "

#Region " Support Procedures "

  Public Shared Sub PrintPage(ByVal PArgs As System.Drawing.Printing.PrintPageEventArgs)
    ' ** Header **
    ' ** Body **

    If mo_RpCtrl.PermissionOK = False Then
      Dim y As Single
      y = clsRpSupport.Heading(PArgs, mo_RpCtrl, go_Company.Name, mo_RpCtrl.Title, mo_RpCtrl.DateString)
      clsRpSupport.NoPermission(PArgs, y)
      Exit Sub
    End If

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
    TaxForms.TX_T1W.Print(oFCT, doc, mo_RpCtrl.PageNumber, mo_RpCtrl.BodyFont)

    ' ** Footer **

    If mo_RpCtrl.TotalPages > 0 Then
      ' PageNumber counts from 0, so the last page is TotalPages - 1 and clears HasMorePages.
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
