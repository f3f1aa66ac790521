' Builds an XML document for the New Jersey WR-30 wage detail report and prints it page by page.
' Generate fills the shared document with company, signatory, report period and wage list sections
' from shared helpers, then calls GenerateFinal, which reads the page count from the GrandTotals
' node and resets the controller's page counters. PrintPage is then called once per printed page,
' reading the shared document and controller state and advancing PageNumber until it reaches
' TotalPages. Generate must run before PrintPage, since PrintPage depends on the document and
' counters it sets.
Option Strict Off
Option Explicit On

Imports System.Data.OleDb
Imports System.Windows.Forms
Imports RenbeTix.Support
Imports RenbeTix.TaxForms

Public Class clsRpTX_State_NJ_WR30


  ''' <summary>
  ''' Shared by all three methods; Generate replaces it with a new document on each run, so nodes
  ''' from an earlier report do not carry over.
  ''' </summary>
  Private Shared doc As New Xml.XmlDocument


  '*******************************************************************************
  '* Begin Generate() NJ WR30
  '*
  '*******************************************************************************
  Friend Shared Sub Generate()

    Cursor.Current = Cursors.WaitCursor

    Dim iQtr As Integer
    iQtr = cGen.Quarter(go_RpController.DateEnd) 'report end date determines quarter for month selection commands

    doc = New Xml.XmlDocument
    doc.LoadXml("<Form><Title>New Jersey WR-30</Title></Form>")

    Dim xmlRoot As Xml.XmlElement
    Dim xmlDec As Xml.XmlDeclaration
    xmlDec = doc.CreateXmlDeclaration("1.0", Nothing, Nothing)
    xmlRoot = doc.DocumentElement()
    ' The declaration goes ahead of the root so a saved copy starts with an XML 1.0 header.
    doc.InsertBefore(xmlDec, xmlRoot)


    '
    ' Start Generation
    '
    xmlRoot.AppendChild(clsRpSupport.XML_CompanyID(doc, "NJ"))
    xmlRoot.AppendChild(clsRpSupport.XML_Signatory(doc))
    xmlRoot.AppendChild(clsRpTX_State.XML_ReportPeriod(doc, "NJ"))
    ' GenerateFinal reads GrandTotals/Pages from the document, so this section must supply that
    ' node; if it is absent, SelectSingleNode returns Nothing and reading InnerText throws.
    xmlRoot.AppendChild(clsRpTX_State.XML_UIWageList(doc, "NJ", False))

    GenerateFinal()

  End Sub

  '*******************************************************************************
  '* Begin GenerateFinal()
  '*
  '*******************************************************************************
  Friend Shared Sub GenerateFinal()
    '
    ' Save xml doc for debug
    '
    Try
      ' Any failure to save, such as a missing folder, is swallowed so generation still finishes.
      doc.Save("C:\XMLSchemas\Instances\NJ_WR30.xml")
    Catch
    End Try

    '
    ' RpController Configuration
    ' 
    go_RpController.TotalPages = CInt(doc.SelectSingleNode("//GrandTotals/Pages").InnerText)
    ' PageNumber counts pages already printed, so starting at 0 makes PrintPage draw form page 1
    ' first.
    go_RpController.PageNumber = 0
    go_RpController.PrintIndex = 0

    Cursor.Current = Cursors.Default

  End Sub

  '*******************************************************************************
  '* Begin PrintPage()
  '*
  '*******************************************************************************
  Public Shared Sub PrintPage(ByVal PArgs As System.Drawing.Printing.PrintPageEventArgs)

    'check for Administrator permissions
    If go_RpController.PermissionOK = False Then
      ' Without permission only a heading and notice are drawn, and HasMorePages keeps its False
      ' default, so printing ends after this page.
      Dim fY As Single      'first line down position 
      fY = clsRpSupport.Heading(PArgs, go_RpController, go_Company.Name, go_RpController.Title, go_RpController.DateString)
      clsRpSupport.NoPermission(PArgs, fY)
      Return
    End If

    '
    ' Retrieve print offsetting adjustments
    '
    Dim L_iOffsetDataLR, L_iOffsetDataUD, L_iOffsetFormLR, L_iOffsetFormUD As Integer
    L_iOffsetFormUD = CInt(go_Company.GetSetting("Report:" & go_RpController.Tag, "Form Up/Down Offset", "0"))
    L_iOffsetFormLR = CInt(go_Company.GetSetting("Report:" & go_RpController.Tag, "Form Left/Right Offset", "0"))
    L_iOffsetDataUD = CInt(go_Company.GetSetting("Report:" & go_RpController.Tag, "Data Up/Down Offset", "0"))
    L_iOffsetDataLR = CInt(go_Company.GetSetting("Report:" & go_RpController.Tag, "Data Left/Right Offset", "0"))
    '
    ' Create and initialize form object
    '
    Dim L_FormControl As New FormSupport.FormControlType
    With L_FormControl

      .Surface = PArgs.Graphics
      .DataFont = go_RpController.BodyFont
      ' On screen, form and data share the margin less 25 and ignore user offsets; PageLeft 50
      ' gives x = 25.
      If go_RpController.IsDisplayed Then
        .PrintOption = FormSupport.PrintOption.Both
        .FormOffset = New Point(CInt(go_RpController.PageLeft) - 25, CInt(go_RpController.PageTop) - 25)
        .DataOffset = New Point(CInt(go_RpController.PageLeft) - 25, CInt(go_RpController.PageTop) - 25)
        '
        ' End of "Always Do"
        ' Then proceed with options
        '
      Else
        ' Only Both sets values here; with PageLeft 50 and a form left/right offset of 10, the
        ' form x is 50 - 25 + 10 = 35.
        Select Case go_RpController.FormOption
          Case cEnumB.RpFormOption.Both
            .PrintOption = FormSupport.PrintOption.Both
            .FormOffset = New Point(CInt(go_RpController.PageLeft) - 25 + L_iOffsetFormLR, CInt(go_RpController.PageTop) - 25 + L_iOffsetFormUD)
            .DataOffset = New Point(CInt(go_RpController.PageLeft) - 25 + L_iOffsetDataLR, CInt(go_RpController.PageTop) - 25 + L_iOffsetDataUD)
        End Select
      End If

    End With 'lFormControl

    '
    ' Print Blank Form
    '

    'Assign form object and fonts
    NJ_WR30.Print(L_FormControl, doc, go_RpController.PageNumber + 1)

    ' Current page number
    '
    go_RpController.PageNumber += 1

    ' With TotalPages 3, the third call raises PageNumber to 3 and stops; with 0 pages, one page
    ' still prints before stopping.
    If (go_RpController.PageNumber >= go_RpController.TotalPages) Then
      PArgs.HasMorePages = False
    Else
      PArgs.HasMorePages = True
    End If
    Return

  End Sub


End Class
