' Builds the data documents for the Washington 5208, Virginia FC-21 and Virginia FC-20 forms and
' prints them one page per print event. Each class keeps its own shared XmlDocument. Generate
' rebuilds that document from shared section builders and then calls GenerateFinal. GenerateFinal
' overwrites adjustment fields with per-year company settings keyed by quarter, and resets the
' page counters on go_RpController. PrintPage then reads those counters and the document, so
' Generate must run before any page is printed.
Option Strict Off
Option Explicit On

Imports Microsoft.VisualBasic.Compatibility
Imports N06_FORM.clsRpTools
Imports N06_Forms.clsRpTools
Imports RenbeTix.Support
Imports RenbeTix.Support.cEnumB

Imports Microsoft.VisualBasic.ControlChars
Imports System.Drawing.Printing
Imports System.Xml

Public Class clsRpTX_State_WA_5208
  ''' <summary>
  ''' Shared by Generate, GenerateFinal and PrintPage. Each Generate replaces it, so every print run
  ''' uses the data from the most recent Generate call.
  ''' </summary>
  Private Shared doc As New XmlDocument

  Friend Shared Sub Generate()
    Dim intQuarter As Integer
    Dim objElem As XmlElement
    Dim xmlDecl As XmlDeclaration

    Cursor.Current = Cursors.WaitCursor

    intQuarter = cGen.Quarter(go_RpController.DateEnd)
    ' A new document is created each time so that sections from an earlier run are not appended a
    ' second time.
    doc = New XmlDocument
    doc.LoadXml("<Form>" & _
                "<Title>Washington EMS 5208</Title>" & _
                "</Form>")

    'insert processing intruction
    xmlDecl = doc.CreateXmlDeclaration("1.0", Nothing, Nothing)
    objElem = doc.DocumentElement
    ' Inserting the declaration before the root makes it the first node when the document is
    ' saved.
    doc.InsertBefore(xmlDecl, objElem)

    'Elements are appended in the order you want to them to be added
    objElem.AppendChild(clsRpSupport.XML_CompanyID(doc, "WA"))
    objElem.AppendChild(clsRpSupport.XML_Preparer(doc))
    objElem.AppendChild(clsRpTX_State.XML_ReportPeriod(doc, "WA"))
    objElem.AppendChild(clsRpTX_State.XML_UIData(doc, "WA"))
    objElem.AppendChild(clsRpTX_State.XML_UIAdjustments(doc, "WA"))
    objElem.AppendChild(clsRpTX_State.XML_UIWageList(doc, "WA", True))

    GenerateFinal()
  End Sub

  ''' <summary>
  ''' The amount due is the UIData subtotal plus the late payment penalty, interest, late report
  ''' penalty and prior balance. For example, 1000.00 + 25 + 5 + 10 + 100 gives 1140.00. The exempt
  ''' amount is written to the form but is not added to the total.
  ''' </summary>
  Friend Shared Sub GenerateFinal()
    Dim sBuf As String
		Dim cYTD As Decimal, cTotal As Decimal
    Dim sPrefix As String

    Cursor.Current = Cursors.WaitCursor
    ' The setting names carry the quarter of the report end date. A date in quarter 3 reads keys
    ' such as "Qtr 3 Exempt Amount" under the "Report:" plus Tag section. Every setting used here
    ' defaults to "0", and CDec throws if a stored value is not numeric.
    sPrefix = "Qtr " & cGen.Quarter(go_RpController.DateEnd) & " "

    'Total
    cTotal = CDec(doc.SelectSingleNode("//UIData/SubTotal").InnerText)
    'Exempt
    cYTD = CDec(go_Company.GetSettingYear("Report:" & go_RpController.Tag, sPrefix & "Exempt Amount", "0"))
    doc.SelectSingleNode("//UIAdjustments/OfficerExemptAmount").InnerText = Format(cYTD, "0.00")
    sBuf = go_Company.GetSettingYear("Report:" & go_RpController.Tag, sPrefix & "Exempt Count", "0")
    ' The exempt officer count is stored as the raw setting text, without number formatting.
    doc.SelectSingleNode("//UIAdjustments/NumberOfExemptOfficers").InnerText = sBuf
    'Late Payment Penalty
    cYTD = CDec(go_Company.GetSettingYear("Report:" & go_RpController.Tag, sPrefix & "Late Payment Penalty", "0"))
    doc.SelectSingleNode("//UIAdjustments/LatePaymentPenalty").InnerText = Format(cYTD, "0.00")
    cTotal += cYTD
    'Interest
    cYTD = CDec(go_Company.GetSettingYear("Report:" & go_RpController.Tag, sPrefix & "Interest", "0"))
    doc.SelectSingleNode("//UIAdjustments/Interest").InnerText = Format(cYTD, "0.00")
    cTotal += cYTD
    'Late Report Penalty
    cYTD = CDec(go_Company.GetSettingYear("Report:" & go_RpController.Tag, sPrefix & "Late Report Penalty", "0"))
    doc.SelectSingleNode("//UIAdjustments/LateReportPenalty").InnerText = Format(cYTD, "0.00")
    cTotal += cYTD

    'Prior Balance
    cYTD = CDec(go_Company.GetSettingYear("Report:" & go_RpController.Tag, sPrefix & "Balance", "0"))
    doc.SelectSingleNode("//UIAdjustments/PriorBalance").InnerText = Format(cYTD, "0.00")
    cTotal += cYTD
		doc.SelectSingleNode("//UIAdjustments/AmountDue").InnerText = Format(cTotal, "0.00")

    ' Unlike the other settings, this one defaults to an empty string. IsNumeric then fails and
    ' the remitted amount falls back to the computed amount due. An empty setting with a total of
    ' 1140 gives "1140.00", while a stored "500" gives "500.00".
    sBuf = go_Company.GetSettingYear("Report:" & go_RpController.Tag, sPrefix & "Amount Remitted", "")
    If IsNumeric(sBuf) Then
      sBuf = Format(CDec(sBuf), "0.00")
		Else
			sBuf = Format(cTotal, "0.00")
		End If
		doc.SelectSingleNode("//UIAdjustments/AmountRemitted").InnerText = sBuf
    ' The value actually placed on the form is stored back for the year under a separate "Final
    ' Amount Remitted" key.
    go_Company.SaveSettingYear("Report:" & go_RpController.Tag, sPrefix & "Final Amount Remitted", sBuf)

    Try
      ' Saves a copy of the document to a fixed path. Any exception is swallowed, so a missing
      ' folder does not stop page counting or printing.
      doc.Save("C:\XMLSchemas\Instances\WA_5208.xml")
    Catch
    End Try
    ' The printed page count is one more than GrandTotals/Pages. For example, 2 gives 3 pages.
    ' Resetting PageNumber to 0 makes PrintPage start at page 1.
    go_RpController.TotalPages = CInt(doc.SelectSingleNode("//GrandTotals/Pages").InnerText) + 1
    go_RpController.PageNumber = 0
    go_RpController.PrintIndex = 0
    Cursor.Current = Cursors.Default
  End Sub

	''' <summary>
	''' Called once per page by the print document. It lays out one page of the form and tells the
	''' printer whether another page follows.
	''' </summary>
	Public Shared Sub PrintPage(ByVal PArgs As PrintPageEventArgs)
		Dim sngTop As Single
		Dim iOffsetY, iOffsetX, iPageOffsetY, iPageOffsetX As Integer
		Dim oForm As TaxForms.FormSupport.FormControlType

		'check if permissions are OK 
		If Not go_RpController.PermissionOK Then
			sngTop = clsRpSupport.Heading(PArgs, go_RpController, go_Company.Name, _
			  go_RpController.Title, go_RpController.DateString)
			clsRpSupport.NoPermission(PArgs, sngTop)
			Return
		End If

    ' The offsets come from non-year settings and are added only when printing, not when
    ' displaying. CInt throws on a non-numeric stored value.
    iOffsetY = CInt(go_Company.GetSetting("Report:" & go_RpController.Tag, "Form Up/Down Offset", "0"))
    iOffsetX = CInt(go_Company.GetSetting("Report:" & go_RpController.Tag, "Form Left/Right Offset", "0"))
    iPageOffsetY = CInt(go_Company.GetSetting("Report:" & go_RpController.Tag, "Data Up/Down Offset", "0"))
    iPageOffsetX = CInt(go_Company.GetSetting("Report:" & go_RpController.Tag, "Data Left/Right Offset", "0"))

		With oForm
			.Surface = PArgs.Graphics
			.DataFont = go_RpController.BodyFont

			If go_RpController.IsDisplayed Then
				.PrintOption = TaxForms.FormSupport.PrintOption.ShowEverything
				' On screen, both offsets are the page margins less 25. With PageLeft 100 and
				' PageTop 100 this gives (75, 75).
				.FormOffset = New Point(CInt(go_RpController.PageLeft) - 25, CInt(go_RpController.PageTop) - 25)
				.DataOffset = New Point(CInt(go_RpController.PageLeft) - 25, CInt(go_RpController.PageTop) - 25)
			Else
				Select Case go_RpController.FormOption
					Case RpFormOption.ePrinter					'Print on preprinted form
						.PrintOption = TaxForms.FormSupport.PrintOption.ShowEverything
            ' The form and the data are shifted independently. With PageLeft 100 and a form
            ' left/right offset of 10, the form X is 85, while the data X uses the data offset
            ' instead.
            .FormOffset = New Point(CInt(go_RpController.PageLeft) - 25 + iOffsetX, CInt(go_RpController.PageTop) - 25 + iOffsetY)
            .DataOffset = New Point(CInt(go_RpController.PageLeft) - 25 + iPageOffsetX, CInt(go_RpController.PageTop) - 25 + iPageOffsetY)
          Case RpFormOption.eDataAndTotals 'Print data and totals
            .PrintOption = TaxForms.FormSupport.PrintOption.ShowDataAndTotals
            ' Only the data position is set in this mode, so FormOffset keeps whatever value the
            ' structure started with.
            .DataOffset = New Point(CInt(go_RpController.PageLeft) - 25 + iPageOffsetX, CInt(go_RpController.PageTop) - 25 + iPageOffsetY)
          Case RpFormOption.eManual 'Print only data (no form)
            .PrintOption = TaxForms.FormSupport.PrintOption.ShowOnlyData
            .DataOffset = New Point(CInt(go_RpController.PageLeft) - 25 + iPageOffsetX, CInt(go_RpController.PageTop) - 25 + iPageOffsetY)
        End Select
      End If
		End With
		' PageNumber is zero-based in the controller, but the form printer receives a one-based
		' page number.
		TaxForms.WA_EMS5208.Print(oForm, doc, go_RpController.PageNumber + 1, go_RpController.BodyFont)

		'-----Prepare for the next page
		go_RpController.PageNumber += 1

		'-----Check for the end of the report
		If go_RpController.PageNumber >= go_RpController.TotalPages Then
			PArgs.HasMorePages = False
		Else
			PArgs.HasMorePages = True
		End If
	End Sub


End Class

''' <summary>
''' Builds and prints the Virginia FC-21. Its document holds only company, period and wage list
''' sections, and no adjustment amounts are computed for it.
''' </summary>
Public Class clsRpTX_State_VA_FC21
  Private Shared doc As New XmlDocument

  Friend Shared Sub Generate()
    Dim intQuarter As Integer
    Dim objElem As XmlElement
    Dim xmlDecl As XmlDeclaration

    Cursor.Current = Cursors.WaitCursor

    intQuarter = cGen.Quarter(go_RpController.DateEnd)
    doc = New XmlDocument
    doc.LoadXml("<Form>" & _
                "<Title>Virginia FC-21</Title>" & _
                "</Form>")

    'insert processing intruction
    xmlDecl = doc.CreateXmlDeclaration("1.0", Nothing, Nothing)
    objElem = doc.DocumentElement
    doc.InsertBefore(xmlDecl, objElem)

    'Elements are appended in the order you want to them to be added
    objElem.AppendChild(clsRpSupport.XML_CompanyID(doc, "VA"))
    objElem.AppendChild(clsRpTX_State.XML_ReportPeriod(doc, "VA"))
    ' The wage list builder gets False here where the Washington form passes True, so its output
    ' may differ between the two.
    objElem.AppendChild(clsRpTX_State.XML_UIWageList(doc, "VA", False))


    GenerateFinal()
  End Sub

  Friend Shared Sub GenerateFinal()
    ' Unlike the Washington form, the page count is taken exactly as GrandTotals/Pages, with no
    ' extra page added.
    go_RpController.TotalPages = CInt(doc.SelectSingleNode("//GrandTotals/Pages").InnerText)
    go_RpController.PageNumber = 0
    go_RpController.PrintIndex = 0
    Cursor.Current = Cursors.Default
  End Sub

	Public Shared Sub PrintPage(ByVal PArgs As PrintPageEventArgs)
		Dim sngTop As Single
		Dim iOffsetY, iOffsetX, iPageOffsetY, iPageOffsetX As Integer
		Dim oForm As TaxForms.FormSupport.FormControlType

		'check if permissions are OK 
		If Not go_RpController.PermissionOK Then
			sngTop = clsRpSupport.Heading(PArgs, go_RpController, go_Company.Name, _
			  go_RpController.Title, go_RpController.DateString)
			clsRpSupport.NoPermission(PArgs, sngTop)
			Return
		End If

    iOffsetY = CInt(go_Company.GetSetting("Report:" & go_RpController.Tag, "Form Up/Down Offset", "0"))
    iOffsetX = CInt(go_Company.GetSetting("Report:" & go_RpController.Tag, "Form Left/Right Offset", "0"))
    iPageOffsetY = CInt(go_Company.GetSetting("Report:" & go_RpController.Tag, "Data Up/Down Offset", "0"))
    iPageOffsetX = CInt(go_Company.GetSetting("Report:" & go_RpController.Tag, "Data Left/Right Offset", "0"))

		With oForm
			.Surface = PArgs.Graphics
			.DataFont = go_RpController.BodyFont

			If go_RpController.IsDisplayed Then
				.PrintOption = TaxForms.FormSupport.PrintOption.ShowEverything
				.FormOffset = New Point(CInt(go_RpController.PageLeft) - 25, CInt(go_RpController.PageTop) - 25)
				.DataOffset = New Point(CInt(go_RpController.PageLeft) - 25, CInt(go_RpController.PageTop) - 25)
			Else
				Select Case go_RpController.FormOption
					Case RpFormOption.ePrinter					'Print on preprinted form
						.PrintOption = TaxForms.FormSupport.PrintOption.ShowEverything
            .FormOffset = New Point(CInt(go_RpController.PageLeft) - 25 + iOffsetX, CInt(go_RpController.PageTop) - 25 + iOffsetY)
            .DataOffset = New Point(CInt(go_RpController.PageLeft) - 25 + iPageOffsetX, CInt(go_RpController.PageTop) - 25 + iPageOffsetY)
          ' In this mode only the form position gets the user offsets. DataOffset is left at its
          ' initial value, and there is no data-and-totals case for this form.
          Case RpFormOption.eSemiAuto 'Print Data and Form
            .PrintOption = TaxForms.FormSupport.PrintOption.ShowDataAndForm
            .FormOffset = New Point(CInt(go_RpController.PageLeft) - 25 + iOffsetX, CInt(go_RpController.PageTop) - 25 + iOffsetY)
          Case RpFormOption.eManual 'Print only data (no form)
            .PrintOption = TaxForms.FormSupport.PrintOption.ShowOnlyData
            .DataOffset = New Point(CInt(go_RpController.PageLeft) - 25 + iPageOffsetX, CInt(go_RpController.PageTop) - 25 + iPageOffsetY)
        End Select
      End If
		End With
		' The same page loop as the Washington form: a one-based page number is passed, and the
		' job ends when PageNumber reaches TotalPages.
		TaxForms.VA_FC21.Print(oForm, doc, go_RpController.PageNumber + 1, go_RpController.BodyFont)

		'-----Prepare for the next page
		go_RpController.PageNumber += 1

		'-----Check for the end of the report
		If go_RpController.PageNumber >= go_RpController.TotalPages Then
			PArgs.HasMorePages = False
		Else
			PArgs.HasMorePages = True
		End If
	End Sub


End Class

''' <summary>
''' Builds and prints the single-page Virginia FC-20, which adds signatory and employee count
''' sections and computes the amount due from quarterly settings.
''' </summary>
Public Class clsRpTX_State_VA_FC20
  Private Shared doc As New XmlDocument

  Friend Shared Sub Generate()
    Dim intQuarter As Integer
    Dim objElem As XmlElement
    Dim xmlDecl As XmlDeclaration

    Cursor.Current = Cursors.WaitCursor

    intQuarter = cGen.Quarter(go_RpController.DateEnd)
    doc = New XmlDocument
    doc.LoadXml("<Form>" & _
                "<Title>Virginia FC-20</Title>" & _
                "</Form>")

    'insert processing intruction
    xmlDecl = doc.CreateXmlDeclaration("1.0", Nothing, Nothing)
    objElem = doc.DocumentElement
    doc.InsertBefore(xmlDecl, objElem)

    'Elements are appended in the order you want to them to be added
    objElem.AppendChild(clsRpSupport.XML_CompanyID(doc, "VA"))
    objElem.AppendChild(clsRpSupport.XML_Preparer(doc))
    objElem.AppendChild(clsRpSupport.XML_Signatory(doc))
    objElem.AppendChild(clsRpTX_State.XML_ReportPeriod(doc, "VA"))
    objElem.AppendChild(clsRpTX_State.XML_UINumberOfEmployees(doc, "VA"))
    objElem.AppendChild(clsRpTX_State.XML_UIData(doc, "VA"))
    ' GenerateFinal looks up UIData/TaxDue and the Balance, Interest, Penalty, AmountDue and
    ' Enclosed nodes under UIAdjustments, so these builders must create them.
    objElem.AppendChild(clsRpTX_State.XML_UIAdjustments(doc, "VA"))

    GenerateFinal()
  End Sub

  ''' <summary>
  ''' The amount due is TaxDue plus prior balance, interest and penalty. For example, 200 + 0 + 3 +
  ''' 10 gives 213.00. Settings are keyed by the same "Qtr n " prefix and default to "0".
  ''' </summary>
  Friend Shared Sub GenerateFinal()
    Dim cYTD As Decimal, cTotal As Decimal
    Dim sPrefix As String

    sPrefix = "Qtr " & cGen.Quarter(go_RpController.DateEnd) & " "

    'Total
    cTotal = CDec(doc.SelectSingleNode("//UIData/TaxDue").InnerText)
    'Prior Balance
    cYTD = CDec(go_Company.GetSettingYear("Report:" & go_RpController.Tag, sPrefix & "Balance", "0"))
    doc.SelectSingleNode("//UIAdjustments/Balance").InnerText = Format(cYTD, "0.00")
    cTotal += cYTD
    'Interest
    cYTD = CDec(go_Company.GetSettingYear("Report:" & go_RpController.Tag, sPrefix & "Interest", "0"))
    doc.SelectSingleNode("//UIAdjustments/Interest").InnerText = Format(cYTD, "0.00")
    cTotal += cYTD
    'Penalty
    cYTD = CDec(go_Company.GetSettingYear("Report:" & go_RpController.Tag, sPrefix & "Penalty", "0"))
    doc.SelectSingleNode("//UIAdjustments/Penalty").InnerText = Format(cYTD, "0.00")
    cTotal += cYTD

    doc.SelectSingleNode("//UIAdjustments/AmountDue").InnerText = Format(cTotal, "0.00")

    'Amount Enclosed
    cYTD = CDec(go_Company.GetSettingYear("Report:" & go_RpController.Tag, sPrefix & "Enclosed", "0"))
    doc.SelectSingleNode("//UIAdjustments/Enclosed").InnerText = Format(cYTD, "0.00")

    ' The counters are set to 1 rather than 0. This form's PrintPage ignores them, and every print
    ' job is a single page.
    go_RpController.TotalPages = 1
    go_RpController.PageNumber = 1
    go_RpController.PrintIndex = 1
    Cursor.Current = Cursors.Default
  End Sub

	Public Shared Sub PrintPage(ByVal PArgs As PrintPageEventArgs)
		Dim sngTop As Single
    Dim iOffsetY, iOffsetX, iPageOffsetY, iPageOffsetX As Integer
		Dim oForm As TaxForms.FormSupport.FormControlType

		'check if permissions are OK 
		If Not go_RpController.PermissionOK Then
			sngTop = clsRpSupport.Heading(PArgs, go_RpController, go_Company.Name, _
			  go_RpController.Title, go_RpController.DateString)
			clsRpSupport.NoPermission(PArgs, sngTop)
			Return
		End If

    iOffsetY = CInt(go_Company.GetSetting("Report:" & go_RpController.Tag, "Form Up/Down Offset", "0"))
    iOffsetX = CInt(go_Company.GetSetting("Report:" & go_RpController.Tag, "Form Left/Right Offset", "0"))
    iPageOffsetY = CInt(go_Company.GetSetting("Report:" & go_RpController.Tag, "Data Up/Down Offset", "0"))
    iPageOffsetX = CInt(go_Company.GetSetting("Report:" & go_RpController.Tag, "Data Left/Right Offset", "0"))

    With oForm
      .Surface = PArgs.Graphics
      .DataFont = go_RpController.BodyFont

      If go_RpController.IsDisplayed Then
        .PrintOption = TaxForms.FormSupport.PrintOption.ShowEverything
        .FormOffset = New Point(CInt(go_RpController.PageLeft) - 25, CInt(go_RpController.PageTop) - 25)
        .DataOffset = New Point(CInt(go_RpController.PageLeft) - 25, CInt(go_RpController.PageTop) - 25)
      Else
        Select Case go_RpController.FormOption
          Case RpFormOption.ePrinter					'Print on preprinted form
            .PrintOption = TaxForms.FormSupport.PrintOption.ShowEverything
            .FormOffset = New Point(CInt(go_RpController.PageLeft) - 25 + iOffsetX, CInt(go_RpController.PageTop) - 25 + iOffsetY)
            .DataOffset = New Point(CInt(go_RpController.PageLeft) - 25 + iPageOffsetX, CInt(go_RpController.PageTop) - 25 + iPageOffsetY)
          Case RpFormOption.eSemiAuto 'Print Data and Form
            .PrintOption = TaxForms.FormSupport.PrintOption.ShowDataAndForm
            .FormOffset = New Point(CInt(go_RpController.PageLeft) - 25 + iOffsetX, CInt(go_RpController.PageTop) - 25 + iOffsetY)
          Case RpFormOption.eManual 'Print only data (no form)
            .PrintOption = TaxForms.FormSupport.PrintOption.ShowOnlyData
            .DataOffset = New Point(CInt(go_RpController.PageLeft) - 25 + iPageOffsetX, CInt(go_RpController.PageTop) - 25 + iPageOffsetY)
        End Select
      End If
    End With

    ' No page number is passed because the form has one page. HasMorePages is then cleared so the
    ' job ends after this call.
    TaxForms.VA_FC20.Print(oForm, doc, go_RpController.BodyFont)

		'-----Check for the end of the report
		PArgs.HasMorePages = False
	End Sub


End Class
