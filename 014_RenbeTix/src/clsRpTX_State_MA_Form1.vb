Option Strict Off
Option Explicit On

''' <summary>
''' Massachusetts Form 1, a single-page substitute for WR-1. Generate creates the adjustment and
''' organization nodes with placeholder values, and GenerateFinal overwrites them from saved
''' settings.
''' </summary>
Public Class clsRpTX_State_MA_Form1

    ' Purpose: Massachusetts Form 1
    ' Substitute page for WR-1 if employer has 3 or less employees

    Private Shared doc As New System.Xml.XmlDocument

    ''' <summary>
    ''' The appended sections must include //UIData/WTFTaxDue and //UIData/TaxDue, which
    ''' GenerateFinal reads.
    ''' </summary>
    Friend Shared Sub Generate()
        ' Starting the XML document that will hold this report

        Dim oElement As System.Xml.XmlElement
        Dim oNode, oPar As System.Xml.XmlElement
        Dim oDec As System.Xml.XmlDeclaration
        System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.WaitCursor
        System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.WaitCursor
        ' Intro - everything within this section is for all pages of the report.
        ' Rest of sections are for each page.
        Dim sQuarter As Integer
        sQuarter = Support.cGen.Quarter((go_RpController.DateEnd))

        ' Create the XML document
        doc = New System.Xml.XmlDocument

        doc.LoadXml("<Form><Title>Massachusetts Form 1</Title></Form>")

        ' Create the XML Declaration statement for this document
        oDec = doc.CreateXmlDeclaration("1.0", Nothing, Nothing)

        ' Get root element
        oPar = doc.DocumentElement()

        ' Add XML declaration before root element
        doc.InsertBefore(oDec, oPar)

        oPar.AppendChild(clsRpSupport.XML_CompanyID(doc, "MA"))

        oPar.AppendChild(clsRpSupport.XML_Signatory(doc))

        oPar.AppendChild(clsRpTX_State.XML_ReportPeriod(doc, "MA"))

        oPar.AppendChild(clsRpTX_State.XML_UINumberOfEmployees(doc, "MA"))

        oPar.AppendChild(clsRpTX_State.XML_UIData(doc, "MA"))

        ' Adjustments 
        oNode = doc.CreateElement("UIAdjustments")

        ' Previous Deferral 
        oElement = doc.CreateElement("PreviousDeferral")
        ' Every adjustment starts at 0.00, so any line the quarter does not fill still prints as
        ' zero.
        oElement.InnerText = "0.00"
        oNode.AppendChild(oElement)

        ' Maximum Deferral 
        oElement = doc.CreateElement("MaxDeferral")
        oElement.InnerText = "0.00"
        oNode.AppendChild(oElement)

        ' Subtotal 
        oElement = doc.CreateElement("SubTotalH")
        oElement.InnerText = "0.00"
        oNode.AppendChild(oElement)

        ' Credit 
        oElement = doc.CreateElement("Credit")
        oElement.InnerText = "0.00"
        oNode.AppendChild(oElement)

        ' Amount Due 
        oElement = doc.CreateElement("AmountDue")
        oElement.InnerText = "0.00"
        oNode.AppendChild(oElement)
        oPar.AppendChild(oNode)

        ' Organization
        oNode = doc.CreateElement("Organization")

        ' Type 
        oElement = doc.CreateElement("Type")
        ' Placeholder only; GenerateFinal replaces Type and Other from settings, with Corporation
        ' and an empty string as defaults.
        oElement.InnerText = "Corporation"
        oNode.AppendChild(oElement)

        ' Other 
        oElement = doc.CreateElement("Other")
        oElement.InnerText = ""
        oNode.AppendChild(oElement)
        oPar.AppendChild(oNode)

        GenerateFinal()

    End Sub

    Friend Shared Sub GenerateFinal()
        ' All additional information must be calculated here, after all required data is loaded.
        ' This section is just like each page in the page generation section.
        ' However, it will not be printed. It is used to set any final values.

        System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.WaitCursor
        Dim decAddition As Decimal
        Dim decDue As Decimal
        Dim sQuarter As Integer
        sQuarter = Support.cGen.Quarter((go_RpController.DateEnd))

        Dim sPrevTotals As String
        ' Amount setting names carry the quarter, e.g. "Qtr 1 Previous Deferral", so each quarter
        ' keeps its own values.
        sPrevTotals = "Qtr " & sQuarter & " "

        ' The amount due starts as WTFTaxDue plus TaxDue; a missing node or non-numeric text
        ' throws.
        decDue = CDec(doc.SelectSingleNode("//UIData/WTFTaxDue").InnerText)

        decDue = decDue + CDec(doc.SelectSingleNode("//UIData/TaxDue").InnerText)

        ' The deferral lines depend on the quarter: 1 adds the previous deferral and subtracts the
        ' maximum deferral, 2 only adds the previous deferral, 3 applies neither, and 0 only
        ' subtracts the maximum deferral. Any other value leaves SubTotalH at its 0.00
        ' placeholder.
        Select Case sQuarter
            Case 0
                ' Event 2.5 of the booklet.
                decAddition = CDec(go_Company.GetSettingYear("Report:" & go_RpController.Tag, sPrevTotals & "Max Deferral", "0"))
                doc.SelectSingleNode("//UIAdjustments/MaxDeferral").InnerText = Format(decAddition, "0.00")
                decDue = decDue - decAddition

                ' Event 2.6 of the booklet.
                doc.SelectSingleNode("//UIAdjustments/SubTotalH").InnerText = Format(decDue, "0.00")

            Case 1
                ' Event 2.2 of the booklet.
                decAddition = CDec(go_Company.GetSettingYear("Report:" & go_RpController.Tag, sPrevTotals & "Previous Deferral", "0"))
                doc.SelectSingleNode("//UIAdjustments/PreviousDeferral").InnerText = Format(decAddition, "0.00")
                ' Example for quarter 1: 500.00 tax plus 20.00 previous deferral, minus 100.00
                ' maximum deferral, gives a SubTotalH of 420.00.
                decDue = decDue + decAddition

                ' Event 2.5 of the booklet.
                decAddition = CDec(go_Company.GetSettingYear("Report:" & go_RpController.Tag, sPrevTotals & "Max Deferral", "0"))
                doc.SelectSingleNode("//UIAdjustments/MaxDeferral").InnerText = Format(decAddition, "0.00")
                decDue = decDue - decAddition

                ' Event 2.6 of the booklet.
                doc.SelectSingleNode("//UIAdjustments/SubTotalH").InnerText = Format(decDue, "0.00")


            Case 2
                ' Event 2.2 of the booklet.
                decAddition = CDec(go_Company.GetSettingYear("Report:" & go_RpController.Tag, sPrevTotals & "Previous Deferral", "0"))
                doc.SelectSingleNode("//UIAdjustments/PreviousDeferral").InnerText = Format(decAddition, "0.00")
                decDue = decDue + decAddition

                ' Event 2.6 of the booklet.
                doc.SelectSingleNode("//UIAdjustments/SubTotalH").InnerText = Format(decDue, "0.00")

            Case 3

                ' Event 2.6 of the booklet.
                doc.SelectSingleNode("//UIAdjustments/SubTotalH").InnerText = Format(decDue, "0.00")

        End Select ' sQuarter

        ' Event 2.8 of the booklet.
        ' Credit 
        decAddition = CDec(go_Company.GetSettingYear("Report:" & go_RpController.Tag, sPrevTotals & "Credit", "0"))
        ' The credit is applied after SubTotalH is written, so the subtotal never includes it.
        doc.SelectSingleNode("//UIAdjustments/Credit").InnerText = Format(decAddition, "0.00")
        decDue = decDue - decAddition
        ' Unlike OUI-15 the amount due is floored at zero, e.g. a 420.00 subtotal with a 500.00
        ' credit gives 0.00.
        If decDue < 0 Then decDue = 0

        ' Event 2.7 of the booklet.
        ' Amount Due 
        doc.SelectSingleNode("//UIAdjustments/AmountDue").InnerText = Format(decDue, "0.00")

        ' Event 5.18 of the booklet.
        Dim sOrganization As String
        ' Get the type of organization
        sOrganization = go_Company.GetSetting("Report:" & go_RpController.Tag, "Organization", "Corporation")
        ' Organization settings use GetSetting without the quarter prefix, so one value serves
        ' every quarter.
        doc.SelectSingleNode("//Organization/Type").InnerText = sOrganization
        sOrganization = go_Company.GetSetting("Report:" & go_RpController.Tag, "Other", "")
        doc.SelectSingleNode("//Organization/Other").InnerText = sOrganization

        ' One page only; PrintPage does not read these counters and always ends the job after this
        ' page.
        go_RpController.TotalPages = 1

        go_RpController.PageNumber = 0

        go_RpController.PrintIndex = 0

        System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default
    End Sub

    ''' <summary>
    ''' Unlike WR-1 there is no per-page pause prompt; the form is always one page.
    ''' </summary>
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
            ' Without permission only a heading and a notice are drawn.
            Dim fY As Single
            fY = clsRpSupport.Heading(PArgs, go_RpController, go_Company.Name, go_RpController.Title, go_RpController.DateString)
            clsRpSupport.NoPermission(PArgs, fY)
            Exit Sub
        End If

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

            ' On screen the saved offsets are ignored; they apply only when printing.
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
                        ' Saved offsets add to that base, e.g. PageTop 100 with a data offset of
                        ' -3 gives y = 72.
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
                        .DataOffset = New Point(CInt(go_RpController.PageLeft) - 25 + sDataH, CInt(go_RpController.PageTop) - 25 + sDataV)
                End Select
            End If

            ' Here we go, laddies.
            TaxForms.MA_Form1.Print(Form1, doc, go_RpController.BodyFont)

        End With  ' FORM1

        ' Are we done printing this report?
        PArgs.HasMorePages = False


    End Sub 'PrintPage

End Class
