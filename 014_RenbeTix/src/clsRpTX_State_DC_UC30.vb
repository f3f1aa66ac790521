' Builds an XML description of a DC UC-30 quarterly return and prints it page by page from that
' XML. Generate assembles the document from shared helpers: company, signatory, preparer, report
' period, UI data, wage list, plus zeroed amount and option placeholders. It then calls
' GenerateFinal, which fills those placeholders from per-quarter company settings, computes the
' remittance, saves a copy and sets the page count. PrintPage is then called once per print event,
' reading the shared document and advancing the controller's page number until the page count is
' reached.
Imports RenbeTix.TaxForms.DC_UC30.Constants
Imports RenbeTix.Support.cEnumB
Imports RenbeTix.Support.cEnumB.RpFormOption
Imports RenbeTix.WebServices.clsWeb
Imports RenbeTix.Support

Public Class clsRpTX_STate_DC_UC30

    ''' <summary>
    ''' Holds the document between generation and printing; Generate replaces it, and every
    ''' PrintPage call reads whatever it last built, so Generate must run before the first page is
    ''' printed.
    ''' </summary>
    Private Shared doc As New Xml.XmlDocument

    Friend Shared Sub Generate()

        Cursor.Current = Cursors.WaitCursor

        Dim lyQtr As Integer = cGen.Quarter(go_RpController.DateEnd)

        doc = New Xml.XmlDocument
        ' The root Form element with its Title is created here; the XML declaration is then
        ' inserted ahead of it so it precedes the root in the output.
        doc.LoadXml("<Form><Title>DC UC-30</Title></Form>")

        Dim xTop As Xml.XmlNode

        Dim xNew As Xml.XmlElement

        'Declare the Xml
        Dim xDec As Xml.XmlDeclaration = doc.CreateXmlDeclaration("1.0", Nothing, Nothing)
        Dim xForm As Xml.XmlElement = doc.DocumentElement
        doc.InsertBefore(xDec, xForm)

        ' CompanyID
        xForm.AppendChild(clsRpSupport.XML_CompanyID(doc, "DC"))

        ' Signatory
        xForm.AppendChild(clsRpSupport.XML_Signatory(doc))

        ' Preparer
        xForm.AppendChild(clsRpSupport.XML_Preparer(doc))

        ' ReportPeriod
        xForm.AppendChild(clsRpTX_State.XML_ReportPeriod(doc, "DC"))

        ' UIData
        xForm.AppendChild(clsRpTX_State.XML_UIData(doc, "DC"))
        ' Looks up the UIData element by XPath so the four amount placeholders below are added as
        ' its children, where GenerateFinal later finds them by path.
        xTop = doc.SelectSingleNode("//UIData")

        ' * Interest
        xNew = doc.CreateElement("Interest")
        ' Each amount starts as "0.00" and is overwritten in GenerateFinal; the elements must
        ' exist now because GenerateFinal sets InnerText on them without checking for Nothing.
        xNew.InnerText = "0.00"
        xTop.AppendChild(xNew)

        ' * Penalty
        xNew = doc.CreateElement("Penalty")
        xNew.InnerText = "0.00"
        xTop.AppendChild(xNew)

        ' * Credit
        xNew = doc.CreateElement("Credit")
        xNew.InnerText = "0.00"
        xTop.AppendChild(xNew)

        ' * Remittance
        xNew = doc.CreateElement("Remittance")
        xNew.InnerText = "0.00"
        xTop.AppendChild(xNew)

        xForm.AppendChild(xTop)

        ' Options
        xTop = doc.CreateElement("Options")

        ' * MagMedia
        xNew = doc.CreateElement("MagMedia")
        ' These "False" values are placeholders; GenerateFinal replaces them with the stored
        ' setting, or with "0" when no setting exists.
        xNew.InnerText = "False"
        xTop.AppendChild(xNew)

        ' * SelfInsured
        xNew = doc.CreateElement("SelfInsured")
        xNew.InnerText = "False"
        xTop.AppendChild(xNew)

        xForm.AppendChild(xTop)

        ' WageList
        xForm.AppendChild(clsRpTX_State.XML_UIWageList(doc, "DC", True))

        ' GenerateFinal depends on the TaxDue, AATaxDue, amount, option and GrandTotals/Pages
        ' nodes appended above, so it must run after all of them.
        GenerateFinal()

    End Sub

    ''' <summary>
    ''' Fills the placeholders from company settings keyed by the report tag and a quarter prefix
    ''' such as "Qtr 2 ", then sets TotalPages and resets the page counters for a new print run.
    ''' </summary>
    Friend Shared Sub GenerateFinal()

        ' Set the page controls using the toppage

        Dim lyCap As String = "Qtr " & Support.cGen.Quarter(go_RpController.DateEnd) & " "

        Dim lyDecInt, lyDecPen, lyDecCred, lyDecTot As Decimal

        ' Add the 0400 to the TaxDue
        lyDecTot = CDec(doc.SelectSingleNode("//UIData/TaxDue").InnerText)

        ' Both TaxDue and AATaxDue must already be present with decimal text; a missing node
        ' raises a null reference, and non-numeric text makes CDec throw.
        lyDecTot += CDec(doc.SelectSingleNode("//UIData/AATaxDue").InnerText)

        ' 1400 - Interest
        lyDecInt = CDec(go_Company.GetSettingYear("Report:" & go_RpController.Tag, lyCap & "Interest", "0"))
        lyDecTot += lyDecInt
        doc.SelectSingleNode("//UIData/Interest").InnerText = Strings.Format(lyDecInt, "0.00")

        ' 1600 - Penalty
        lyDecPen = CDec(go_Company.GetSettingYear("Report:" & go_RpController.Tag, lyCap & "Penalty", "0"))
        lyDecTot += lyDecPen
        doc.SelectSingleNode("//UIData/Penalty").InnerText = Strings.Format(lyDecPen, "0.00")

        ' Credit
        lyDecCred = CDec(go_Company.GetSettingYear("Report:" & go_RpController.Tag, lyCap & "Credit", "0"))
        ' Credit is the only term subtracted. For example, TaxDue 100.00 + AATaxDue 5.00 +
        ' Interest 2.50 + Penalty 1.00 − Credit 10.00 gives a Remittance of "98.50".
        lyDecTot -= lyDecCred
        doc.SelectSingleNode("//UIData/Credit").InnerText = Strings.Format(lyDecCred, "0.00")

        ' Total
        doc.SelectSingleNode("//UIData/Remittance").InnerText = Strings.Format(lyDecTot, "0.00")

        ' * MagMedia
        doc.SelectSingleNode("//Options/MagMedia").InnerText = _
                                go_Company.GetSetting("Report:" & go_RpController.Tag, _
                                                      lyCap & "Mag Media", "0")

        ' * SelfInsured
        doc.SelectSingleNode("//Options/SelfInsured").InnerText = _
                                go_Company.GetSetting("Report:" & go_RpController.Tag, _
                                                      lyCap & "Self Insured", "0")

        ' Save the form so the print will be from the saved file.
        Try
            ' Any failure while saving is caught and ignored, so generation continues and pages
            ' still print from the in-memory document.
            doc.Save("C:\XMLSchemas\Instances\DC_UC30.xml")
        Catch
        End Try

        ' Calculate the number of pages
        ' Add another page for the Addl page 2 output.
        go_RpController.TotalPages = CInt(doc.SelectSingleNode("//GrandTotals/Pages").InnerText) + 1

        ' Force a page reset
        go_RpController.PageNumber = 0
        ' TotalPages above is GrandTotals/Pages plus one; for example, Pages 2 gives 3, so
        ' PrintPage runs for pages 1, 2 and 3. Zeroing the counters makes the next run start at
        ' the first page.
        go_RpController.PrintIndex = 0

    End Sub

    ''' <summary>
    ''' Draws one page per PrintPage event and sets HasMorePages from the controller's page count.
    ''' </summary>
    Public Shared Sub PrintPage(ByVal PArgs As System.Drawing.Printing.PrintPageEventArgs)

        If Not go_RpController.PermissionOK Then
            Dim lyPos As Single
            lyPos = clsRpSupport.Heading(PArgs, _
                                    go_RpController, _
                                    go_Company.Name, _
                                    go_RpController.Title, _
                                    go_RpController.DateString)
            clsRpSupport.NoPermission(PArgs, lyPos)
            ' Exits before PageNumber is advanced and without setting HasMorePages, so only this
            ' notice page is produced.
            Exit Sub
        End If

        ' Get some temporary parameters
        ' --------------------------------------------------------------------------------
        Dim lyLeft, lyTop, lyDataLeft, lyDataTop, lyFormShade As Integer
        ' Offsets are whole numbers read from settings with a default of 0; non-integer text makes
        ' CInt throw.
        lyTop = CInt(go_Company.GetSetting("Report:" & go_RpController.Tag, "Form Up/Down Offset", "0"))
        lyLeft = CInt(go_Company.GetSetting("Report:" & go_RpController.Tag, "Form Left/Right Offset", "0"))
        lyDataTop = CInt(go_Company.GetSetting("Report:" & go_RpController.Tag, "Data Up/Down Offset", "0"))
        lyDataLeft = CInt(go_Company.GetSetting("Report:" & go_RpController.Tag, "Data Left/Right Offset", "0"))
        ' Shade defaults to 100 when unset.
        lyFormShade = CInt(go_Company.GetSetting("Report:" & go_RpController.Tag, "Form Relative Shade", "100"))

        Dim lo_FormCtl As New TaxForms.FormSupport.FormControlType

        lo_FormCtl.Surface = PArgs.Graphics
        lo_FormCtl.DataFont = go_RpController.BodyFont

        ' On-screen display ignores the stored offsets and always shifts both form and data by −25
        ' from the page origin.
        If go_RpController.IsDisplayed Then

            lo_FormCtl.PrintOption = TaxForms.FormSupport.PrintOption.PrintForm_PrintData
            lo_FormCtl.FormOffset = New System.Drawing.Point(CInt(go_RpController.PageLeft) - 25, CInt(go_RpController.PageTop) - 25)
            lo_FormCtl.DataOffset = New System.Drawing.Point(CInt(go_RpController.PageLeft) - 25, CInt(go_RpController.PageTop) - 25)
            lo_FormCtl.RelativeShade = lyFormShade

        Else

            Select Case go_RpController.FormOption
                Case RpFormOption.Preprinted_PrintData
                    lo_FormCtl.PrintOption = TaxForms.FormSupport.PrintOption.PrintForm_PrintData
                    ' Form and data take separate offsets; for example, PageLeft 100 with a form
                    ' offset of 10 places the form at X = 85.
                    lo_FormCtl.FormOffset = New System.Drawing.Point(CInt(go_RpController.PageLeft) - 25 + lyLeft, CInt(go_RpController.PageTop) - 25 + lyTop)
                    lo_FormCtl.DataOffset = New System.Drawing.Point(CInt(go_RpController.PageLeft) - 25 + lyDataLeft, CInt(go_RpController.PageTop) - 25 + lyDataTop)
                    lo_FormCtl.RelativeShade = lyFormShade
                Case RpFormOption.Preprinted_NoData
                    lo_FormCtl.PrintOption = TaxForms.FormSupport.PrintOption.PrintForm_NoData
                    lo_FormCtl.FormOffset = New System.Drawing.Point(CInt(go_RpController.PageLeft) - 25 + lyLeft, CInt(go_RpController.PageTop) - 25 + lyTop)
                    lo_FormCtl.RelativeShade = lyFormShade
                Case RpFormOption.Blank_PrintData
                    lo_FormCtl.PrintOption = TaxForms.FormSupport.PrintOption.PrintData_NoForm
                    lo_FormCtl.DataOffset = New System.Drawing.Point(CInt(go_RpController.PageLeft) - 25 + lyDataLeft, CInt(go_RpController.PageTop) - 25 + lyDataTop)
                Case RpFormOption.Blank_NoData
                    ' Nothing is printed in this case, but a data offset is still set.
                    lo_FormCtl.PrintOption = TaxForms.FormSupport.PrintOption.NoPrint
                    lo_FormCtl.DataOffset = New System.Drawing.Point(CInt(go_RpController.PageLeft) - 25 + lyDataLeft, CInt(go_RpController.PageTop) - 25 + lyDataTop)
            End Select


        End If

        ' Output the form
        ' --------------------------------------------------------------------------------

        TaxForms.DC_UC30.Print(lo_FormCtl, _
                                doc, _
                                go_RpController.PageNumber + 1, _
                                go_RpController.BodyFont)

        go_RpController.PageNumber += 1
        ' PageNumber is 1-based after the increment, so with TotalPages 3 the third call sets
        ' HasMorePages to False.
        If go_RpController.PageNumber >= go_RpController.TotalPages Then
            PArgs.HasMorePages = False
        Else
            PArgs.HasMorePages = True
        End If

    End Sub

End Class
