Option Strict Off
Option Explicit On

Imports System.Data.OleDb
Imports System.Windows.Forms
Imports RenbeTix.Support
Imports RenbeTix.TaxForms

''' <summary>
''' Builds and prints the North Carolina UI-101. The amount due is tax due plus interest and the two
''' penalties entered as settings.
''' </summary>
Public Class clsRpTX_State_NC_101


  Private Shared doc As New Xml.XmlDocument

  '*******************************************************************************
  '* Begin Generate()
  '*
  '* A note about fields in the company/employee table of type "Money". We will assume
  '* that all fields asking for a 'fee' type amount are money or currency fields. This
  '* may become a problem if countries other than the US are supported, so if you are ever
  '* adding non-US support, you'll need to check these fields very carefully.
  '*******************************************************************************
  Friend Shared Sub Generate()


    Cursor.Current = Cursors.WaitCursor

    Dim iQtr As Integer
    iQtr = cGen.Quarter(go_RpController.DateEnd) 'report end date determines quarter for month selection commands

    '
    ' Start building xml doc
    '

    doc = New Xml.XmlDocument
    doc.LoadXml("<Form><Title>North Carolina NCIU 101</Title></Form>")

    Dim xmlRoot As Xml.XmlElement
    Dim xmlDec As Xml.XmlDeclaration
    xmlDec = doc.CreateXmlDeclaration("1.0", Nothing, Nothing)
    xmlRoot = doc.DocumentElement()
    doc.InsertBefore(xmlDec, xmlRoot)

    '
    ' Start Generation
    '

    xmlRoot.AppendChild(clsRpSupport.XML_CompanyID(doc, "NC"))
    xmlRoot.AppendChild(clsRpSupport.XML_Signatory(doc))
    xmlRoot.AppendChild(clsRpTX_State.XML_ReportPeriod(doc, "NC"))
    xmlRoot.AppendChild(clsRpTX_State.XML_UIData(doc, "NC"))
    ' The adjustments section must be in the document before GenerateFinal, which writes
    ' Interest0, Penalty0, Penalty1 and AmountDue into it.
    xmlRoot.AppendChild(clsRpTX_State.XML_UIAdjustments(doc, "NC"))
    xmlRoot.AppendChild(clsRpTX_State.XML_UIWageList(doc, "NC", True))
    GenerateFinal()

  End Sub

  '*******************************************************************************
  '* Begin GenerateFinal()
  '*
  '*******************************************************************************
  Public Shared Sub GenerateFinal()

    ' cInterest is reused in turn for interest, the late filing penalty and the late payment
    ' penalty.
    Dim cInterest, cTotal As Decimal

    Dim sQ As String = "Qtr " & CStr(cGen.Quarter(go_RpController.DateEnd)) & " "
    ' Amount due is tax due plus interest plus both penalties, for example 500.00 + 12.50 + 25.00
    ' + 10.00 = 547.50.
    cTotal = CDec(doc.SelectSingleNode("//UIData/TaxDue").InnerText)
    ' These amounts are stored per year and per quarter under keys such as "Qtr 3 Interest", and
    ' default to 0. CDec throws on a non-numeric setting.
    cInterest = CDec(go_Company.GetSettingYear("Report:" & go_RpController.Tag, sQ & "Interest", "0"))
    doc.SelectSingleNode("//UIAdjustments/Interest0").InnerText = Format(cInterest, "0.00")
    cTotal = cTotal + cInterest

    cInterest = CDec(go_Company.GetSettingYear("Report:" & go_RpController.Tag, sQ & "Penalty Late Filing", "0"))
    doc.SelectSingleNode("//UIAdjustments/Penalty0").InnerText = Format(cInterest, "0.00")
    cTotal = cTotal + cInterest

    cInterest = CDec(go_Company.GetSettingYear("Report:" & go_RpController.Tag, sQ & "Penalty Late Payment", "0"))
    doc.SelectSingleNode("//UIAdjustments/Penalty1").InnerText = Format(cInterest, "0.00")
    cTotal = cTotal + cInterest

    doc.SelectSingleNode("//UIAdjustments/AmountDue").InnerText = Format(cTotal, "0.00")

    '
    ' RpController Configuration
    ' 
    go_RpController.TotalPages = CInt(doc.SelectSingleNode("//GrandTotals/Pages").InnerText)
    ' The page count comes from the GrandTotals/Pages node, which must exist by this point.
    ' Printing restarts at page 1.
    go_RpController.PageNumber = 0
    go_RpController.PrintIndex = 0

    Cursor.Current = Cursors.Default 'turn off wait cursor

  End Sub

  '*******************************************************************************
  '* Begin PrintPage()
  '*
  '*******************************************************************************
  Public Shared Sub PrintPage(ByVal PArgs As System.Drawing.Printing.PrintPageEventArgs)

    'check for Administrator permissions
    If go_RpController.PermissionOK = False Then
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
      ' On screen the stored offsets are not applied. Only printed output is shifted by them.
      If go_RpController.IsDisplayed Then
        .PrintOption = FormSupport.PrintOption.Both
        .FormOffset = New Point(CInt(go_RpController.PageLeft) - 25, CInt(go_RpController.PageTop) - 25)
        .DataOffset = New Point(CInt(go_RpController.PageLeft) - 25, CInt(go_RpController.PageTop) - 25)
        '
        ' End of "Always Do"
        ' Then proceed with options
        '
      Else
        Select Case go_RpController.FormOption
          Case cEnumB.RpFormOption.Both
            .PrintOption = FormSupport.PrintOption.Both
            .FormOffset = New Point(CInt(go_RpController.PageLeft) - 25 + L_iOffsetFormLR, CInt(go_RpController.PageTop) - 25 + L_iOffsetFormUD)
            .DataOffset = New Point(CInt(go_RpController.PageLeft) - 25 + L_iOffsetDataLR, CInt(go_RpController.PageTop) - 25 + L_iOffsetDataUD)
          Case cEnumB.RpFormOption.Form
            .PrintOption = FormSupport.PrintOption.Form
            .FormOffset = New Point(CInt(go_RpController.PageLeft) - 25 + L_iOffsetFormLR, CInt(go_RpController.PageTop) - 25 + L_iOffsetFormUD)
          Case cEnumB.RpFormOption.Data
            .PrintOption = FormSupport.PrintOption.Data
            .DataOffset = New Point(CInt(go_RpController.PageLeft) - 25 + L_iOffsetDataLR, CInt(go_RpController.PageTop) - 25 + L_iOffsetDataUD)
        End Select
      End If

    End With 'L_FormControl

    '
    ' Print Blank Form
    '

    'Assign form object and fonts
    NC_NCUI101.Print(L_FormControl, doc, go_RpController.PageNumber + 1, go_RpController.BodyFont)

    ' Current page number
    '
    go_RpController.PageNumber += 1

    '
    ' Evaluate remaining number of pages
    '
    If go_RpController.PageNumber >= go_RpController.TotalPages Then
      ' The print loop keeps calling PrintPage while HasMorePages is True, and stops once
      ' PageNumber reaches TotalPages.
      PArgs.HasMorePages = False
    Else
      PArgs.HasMorePages = True
    End If
    Return

  End Sub


End Class
