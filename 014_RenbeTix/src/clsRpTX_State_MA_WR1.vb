Option Strict Off
Option Explicit On
''' <summary>
''' Massachusetts WR-1 wage report. Unlike OUI-15 it may run to several pages, with the count coming
''' from the generated wage list.
''' </summary>
Public Class clsRpTX_State_MA_WR1

    ' Purpose: Massachusetts Form WR-1

    Private Shared doc As New System.Xml.XmlDocument

    Friend Shared Sub Generate()
        ' Starting the XML document that will hold this report

        Dim oPar As System.Xml.XmlElement
        Dim oDec As System.Xml.XmlDeclaration
        ' Intro - everything within this section is for all pages of the report.
        ' Rest of sections are for each page.
        Dim sQuarter As Integer
        ' The wait cursor set here is reset to the default at the end of GenerateFinal.
        System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.WaitCursor
        sQuarter = Support.cGen.Quarter(go_RpController.DateEnd)

        ' Create the XML document
        doc = New System.Xml.XmlDocument

        doc.LoadXml("<Form><Title>Massachusetts WR-1</Title></Form>")

        ' Create the XML Declaration statement for this document
        oDec = doc.CreateXmlDeclaration("1.0", Nothing, Nothing)

        ' Get root element
        oPar = doc.DocumentElement()

        ' Add XML declaration before root element
        doc.InsertBefore(oDec, oPar)

        oPar.AppendChild(clsRpSupport.XML_CompanyID(doc, "MA"))

        oPar.AppendChild(clsRpSupport.XML_Signatory(doc))

        oPar.AppendChild(clsRpSupport.XML_Contact(doc))

        oPar.AppendChild(clsRpTX_State.XML_ReportPeriod(doc, "MA"))

        ' The wage list must include //GrandTotals/Pages, which GenerateFinal reads to set the
        ' page count.
        oPar.AppendChild(clsRpTX_State.XML_UIWageList(doc, "MA", False))

        GenerateFinal()

    End Sub

    Friend Shared Sub GenerateFinal()
        ' All additional information must be calculated here, after all required data is loaded.
        ' This section is just like each page in the page generation section.
        ' However, it will not be printed. It is used to set any final values.

        ' Save a copy of the XML to the schema instances folder.
        Try
            ' Writes a copy of the XML to a fixed path; any failure, such as a missing folder, is
            ' swallowed so generation still completes.
            doc.Save("C:\XMLSchemas\Instances\MA_WR1.xml")
        Catch
        End Try

        ' Pages must hold a whole number; a missing node throws here before the counters are
        ' reset.
        go_RpController.TotalPages = CInt(doc.SelectSingleNode("//GrandTotals/Pages").InnerText)

        ' PageNumber is zero-based: PrintPage prints page PageNumber + 1 and then increments it,
        ' so a 3-page report prints pages 1 to 3 and stops when PageNumber reaches 3.
        go_RpController.PageNumber = 0

        go_RpController.PrintIndex = 0

        System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default
    End Sub

    Public Shared Sub PrintPage(ByVal PArgs As System.Drawing.Printing.PrintPageEventArgs)
        ' This is the Print Page event.
        ' Print the report to this

        ' Ask before each page if we print one page at a time, not as a displayed report.
        If Not go_RpController.IsDisplayed AndAlso go_RpController.PagePause Then
            ' The prompt appears only when printing with page pause on, never on screen. Answering
            ' No sets both the controller flag and PArgs.Cancel, so the job ends and PageNumber is
            ' not advanced.
            If MessageBox.Show("Are you ready to print page number " & go_RpController.PageNumber + 1 & "?", go_RpController.Title, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then
                ' Allow the user to choose to exit.
                go_RpController.PrintIsCanceled = True
                PArgs.Cancel = True
                Exit Sub
            End If
        End If

        ' The Form is printed exactly at the (0,0) row/col coordinates. The OffSet properties
        ' of FORM1 are based on the original printer's (Epson FX-850) location of the (0,0) row/col.
        ' This printer's unprintable area is 4.23mm wide and 5.29mm high.


        Dim sOffsetH As Integer     ' Horizontal Offset - Form
        Dim sOffsetV As Integer     ' Vertical Offset - Form
        Dim sDataH As Integer       ' Horizontal Data Offset
        Dim sDataV As Integer       ' Vertical Data Offset

        ' Does the user have permission to view this?
        If Not go_RpController.PermissionOK Then
            Dim fY As Single
            fY = clsRpSupport.Heading(PArgs, go_RpController, go_Company.Name, go_RpController.Title, go_RpController.DateString)
            clsRpSupport.NoPermission(PArgs, fY)
            ' Returning here skips the page increment and leaves HasMorePages unset, so only this
            ' notice page is produced.
            Exit Sub
        End If

        ' A non-numeric stored offset makes CInt throw.
        sOffsetV = CInt(go_Company.GetSetting("Report:" & go_RpController.Tag, "Form Up/Down Offset", "0"))
        sOffsetH = CInt(go_Company.GetSetting("Report:" & go_RpController.Tag, "Form Left/Right Offset", "0"))

        sDataV = CInt(go_Company.GetSetting("Report:" & go_RpController.Tag, "Data Up/Down Offset", "0"))
        sDataH = CInt(go_Company.GetSetting("Report:" & go_RpController.Tag, "Data Left/Right Offset", "0"))

        Dim Form1 As TaxForms.FormSupport.FormControlType
        Form1 = New TaxForms.FormSupport.FormControlType
        With Form1
            ' Setup Form
            .Surface = PArgs.Graphics
            .DataFont = go_RpController.BodyFont

            ' The on-screen view ignores the saved offsets; they apply only when printing.
            If go_RpController.IsDisplayed Then
                ' Show everything, as on input forms.
                .PrintOption = TaxForms.FormSupport.PrintOption.Both
                ' Set the shift coordinates.
                ' NOTE that these points are based on the default FX-850 printer.
                ' Since this is a replacement for a pre-printed form, there is no need to
                ' a different allowance for "printer's non-printing margin".
                .FormOffset = New Point(CInt(go_RpController.PageLeft) - 25, CInt(go_RpController.PageTop) - 25)
                ' Both points sit 25 units in from the page margins, e.g. margins of 100 give (75,
                ' 75).
                .DataOffset = New Point(CInt(go_RpController.PageLeft) - 25, CInt(go_RpController.PageTop) - 25)
            Else  ' Print
                Select Case go_RpController.FormOption
                    Case Support.cEnumB.RpFormOption.Blank
                        ' Produce a blank form
                        .PrintOption = TaxForms.FormSupport.PrintOption.Both

                        ' Set the shift coordinates.
                        ' NOTE that these points are based on the default FX-850 printer.
                        ' Since this is a replacement for a pre-printed form, there is no need to
                        ' a different allowance for "printer's non-printing margin".
                        .FormOffset = New Point(CInt(go_RpController.PageLeft) - 25 + sOffsetH, CInt(go_RpController.PageTop) - 25 + sOffsetV)
                        .DataOffset = New Point(CInt(go_RpController.PageLeft) - 25 + sDataH, CInt(go_RpController.PageTop) - 25 + sDataV)

                    ' Pre mode draws only the data, so DataOffset takes the saved data offsets as
                    ' in the Data branch.
                    Case Support.cEnumB.RpFormOption.Pre
                        ' Produce a preprinted form, with data and no form boxes.
                        .PrintOption = TaxForms.FormSupport.PrintOption.Pre

                        ' Set the shift coordinates.
                        ' NOTE that these points are based on the default FX-850 printer.
                        ' Since this is a replacement for a pre-printed form, there is no need to
                        ' a different allowance for "printer's non-printing margin".
                        .FormOffset = New Point(CInt(go_RpController.PageLeft) - 25 + sOffsetH, CInt(go_RpController.PageTop) - 25 + sOffsetV)
                        .DataOffset = New Point(CInt(go_RpController.PageLeft) - 25 + sDataH, CInt(go_RpController.PageTop) - 25 + sDataV)
                    ' Only the data is drawn, so only DataOffset is set.
                    Case Support.cEnumB.RpFormOption.Data
                        ' Produce Data, with no form.
                        .PrintOption = TaxForms.FormSupport.PrintOption.Data

                        ' Set the shift coordinates.
                        ' NOTE that these points are based on the default FX-850 printer.
                        ' Since this is a replacement for a pre-printed form, there is no need to
                        ' a different allowance for "printer's non-printing margin".
                        .DataOffset = New Point(CInt(go_RpController.PageLeft) - 25 + sDataH, CInt(go_RpController.PageTop) - 25 + sDataV)

                    Case Support.cEnumB.RpFormOption.Form
                        ' Produce the Form
                        .PrintOption = TaxForms.FormSupport.PrintOption.Form

                        ' Set the shift coordinates.
                        ' NOTE that these points are based on the default FX-850 printer.
                        ' Since this is a replacement for a pre-printed form, there is no need to
                        ' a different allowance for "printer's non-printing margin".
                        .FormOffset = New Point(CInt(go_RpController.PageLeft) - 25 + sOffsetH, CInt(go_RpController.PageTop) - 25 + sOffsetV)
                End Select
            End If

            ' Here we go, laddies.
            TaxForms.MA_WR1.Print(Form1, doc, go_RpController.PageNumber + 1, go_RpController.BodyFont)

            ' Increment the page number.
            go_RpController.PageNumber += 1

            ' Are we done printing this report?
            If go_RpController.PageNumber >= go_RpController.TotalPages Then
                ' The counter was already incremented, so a TotalPages of 0 or 1 both stop after
                ' the first page.
                PArgs.HasMorePages = False
            Else
                PArgs.HasMorePages = True
            End If
        End With  ' FORM1

    End Sub 'Print_Page

End Class
