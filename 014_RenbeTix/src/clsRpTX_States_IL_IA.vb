' Builds and prints two state quarterly forms, Illinois UI-3/40 and Iowa 65-5300, each class
' keeping its own shared XML document. Generate must run first: it rebuilds the document from a
' fixed root, appends the identity, period, UI data and wage-list sections, adds state-specific
' placeholder elements, and then calls GenerateFinal. GenerateFinal reads per-quarter yearly
' settings, overwrites the placeholders with amounts and derived totals, saves a copy to disk, and
' resets the controller's page counters from GrandTotals/Pages. PrintPage then runs once per page
' from a PrintPageEventArgs, positions form and data with setting-based offsets, lets the TaxForms
' printer draw the page, and advances PageNumber until TotalPages is reached.
Imports RenbeTix.Support

Public Class clsRpTX_State_IL_UI340
    ''' <summary>
    ''' Shared by Generate, GenerateFinal and PrintPage, so only one Illinois form can be in
    ''' progress at a time, and PrintPage draws whatever the last Generate built.
    ''' </summary>
    Private Shared doc As New Xml.XmlDocument

    ''' <summary>
    ''' Sections are appended in this order, and GenerateFinal later finds //UIData/TaxDue, the
    ''' //UIAdjustments children and //GrandTotals/Pages by XPath. If a helper omits one of them,
    ''' SelectSingleNode returns Nothing and the InnerText access fails.
    ''' </summary>
    Friend Shared Sub Generate()
        Dim nodAdditional As Xml.XmlElement
        Dim nodPlantCode As Xml.XmlElement
        Dim nodRoot As Xml.XmlElement
        Dim nodDeclare As Xml.XmlDeclaration

        Dim nQuarter As Integer

        ' The wait cursor is restored only at the end of GenerateFinal, so building and totalling
        ' count as one busy period.
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        nQuarter = cGen.Quarter(go_RpController.DateEnd)

        ' A fresh document on each run keeps sections from an earlier generation from being
        ' appended twice.
        doc = New Xml.XmlDocument

        ' LoadXml supplies the root Form element with its Title child, and every later section is
        ' appended under this root.
        doc.LoadXml("<Form><Title>Illinois UI-3/40</Title></Form>")

        'Create declaration node
        nodDeclare = doc.CreateXmlDeclaration("1.0", Nothing, Nothing)

        'Create root node
        nodRoot = doc.DocumentElement
        ' Inserting the declaration ahead of the root makes the saved file start with an XML 1.0
        ' declaration that has no encoding or standalone attribute.
        doc.InsertBefore(nodDeclare, nodRoot)

        'Company Identifier
        nodRoot.AppendChild(clsRpSupport.XML_CompanyID(doc, "IL"))

        'Signatory
        nodRoot.AppendChild(clsRpSupport.XML_Signatory(doc))

        'Report Period
        nodRoot.AppendChild(clsRpTX_State.XML_ReportPeriod(doc, "IL"))

        'UI Data
        nodRoot.AppendChild(clsRpTX_State.XML_UIData(doc, "IL"))

        'UI Adjustments
        nodRoot.AppendChild(clsRpTX_State.XML_UIAdjustments(doc, "IL"))

        'UI Wage List
        nodRoot.AppendChild(clsRpTX_State.XML_UIWageList(doc, "IL", True))

        'Additional Data
        nodAdditional = doc.CreateElement("AdditionalData")

        'Plant Code
        nodPlantCode = doc.CreateElement("PlantCode")
        ' The value is read from the "State Additional IL" section under the key "Plant", and an
        ' unset value gives an empty PlantCode element.
        nodPlantCode.InnerText = go_Company.GetSetting("State Additional IL", "Plant", "")
        nodAdditional.AppendChild(nodPlantCode)

        nodRoot.AppendChild(nodAdditional)

        ' This needs the UIData and UIAdjustments nodes appended above, because GenerateFinal
        ' overwrites their children rather than creating them.
        GenerateFinal()

    End Sub

    ''' <summary>
    ''' It only overwrites existing nodes and saves, so calling it again on the current document
    ''' after settings change gives the same result without rebuilding.
    ''' </summary>
    Public Shared Sub GenerateFinal()
        Dim nQuarter As Byte
        Dim cInterest As Decimal, cPenalty As Decimal, cUnderpayment As Decimal, cOverpayment As Decimal
        Dim cTaxes As Decimal
        Dim sWork As String

        ' The quarter of the report end date builds the key prefix, e.g. quarter 2 gives "Qtr 2 ",
        ' so the interest key becomes "Qtr 2 Interest".
        nQuarter = cGen.Quarter(go_RpController.DateEnd)

        'Calculate totals since the user doesn't enter totals
        sWork = "Qtr " & nQuarter & " "

        'Illinois UI-3/40 has form entries 5, 6, and 7, which is Interest, Penalty and Payments.
        'So, taxes due must be incremented by the interest and penalty, and decremented by the amount
        'that you over paid.

        'Taxes due
        cTaxes = CDec(doc.SelectSingleNode("//UIData/TaxDue").InnerText)

        ' Amounts are yearly settings under "Report:" plus the controller tag, and a missing value
        ' defaults to "0". A non-numeric stored value makes CDec throw.
        cInterest = CDec(go_Company.GetSettingYear("Report:" & go_RpController.Tag, sWork & "Interest", "0"))
        ' "0.00" always writes two decimals, so 7.5 is written as "7.50".
        doc.SelectSingleNode("//UIAdjustments/Interest").InnerText = Format(cInterest, "0.00")
        cTaxes += cInterest

        cPenalty = CDec(go_Company.GetSettingYear("Report:" & go_RpController.Tag, sWork & "Penalty", "0"))
        doc.SelectSingleNode("//UIAdjustments/Penalty").InnerText = Format(cPenalty, "0.00")
        cTaxes += cPenalty

        cUnderpayment = CDec(go_Company.GetSettingYear("Report:" & go_RpController.Tag, sWork & "Underpayment", "0"))
        doc.SelectSingleNode("//UIAdjustments/Underpayment").InnerText = Format(cUnderpayment, "0.00")
        cTaxes += cUnderpayment

        cOverpayment = CDec(go_Company.GetSettingYear("Report:" & go_RpController.Tag, sWork & "Overpayment", "0"))
        doc.SelectSingleNode("//UIAdjustments/Overpayment").InnerText = Format(cOverpayment, "0.00")
        ' Worked example: TaxDue 500, interest 10, penalty 5, underpayment 20 and overpayment 35
        ' give 500+10+5+20−35 = 500.00 as AmountDue. Underpayment raises the total and overpayment
        ' lowers it.
        cTaxes -= cOverpayment

        'Total Amount Due
        doc.SelectSingleNode("//UIAdjustments/AmountDue").InnerText = Format(cTaxes, "0.00")

        'This is just to create a xml file that can be viewed to see what is going
        'on.
        Try
            ' Writes a copy to a fixed path for inspection only. Any failure, such as a missing
            ' folder, is swallowed so report setup continues.
            doc.Save("C:\XMLSchemas\Instances\ILUI340.xml")

        Catch
            'Nothing
        End Try

        'Set settings for the report
        go_RpController.TotalPages = CInt(doc.SelectSingleNode("//GrandTotals/Pages").InnerText)
        ' PrintPage draws page PageNumber+1, so these resets make the next print run start at page
        ' 1.
        go_RpController.PageNumber = 0
        go_RpController.PrintIndex = 0

        ' Ends the busy period begun in Generate.
        Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Each call draws one page and sets HasMorePages. It relies on doc and TotalPages having been
    ''' set by GenerateFinal.
    ''' </summary>
    Public Shared Sub PrintPage(ByVal PArgs As System.Drawing.Printing.PrintPageEventArgs)
        Dim nTop As Integer, nLeft As Integer
        Dim nDataTop As Integer, nDataLeft As Integer
        Dim oForm As TaxForms.FormSupport.FormControlType
        Dim nHead As Single

        ' Without permission it draws only a heading and a notice and leaves PageNumber and
        ' HasMorePages untouched, so HasMorePages keeps its default of False and printing stops
        ' after this page.
        If Not go_RpController.PermissionOK Then
            nHead = clsRpSupport.Heading(PArgs, go_RpController, go_Company.Name, go_RpController.Title, go_RpController.DateString)
            clsRpSupport.NoPermission(PArgs, nHead)
            Exit Sub
        End If

        ' There are separate user offsets for the form artwork and for the data, each defaulting
        ' to 0. CInt throws on a non-numeric setting.
        nTop = CInt(go_Company.GetSetting("Report:" & go_RpController.Tag, "Form Up/Down Offset", "0"))
        nLeft = CInt(go_Company.GetSetting("Report:" & go_RpController.Tag, "Form Left/Right Offset", "0"))
        nDataTop = CInt(go_Company.GetSetting("Report:" & go_RpController.Tag, "Data Up/Down Offset", "0"))
        nDataLeft = CInt(go_Company.GetSetting("Report:" & go_RpController.Tag, "Data Left/Right Offset", "0"))

        oForm.Surface = PArgs.Graphics
        oForm.DataFont = go_RpController.BodyFont

        ' On screen the stored offsets are ignored, and form and data share the page origin less
        ' 25 on each axis, e.g. PageLeft 100 and PageTop 50 give (75, 25).
        If go_RpController.IsDisplayed Then
            oForm.PrintOption = TaxForms.FormSupport.PrintOption.Both
            oForm.FormOffset = New System.Drawing.Point(CInt(go_RpController.PageLeft) - 25, CInt(go_RpController.PageTop) - 25)
            oForm.DataOffset = New System.Drawing.Point(CInt(go_RpController.PageLeft) - 25, CInt(go_RpController.PageTop) - 25)
        Else
            ' On paper only the offsets that apply to the chosen option are set. For example,
            ' PageLeft 100 with nLeft 10 and nDataLeft −5 gives form X 85 and data X 70 under
            ' Show.
            Select Case go_RpController.FormOption
                Case cEnumB.RpFormOption.Show          'Combine form and data
                    oForm.PrintOption = TaxForms.FormSupport.PrintOption.Both
                    oForm.FormOffset = New System.Drawing.Point(CInt(go_RpController.PageLeft) - 25 + nLeft, CInt(go_RpController.PageTop) - 25 + nTop)
                    oForm.DataOffset = New System.Drawing.Point(CInt(go_RpController.PageLeft) - 25 + nDataLeft, CInt(go_RpController.PageTop) - 25 + nDataTop)

                Case cEnumB.RpFormOption.FormOnly      'Form only
                    oForm.PrintOption = TaxForms.FormSupport.PrintOption.FormOnly
                    oForm.FormOffset = New System.Drawing.Point(CInt(go_RpController.PageLeft) - 25 + nLeft, CInt(go_RpController.PageTop) - 25 + nTop)

                Case cEnumB.RpFormOption.PreprintedForm    'Data over preprinted form
                    oForm.PrintOption = TaxForms.FormSupport.PrintOption.DataOnly
                    oForm.DataOffset = New System.Drawing.Point(CInt(go_RpController.PageLeft) - 25 + nDataLeft, CInt(go_RpController.PageTop) - 25 + nDataTop)

                Case cEnumB.RpFormOption.PreprintedPaper   'Paper has form, data will be printed over paper with no form
                    oForm.PrintOption = TaxForms.FormSupport.PrintOption.DataNoForm
                    oForm.DataOffset = New System.Drawing.Point(CInt(go_RpController.PageLeft) - 25 + nDataLeft, CInt(go_RpController.PageTop) - 25 + nDataTop)

            End Select
        End If

        ' The page number passed to the printer is 1-based, while PageNumber counts pages already
        ' printed.
        TaxForms.IL_UI340.Print(oForm, doc, go_RpController.PageNumber + 1, go_RpController.BodyFont)

        go_RpController.PageNumber += 1

        ' With TotalPages 3, the third call leaves PageNumber at 3, so HasMorePages becomes False.
        ' With TotalPages 0, one page still prints before printing stops.
        If go_RpController.PageNumber >= go_RpController.TotalPages Then
            PArgs.HasMorePages = False
        Else
            PArgs.HasMorePages = True
        End If
    End Sub

End Class
Public Class clsRpTX_State_IA_655300
    ''' <summary>
    ''' This is a separate shared document from the Illinois one, with the same rules: it is rebuilt
    ''' by Generate and read by GenerateFinal and PrintPage.
    ''' </summary>
    Private Shared doc As New Xml.XmlDocument

    Friend Shared Sub Generate()
        Dim nQuarter As Integer
        Dim nodDeclare As Xml.XmlDeclaration
        Dim nodRoot As Xml.XmlElement
        Dim nodData As Xml.XmlNode
        Dim nodElement As Xml.XmlElement

        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        nQuarter = cGen.Quarter(go_RpController.DateEnd)

        'Reset xml file
        doc = New Xml.XmlDocument

        ' The root Form element and its Title are the anchor for every later section.
        doc.LoadXml("<Form><Title>Iowa 65-5300</Title></Form>")

        'Create declaration node
        nodDeclare = doc.CreateXmlDeclaration("1.0", Nothing, Nothing)

        'Create root node
        nodRoot = doc.DocumentElement
        ' This puts the XML 1.0 declaration ahead of the root in the saved copy.
        doc.InsertBefore(nodDeclare, nodRoot)

        'Company Identifier
        nodRoot.AppendChild(clsRpSupport.XML_CompanyID(doc, "IA"))

        'Signatory
        nodRoot.AppendChild(clsRpSupport.XML_Signatory(doc))

        'Preparer
        nodRoot.AppendChild(clsRpSupport.XML_Preparer(doc))

        'Report Period
        nodRoot.AppendChild(clsRpTX_State.XML_ReportPeriod(doc, "IA"))

        'UI Data
        nodRoot.AppendChild(clsRpTX_State.XML_UIData(doc, "IA"))

        'UI Data Adjustments for this state
        nodData = doc.SelectSingleNode("//UIData")

        'Total (Subtotal before interest & penalties)
        nodElement = doc.CreateElement("Total")
        ' Each placeholder starts at "0.00" so GenerateFinal can find it by XPath and overwrite
        ' it. The order here is their order inside UIData.
        nodElement.InnerText = "0.00"
        nodData.AppendChild(nodElement)

        'Interest
        nodElement = doc.CreateElement("Interest")
        nodElement.InnerText = "0.00"
        nodData.AppendChild(nodElement)

        'Penalty on Interest
        nodElement = doc.CreateElement("Penalty")
        nodElement.InnerText = "0.00"
        nodData.AppendChild(nodElement)

        'Taxes due after adding Interest and Penalty
        nodElement = doc.CreateElement("TotalDue")
        nodElement.InnerText = "0.00"
        nodData.AppendChild(nodElement)

        'Amount Due (defined as taxes paid)
        nodElement = doc.CreateElement("AmountDue")
        nodElement.InnerText = "0.00"
        nodData.AppendChild(nodElement)

        'Credit Due
        nodElement = doc.CreateElement("CreditDue")
        nodElement.InnerText = "0.00"
        nodData.AppendChild(nodElement)

        'Amount Paid
        nodElement = doc.CreateElement("AmountPaid")
        nodElement.InnerText = "0.00"
        nodData.AppendChild(nodElement)

        ' AppendChild moves a node already in the document rather than copying it, so re-appending
        ' UIData repositions it under the root instead of duplicating it.
        nodRoot.AppendChild(nodData)

        'Other Data Cointainer
        nodData = doc.CreateElement("OtherData")

        'Data
        nodElement = doc.CreateElement("FilingByDiskette")
        ' This starts as "False" and GenerateFinal sets it from the Diskette setting.
        nodElement.InnerText = "False"
        nodData.AppendChild(nodElement)

        'Is location the same as previous period. 
        nodElement = doc.CreateElement("Worksite")
        ' This stays empty until GenerateFinal fills it from the "County" setting.
        nodElement.InnerText = ""           'Enter the auditors or data employer number
        nodData.AppendChild(nodElement)

        'Have you exceeded the ceiling for the quarter
        nodElement = doc.CreateElement("ExceedsRegular")
        nodElement.InnerText = "0.00"
        nodData.AppendChild(nodElement)

        'Number of Employees Changes Reasons
        nodElement = doc.CreateElement("EmployeeChangeReasons")
        ' GenerateFinal replaces this with the stored Reasons string, which also defaults to
        ' "000000".
        nodElement.InnerText = "000000"
        nodData.AppendChild(nodElement)

        'Add container to root
        nodRoot.AppendChild(nodData)

        'UI Wage List
        nodRoot.AppendChild(clsRpTX_State.XML_UIWageList(doc, "IA", True))

        ' GenerateFinal must run after the placeholders above exist, because it overwrites them
        ' and does not create them.
        GenerateFinal()

    End Sub

    ''' <summary>
    ''' The amounts flow through one running total, and cWHTax is reused as scratch for penalty,
    ''' amount due, credit and exceed values.
    ''' </summary>
    Friend Shared Sub GenerateFinal()
        Dim nQuarter As Byte
        Dim cWHTax As Decimal
        Dim cInterest As Decimal, cTaxDue As Decimal
        Dim sWork As String

        ' Quarter 3 gives the prefix "Qtr 3 ", so keys such as "Qtr 3 Interest" are read from that
        ' year's settings.
        nQuarter = cGen.Quarter(go_RpController.DateEnd)

        'Calculate totals since the user doesn't enter totals
        sWork = "Qtr " & nQuarter & " "

        'Subtotal
        cTaxDue = CDec(doc.SelectSingleNode("//UIData/TaxDue").InnerText)
        ' The subtotal adds ReserveAmount and SurchargeAmount to TaxDue, so all three must come
        ' from XML_UIData.
        cTaxDue += CDec(doc.SelectSingleNode("//UIData/ReserveAmount").InnerText)
        cTaxDue += CDec(doc.SelectSingleNode("//UIData/SurchargeAmount").InnerText)

        doc.SelectSingleNode("//UIData/Total").InnerText = Format(cTaxDue, "0.00")

        'Interest
        cInterest = CDec(go_Company.GetSettingYear("Report:" & go_RpController.Tag, sWork & "Interest", "0"))
        doc.SelectSingleNode("//UIData/Interest").InnerText = Format(cInterest, "0.00")
        ' Interest and penalty are added after Total is written, so Total stays the pre-interest
        ' subtotal.
        cTaxDue += cInterest

        'Penalty
        cWHTax = CDec(go_Company.GetSettingYear("Report:" & go_RpController.Tag, sWork & "Penalty", "0"))
        doc.SelectSingleNode("//UIData/Penalty").InnerText = Format(cWHTax, "0.00")
        cTaxDue += cWHTax

        'Total of Taxes due after penalties
        doc.SelectSingleNode("//UIData/TotalDue").InnerText = Format(cTaxDue, "0.00")

        'Amount Paid
        cWHTax = CDec(go_Company.GetSettingYear("Report:" & go_RpController.Tag, sWork & "AmountDue", "0"))
        doc.SelectSingleNode("//UIData/AmountDue").InnerText = Format(cWHTax, "0.00")
        ' Worked example: TaxDue 300, reserve 20 and surcharge 10 give Total 330. Interest 5 and
        ' penalty 2 give TotalDue 337. The AmountDue setting 100 raises the running total to 437.
        cTaxDue += cWHTax

        'Credit due from previous quarters (unpaid periods)
        cWHTax = CDec(go_Company.GetSettingYear("Report:" & go_RpController.Tag, sWork & "CreditDue", "0"))
        doc.SelectSingleNode("//UIData/CreditDue").InnerText = Format(cWHTax, "0.00")
        ' Continuing the example, CreditDue 40 gives AmountPaid 397.
        cTaxDue -= cWHTax

        'Total Amount paid
        doc.SelectSingleNode("//UIData/AmountPaid").InnerText = Format(cTaxDue, "0.00")

        'Filing by Diskette?
        If CBool(go_Company.GetSetting("Report:" & go_RpController.Tag, sWork & "Diskette", "0")) Then
            ' This uses GetSetting, not GetSettingYear, so the quarter-keyed flag is not per year.
            ' The default "0" converts to False, while "1" or "True" converts to True.
            doc.SelectSingleNode("//OtherData/FilingByDiskette").InnerText = "True"
        Else
            doc.SelectSingleNode("//OtherData/FilingByDiskette").InnerText = "False"
        End If

        'Is location the same as previous period. 
        doc.SelectSingleNode("//OtherData/Worksite").InnerText = go_Company.GetSetting("Report:" & go_RpController.Tag, "County", "")

        'Have you exceeded the ceiling for the quarter
        cWHTax = CDec(go_Company.GetSettingYear("Report:" & go_RpController.Tag, sWork & "Exceed", "0"))
        ' The Exceed amount is a yearly setting, written with two decimals like the other amounts.
        doc.SelectSingleNode("//OtherData/ExceedsRegular").InnerText = Format(cWHTax, "0.00")

        ' The Reasons string is copied verbatim with no formatting or validation.
        doc.SelectSingleNode("//OtherData/EmployeeChangeReasons").InnerText = go_Company.GetSettingYear("Report:" & go_RpController.Tag, sWork & "Reasons", "000000")

        Try
            ' The copy goes to a fixed path, and failures are ignored so setup continues.
            doc.Save("C:\XMLSchemas\Instances\IA_655300.xml")
        Catch
            'Nothing
        End Try

        'Set settings for the report
        go_RpController.TotalPages = CInt(doc.SelectSingleNode("//GrandTotals/Pages").InnerText)
        ' These resets make PrintPage begin at page 1 of the TotalPages read above.
        go_RpController.PageNumber = 0
        go_RpController.PrintIndex = 0
    End Sub

    ''' <summary>
    ''' This follows the Illinois PrintPage, but adds a per-page confirmation and a relative shade
    ''' for the form artwork.
    ''' </summary>
    Friend Shared Sub PrintPage(ByVal PArgs As System.Drawing.Printing.PrintPageEventArgs)
        Dim nTop As Integer, nLeft As Integer, nDataTop As Integer, nDataLeft As Integer
        Dim nShade As Integer
        Dim oForm As TaxForms.FormSupport.FormControlType
        Dim nResponse As DialogResult
        Dim nHead As Single

        ' The prompt appears only when printing with PagePause on. Answering No sets
        ' PrintIsCanceled and cancels the job before any drawing, leaving PageNumber unchanged.
        If Not go_RpController.IsDisplayed AndAlso go_RpController.PagePause Then
            nResponse = System.Windows.Forms.MessageBox.Show("Are you ready to print page number " & (go_RpController.PageNumber + 1) & "?", go_RpController.Title, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            If nResponse = DialogResult.No Then
                go_RpController.PrintIsCanceled = True
                PArgs.Cancel = True
                Exit Sub
            End If
        End If

        ' Without permission only a heading and a notice are drawn, and HasMorePages stays False,
        ' which ends the job.
        If Not go_RpController.PermissionOK Then
            nHead = clsRpSupport.Heading(PArgs, go_RpController, go_Company.Name, go_RpController.Title, go_RpController.DateString)
            clsRpSupport.NoPermission(PArgs, nHead)
            Exit Sub
        End If

        nTop = CInt(go_Company.GetSetting("Report:" & go_RpController.Tag, "Form Up/Down Offset", "0"))
        nLeft = CInt(go_Company.GetSetting("Report:" & go_RpController.Tag, "Form Left/Right Offset", "0"))
        nDataTop = CInt(go_Company.GetSetting("Report:" & go_RpController.Tag, "Data Up/Down Offset", "0"))
        nDataLeft = CInt(go_Company.GetSetting("Report:" & go_RpController.Tag, "Data Left/Right Offset", "0"))
        ' The shade defaults to 100 and is applied only where the form artwork is drawn: on
        ' screen, Show and FormOnly.
        nShade = CInt(go_Company.GetSetting("Report:" & go_RpController.Tag, "Form Relative Shade", "100"))

        oForm.Surface = PArgs.Graphics
        oForm.DataFont = go_RpController.BodyFont

        ' On screen the stored offsets are ignored, and both layers sit at the page origin less
        ' 25.
        If go_RpController.IsDisplayed Then
            oForm.PrintOption = TaxForms.FormSupport.PrintOption.Both
            oForm.FormOffset = New System.Drawing.Point(CInt(go_RpController.PageLeft) - 25, CInt(go_RpController.PageTop) - 25)
            oForm.DataOffset = New System.Drawing.Point(CInt(go_RpController.PageLeft) - 25, CInt(go_RpController.PageTop) - 25)
            oForm.RelativeShade = nShade

        Else
            ' The data-only options set no shade because no form artwork is drawn.
            Select Case go_RpController.FormOption
                Case cEnumB.RpFormOption.Show          'Combine form and data
                    oForm.PrintOption = TaxForms.FormSupport.PrintOption.Both
                    oForm.FormOffset = New System.Drawing.Point(CInt(go_RpController.PageLeft) - 25 + nLeft, CInt(go_RpController.PageTop) - 25 + nTop)
                    oForm.DataOffset = New System.Drawing.Point(CInt(go_RpController.PageLeft) - 25 + nDataLeft, CInt(go_RpController.PageTop) - 25 + nDataTop)
                    oForm.RelativeShade = nShade

                Case cEnumB.RpFormOption.FormOnly      'Form only
                    oForm.PrintOption = TaxForms.FormSupport.PrintOption.FormOnly
                    oForm.FormOffset = New System.Drawing.Point(CInt(go_RpController.PageLeft) - 25 + nLeft, CInt(go_RpController.PageTop) - 25 + nTop)
                    oForm.RelativeShade = nShade

                Case cEnumB.RpFormOption.PreprintedForm    'Data over preprinted form
                    oForm.PrintOption = TaxForms.FormSupport.PrintOption.DataOnly
                    oForm.DataOffset = New System.Drawing.Point(CInt(go_RpController.PageLeft) - 25 + nDataLeft, CInt(go_RpController.PageTop) - 25 + nDataTop)

                Case cEnumB.RpFormOption.PreprintedPaper   'Paper has form, data will be printed over paper with no form
                    oForm.PrintOption = TaxForms.FormSupport.PrintOption.DataNoForm
                    oForm.DataOffset = New System.Drawing.Point(CInt(go_RpController.PageLeft) - 25 + nDataLeft, CInt(go_RpController.PageTop) - 25 + nDataTop)

            End Select
        End If

        ' The printer receives the 1-based page number and the shared document.
        TaxForms.IA_655300.Print(oForm, doc, go_RpController.PageNumber + 1, go_RpController.BodyFont)

        go_RpController.PageNumber += 1

        ' Printing stops once PageNumber reaches TotalPages, e.g. after the second call when
        ' TotalPages is 2.
        If go_RpController.PageNumber >= go_RpController.TotalPages Then
            PArgs.HasMorePages = False
        Else
            PArgs.HasMorePages = True
        End If
    End Sub
End Class
