' Builds an XML description of a Florida UCT-6 quarterly return and prints it page by page.
' Generate assembles company, signatory, report period, UI data and wage list sections from shared
' helpers, adds zeroed Penalty and Interest, and then calls GenerateFinal. GenerateFinal saves a
' copy, sets the page count and resets the page number. PrintPage may ask before each printed
' page, then draws one page from the shared document.
Imports RenbeTix.TaxForms.FL_UCT6.Constants
Imports RenbeTix.Support.cEnumB
Imports RenbeTix.Support.cEnumB.RpFormOption
Imports RenbeTix.WebServices.clsWeb

Public Class clsRpTX_State_FL_UCT6

    ''' <summary>
    ''' Shared between Generate and PrintPage; each Generate call replaces it, so printing always
    ''' uses the most recently built return.
    ''' </summary>
    Private Shared doc As New Xml.XmlDocument

    Friend Shared Sub Generate()

        Cursor.Current = Cursors.WaitCursor

        Dim lyQtr As Integer = Support.cGen.Quarter(go_RpController.DateEnd)

        doc = New Xml.XmlDocument
        doc.LoadXml("<Form><Title>Florida UCT-6</Title></Form>")

        Dim xNew As Xml.XmlElement

        'Declare the Xml
        Dim xDec As Xml.XmlDeclaration = doc.CreateXmlDeclaration("1.0", Nothing, Nothing)
        Dim xForm As Xml.XmlElement = doc.DocumentElement
        doc.InsertBefore(xDec, xForm)

        ' CompanyID
        xForm.AppendChild(clsRpSupport.XML_CompanyID(doc, "FL"))

        ' Signatory
        xForm.AppendChild(clsRpSupport.XML_Signatory(doc))

        ' ReportPeriod
        xForm.AppendChild(clsRpTX_State.XML_ReportPeriod(doc, "FL"))

        ' UIData
        xForm.AppendChild(clsRpTX_State.XML_UIData(doc, "FL"))
        ' UIData is located by XPath so that Penalty and Interest are added as its children.
        Dim xUI As Xml.XmlNode = doc.SelectSingleNode("//UIData")

        ' * Penalty
        xNew = doc.CreateElement("Penalty")
        ' Nothing in this class changes Penalty or Interest afterward, so both stay "0.00" in the
        ' generated XML.
        xNew.InnerText = "0.00"
        xUI.AppendChild(xNew)

        ' * Interest
        xNew = doc.CreateElement("Interest")
        xNew.InnerText = "0.00"
        xUI.AppendChild(xNew)

        ' WageList
        xForm.AppendChild(clsRpTX_State.XML_UIWageList(doc, "FL", True))

        ' Must follow the wage list append, because GenerateFinal reads GrandTotals/Pages from the
        ' finished document.
        GenerateFinal()

    End Sub

    ''' <summary>
    ''' Saves the document, then sets TotalPages directly from GrandTotals/Pages, with no extra page
    ''' added, and resets PageNumber to 0. A missing Pages node or non-integer text throws.
    ''' </summary>
    Friend Shared Sub GenerateFinal()

        ' Set the page controls using the toppage

        Dim lyCaption As String = "Qtr " & Support.cGen.Quarter(go_RpController.DateEnd) & " "

        ' Save the form so the print will be from the saved file.
        Try
            ' Save errors are caught and ignored; the in-memory document is still used for
            ' printing.
            doc.Save("C:\XMLSchemas\Instances\FL_UCT6.xml")
        Catch
        End Try

        ' Calculate the number of pages
        go_RpController.TotalPages = CInt(doc.SelectSingleNode("//GrandTotals/Pages").InnerText)

        ' Force a page reset
        go_RpController.PageNumber = 0

        ' Restores the wait cursor that Generate set at its start.
        Cursor.Current = Cursors.Default

    End Sub

    Public Shared Sub PrintPage(ByVal PArgs As System.Drawing.Printing.PrintPageEventArgs)

        ' The confirmation prompt appears only for real printing with page pause on, never for
        ' on-screen display.
        If Not go_RpController.IsDisplayed Then

            If go_RpController.PagePause Then

                ' Print the page.
                If MessageBox.Show("Are you ready to print page number " & _
                                    CStr(go_RpController.PageNumber + 1) & "?", _
                                    go_RpController.Title, _
                                    MessageBoxButtons.YesNo, _
                                    MessageBoxIcon.Question) = DialogResult.No Then
                    ' Cancel printing if requested by user.
                    go_RpController.PrintIsCanceled = True
                    ' Answering No marks the run as canceled on both the controller and the event
                    ' args and returns before PageNumber is advanced.
                    PArgs.Cancel = True
                    Exit Sub
                End If

            End If

        End If

        ' The prompt comes before the permission check, so a user without permission is still
        ' asked before the notice page prints.
        If Not go_RpController.PermissionOK Then
            Dim lyPos As Single
            lyPos = clsRpSupport.Heading(PArgs, _
                                    go_RpController, _
                                    go_Company.Name, _
                                    go_RpController.Title, _
                                    go_RpController.DateString)
            clsRpSupport.NoPermission(PArgs, lyPos)
            Exit Sub
        End If

        ' Get some temporary parameters
        ' --------------------------------------------------------------------------------
        Dim lyLeft, lyTop, lyDataLeft, lyDataTop As Integer
        ' Offsets default to 0 when unset; CInt throws on non-integer text.
        lyTop = CInt(go_Company.GetSetting("Report:" & go_RpController.Tag, "Form Up/Down Offset", "0"))
        lyLeft = CInt(go_Company.GetSetting("Report:" & go_RpController.Tag, "Form Left/Right Offset", "0"))
        lyDataTop = CInt(go_Company.GetSetting("Report:" & go_RpController.Tag, "Data Up/Down Offset", "0"))
        lyDataLeft = CInt(go_Company.GetSetting("Report:" & go_RpController.Tag, "Data Left/Right Offset", "0"))

        Dim lo_FormCtl As New TaxForms.FormSupport.FormControlType

        lo_FormCtl.Surface = PArgs.Graphics
        lo_FormCtl.DataFont = go_RpController.BodyFont

        If go_RpController.IsDisplayed Then

            lo_FormCtl.PrintOption = TaxForms.FormSupport.PrintOption.PrintForm_PrintData
            lo_FormCtl.FormOffset = New System.Drawing.Point(CInt(go_RpController.PageLeft) - 25, CInt(go_RpController.PageTop) - 25)
            lo_FormCtl.DataOffset = New System.Drawing.Point(CInt(go_RpController.PageLeft) - 25, CInt(go_RpController.PageTop) - 25)

        Else

            ' Only three options are handled here, and no relative shade is set.
            Select Case go_RpController.FormOption
                Case RpFormOption.Preprinted_PrintData
                    lo_FormCtl.PrintOption = TaxForms.FormSupport.PrintOption.PrintForm_PrintData
                    lo_FormCtl.FormOffset = New System.Drawing.Point(CInt(go_RpController.PageLeft) - 25 + lyLeft, CInt(go_RpController.PageTop) - 25 + lyTop)
                    lo_FormCtl.DataOffset = New System.Drawing.Point(CInt(go_RpController.PageLeft) - 25 + lyDataLeft, CInt(go_RpController.PageTop) - 25 + lyDataTop)
                Case RpFormOption.Preprinted_NoData
                    lo_FormCtl.PrintOption = TaxForms.FormSupport.PrintOption.PrintForm_NoData
                    lo_FormCtl.FormOffset = New System.Drawing.Point(CInt(go_RpController.PageLeft) - 25 + lyLeft, CInt(go_RpController.PageTop) - 25 + lyTop)
                Case RpFormOption.Blank_PrintData
                    lo_FormCtl.PrintOption = TaxForms.FormSupport.PrintOption.PrintData_NoForm
                    lo_FormCtl.DataOffset = New System.Drawing.Point(CInt(go_RpController.PageLeft) - 25 + lyDataLeft, CInt(go_RpController.PageTop) - 25 + lyDataTop)
            End Select


        End If

        ' Output the form
        ' --------------------------------------------------------------------------------

        TaxForms.FL_UCT6.Print(lo_FormCtl, _
                                doc, _
                                go_RpController.PageNumber + 1, _
                                go_RpController.BodyFont)

        ' After the increment PageNumber equals the page just printed; for example, with
        ' TotalPages 2 the second call ends the job.
        go_RpController.PageNumber += 1
        If go_RpController.PageNumber >= go_RpController.TotalPages Then
            PArgs.HasMorePages = False
        Else
            PArgs.HasMorePages = True
        End If

    End Sub

End Class
