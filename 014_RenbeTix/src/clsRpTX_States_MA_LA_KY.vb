' Three classes each build an XML document for a state tax form (Massachusetts 1700-HI, Louisiana
' ES-4, Kentucky UI-3), keep it in a shared field, and draw it on printed or previewed pages.
' Generate creates a fresh document from helper-built sections, and its last step is to call
' GenerateFinal. GenerateFinal reads per-quarter company settings such as credits, interest and
' penalties into the total nodes, and resets the controller's page counters. PrintPage runs once
' per page, reading offset settings into a FormControlType and passing the shared document to the
' form's Print routine. Generate must therefore run before PrintPage, and GenerateFinal needs the
' nodes Generate created.
Imports System.Xml
Imports RenbeTix.Support
Imports RenbeTix.TaxForms

Public Class clsRpTX_State_MA_1700HI

  ''' <summary>
  ''' Replaced by a new instance on every Generate, so GenerateFinal and PrintPage always work on
  ''' the document from the most recent Generate.
  ''' </summary>
  Private Shared doc As XmlDocument = New XmlDocument

  Friend Shared Sub Generate()

    Cursor.Current = Cursors.WaitCursor

    Dim dedID As Integer
    Dim Quarter As Integer = cGen.Quarter(go_RpController.DateEnd)

    'Primary XML Document
    doc = New XmlDocument
    ' Every later section is appended under this Form root, which the code holds in FileAgency.
    doc.LoadXml("<Form><Title>Massachusetts Form 1700-HI</Title></Form>")

    Dim Range As String
    Dim HIData As clsRpTax.PyAddupType
    Dim Item As XmlElement
    Dim ReportingPeriod As XmlElement
    Dim FileAgency As XmlElement

    'Declaration
    Dim xmlDec As XmlDeclaration = doc.CreateXmlDeclaration("1.0", Nothing, Nothing)

    'File Agency
    FileAgency = doc.DocumentElement
    ' Placing the declaration before the root makes saved output begin with it; it carries version
    ' 1.0 with no encoding or standalone attribute.
    doc.InsertBefore(xmlDec, FileAgency)

    FileAgency.AppendChild(clsRpSupport.XML_CompanyID(doc, "MA"))

    'Report Period
    FileAgency.AppendChild(clsRpTX_State.XML_ReportPeriod(doc, "MA"))
    FileAgency.AppendChild(clsRpTX_State.XML_UINumberOfEmployees(doc, "MA"))

    'Adjustments Section
    ReportingPeriod = doc.CreateElement("Adjustments")

    'Future Employees
    Item = doc.CreateElement("FutureEmployees")
    ' This is only a placeholder: GenerateFinal overwrites it from the "Future Employees" company
    ' setting, which defaults to "Yes".
    Item.InnerText = "Yes"
    ReportingPeriod.AppendChild(Item)

    FileAgency.AppendChild(ReportingPeriod)

    Range = "Qtr " & cGen.Quarter(go_RpController.DateEnd) & " "

    'Obtain deduction information from payroll years.
    dedID = clsCoDed.GetId(cEnum.DedAnchor.TX_Hawaii, "MA")

    'Annualize data for the ENTIRE QUARTER
    HIData = clsRpTax.PyAddup(go_RpController.DateStart, go_RpController.DateEnd, False, True)

    'HI Data Section
    ReportingPeriod = doc.CreateElement("HIData")

    'Gross Wages (Employee)
    Item = doc.CreateElement("SubjectWages")
    ' Each HI value is read from the DedData entry at dedID in the quarter's totals and written
    ' with two decimals.
    Item.InnerText = Format(HIData.DedData(dedID).Subject, "0.00")
    ReportingPeriod.AppendChild(Item)

    'Wage Base
    Item = doc.CreateElement("Wagebase")
    Item.InnerText = Format(HIData.DedData(dedID).Wagebase, "0.00")
    ReportingPeriod.AppendChild(Item)

    'Excess Wages
    Item = doc.CreateElement("ExcessWages")
    ' Excess is subject wages minus the taxable portion Pot, e.g. Subject 12000 and Pot 9000 give
    ' "3000.00", and Pot itself is written as TaxableWages below.
    Item.InnerText = Format(HIData.DedData(dedID).Subject - HIData.DedData(dedID).Pot, "0.00")
    ReportingPeriod.AppendChild(Item)

    'Taxable Wages
    Item = doc.CreateElement("TaxableWages")
    Item.InnerText = Format(HIData.DedData(dedID).Pot, "0.00")
    ReportingPeriod.AppendChild(Item)

    'Employer Rate
    Item = doc.CreateElement("Rate")
    ' The pattern keeps at least two and up to six decimals, so 0.5 prints "0.50" and 0.0125
    ' prints "0.0125".
    Item.InnerText = Format(HIData.DedData(dedID).Rate, "0.00####")
    ReportingPeriod.AppendChild(Item)

    'Taxes Due
    Item = doc.CreateElement("TaxDue")
    Item.InnerText = Format(HIData.DedData(dedID).Amount, "0.00")
    ReportingPeriod.AppendChild(Item)

    'Credit
    Item = doc.CreateElement("Credit")
    ' Credit and Payment start at zero and are filled by GenerateFinal, which finds them by XPath,
    ' so these element names must match its queries.
    Item.InnerText = "0.00"
    ReportingPeriod.AppendChild(Item)

    'Payment
    Item = doc.CreateElement("Payment")
    Item.InnerText = "0.00"
    ReportingPeriod.AppendChild(Item)

    FileAgency.AppendChild(ReportingPeriod)

    ' Called last because GenerateFinal reads TaxDue from the finished HIData section.
    GenerateFinal()

  End Sub

  ''' <summary>
  ''' Rewrites only the setting-driven nodes and the page counters, and takes its starting total
  ''' from the TaxDue node.
  ''' </summary>
  Friend Shared Sub GenerateFinal()

    Cursor.Current = Cursors.WaitCursor

    Dim Amount As Decimal
    Dim Total As Decimal

    Dim Quarter As Integer = cGen.Quarter(go_RpController.DateEnd)
    ' Gives a setting-key prefix such as "Qtr 2 ", so the credit is stored under a key like "Qtr 2
    ' Credit".
    Dim Range As String = "Qtr " & Quarter & " "

    ' SelectSingleNode returns Nothing when the node is absent, so calling this before Generate
    ' raises a NullReferenceException.
    doc.SelectSingleNode("//Adjustments/FutureEmployees").InnerText = go_Company.GetSetting("Report:" & go_RpController.Tag, "Future Employees", "Yes")

    'Total Taxes
    Total = CDec(doc.SelectSingleNode("//HIData/TaxDue").InnerText)

    'Credit
    Amount = CDec(go_Company.GetSettingYear("Report:" & go_RpController.Tag, Range & "Credit", "0"))
    ' Payment is TaxDue minus the credit, e.g. 450.00 − 100.00 = "350.00". A credit larger than
    ' the tax gives a negative payment, and a non-numeric setting makes CDec throw.
    doc.SelectSingleNode("//HIData/Credit").InnerText = Format(Amount, "0.00")
    Total = Total - Amount

    'Payment
    doc.SelectSingleNode("//HIData/Payment").InnerText = Format(Total, "0.00")

    Try
      ' Any exception from the save is discarded, so the report goes on whether or not the file
      ' gets written.
      doc.Save("C:\XMLSchemas\Instances\MA_1700HI.xml")
    Catch

    End Try


    ' The form is one page, and the zeroed counters start printing at that page.
    go_RpController.TotalPages = 1
    go_RpController.PageNumber = 0
    go_RpController.PrintIndex = 0

    Cursor.Current = Cursors.Default

  End Sub

  ''' <summary>
  ''' Without permission only the heading and a notice are drawn, and HasMorePages keeps its default
  ''' of False.
  ''' </summary>
  Public Shared Sub PrintPage(ByVal PArgs As System.Drawing.Printing.PrintPageEventArgs)

    If Not go_RpController.PermissionOK Then
      Dim PrintY As Single

      PrintY = clsRpSupport.Heading(PArgs, go_RpController, go_Company.Name, go_RpController.Title, go_RpController.DateString)
      clsRpSupport.NoPermission(PArgs, PrintY)

    Else
      Dim F_Up, F_Left, D_Up, D_Left As Integer
      ' Settings are stored as text, and CInt throws if one is not a whole number.
      F_Up = CInt(go_Company.GetSetting("Report:" & go_RpController.Tag, "Form Up/Down Offset", "0"))
      F_Left = CInt(go_Company.GetSetting("Report:" & go_RpController.Tag, "Form Left/Right Offset", "0"))
      D_Up = CInt(go_Company.GetSetting("Report:" & go_RpController.Tag, "Data Up/Down Offset", "0"))
      D_Left = CInt(go_Company.GetSetting("Report:" & go_RpController.Tag, "Data Left/Right Offset", "0"))

      Dim pForm As New FormSupport.FormControlType
      With pForm
        .Surface = PArgs.Graphics
        .DataFont = go_RpController.BodyFont

        ' Previews ignore the saved offsets and put both origins at the margin minus 25, e.g.
        ' PageLeft 100 and PageTop 50 give (75, 25). When printing with F_Left 10 and F_Up −5, the
        ' form lands at (85, 20).
        If go_RpController.IsDisplayed Then
          .PrintOption = FormSupport.PrintOption.FORM_AND_DATA
          .FormOffset = New Point(CInt(go_RpController.PageLeft) - 25, CInt(go_RpController.PageTop) - 25)
          .DataOffset = New Point(CInt(go_RpController.PageLeft) - 25, CInt(go_RpController.PageTop) - 25)
        Else
          ' Each option sets only the offsets it uses, and BLANK sets only DataOffset. A value
          ' matching no case leaves PrintOption and both offsets at the FormControlType defaults.
          Select Case go_RpController.FormOption
            Case cEnumB.RpFormOption.OutputFormAndData
              .PrintOption = FormSupport.PrintOption.FORM_AND_DATA
              .FormOffset = New Point(CInt(go_RpController.PageLeft) - 25 + F_Left, CInt(go_RpController.PageTop) - 25 + F_Up)
              .DataOffset = New Point(CInt(go_RpController.PageLeft) - 25 + D_Left, CInt(go_RpController.PageTop) - 25 + D_Up)
            Case cEnumB.RpFormOption.OutputFormOnly
              .PrintOption = FormSupport.PrintOption.FORM_ONLY
              .FormOffset = New Point(CInt(go_RpController.PageLeft) - 25 + F_Left, CInt(go_RpController.PageTop) - 25 + F_Up)
            Case cEnumB.RpFormOption.OutputDataOnly
              .PrintOption = FormSupport.PrintOption.DATA_ONLY
              .DataOffset = New Point(CInt(go_RpController.PageLeft) - 25 + D_Left, CInt(go_RpController.PageTop) - 25 + D_Up)
            Case cEnumB.RpFormOption.OutputBlank
              .PrintOption = FormSupport.PrintOption.BLANK
              .DataOffset = New Point(CInt(go_RpController.PageLeft) - 25 + D_Left, CInt(go_RpController.PageTop) - 25 + D_Up)
          End Select
        End If
      End With

      ' The MA_1700HI printer draws straight from the shared document, so the node values written
      ' in GenerateFinal are what appear on the page.
      TaxForms.MA_1700HI.Print(pForm, doc, go_RpController.BodyFont)

      'Finished
      PArgs.HasMorePages = False
    End If
  End Sub

End Class

Public Class clsRpTX_State_LA_ES4

  Private Shared doc As XmlDocument = New XmlDocument

  Friend Shared Sub Generate()

    Cursor.Current = Cursors.WaitCursor

    Dim Quarter As Integer = cGen.Quarter(go_RpController.DateEnd)

    'Primary XML Document
    doc = New XmlDocument
    ' Same document layout as the other forms: a Form root with a Title, followed by helper-built
    ' sections.
    doc.LoadXml("<Form><Title>Louisiana ES-4</Title></Form>")

    Dim Item As XmlElement
    Dim CurNode As XmlNode
    Dim FileAgency As XmlElement

    'Declaration
    Dim xmlDec As XmlDeclaration = doc.CreateXmlDeclaration("1.0", Nothing, Nothing)

    'File Agency
    FileAgency = doc.DocumentElement
    doc.InsertBefore(xmlDec, FileAgency)

    FileAgency.AppendChild(clsRpSupport.XML_CompanyID(doc, "LA"))
    FileAgency.AppendChild(clsRpSupport.XML_Signatory(doc))

    FileAgency.AppendChild(clsRpTX_State.XML_ReportPeriod(doc, "LA"))

    'Note: The UIWages are being utilized to EUI data for this form.
    FileAgency.AppendChild(clsRpTX_State.XML_UIData(doc, "LA"))
    ' SubTotal and Remittance are appended inside the UIData section that XML_UIData built, next
    ' to its TaxDue node.
    CurNode = doc.SelectSingleNode("//UIData")

    'SubTotal
    Item = doc.CreateElement("SubTotal")
    ' Placeholders that GenerateFinal overwrites by XPath.
    Item.InnerText = "0.00"
    CurNode.AppendChild(Item)

    'Remittance
    Item = doc.CreateElement("Remittance")
    Item.InnerText = "0.00"
    CurNode.AppendChild(Item)

    'Wage List
    FileAgency.AppendChild(clsRpTX_State.XML_UIWageList(doc, "LA", True))

    ' Must follow the wage list because GenerateFinal reads the GrandTotals/Pages count.
    GenerateFinal()

  End Sub

  ''' <summary>
  ''' SubTotal is Delinquency minus Overpayment. Remittance is TaxDue plus that subtotal plus
  ''' Interest and Penalty.
  ''' </summary>
  Friend Shared Sub GenerateFinal()

    Dim Range As String = "Qtr " & cGen.Quarter(go_RpController.DateEnd) & " "
    Dim Total As Decimal = CDec(doc.SelectSingleNode("//UIData/TaxDue").InnerText)
    Dim Amount As Decimal = 0

    'SubTotal (Overpayment/Delinquency)
    Amount = Amount - CDec(go_Company.GetSettingYear("Report:" & go_RpController.Tag, Range & "Overpayment", "0"))
    Amount = Amount + CDec(go_Company.GetSettingYear("Report:" & go_RpController.Tag, Range & "Delinquency", "0"))

    Total = Total + Amount
    ' The two-section pattern always shows a sign, and zero prints "+0.00". Example: TaxDue 500,
    ' Overpayment 50, Delinquency 0, Interest 10 and Penalty 5 give SubTotal "-50.00" and
    ' Remittance "+465.00".
    doc.SelectSingleNode("//UIData/SubTotal").InnerText = Format(Amount, "+0.00;-0.00")

    'Remittance (Interest/Penalty)
    Amount = 0
    Amount = Amount + CDec(go_Company.GetSettingYear("Report:" & go_RpController.Tag, Range & "Interest", "0"))
    Amount = Amount + CDec(go_Company.GetSettingYear("Report:" & go_RpController.Tag, Range & "Penalty", "0"))
    Total = Total + Amount
    doc.SelectSingleNode("//UIData/Remittance").InnerText = Format(Total, "+0.00;-0.00")

    ' The page count comes from a GrandTotals/Pages node that must exist in the document, or CInt
    ' on a null node throws.
    go_RpController.TotalPages = CInt(doc.SelectSingleNode("//GrandTotals/Pages").InnerText)
    go_RpController.PageNumber = 0

    Cursor.Current = Cursors.Default

  End Sub

  ''' <summary>
  ''' PageNumber is zero-based, so the prompt shows PageNumber + 1. Answering No cancels the whole
  ''' print job, not only this page.
  ''' </summary>
  Public Shared Sub PrintPage(ByVal PArgs As System.Drawing.Printing.PrintPageEventArgs)

    'Print Pause
    If Not go_RpController.IsDisplayed AndAlso go_RpController.PagePause AndAlso _
       MessageBox.Show("Are you ready to print page number " & (go_RpController.PageNumber + 1) & "?", _
                       go_RpController.Title, _
                       MessageBoxButtons.YesNo, _
                       MessageBoxIcon.Question) = DialogResult.No Then
      go_RpController.PrintIsCanceled = True
      PArgs.Cancel = True
      Exit Sub
    End If

    If Not go_RpController.PermissionOK Then
      Dim PrintY As Single

      PrintY = clsRpSupport.Heading(PArgs, go_RpController, go_Company.Name, go_RpController.Title, go_RpController.DateString)
      clsRpSupport.NoPermission(PArgs, PrintY)

    Else
      Dim F_Up, F_Left, D_Up, D_Left As Integer
      F_Up = CInt(go_Company.GetSetting("Report:" & go_RpController.Tag, "Form Up/Down Offset", "0"))
      F_Left = CInt(go_Company.GetSetting("Report:" & go_RpController.Tag, "Form Left/Right Offset", "0"))
      D_Up = CInt(go_Company.GetSetting("Report:" & go_RpController.Tag, "Data Up/Down Offset", "0"))
      D_Left = CInt(go_Company.GetSetting("Report:" & go_RpController.Tag, "Data Left/Right Offset", "0"))

      Dim pForm As New FormSupport.FormControlType
      With pForm
        .Surface = PArgs.Graphics
        .DataFont = go_RpController.BodyFont

        If go_RpController.IsDisplayed Then
          .PrintOption = FormSupport.PrintOption.FORM_AND_DATA
          .FormOffset = New Point(CInt(go_RpController.PageLeft) - 25, CInt(go_RpController.PageTop) - 25)
          .DataOffset = New Point(CInt(go_RpController.PageLeft) - 25, CInt(go_RpController.PageTop) - 25)
        Else
          Select Case go_RpController.FormOption
            Case cEnumB.RpFormOption.OutputFormAndData
              .PrintOption = FormSupport.PrintOption.FORM_AND_DATA
              .FormOffset = New Point(CInt(go_RpController.PageLeft) - 25 + F_Left, CInt(go_RpController.PageTop) - 25 + F_Up)
              .DataOffset = New Point(CInt(go_RpController.PageLeft) - 25 + D_Left, CInt(go_RpController.PageTop) - 25 + D_Up)
            Case cEnumB.RpFormOption.OutputFormOnly
              .PrintOption = FormSupport.PrintOption.FORM_ONLY
              .FormOffset = New Point(CInt(go_RpController.PageLeft) - 25 + F_Left, CInt(go_RpController.PageTop) - 25 + F_Up)
            Case cEnumB.RpFormOption.OutputDataOnly
              .PrintOption = FormSupport.PrintOption.DATA_ONLY
              .DataOffset = New Point(CInt(go_RpController.PageLeft) - 25 + D_Left, CInt(go_RpController.PageTop) - 25 + D_Up)
          End Select
        End If
      End With

      ' The LA_ES4 printer receives a one-based page number.
      TaxForms.LA_ES4.Print(pForm, doc, go_RpController.PageNumber + 1, go_RpController.BodyFont)

      'Page Control
      go_RpController.PageNumber = go_RpController.PageNumber + 1
      ' With TotalPages 3, pages 1–3 print, and after the third PageNumber reaches 3 and printing
      ' stops. The no-permission branch never advances PageNumber, so it yields a single notice
      ' page.
      If go_RpController.PageNumber >= go_RpController.TotalPages Then
        PArgs.HasMorePages = False
      Else
        PArgs.HasMorePages = True
      End If
    End If

  End Sub

End Class

Public Class clsRpTX_State_KY_UI3
  Private Shared doc As XmlDocument = New XmlDocument

  Friend Shared Sub Generate()

    Cursor.Current = Cursors.WaitCursor

    Dim Quarter As Integer = cGen.Quarter(go_RpController.DateEnd)

    'Primary XML Document
    doc = New XmlDocument
    doc.LoadXml("<Form><Title>Kentucky UI-3</Title></Form>")

    Dim FileAgency As XmlElement

    'Declaration
    Dim xmlDec As XmlDeclaration = doc.CreateXmlDeclaration("1.0", Nothing, Nothing)

    'File Agency
    FileAgency = doc.DocumentElement
    doc.InsertBefore(xmlDec, FileAgency)

    FileAgency.AppendChild(clsRpSupport.XML_CompanyID(doc, "KY"))
    FileAgency.AppendChild(clsRpSupport.XML_Signatory(doc))

    FileAgency.AppendChild(clsRpTX_State.XML_ReportPeriod(doc, "KY"))

    FileAgency.AppendChild(clsRpTX_State.XML_UIData(doc, "KY"))
    ' GenerateFinal writes Interest, Penalty, PriorAmount and AmountDue under this section, so
    ' those nodes must be in what XML_UIAdjustments returns.
    FileAgency.AppendChild(clsRpTX_State.XML_UIAdjustments(doc, "KY"))

    FileAgency.AppendChild(clsRpTX_State.XML_UIWageList(doc, "KY", True))

    GenerateFinal()

  End Sub

  ''' <summary>
  ''' AmountDue is TaxDue plus Interest, Penalty and Prior Amount, e.g. 1000 + 20 + 5 + 0 =
  ''' "1025.00". The unsigned format shows a negative result with a leading minus.
  ''' </summary>
  Friend Shared Sub GenerateFinal()

    Dim Amount As Decimal
    Dim Range As String = "Qtr " & cGen.Quarter(go_RpController.DateEnd) & " "
    Dim Total As Decimal = CDec(doc.SelectSingleNode("//UIData/TaxDue").InnerText)

    'Interest
    Amount = CDec(go_Company.GetSettingYear("Report:" & go_RpController.Tag, Range & "Interest", "0"))
    doc.SelectSingleNode("//UIAdjustments/Interest").InnerText = Format(Amount, "0.00")
    Total = Total + Amount

    'Penalty
    Amount = CDec(go_Company.GetSettingYear("Report:" & go_RpController.Tag, Range & "Penalty", "0"))
    doc.SelectSingleNode("//UIAdjustments/Penalty").InnerText = Format(Amount, "0.00")
    Total = Total + Amount

    'Prior Amount
    Amount = CDec(go_Company.GetSettingYear("Report:" & go_RpController.Tag, Range & "Prior Amount", "0"))
    doc.SelectSingleNode("//UIAdjustments/PriorAmount").InnerText = Format(Amount, "0.00")
    Total = Total + Amount

    'Amount Due
    doc.SelectSingleNode("//UIAdjustments/AmountDue").InnerText = Format(Total, "0.00")

    'Grand Total
    go_RpController.TotalPages = CInt(doc.SelectSingleNode("//GrandTotals/Pages").InnerText) + 1
    ' TotalPages was set to Pages + 1 above, so Pages 2 gives valid zero-based indices 0 to 2.
    go_RpController.PageNumber = 0
    go_RpController.PrintIndex = 0

    Cursor.Current = Cursors.Default

  End Sub

  ''' <summary>
  ''' Unlike the LA form, the pause prompt comes after the form is configured but before drawing,
  ''' and KY_UI3 receives the zero-based page index.
  ''' </summary>
  Public Shared Sub PrintPage(ByVal PArgs As System.Drawing.Printing.PrintPageEventArgs)

    If Not go_RpController.PermissionOK Then
      Dim PrintY As Single

      PrintY = clsRpSupport.Heading(PArgs, go_RpController, go_Company.Name, go_RpController.Title, go_RpController.DateString)
      clsRpSupport.NoPermission(PArgs, PrintY)

    Else
      Dim F_Up, F_Left, D_Up, D_Left As Integer
      F_Up = CInt(go_Company.GetSetting("Report:" & go_RpController.Tag, "Form Up/Down Offset", "0"))
      F_Left = CInt(go_Company.GetSetting("Report:" & go_RpController.Tag, "Form Left/Right Offset", "0"))
      D_Up = CInt(go_Company.GetSetting("Report:" & go_RpController.Tag, "Data Up/Down Offset", "0"))
      D_Left = CInt(go_Company.GetSetting("Report:" & go_RpController.Tag, "Data Left/Right Offset", "0"))

      Dim pForm As New FormSupport.FormControlType
      With pForm
        .Surface = PArgs.Graphics
        .DataFont = go_RpController.BodyFont

        If go_RpController.IsDisplayed Then
          .PrintOption = FormSupport.PrintOption.FORM_AND_DATA
          .FormOffset = New Point(CInt(go_RpController.PageLeft) - 25, CInt(go_RpController.PageTop) - 25)
          .DataOffset = New Point(CInt(go_RpController.PageLeft) - 25, CInt(go_RpController.PageTop) - 25)
        Else
          Select Case go_RpController.FormOption
            Case cEnumB.RpFormOption.OutputFormAndData
              .PrintOption = FormSupport.PrintOption.FORM_AND_DATA
              .FormOffset = New Point(CInt(go_RpController.PageLeft) - 25 + F_Left, CInt(go_RpController.PageTop) - 25 + F_Up)
              .DataOffset = New Point(CInt(go_RpController.PageLeft) - 25 + D_Left, CInt(go_RpController.PageTop) - 25 + D_Up)
            Case cEnumB.RpFormOption.OutputFormOnly
              .PrintOption = FormSupport.PrintOption.FORM_ONLY
              .FormOffset = New Point(CInt(go_RpController.PageLeft) - 25 + F_Left, CInt(go_RpController.PageTop) - 25 + F_Up)
            Case cEnumB.RpFormOption.OutputDataOnly
              .PrintOption = FormSupport.PrintOption.DATA_ONLY
              .DataOffset = New Point(CInt(go_RpController.PageLeft) - 25 + D_Left, CInt(go_RpController.PageTop) - 25 + D_Up)
            Case cEnumB.RpFormOption.OutputBlank
              .PrintOption = FormSupport.PrintOption.BLANK
              .DataOffset = New Point(CInt(go_RpController.PageLeft) - 25 + D_Left, CInt(go_RpController.PageTop) - 25 + D_Up)
          End Select
        End If
      End With

      'Print Pause
      If Not go_RpController.IsDisplayed AndAlso go_RpController.PagePause AndAlso _
         MessageBox.Show("Are you ready to print page number " & (go_RpController.PageNumber + 1) & "?", _
                         go_RpController.Title, _
                         MessageBoxButtons.YesNo, _
                         MessageBoxIcon.Question) = DialogResult.No Then
        go_RpController.PrintIsCanceled = True
        PArgs.Cancel = True
        Exit Sub
      End If


      ' Draws only while the index lies inside TotalPages. The guard matters because page 0 always
      ' asks for another page, even when TotalPages is 1.
      If go_RpController.PageNumber <= go_RpController.TotalPages - 1 Then
        TaxForms.KY_UI3.Print(pForm, doc, go_RpController.PageNumber, go_RpController.BodyFont)
      End If

      'Page Control
      Select Case go_RpController.PageNumber
        ' Page 0 always requests a further page, whatever the total.
        Case 0
          PArgs.HasMorePages = True
        Case Else
          ' After the first page a real print turns off PagePause, so later pages in the same run
          ' are not prompted. The last page turns it back on for the next job.
          If Not go_RpController.IsDisplayed Then
            go_RpController.PagePause = False
          End If
          If go_RpController.PageNumber >= go_RpController.TotalPages - 1 Then
            PArgs.HasMorePages = False
            go_RpController.PagePause = True
          Else
            PArgs.HasMorePages = True
          End If
      End Select

      go_RpController.PageNumber = go_RpController.PageNumber + 1
      'Pause
      If Not go_RpController.IsDisplayed And go_RpController.PagePause Then
        PArgs.HasMorePages = False
      End If

    End If

  End Sub

End Class
