' Builds and prints three state unemployment forms: Tennessee LB-0851, Tennessee 0456 and South
' Carolina UCE-120. Each class follows the same sequence. Generate rebuilds a shared XmlDocument
' from company and report data, then calls GenerateFinal, which derives totals or page counts from
' that document and resets the page counters on go_RpController. PrintPage is then called once per
' page: it builds a FormControlType from the user's offset settings and the controller's form
' option, hands it and the document to the matching form renderer, and sets HasMorePages. Because
' the document lives in a shared field, Generate must run before any PrintPage call for that
' class.
Imports System.Xml
Imports RenbeTix.Support
Imports RenbeTix.TaxForms.FormSupport

''' <summary>
''' Renders the LB-0851 wage list, which can span several pages; the page count is read from a
''' GrandTotals/Pages node in the generated document.
''' </summary>
Public Class clsRpTX_State_TN_LB0851
    ''' <summary>
    ''' Replaced wholesale by each Generate call and then read by GenerateFinal and PrintPage, so
    ''' every page of one run sees the same document.
    ''' </summary>
    Private Shared doc As New XmlDocument

    '================================================================================
    Friend Shared Sub Generate()
        '================================================================================
        Dim xmlN As XmlElement
        Dim xmlElem As XmlElement
        Dim xmlDec As XmlDeclaration
        Dim iCurQuarter As Integer

        'Set the wait cursor (this can take a while!
        Cursor.Current = Cursors.WaitCursor

        'Get the current quarter
        iCurQuarter = cGen.Quarter(go_RpController.DateEnd)

        'initalize and load the string
        doc = New XmlDocument
        ' The root Form element and its Title child come from a literal, so the nodes built below
        ' can be appended to DocumentElement.
        doc.LoadXml("<Form><Title>Tennessee LB-0851</Title></Form>")

        'Crete a new declaration node with the required data
        xmlDec = doc.CreateXmlDeclaration("1.0", Nothing, Nothing)

        'Get the top of the XML file so our new declaration node can be inserted before it
        xmlN = doc.DocumentElement

        'Insert the new delcaration node before...
        doc.InsertBefore(xmlDec, xmlN)

        'Set is MagMedia to false
        xmlElem = doc.CreateElement("IsMagMedia")
        ' CStr(False) stores the text "False" in the node.
        xmlElem.InnerText = CStr(False)
        xmlN.AppendChild(xmlElem)

        'Now fill in nodes.
        xmlN.AppendChild(clsRpSupport.XML_CompanyID(doc, "TN"))
        ' Children appear in append order. One of the appended nodes must contain
        ' GrandTotals/Pages, because GenerateFinal searches the whole document for it and a
        ' missing node leaves SelectSingleNode returning Nothing, which makes reading InnerText
        ' throw.
        xmlN.AppendChild(clsRpTX_State.XML_ReportPeriod(doc, "TN"))
        xmlN.AppendChild(clsRpSupport.XML_Signatory(doc))
        xmlN.AppendChild(clsRpTX_State.XML_UIWageList(doc, "TN", False))

        'Call the off-line printing routine...
        GenerateFinal()

    End Sub

    '================================================================================
    Friend Shared Sub GenerateFinal()
        '================================================================================
        'Now set page info and cursor.

        'TotalPages was determined in the RenbeTix.TaxForms.SC_RptWageList
        go_RpController.TotalPages = CInt(doc.SelectSingleNode("//GrandTotals/Pages").InnerText)
        'Kluge!
        If go_RpController.TotalPages = 1 Then
            ' A count of 1 is raised to 2, so PrintPage still draws pages 0 and 1; counts of 2 or
            ' more are kept as read.
            go_RpController.TotalPages = 2
        End If
        ' PageNumber is zero-based for this form: PrintPage compares it with TotalPages - 1 and
        ' passes it to the renderer unchanged.
        go_RpController.PageNumber = 0

        'Set the counter indexes
        go_RpController.PrintIndex = 0

        'Reset the cursor
        Cursor.Current = Cursors.Default
    End Sub

    '================================================================================
    Public Shared Sub PrintPage(PArgs As Drawing.Printing.PrintPageEventArgs)
        '================================================================================
        Dim iDataUp As Integer
        Dim iDataLeft As Integer
        Dim iFormUp As Integer
        Dim iFormLeft As Integer
        ' FormCtrl is created fresh on every page, so no placement settings carry over from the
        ' previous page.
        Dim FormCtrl As New RenbeTix.TaxForms.FormSupport.FormControlType

        ' Without permission, only a heading and the no-permission notice are drawn. HasMorePages
        ' keeps its default of False, so the job ends after this page.
        If Not go_RpController.PermissionOK Then
            Dim fTop As Single = RenbeTix.clsRpSupport.Heading(PArgs, go_RpController, go_Company.Name, go_RpController.Title, go_RpController.DateString)
            RenbeTix.clsRpSupport.NoPermission(PArgs, fTop)
            Exit Sub
        End If

        'Get the user's personal offset settings
        iFormUp = CInt(go_Company.GetSetting("Report:" & go_RpController.Tag, "Form Up/Down Offset", "0"))
        ' Offsets are stored as strings per report tag and default to "0"; CInt throws if a stored
        ' value is not numeric.
        iFormLeft = CInt(go_Company.GetSetting("Report:" & go_RpController.Tag, "Form Left/Right Offset", "0"))
        iDataUp = CInt(go_Company.GetSetting("Report:" & go_RpController.Tag, "Data Up/Down Offset", "0"))
        iDataLeft = CInt(go_Company.GetSetting("Report:" & go_RpController.Tag, "Data Left/Right Offset", "0"))

        FormCtrl.Surface = PArgs.Graphics
        FormCtrl.DataFont = go_RpController.BodyFont
        ' On screen the user offsets are ignored, and form and data are both shifted 25 units up
        ' and left of the page margins. For example, PageLeft 100 and PageTop 50 give (75, 25).
        If go_RpController.IsDisplayed Then
            FormCtrl.PrintOption = PrintOption.FormAndData
            FormCtrl.FormOffset = New Point(CInt(go_RpController.PageLeft) - 25, CInt(go_RpController.PageTop) - 25)
            FormCtrl.DataOffset = New Point(CInt(go_RpController.PageLeft) - 25, CInt(go_RpController.PageTop) - 25)
        Else
            Select Case go_RpController.FormOption
                Case cEnumB.RpFormOption.PrintBoth
                    FormCtrl.PrintOption = PrintOption.FormAndData
                    ' Form and data each get their own user nudge on top of the margin shift. For
                    ' example, PageLeft 100 with a Form Left/Right Offset of 5 gives an X of 80.
                    FormCtrl.FormOffset = New Point(CInt(go_RpController.PageLeft) - 25 + iFormLeft, CInt(go_RpController.PageTop) - 25 + iFormUp)
                    FormCtrl.DataOffset = New Point(CInt(go_RpController.PageLeft) - 25 + iDataLeft, CInt(go_RpController.PageTop) - 25 + iDataUp)
                Case cEnumB.RpFormOption.PreprintNoForm
                    FormCtrl.PrintOption = PrintOption.DataOnPreprint
                    FormCtrl.FormOffset = New Point(CInt(go_RpController.PageLeft) - 25 + iFormLeft, CInt(go_RpController.PageTop) - 25 + iFormUp)
                    FormCtrl.DataOffset = New Point(CInt(go_RpController.PageLeft) - 25 + iDataLeft, CInt(go_RpController.PageTop) - 25 + iDataUp)
                Case cEnumB.RpFormOption.PreprintWithForm
                    ' In the FormOnly and DataOnly cases only DataOffset is assigned; FormOffset
                    ' is not set.
                    FormCtrl.PrintOption = PrintOption.FormOnly
                    FormCtrl.DataOffset = New Point(CInt(go_RpController.PageLeft) - 25 + iDataLeft, CInt(go_RpController.PageTop) - 25 + iDataUp)
                Case cEnumB.RpFormOption.BlankNoForm
                    FormCtrl.PrintOption = PrintOption.DataOnly
                    FormCtrl.DataOffset = New Point(CInt(go_RpController.PageLeft) - 25 + iDataLeft, CInt(go_RpController.PageTop) - 25 + iDataUp)
            End Select
        End If

        ' The page prompt applies only when output goes to a printer, not to the on-screen view.
        If Not go_RpController.IsDisplayed Then
            If go_RpController.PagePause Then
                ' The prompt shows the one-based number, PageNumber + 1.
                If MessageBox.Show("Are you ready to print page number " & CStr(go_RpController.PageNumber + 1) & "?", go_RpController.Title, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then
                    ' Answering No cancels the whole print job through PArgs.Cancel and records
                    ' the cancellation on the controller.
                    go_RpController.PrintIsCanceled = True
                    PArgs.Cancel = True
                    Exit Sub
                End If
            End If
        End If

        'Print everything.
        If go_RpController.PageNumber <= go_RpController.TotalPages - 1 Then
            'This thing... is an abomination.
            RenbeTix.TaxForms.TN_LB0851.Print(FormCtrl, doc, go_RpController.PageNumber, go_RpController.BodyFont)

        End If

        ' Page 0 always asks for more pages and turns on PagePause, so later pages prompt first.
        ' With TotalPages 3, page 1 falls to Case Else and page 2 meets the >= 2 case, which ends
        ' the job.
        Select Case go_RpController.PageNumber
            Case Is = 0
                PArgs.HasMorePages = True
                go_RpController.PagePause = True
            Case Is >= go_RpController.TotalPages - 1
                PArgs.HasMorePages = False
            Case Else
                PArgs.HasMorePages = True
        End Select

        ' The increment comes after the Select, so the Select tests the number of the page just
        ' drawn.
        go_RpController.PageNumber += 1

        ' When printing to a device, PagePause is already True after page 0, so this sets
        ' HasMorePages to False right after each page. Only in the on-screen view does the Select
        ' above decide whether more pages follow.
        If Not go_RpController.IsDisplayed And go_RpController.PagePause Then
            'we're done!
            PArgs.HasMorePages = False
        End If


    End Sub


End Class


'================================================================================
Public Class clsRpTX_State_TN_LB0456
    ''' <summary>
    ''' Holds the single-page Tennessee 0456 document, kept apart from the documents of the other
    ''' classes.
    ''' </summary>
    Private Shared doc As New XmlDocument

    '================================================================================
    Friend Shared Sub Generate()
        '================================================================================
        Dim iCurQuarter As Integer
        Dim xmlElem As XmlElement
        Dim xmlRoot As XmlElement
        Dim xmlDocData As XmlNode
        Dim xmlDec As XmlDeclaration

        'Set the wait cursor (this can take a while!
        Cursor.Current = Cursors.WaitCursor

        'Get the current quarter
        iCurQuarter = cGen.Quarter(go_RpController.DateEnd)

        'initalize and load the string
        doc = New XmlDocument
        doc.LoadXml("<Form><Title>Tennessee 0456</Title></Form>")

        'Crete a new declaration node with the required data
        xmlDec = doc.CreateXmlDeclaration("1.0", Nothing, Nothing)

        'Get the top of the XML file so our new declaration node can be inserted before it
        xmlRoot = doc.DocumentElement

        'Insert the new delcaration node before...
        doc.InsertBefore(xmlDec, xmlRoot)


        ' No wage list is appended to this form, so there is no GrandTotals node, and
        ' GenerateFinal fixes the page count instead.
        xmlRoot.AppendChild(clsRpSupport.XML_CompanyID(doc, "TN"))
        xmlRoot.AppendChild(clsRpSupport.XML_Signatory(doc))
        xmlRoot.AppendChild(clsRpTX_State.XML_ReportPeriod(doc, "TN"))

        'Numbers are due NLT 30 days from date of mailing.
        'The date the employer pays any unemployment tax, or interest or penalty thereon, 
        'the employment security division will compare the appropriate entry that was made 
        'by the employer on such form with the corresponding entry made on such form by the division. 
        'If the two amounts agree, the division will accept the second entry as final and 
        'conclusive absent any showing of a serious error. Failure of an employer to report 
        '"number of employees" or "total wages" by the due date will constitute an error.
        '(Tenn. Comp. R. & Regs., ch. 0800-10-02-.23.

        xmlRoot.AppendChild(clsRpTX_State.XML_UINumberOfEmployees(doc, "TN"))
        ' XML_UIData must create a UIData element. The lookup below takes the first UIData found
        ' anywhere in the document, and the placeholders are added under it.
        xmlRoot.AppendChild(clsRpTX_State.XML_UIData(doc, "TN"))

        xmlDocData = doc.SelectSingleNode("//UIData")

        ' Each placeholder starts at "0.00" and exists so that GenerateFinal can find it by path
        ' and overwrite it. If one were missing, that lookup would return Nothing and setting
        ' InnerText would throw.
        xmlElem = doc.CreateElement("Interest")
        xmlElem.InnerText = "0.00"
        xmlDocData.AppendChild(xmlElem)

        xmlElem = doc.CreateElement("JSFInterest")
        xmlElem.InnerText = "0.00"
        xmlDocData.AppendChild(xmlElem)


        xmlElem = doc.CreateElement("Penalty")
        xmlElem.InnerText = "0.00"
        xmlDocData.AppendChild(xmlElem)
        ' DebitOrCredit receives the outstanding debit minus the outstanding credit, so it can be
        ' negative.
        xmlElem = doc.CreateElement("DebitOrCredit")
        xmlElem.InnerText = "0.00"
        xmlDocData.AppendChild(xmlElem)
        ' TotalDue is later overwritten with the grand total of every amount under UIData.
        xmlElem = doc.CreateElement("TotalDue")
        xmlElem.InnerText = "0.00"
        xmlDocData.AppendChild(xmlElem)

        'Call the off-line printing routine...
        GenerateFinal()

    End Sub

    '================================================================================
    Friend Shared Sub GenerateFinal()
        '================================================================================
        Dim dGrandTotalDue As Decimal
        Dim dInterest As Decimal
        Dim dPenalty As Decimal
        Dim strQtrTag As String

        'Set up the strQtrTag
        strQtrTag = "Qtr " & cGen.Quarter(go_RpController.DateEnd) & " "

        'Do the math tabulations for this data.
        dGrandTotalDue = CDec(doc.SelectSingleNode("//UIData/TaxDue").InnerText)
        ' The base amount is TaxDue plus JobSkillsFeeTaxDue, both parsed from the text the UIData
        ' builder wrote; CDec throws if either text is not numeric.
        dGrandTotalDue += CDec(doc.SelectSingleNode("//UIData/JobSkillsFeeTaxDue").InnerText)

        'NOTE: The math is done on the printed form, not on the data entry form.
        'the data on the entry form, and the numbers on the XML data match exactly what is on the paper.
        dInterest = CDec(go_Company.GetSettingYear("Report:" & go_RpController.Tag, strQtrTag & "Interest", "0"))
        ' Each adjustment is read from a setting keyed by the report tag and the quarter tag. For
        ' example, a period ending in the second quarter reads "Qtr 2 Interest". Unset values
        ' default to 0.
        dGrandTotalDue += dInterest
        ' Format with "0.00" writes two decimals, so an interest of 2 becomes "2.00".
        doc.SelectSingleNode("//UIData/Interest").InnerText = Format(dInterest, "0.00")

        dInterest = CDec(go_Company.GetSettingYear("Report:" & go_RpController.Tag, strQtrTag & "JSF Interest", "0"))
        dGrandTotalDue += dInterest
        doc.SelectSingleNode("//UIData/JSFInterest").InnerText = Format(dInterest, "0.00")

        dPenalty = CDec(go_Company.GetSettingYear("Report:" & go_RpController.Tag, strQtrTag & "Penalty", "0"))
        dGrandTotalDue += dPenalty
        doc.SelectSingleNode("//UIData/Penalty").InnerText = Format(dPenalty, "0.00")

        ' dPenalty is reused here to hold debit minus credit. A debit of 3 and a credit of 8 give
        ' -5, which lowers the total.
        dPenalty = CDec(go_Company.GetSettingYear("Report:" & go_RpController.Tag, strQtrTag & "Outstanding Debit", "0"))
        dPenalty -= CDec(go_Company.GetSettingYear("Report:" & go_RpController.Tag, strQtrTag & "Outstanding Credit", "0"))
        dGrandTotalDue += dPenalty
        doc.SelectSingleNode("//UIData/DebitOrCredit").InnerText = Format(dPenalty, "0.00")

        ' Worked total: tax 100 + fee 5 + interest 2 + JSF interest 1 + penalty 10 + net debit -5
        ' gives "113.00".
        doc.SelectSingleNode("//UIData/TotalDue").InnerText = Format(dGrandTotalDue, "0.00")


        ' Writes a copy of the finished document to a fixed local path. Any failure, such as a
        ' missing folder, is swallowed, so generation still completes.
        Try
            doc.Save("C:\XMLSchemas\Instances\TN_0456.xml")
        Catch
        End Try

        'Now set page info and cursor.
        go_RpController.TotalPages = 1
        ' This form always prints as exactly one page, so PrintPage ends the job after its first
        ' call.
        go_RpController.PageNumber = 0

        'Reset the cursor
        Cursor.Current = Cursors.Default
    End Sub

    '================================================================================
    Public Shared Sub PrintPage(PArgs As Drawing.Printing.PrintPageEventArgs)
        '================================================================================
        Dim iDataUp As Integer
        Dim iDataLeft As Integer
        Dim iFormUp As Integer
        Dim iFormLeft As Integer
        Dim FormCtrl As New RenbeTix.TaxForms.FormSupport.FormControlType
        Dim iFormShade As Integer


        ' Here the page prompt comes before the permission check. On a printer, the user is
        ' therefore asked even when only the no-permission notice will be drawn.
        If Not go_RpController.IsDisplayed Then
            If go_RpController.PagePause Then
                If MessageBox.Show("Are you ready to print page number " & CStr(go_RpController.PageNumber + 1) & "?", go_RpController.Title, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then
                    go_RpController.PrintIsCanceled = True
                    PArgs.Cancel = True
                    Exit Sub
                End If
            End If
        End If

        If Not go_RpController.PermissionOK Then
            Dim fTop As Single = RenbeTix.clsRpSupport.Heading(PArgs, go_RpController, go_Company.Name, go_RpController.Title, go_RpController.DateString)
            RenbeTix.clsRpSupport.NoPermission(PArgs, fTop)
            Exit Sub
        End If

        'Get the user's personal offset settings
        iFormUp = CInt(go_Company.GetSetting("Report:" & go_RpController.Tag, "Form Up/Down Offset", "0"))
        iFormLeft = CInt(go_Company.GetSetting("Report:" & go_RpController.Tag, "Form Left/Right Offset", "0"))
        iDataUp = CInt(go_Company.GetSetting("Report:" & go_RpController.Tag, "Data Up/Down Offset", "0"))
        iDataLeft = CInt(go_Company.GetSetting("Report:" & go_RpController.Tag, "Data Left/Right Offset", "0"))
        ' The relative shade defaults to 100. It is applied only for the PrintBoth and
        ' PreprintNoForm options, and the on-screen view always uses 100.
        iFormShade = CInt(go_Company.GetSetting("Report:" & go_RpController.Tag, "Form Relative Shade", "100"))

        FormCtrl.Surface = PArgs.Graphics
        FormCtrl.DataFont = go_RpController.BodyFont
        If go_RpController.IsDisplayed Then
            FormCtrl.PrintOption = PrintOption.FormAndData
            FormCtrl.FormOffset = New Point(CInt(go_RpController.PageLeft) - 25, CInt(go_RpController.PageTop) - 25)
            FormCtrl.DataOffset = New Point(CInt(go_RpController.PageLeft) - 25, CInt(go_RpController.PageTop) - 25)
            FormCtrl.RelativeShade = 100
        Else
            Select Case go_RpController.FormOption
                Case cEnumB.RpFormOption.PrintBoth
                    FormCtrl.PrintOption = PrintOption.FormAndData
                    FormCtrl.FormOffset = New Point(CInt(go_RpController.PageLeft) - 25 + iFormLeft, CInt(go_RpController.PageTop) - 25 + iFormUp)
                    FormCtrl.DataOffset = New Point(CInt(go_RpController.PageLeft) - 25 + iDataLeft, CInt(go_RpController.PageTop) - 25 + iDataUp)
                    FormCtrl.RelativeShade = iFormShade
                Case cEnumB.RpFormOption.PreprintNoForm
                    FormCtrl.PrintOption = PrintOption.DataOnPreprint
                    FormCtrl.FormOffset = New Point(CInt(go_RpController.PageLeft) - 25 + iFormLeft, CInt(go_RpController.PageTop) - 25 + iFormUp)
                    FormCtrl.DataOffset = New Point(CInt(go_RpController.PageLeft) - 25 + iDataLeft, CInt(go_RpController.PageTop) - 25 + iDataUp)
                    FormCtrl.RelativeShade = iFormShade
                Case cEnumB.RpFormOption.PreprintWithForm
                    ' FormOnly and DataOnly leave both FormOffset and RelativeShade unassigned.
                    FormCtrl.PrintOption = PrintOption.FormOnly
                    FormCtrl.DataOffset = New Point(CInt(go_RpController.PageLeft) - 25 + iDataLeft, CInt(go_RpController.PageTop) - 25 + iDataUp)
                Case cEnumB.RpFormOption.BlankNoForm
                    FormCtrl.PrintOption = PrintOption.DataOnly
                    FormCtrl.DataOffset = New Point(CInt(go_RpController.PageLeft) - 25 + iDataLeft, CInt(go_RpController.PageTop) - 25 + iDataUp)
            End Select
        End If

        'Print everything.

        RenbeTix.TaxForms.TN_LB0456.Print(FormCtrl, doc, go_RpController.BodyFont)

        go_RpController.PageNumber += 1

        ' With TotalPages 1, PageNumber becomes 1 after the first page, which meets the limit and
        ' ends the job.
        If go_RpController.PageNumber >= go_RpController.TotalPages Then
            'we're done!
            PArgs.HasMorePages = False
        Else
            PArgs.HasMorePages = True
        End If

    End Sub


End Class

'================================================================================
Public Class clsRpTX_State_SC_UCE120
    ''' <summary>
    ''' Holds the UCE-120 document that Generate builds and that GenerateFinal and PrintPage read.
    ''' </summary>
    Private Shared doc As New XmlDocument

    '================================================================================
    Friend Shared Sub Generate()
    '================================================================================
        Dim xmlElem As XmlElement
        Dim xmlRoot As XmlElement
        Dim xmlDataNode As XmlElement
        Dim xmlDec As XmlDeclaration
        Dim iCurQuarter As Integer
        Dim dDate As Date

        'Set the wait cursor (this can take a while!
        Cursor.Current = Cursors.WaitCursor

        'Get the current quarter
        iCurQuarter = cGen.Quarter(go_RpController.DateEnd)

        'initalize and load the string
        doc = New XmlDocument
        doc.LoadXml("<Form><Title>South Carolina UCE-120</Title></Form>")

        'Create a new declaration node with the required data
        xmlDec = doc.CreateXmlDeclaration("1.0", Nothing, Nothing)

        'Get the top of the XML file so our new declaration node can be inserted before it
        xmlRoot = doc.DocumentElement

        'Insert the new delcaration node before...
        doc.InsertBefore(xmlDec, xmlRoot)

        'Now fill in nodes.
        xmlRoot.AppendChild(clsRpSupport.XML_CompanyID(doc, "SC"))
        xmlRoot.AppendChild(clsRpSupport.XML_Preparer(doc))
        xmlRoot.AppendChild(clsRpTX_State.XML_ReportPeriod(doc, "SC"))
        xmlRoot.AppendChild(clsRpTX_State.XML_UINumberOfEmployees(doc, "SC"))
        xmlRoot.AppendChild(clsRpTX_State.XML_UIData(doc, "SC"))
        ' The adjustments node must contain Interest, Penalty, Credit and AmountDue children,
        ' because GenerateFinal writes into each of them by path.
        xmlRoot.AppendChild(clsRpTX_State.XML_UIAdjustments(doc, "SC"))

        xmlDataNode = doc.CreateElement("AdditionalData")
        ' A missing date setting falls back to 1/1/1753, which is written as "1753-01-01". CDate
        ' parses the stored text using the current culture.
        dDate = CDate(go_Company.GetSetting("State Additional SC", "Establish Date", CStr(#1/1/1753#)))
        xmlElem = doc.CreateElement("EstablishDate")
        xmlElem.InnerText = Format(dDate, "yyyy-MM-dd")
        xmlDataNode.AppendChild(xmlElem)
        dDate = CDate(go_Company.GetSetting("State Additional SC", "Accomplish Date", CStr(#1/1/1753#)))
        xmlElem = doc.CreateElement("AccomplishDate")
        xmlElem.InnerText = Format(dDate, "yyyy-MM-dd")
        xmlDataNode.AppendChild(xmlElem)

        ' AdditionalData is attached before the wage list, so the wage list ends up as the root's
        ' last child.
        xmlRoot.AppendChild(xmlDataNode)


        ' The wage list is expected to supply GrandTotals/Pages, which GenerateFinal reads as the
        ' page count.
        xmlRoot.AppendChild(clsRpTX_State.XML_UIWageList(doc, "SC", False))

        'Call the off-line printing routine...
        GenerateFinal()

    End Sub

'================================================================================
    Friend Shared Sub GenerateFinal()

        Dim dTotalDue As Decimal
        Dim dInterest As Decimal
        Dim dPenalty As Decimal
        Dim dCredit As Decimal
        Dim strQtrTag As String

        Dim iCurQuarter As Integer
        iCurQuarter = cGen.Quarter(go_RpController.DateEnd)
        ' The tag ends with a space, so appending "Credit" gives a key such as "Qtr 3 Credit".
        strQtrTag = "Qtr " & iCurQuarter & " "

        'TaxDue... CATaxDue...
        dTotalDue = CDec(doc.SelectSingleNode("//UIData/TaxDue").InnerText)
        ' The amount due starts from TaxDue plus CATaxDue; CDec throws if either node's text is
        ' not numeric.
        dTotalDue += CDec(doc.SelectSingleNode("//UIData/CATaxDue").InnerText)

        dInterest = CDec(go_Company.GetSettingYear("Report:" & go_RpController.Tag, strQtrTag & "Interest", "0"))
        doc.SelectSingleNode("//UIAdjustments/Interest").InnerText = Format(dInterest, "0.00")
        dTotalDue += dInterest

        dPenalty = CDec(go_Company.GetSettingYear("Report:" & go_RpController.Tag, strQtrTag & "Penalty", "0"))
        doc.SelectSingleNode("//UIAdjustments/Penalty").InnerText = Format(dPenalty, "0.00")
        dTotalDue += dPenalty

        dCredit = CDec(go_Company.GetSettingYear("Report:" & go_RpController.Tag, strQtrTag & "Credit", "0"))
        doc.SelectSingleNode("//UIAdjustments/Credit").InnerText = Format(dCredit, "0.00")
        ' Credit is subtracted, while interest and penalty are added. For example, tax 200 +
        ' CATaxDue 10 + interest 4 + penalty 6 − credit 20 gives an AmountDue of "200.00".
        dTotalDue -= dCredit

        doc.SelectSingleNode("//UIAdjustments/AmountDue").InnerText = Format(dTotalDue, "0.00")

        'Set things up
        go_RpController.TotalPages = CInt(doc.SelectSingleNode("//GrandTotals/Pages").InnerText)
        ' Unlike LB-0851, this count is used as read, with no minimum of 2.
        go_RpController.PageNumber = 0
        ' PrintIndex is reset together with PageNumber; PrintPage in this class does not read it.
        go_RpController.PrintIndex = 0

        'Reset the cursor
        Cursor.Current = Cursors.Default
    End Sub

    '================================================================================
    Public Shared Sub PrintPage(PArgs As Drawing.Printing.PrintPageEventArgs)
        '================================================================================
        Dim iDataUp As Integer
        Dim iDataLeft As Integer
        Dim iFormUp As Integer
        Dim iFormLeft As Integer
        Dim FormCtrl As New RenbeTix.TaxForms.FormSupport.FormControlType

        ' Without permission, only the heading and the no-permission notice are drawn, and the
        ' default HasMorePages of False ends the job.
        If Not go_RpController.PermissionOK Then
            Dim fTop As Single = RenbeTix.clsRpSupport.Heading(PArgs, go_RpController, go_Company.Name, go_RpController.Title, go_RpController.DateString)
            RenbeTix.clsRpSupport.NoPermission(PArgs, fTop)
            Exit Sub
        End If


        'Get the user's personal offset settings
        iFormUp = CInt(go_Company.GetSetting("Report:" & go_RpController.Tag, "Form Up/Down Offset", "0"))
        iFormLeft = CInt(go_Company.GetSetting("Report:" & go_RpController.Tag, "Form Left/Right Offset", "0"))
        iDataUp = CInt(go_Company.GetSetting("Report:" & go_RpController.Tag, "Data Up/Down Offset", "0"))
        iDataLeft = CInt(go_Company.GetSetting("Report:" & go_RpController.Tag, "Data Left/Right Offset", "0"))

        FormCtrl.Surface = PArgs.Graphics
        FormCtrl.DataFont = go_RpController.BodyFont
        ' The on-screen view ignores the user offsets and uses only the 25-unit margin shift.
        If go_RpController.IsDisplayed Then
            FormCtrl.PrintOption = PrintOption.FormAndData
            FormCtrl.FormOffset = New Point(CInt(go_RpController.PageLeft) - 25, CInt(go_RpController.PageTop) - 25)
            FormCtrl.DataOffset = New Point(CInt(go_RpController.PageLeft) - 25, CInt(go_RpController.PageTop) - 25)
        Else
            ' For printed output, the controller's form option decides whether the form outline,
            ' the data or both are drawn. Each offset combines the margin shift with the matching
            ' user nudge.
            Select Case go_RpController.FormOption
                Case cEnumB.RpFormOption.PrintBoth
                    FormCtrl.PrintOption = PrintOption.FormAndData
                    FormCtrl.FormOffset = New Point(CInt(go_RpController.PageLeft) - 25 + iFormLeft, CInt(go_RpController.PageTop) - 25 + iFormUp)
                    FormCtrl.DataOffset = New Point(CInt(go_RpController.PageLeft) - 25 + iDataLeft, CInt(go_RpController.PageTop) - 25 + iDataUp)
                ' Data only, onto preprinted stock: SC_UCE120 places that data from DataOffset.
                Case cEnumB.RpFormOption.PreprintNoForm
                    FormCtrl.PrintOption = PrintOption.DataOnPreprint
                    FormCtrl.DataOffset = New Point(CInt(go_RpController.PageLeft) - 25 + iDataLeft, CInt(go_RpController.PageTop) - 25 + iDataUp)
                Case cEnumB.RpFormOption.PreprintWithForm
                    FormCtrl.PrintOption = PrintOption.FormOnly
                    FormCtrl.DataOffset = New Point(CInt(go_RpController.PageLeft) - 25 + iDataLeft, CInt(go_RpController.PageTop) - 25 + iDataUp)
                Case cEnumB.RpFormOption.BlankNoForm
                    FormCtrl.PrintOption = PrintOption.DataOnly
                    FormCtrl.DataOffset = New Point(CInt(go_RpController.PageLeft) - 25 + iDataLeft, CInt(go_RpController.PageTop) - 25 + iDataUp)
            End Select
        End If

        ' This renderer receives a one-based page number, so the first call draws page 1; the
        ' LB-0851 renderer receives the zero-based value instead.
        RenbeTix.TaxForms.SC_UCE120.Print(FormCtrl, doc, go_RpController.PageNumber + 1, go_RpController.BodyFont)

        go_RpController.PageNumber += 1

        ' With TotalPages 2, PageNumber is 1 after the first page, so another page follows; after
        ' the second page it is 2 and the job ends. If TotalPages is 0, one page still prints
        ' before the job stops.
        If go_RpController.PageNumber >= go_RpController.TotalPages Then
            PArgs.HasMorePages = False
        Else
            PArgs.HasMorePages = True
        End If
    End Sub

End Class
