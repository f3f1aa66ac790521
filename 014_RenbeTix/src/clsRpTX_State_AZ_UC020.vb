' Produces the Arizona UC-020 form as an XML document and prints it one page per call. Generate
' builds a root Form element holding company, report-period and UI wage-list sections from shared
' helpers. GenerateFinal then saves a copy and reads the page count from //GrandTotals/Pages. The
' shared doc field carries that document into PrintPage, so Generate must run before any printing.
' PrintPage advances the controller's PageNumber and signals HasMorePages until TotalPages is
' reached.
Imports RenbeTix.Support

Public Class clsRpTX_State_AZ_UC020

#Region " Report Specific Code"

  ''' <summary>
  ''' Shared between Generate and PrintPage, and replaced with a fresh document on each Generate so
  ''' pages from an earlier run never carry over.
  ''' </summary>
  Private Shared doc As New Xml.XmlDocument

  Friend Shared Sub Generate()
    System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
    Dim Quarter As Integer = cGen.Quarter(go_RpController.DateEnd)

    doc = New Xml.XmlDocument
    doc.LoadXml("<Form><Title>Arizona UC-020</Title></Form>")

    Dim lo_D As Xml.XmlDeclaration
    Dim lo_RN As Xml.XmlElement
    lo_D = doc.CreateXmlDeclaration("1.0", Nothing, Nothing)
    lo_RN = doc.DocumentElement
    doc.InsertBefore(lo_D, lo_RN)

    'Build header
    lo_RN.AppendChild(clsRpSupport.XML_CompanyID(doc, "AZ"))
    lo_RN.AppendChild(clsRpTX_State.XML_ReportPeriod(doc, "AZ"))
    lo_RN.AppendChild(clsRpTX_State.XML_UIWageList(doc, "AZ", False))

    GenerateFinal()

  End Sub

  Friend Shared Sub GenerateFinal()

    Try
      doc.Save("C:\XMLSchemas\Instances\AZ_UC020.xml")
    Catch crap As Exception
    End Try

    ' Requires the wage-list section to contain GrandTotals/Pages; if that node is absent
    ' SelectSingleNode returns Nothing and this line throws. Paging restarts at zero on every
    ' generate.
    go_RpController.TotalPages = CInt(doc.SelectSingleNode("//GrandTotals/Pages").InnerText)
    go_RpController.PageNumber = 0
    go_RpController.PrintIndex = 0
    System.Windows.Forms.Cursor.Current = Cursors.Default
  End Sub

  Public Shared Sub PrintPage(ByVal PArgs As System.Drawing.Printing.PrintPageEventArgs)

    Dim lf_FY As Single

    If Not go_RpController.PermissionOK Then
      lf_FY = clsRpSupport.Heading(PArgs, go_RpController, go_Company.Name, go_RpController.Title, go_RpController.DateString)
      clsRpSupport.NoPermission(PArgs, lf_FY)
      Exit Sub
    End If

    ' Per-report alignment nudges stored in company settings, defaulting to 0; CInt throws if a
    ' stored value is not numeric.
    Dim li_FormYOffset As Integer = CInt(go_Company.GetSetting("Report:" & go_RpController.Tag, "Form Up/Down Offset", "0"))
    Dim li_FormXOffset As Integer = CInt(go_Company.GetSetting("Report:" & go_RpController.Tag, "Form Left/Right Offset", "0"))
    Dim li_DataYOffset As Integer = CInt(go_Company.GetSetting("Report:" & go_RpController.Tag, "Data Up/Down Offset", "0"))
    Dim li_DataXOffset As Integer = CInt(go_Company.GetSetting("Report:" & go_RpController.Tag, "Data Left/Right Offset", "0"))

    Dim lo_FC As New TaxForms.FormSupport.FormControlType

    lo_FC.Surface = PArgs.Graphics

    lo_FC.DataFont = go_RpController.BodyFont

    ' On-screen display always uses the preprinted layout shifted 25 units up and left from the
    ' page margins and ignores the stored offsets, e.g. PageLeft 100 gives X 75.
    If go_RpController.IsDisplayed Then
      lo_FC.PrintOption = TaxForms.FormSupport.PrintOption.PreprintedForm
      lo_FC.FormOffset = New Point(CInt(go_RpController.PageLeft) - 25, CInt(go_RpController.PageTop) - 25)
      lo_FC.DataOffset = New Point(CInt(go_RpController.PageLeft) - 25, CInt(go_RpController.PageTop) - 25)
    Else

      ' For printing, the stored offsets are added on top: PageLeft 100 with a Data Left/Right
      ' Offset of 10 gives data X 85. Full-page laser sets only FormOffset, while the blank-paper
      ' options set only DataOffset.
      Select Case go_RpController.FormOption
        Case cEnumB.RpFormOption.PreprintedForm
          lo_FC.PrintOption = TaxForms.FormSupport.PrintOption.PreprintedForm
          lo_FC.FormOffset = New Point(CInt(go_RpController.PageLeft) - 25 + li_FormXOffset, CInt(go_RpController.PageTop) - 25 + li_FormYOffset)
          lo_FC.DataOffset = New Point(CInt(go_RpController.PageLeft) - 25 + li_DataXOffset, CInt(go_RpController.PageTop) - 25 + li_DataYOffset)
        Case cEnumB.RpFormOption.FullPageLaser
          lo_FC.PrintOption = TaxForms.FormSupport.PrintOption.FullPageLaser
          lo_FC.FormOffset = New Point(CInt(go_RpController.PageLeft) - 25 + li_FormXOffset, CInt(go_RpController.PageTop) - 25 + li_FormYOffset)
        Case cEnumB.RpFormOption.BlankPaperWithForm
          lo_FC.PrintOption = TaxForms.FormSupport.PrintOption.BlankPaperWithForm
          lo_FC.DataOffset = New Point(CInt(go_RpController.PageLeft) - 25 + li_DataXOffset, CInt(go_RpController.PageTop) - 25 + li_DataYOffset)
        Case cEnumB.RpFormOption.PlainPaper
          lo_FC.PrintOption = TaxForms.FormSupport.PrintOption.BlankPaperWithoutForm
          lo_FC.DataOffset = New Point(CInt(go_RpController.PageLeft) - 25 + li_DataXOffset, CInt(go_RpController.PageTop) - 25 + li_DataYOffset)
      End Select

    End If

    TaxForms.AZ_UC020.Print(lo_FC, doc, go_RpController.PageNumber + 1, go_RpController.BodyFont)

    go_RpController.PageNumber += 1

    ' PageNumber was just incremented, so with TotalPages 3 the third call sets HasMorePages False
    ' and ends the job.
    If go_RpController.PageNumber >= go_RpController.TotalPages Then
      PArgs.HasMorePages = False
    Else
      PArgs.HasMorePages = True
    End If

  End Sub

#End Region

End Class
