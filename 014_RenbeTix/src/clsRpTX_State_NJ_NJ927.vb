Option Strict Off
Option Explicit On

Imports System.Data.OleDb
Imports System.Windows.Forms
Imports RenbeTix.Support
Imports RenbeTix.TaxForms

''' <summary>
''' Builds the two-sheet NJ-927 return. It works out total liability, deposits, overpayment and
''' balance, stores them in the NJ927 element, and prints both sheets from the same document.
''' </summary>
Public Class clsRpTX_State_NJ_NJ927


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
    ' The quarter of the report end date limits which payment records count as deposits.
    iQtr = cGen.Quarter(go_RpController.DateEnd) 'report end date determines quarter for month selection commands

    Dim cmd As OleDbCommand
    Dim cPayment As Decimal
    Dim cTotal As Decimal


    doc = New Xml.XmlDocument
    doc.LoadXml("<Form><Title>New Jersey NJ-927</Title></Form>")

    Dim xmlRoot As Xml.XmlElement
    Dim xmlForm As Xml.XmlElement
    Dim xmlElement As Xml.XmlElement
    Dim xmlDec As Xml.XmlDeclaration

    xmlDec = doc.CreateXmlDeclaration("1.0", Nothing, Nothing)
    xmlRoot = doc.DocumentElement()
    doc.InsertBefore(xmlDec, xmlRoot)

    '
    ' Start Generation
    '
    xmlRoot.AppendChild(clsRpSupport.XML_CompanyID(doc, "NJ"))
    xmlRoot.AppendChild(clsRpSupport.XML_Preparer(doc))
    xmlRoot.AppendChild(clsRpSupport.XML_Signatory(doc))
    xmlRoot.AppendChild(clsRpTX_State.XML_ReportPeriod(doc, "NJ"))
    xmlRoot.AppendChild(clsRpTX_State.XML_UINumberOfEmployees(doc, "NJ"))
    xmlRoot.AppendChild(clsRpTX_State.XML_UIData(doc, "NJ"))
    xmlRoot.AppendChild(clsRpTX_State.XML_WHData(doc, "NJ"))

    ' NJ927 holds the values calculated in this method. Every other section comes from the shared
    ' helpers.
    xmlForm = doc.CreateElement("NJ927")

    ' Total liability is combined UI tax plus disability tax plus withholding, for example
    ' 1,200.00 + 150.00 + 3,000.00 = 4,350.00. Each of these nodes must already be in the
    ' document, or InnerText is read from Nothing and throws.
    cTotal = CDec(doc.SelectSingleNode("//UIData/CombinedTaxDue").InnerText)
    cTotal = cTotal + CDec(doc.SelectSingleNode("//UIData/DITaxDue").InnerText)
    cTotal = cTotal + CDec(doc.SelectSingleNode("//WHData/Total").InnerText)

    xmlElement = doc.CreateElement("TotalLiability")
    xmlElement.InnerText = Format(cTotal, "0.00")
    xmlForm.AppendChild(xmlElement)

    'get state employment deposit payments total
    'could also be pershing payments, etc.
    cmd = New OleDbCommand
    cmd.Connection = go_Company.Connection
    ' Adds up ApplyAmount over NJ deposit payments that have the given Anchor and Status values.
    ' Only payments applied to the current quarter are included.
    cmd.CommandText = "SELECT SUM(ApplyAmount) AS Payment " & _
        "FROM aCoDpo " & _
        "INNER JOIN aPmt ON aCoDpo.Id = aPmt.IdCoDpo " & _
        "WHERE aCoDpo.Anchor = " & CStr(3) & " AND aCoDpo.TaxState = 'NJ' " & _
        "AND aPmt.Status = " & CStr(1) & " AND aPmt.QuarterApply = " & CInt(iQtr) 'use current quarter payment records

    ' SUM over no matching rows returns DBNull, so a quarter with no payments reports 0.00
    ' deposits instead of failing in CDec.
    If IsDBNull(cmd.ExecuteScalar) Then
      cPayment = 0
    Else
      cPayment = CDec(cmd.ExecuteScalar) 'total from current payment(s)
    End If
    xmlElement = doc.CreateElement("TotalDeposits")
    xmlElement.InnerText = Format(cPayment, "0.00")
    xmlForm.AppendChild(xmlElement)

    ' A positive result is still owed and a negative one was overpaid. For example, 4,350.00
    ' liability less 4,500.00 deposits gives -150.00, which becomes Overpayment 150.00 and Balance
    ' 0.00.
    Dim Overpayment As Decimal = cTotal - cPayment

    xmlElement = doc.CreateElement("Overpayment")

    ' At most one of Overpayment and Balance carries an amount. A difference of exactly zero goes
    ' to Balance as 0.00, and Overpayment is also 0.00.
    If (Overpayment < 0) Then
      xmlElement.InnerText = Format(-Overpayment, "0.00")
    Else
      xmlElement.InnerText = Format("0.00", "0.00")
    End If
    xmlForm.AppendChild(xmlElement)

    xmlElement = doc.CreateElement("Balance")
    If (Overpayment >= 0) Then
      xmlElement.InnerText = Format(Overpayment, "0.00")
    Else
      xmlElement.InnerText = Format("0.00", "0.00")
    End If
    xmlForm.AppendChild(xmlElement)

    xmlRoot.AppendChild(xmlForm)

    ' The adjustments section must be in the document before GenerateFinal, which writes
    ' DisabiltyPlan, PrivatePlanWorkers and OverpaymentOption into it.
    xmlRoot.AppendChild(clsRpTX_State.XML_UIAdjustments(doc, "NJ"))


    GenerateFinal()

  End Sub

  '*******************************************************************************
  '* Begin GenerateFinal()
  '*
  '*******************************************************************************
  Friend Shared Sub GenerateFinal()
    'get settings
    Dim sQ As String = "Qtr " & CStr(cGen.Quarter(go_RpController.DateEnd)) & " "
    ' These settings are kept per year and per quarter under keys such as "Qtr 2 DI Plan". The
    ' defaults are S, 0 workers and Refund.
    doc.SelectSingleNode("//UIAdjustments/DisabiltyPlan").InnerText = go_Company.GetSettingYear("Report:" & go_RpController.Tag, sQ & "DI Plan", "S")
    ' The private plan count is passed through CInt so only a whole number is written. A
    ' non-numeric setting throws here.
    doc.SelectSingleNode("//UIAdjustments/PrivatePlanWorkers").InnerText = CStr(CInt(go_Company.GetSettingYear("Report:" & go_RpController.Tag, sQ & "Private Plan", "0")))
    doc.SelectSingleNode("//UIAdjustments/OverpaymentOption").InnerText = go_Company.GetSettingYear("Report:" & go_RpController.Tag, sQ & "Overpayment", "Refund")

    '
    ' Save xml doc for debug
    '
    Try
      doc.Save("C:\XMLSchemas\Instances\NJ_927.xml")
    Catch
    End Try

    '
    ' RpController Configuration
    ' 
    go_RpController.TotalPages = 2
    ' The page count is fixed at two, one for each NJ-927 sheet, whatever the size of the wage
    ' data.
    go_RpController.PageNumber = 0
    go_RpController.PrintIndex = 1

    Cursor.Current = Cursors.Default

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
        ''
        '' End of "Always Do"
        '' Then proceed with options
        ''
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
          ' Plain positions only the data, the same way the Data option does.
          Case cEnumB.RpFormOption.Plain
            .PrintOption = FormSupport.PrintOption.Plain
            .DataOffset = New Point(CInt(go_RpController.PageLeft) - 25 + L_iOffsetDataLR, CInt(go_RpController.PageTop) - 25 + L_iOffsetDataUD)
        End Select
      End If

    End With 'L_FormControl

    'NJ requires the overall report (NJ-927) as the first part that the employer signs and then returns to the state
    'the second part is the Wage Detail (WR-30) report which is required because our combined rate is below 3.4%
    If go_RpController.IsDisplayed = False Then
      ' When printing on paper with page pause on, the user confirms each page. Answering No
      ' cancels the whole print job.
      If go_RpController.PagePause Then
        If MessageBox.Show("Are you ready to print page number " & CStr(go_RpController.PageNumber + 1) & "?", go_RpController.Title, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then
          go_RpController.PrintIsCanceled = True
          PArgs.Cancel = True
          Exit Sub
        End If
      End If
    End If

    ' PageNumber selects the sheet, so each call prints exactly one of the two sheets.
    If go_RpController.PageNumber = 0 Then
      NJ_NJ927.Print(L_FormControl, doc, 1, go_RpController.BodyFont)
      PArgs.HasMorePages = True
    End If

    If go_RpController.PageNumber = 1 Then
      NJ_NJ927.Print(L_FormControl, doc, 2, go_RpController.BodyFont)
      PArgs.HasMorePages = False
    End If

    ' Current page number
    '
    go_RpController.PageNumber += 1

    '
    ' Evaluate remaining number of pages
    '
    If go_RpController.IsDisplayed = False And go_RpController.PagePause = True Then
      ' With page pause on, each print job ends after one page. PageNumber has already moved on,
      ' so the next job prints the following sheet.
      PArgs.HasMorePages = False
    End If

  End Sub


End Class
