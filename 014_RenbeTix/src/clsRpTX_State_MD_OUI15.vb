Option Strict Off
Option Explicit On
''' <summary>
''' Maryland OUI-15 report. Generate builds the shared XML document and PrintPage draws it; each
''' Generate call replaces the document, so printing always shows the latest data.
''' </summary>
Public Class clsRpTX_State_MD_OUI15

    ' Purpose: Maryland Unemployment Insurance Form OUI-15

    Private Shared doc As New System.Xml.XmlDocument

    ''' <summary>
    ''' The sections must be appended before GenerateFinal runs, since it reads //UIData/TaxDue and
    ''' writes into the //UIAdjustments nodes.
    ''' </summary>
    Friend Shared Sub Generate()
        Dim oPar As System.Xml.XmlElement
        Dim oDec As System.Xml.XmlDeclaration

        ' Intro - everything within this section is for all pages of the report.
        ' Rest of sections are for each page.
        Dim sQuarter As Integer
        sQuarter = Support.cGen.Quarter((go_RpController.DateEnd))

        ' Create the XML document
        doc = New System.Xml.XmlDocument

        doc.LoadXml("<Form><Title>Maryland OUI 15</Title></Form>")

        ' Create the XML Declaration statement for this document
        oDec = doc.CreateXmlDeclaration("1.0", Nothing, Nothing)

        ' Get root element
        oPar = doc.DocumentElement()

        ' Add XML declaration before root element
        doc.InsertBefore(oDec, oPar)

        oPar.AppendChild(clsRpSupport.XML_CompanyID(doc, "MD"))

        oPar.AppendChild(clsRpSupport.XML_Contact(doc))

        oPar.AppendChild(clsRpTX_State.XML_ReportPeriod(doc, "MD"))

        oPar.AppendChild(clsRpTX_State.XML_UINumberOfEmployees(doc, "MD"))

        oPar.AppendChild(clsRpTX_State.XML_UIData(doc, "MD"))

        oPar.AppendChild(clsRpTX_State.XML_UIAdjustments(doc, "MD"))

        ' Logic that is to be done once everything is known.
        GenerateFinal()

    End Sub

    Friend Shared Sub GenerateFinal()

        ' All additional information must be calculated here, after all required data is loaded.
        ' This section is just like each page in the page generation section.
        ' However, it will not be printed. It is used to set any final values.

        Dim decAddition As Decimal
        Dim decDue As Decimal
        Dim sPrevTotals As String
        ' Setting names carry the quarter, e.g. "Qtr 2 Interest", so each quarter keeps its own
        ' adjustments within the year.
        sPrevTotals = "Qtr " & Support.cGen.Quarter((go_RpController.DateEnd)) & " "

        ' TaxDue must hold a number; a missing node makes InnerText throw, and non-numeric text
        ' makes CDec throw.
        decDue = CDec(doc.SelectSingleNode("//UIData/TaxDue").InnerText)

        ' Each adjustment defaults to "0" when unset. Interest, penalty and balance are added and
        ' the credit is subtracted, e.g. 100.00 + 5.00 + 2.00 + 0.00 - 10.00 = 97.00 due.
        decAddition = CDec(go_Company.GetSettingYear("Report:" & go_RpController.Tag, sPrevTotals & "Interest", "0"))
        doc.SelectSingleNode("//UIAdjustments/Interest").InnerText = Format(decAddition, "0.00")
        decDue = decDue + decAddition

        decAddition = CDec(go_Company.GetSettingYear("Report:" & go_RpController.Tag, sPrevTotals & "Penalty", "0"))
        doc.SelectSingleNode("//UIAdjustments/Penalty").InnerText = Format(decAddition, "0.00")
        decDue = decDue + decAddition

        decAddition = CDec(go_Company.GetSettingYear("Report:" & go_RpController.Tag, sPrevTotals & "Balance", "0"))
        doc.SelectSingleNode("//UIAdjustments/Balance").InnerText = Format(decAddition, "0.00")
        decDue = decDue + decAddition

        decAddition = CDec(go_Company.GetSettingYear("Report:" & go_RpController.Tag, sPrevTotals & "Credit", "0"))
        doc.SelectSingleNode("//UIAdjustments/Credit").InnerText = Format(decAddition, "0.00")
        ' No floor is applied here, so a credit larger than the total gives a negative amount due.
        decDue = decDue - decAddition

        ' Amount Due 
        doc.SelectSingleNode("//UIAdjustments/AmountDue").InnerText = Format(decDue, "0.00")

        ' This form is always one page; PrintPage does not read these counters and always ends the
        ' job after a single page.
        go_RpController.TotalPages = 1

        go_RpController.PageNumber = 1

        go_RpController.PrintIndex = 1

        System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default
    End Sub

    Public Shared Sub PrintPage(ByVal PArgs As System.Drawing.Printing.PrintPageEventArgs)
        ' This is the Print Page event.
        ' Print the report to this

        ' The Form is printed exactly at the (0,0) row/col coordinates. The OffSet properties
        ' of FORM1 are based on the original printer's (Epson FX-850) location of the (0,0) row/col.
        ' This printer's unprintable area is 4.23mm wide and 5.29mm high.

        Dim sOffsetH As Integer     ' Horizontal Offset
        Dim sOffsetV As Integer     ' Vertical Offset
        Dim sDataH As Integer       ' Horizontal Data Offset
        Dim sDataV As Integer       ' Vertical Data Offset

        ' Does the user have permission to view this?
        If Not go_RpController.PermissionOK Then
            ' Without permission only a heading and a notice are drawn, and the form data is not
            ' printed.
            Dim fY As Single
            fY = clsRpSupport.Heading(PArgs, go_RpController, go_Company.Name, go_RpController.Title, go_RpController.DateString)
            clsRpSupport.NoPermission(PArgs, fY)
            Exit Sub
        End If

        ' Offsets are stored per report tag, and a non-numeric stored value makes CInt throw. Form
        ' offsets feed FormOffset and data offsets feed DataOffset, so the two can be adjusted
        ' separately.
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
                        ' Saved offsets add to that base, e.g. PageLeft 100 with a data offset of
                        ' 5 gives x = 80.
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
                        .DataOffset = New Point(CInt(go_RpController.PageLeft) - 25 + sDataH, CInt(go_RpController.PageTop) - 25 + sDataV)
                End Select
            End If

            ' Here we go, laddies.
            TaxForms.MD_OUI15.Print(Form1, doc)

        End With  ' FORM1

        ' Are we done printing this report?
        PArgs.HasMorePages = False
    End Sub 'PrintPage

End Class
