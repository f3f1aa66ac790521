' Three classes each build an XML document for one state unemployment form (Arizona UC-018,
' Alabama CR4A and Alabama CR4) and then draw it onto printed or previewed pages. In each class,
' Generate creates a new document and appends company, signatory and report-period sections from
' shared helpers. It then calls GenerateFinal, which fills in amounts taken from per-quarter
' company settings and sets the page counters on go_RpController. PrintPage runs once per page and
' reads the class's shared document, so Generate must run before printing starts. Each page's form
' and data offsets depend on whether the report is displayed or printed and on FormOption.
Option Strict Off
Option Explicit On

Imports RenbeTix.Support

Public Class clsRpTX_State_AZ_UC018
    ''' <summary>
    ''' Holds the form between Generate and the PrintPage calls; every Generate replaces it, so a
    ''' class holds only one report at a time.
    ''' </summary>
    Private Shared doc As New Xml.XmlDocument

    Friend Shared Sub Generate()

        ' GenerateFinal sets the cursor back to the default once the document is complete.
        Cursor.Current = Cursors.WaitCursor
        Dim Quarter As Integer = cGen.Quarter(go_RpController.DateEnd)

        doc = New Xml.XmlDocument
        ' The root Form element starts with only a Title, and the helper sections are appended
        ' beneath it in the order shown.
        doc.LoadXml("<Form><Title>Arizona UC-018</Title></Form>")

        Dim element As Xml.XmlElement
        Dim xmldecl As Xml.XmlDeclaration

        xmldecl = doc.CreateXmlDeclaration("1.0", Nothing, Nothing)

        'Add the new node to the document.
        Dim root As Xml.XmlElement = doc.DocumentElement
        ' Inserting the declaration before the root element makes it the first node when the
        ' document is saved.
        doc.InsertBefore(xmldecl, root)

        root.AppendChild(clsRpSupport.XML_CompanyID(doc, "AZ"))
        root.AppendChild(clsRpSupport.XML_Signatory(doc))
        root.AppendChild(clsRpSupport.XML_Preparer(doc))
        root.AppendChild(clsRpTX_State.XML_ReportPeriod(doc, "AZ"))

        root.AppendChild(clsRpTX_State.XML_UINumberOfEmployees(doc, "AZ"))

        root.AppendChild(clsRpTX_State.XML_UIData(doc, "AZ"))

        ' Finds the UIData section produced by XML_UIData. If that helper produced no UIData
        ' element, root2 is Nothing and the AppendChild below throws.
        Dim root2 As System.Xml.XmlNode = doc.SelectSingleNode("//UIData")

        ' These five elements are placeholders holding "0.00". They exist so that GenerateFinal
        ' can find them by path and overwrite them.
        element = doc.CreateElement("Interest")
        element.InnerText = "0.00"
        root2.AppendChild(element)

        element = doc.CreateElement("Penalty")
        element.InnerText = "0.00"
        root2.AppendChild(element)

        element = doc.CreateElement("PaymentDue")
        element.InnerText = "0.00"
        root2.AppendChild(element)

        element = doc.CreateElement("Credit")
        element.InnerText = "0.00"
        root2.AppendChild(element)

        element = doc.CreateElement("AmountPaid")
        element.InnerText = "0.00"
        root2.AppendChild(element)

        GenerateFinal()
    End Sub

    ''' <summary>
    ''' Derives the payment lines from TaxDue. Worked example: TaxDue 100.00, Interest 5, Penalty 10
    ''' and JobTrainingTax 2 give PaymentDue 117.00. A Credit of 20 then gives AmountPaid 97.00.
    ''' </summary>
    Friend Shared Sub GenerateFinal()
        ' This prefix selects per-quarter settings; if cGen.Quarter returns 2, the keys become
        ' "Qtr 2 Interest", "Qtr 2 Penalty" and "Qtr 2 Credit".
        Dim quarter As String = "Qtr " & cGen.Quarter(go_RpController.DateEnd) & " "
        Dim value, total As Decimal

        ' CDec throws if the TaxDue node is missing or its text is not numeric.
        total = CDec(doc.SelectSingleNode("//UIData/TaxDue").InnerText)

        ' A setting that is absent falls back to "0", so it adds nothing. Under Option Strict Off,
        ' the returned value is converted to Decimal implicitly.
        value = go_Company.GetSettingYear("Report:" & go_RpController.Tag, quarter & "Interest", "0")
        total = total + value
        doc.SelectSingleNode("//UIData/Interest").InnerText = Format(value, "0.00")

        value = go_Company.GetSettingYear("Report:" & go_RpController.Tag, quarter & "Penalty", "0")
        total = total + value
        doc.SelectSingleNode("//UIData/Penalty").InnerText = Format(value, "0.00")

        total = total + CDec(doc.SelectSingleNode("//UIData/JobTrainingTax").InnerText)

        ' PaymentDue is written before the credit is subtracted, so it includes interest, penalty
        ' and job training tax but not the credit.
        doc.SelectSingleNode("//UIData/PaymentDue").InnerText = Format(total, "0.00")

        value = go_Company.GetSettingYear("Report:" & go_RpController.Tag, quarter & "Credit", "0")
        total = total - value

        doc.SelectSingleNode("//UIData/Credit").InnerText = Format(value, "0.00")
        doc.SelectSingleNode("//UIData/AmountPaid").InnerText = Format(total, "0.00")

        ' Any failure to save to this fixed path, such as a missing folder, is swallowed, so
        ' generation and printing still continue.
        Try
            doc.Save("C:\XMLSchemas\Instances\AZ_UC018.xml")
        Catch
        End Try

        ' The form is one page. PageNumber starts at 0 so that the first PrintPage call raises it
        ' to 1 and ends the job.
        go_RpController.TotalPages = 1
        go_RpController.PageNumber = 0

        Cursor.Current = Cursors.Default
    End Sub

    Public Shared Sub PrintPage(ByVal PArgs As System.Drawing.Printing.PrintPageEventArgs)
        ' The prompt appears only for real printing with PagePause on. Answering No sets
        ' PrintIsCanceled and cancels the print event.
        If Not go_RpController.IsDisplayed AndAlso go_RpController.PagePause Then
            If MessageBox.Show("Are you ready to print page number " & go_RpController.PageNumber + 1 & "?", go_RpController.Title, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
                go_RpController.PrintIsCanceled = True
                PArgs.Cancel = True
                Exit Sub
            End If
        End If

        Dim HeadingHeight As Single

        ' Without permission, only a heading and a notice are drawn; the method returns before the
        ' page counter or HasMorePages is touched.
        If Not go_RpController.PermissionOK Then
            HeadingHeight = clsRpSupport.Heading(PArgs, go_RpController, go_Company.Name, go_RpController.Title, go_RpController.DateString)
            clsRpSupport.NoPermission(PArgs, HeadingHeight)
            Exit Sub
        End If

        ' The offsets are read per report Tag, and CInt throws if a stored value is not numeric.
        ' Form offsets shift the printed form, while data offsets shift the filled-in values.
        Dim UpDown As Integer = CInt(go_Company.GetSetting("Report:" & go_RpController.Tag, "Form Up/Down Offset", "0"))
        Dim LeftRight As Integer = CInt(go_Company.GetSetting("Report:" & go_RpController.Tag, "Form Left/Right Offset", "0"))
        Dim DataUpDown As Integer = CInt(go_Company.GetSetting("Report:" & go_RpController.Tag, "Data Up/Down Offset", "0"))
        Dim DataLeftRight As Integer = CInt(go_Company.GetSetting("Report:" & go_RpController.Tag, "Data Left/Right Offset", "0"))
        Dim FormRelativeShade As Integer = CInt(go_Company.GetSetting("Report:" & go_RpController.Tag, "Form Relative Shade", "100"))

        Dim Form As New TaxForms.FormSupport.FormControlType
        Form.Surface = PArgs.Graphics
        Form.DataFont = go_RpController.BodyFont
        Dim FormPoint As Point

        ' The on-screen display ignores the stored offsets and uses the page margins minus 25. For
        ' example, PageLeft 100 and PageTop 75 give (75, 50) for both the form and the data.
        If go_RpController.IsDisplayed Then
            Form.PrintOption = 4
            FormPoint = New Point(CInt(go_RpController.PageLeft) - 25, CInt(go_RpController.PageTop) - 25)
            Form.FormOffset = FormPoint
            FormPoint = New Point(CInt(go_RpController.PageLeft) - 25, CInt(go_RpController.PageTop) - 25)
            Form.DataOffset = FormPoint
            Form.RelativeShade = 100
        Else
            ' FormOption 1 sets both offsets and the shade, while option 2 sets only the form
            ' offset and shade. Options 3 and 4 set only the data offset. For example, PageLeft
            ' 100, LeftRight 10, PageTop 75 and UpDown -5 give a FormOffset of (85, 45). Any other
            ' value leaves PrintOption and the offsets unset.
            Select Case go_RpController.FormOption
                Case 1
                    Form.PrintOption = 4
                    FormPoint = New Point(CInt(go_RpController.PageLeft) - 25 + LeftRight, CInt(go_RpController.PageTop) - 25 + UpDown)
                    Form.FormOffset = FormPoint
                    FormPoint = New Point(CInt(go_RpController.PageLeft) - 25 + DataLeftRight, CInt(go_RpController.PageTop) - 25 + DataUpDown)
                    Form.DataOffset = FormPoint
                    Form.RelativeShade = FormRelativeShade
                Case 2
                    Form.PrintOption = 3
                    FormPoint = New Point(CInt(go_RpController.PageLeft) - 25 + LeftRight, CInt(go_RpController.PageTop) - 25 + UpDown)
                    Form.FormOffset = FormPoint
                    Form.RelativeShade = FormRelativeShade
                Case 3
                    Form.PrintOption = 2
                    FormPoint = New Point(CInt(go_RpController.PageLeft) - 25 + DataLeftRight, CInt(go_RpController.PageTop) - 25 + DataUpDown)
                    Form.DataOffset = FormPoint
                Case 4
                    Form.PrintOption = 1
                    FormPoint = New Point(CInt(go_RpController.PageLeft) - 25 + DataLeftRight, CInt(go_RpController.PageTop) - 25 + DataUpDown)
                    Form.DataOffset = FormPoint
            End Select
        End If

        ' The form drawer reads every value from the document built by Generate.
        TaxForms.AZ_UC018.Print(Form, doc, go_RpController.BodyFont)

        ' With TotalPages 1, the first call moves PageNumber from 0 to 1, which is not below
        ' TotalPages, so HasMorePages becomes False.
        go_RpController.PageNumber += 1
        If go_RpController.PageNumber >= go_RpController.TotalPages Then
            PArgs.HasMorePages = False
        Else
            PArgs.HasMorePages = True
        End If
    End Sub

End Class

''' <summary>
''' Prints a wage list that can run to several pages. Unlike the other two forms, its page count
''' comes from the generated document.
''' </summary>
Public Class clsRpTX_State_AL_CR4A
    Private Shared doc As New Xml.XmlDocument

    Friend Shared Sub Generate()

        Cursor.Current = Cursors.WaitCursor
        Dim Quarter As Integer = cGen.Quarter(go_RpController.DateEnd)

        doc = New Xml.XmlDocument
        doc.LoadXml("<Form><Title>Alabama UC CR4A</Title></Form>")

        Dim xmldecl As Xml.XmlDeclaration

        xmldecl = doc.CreateXmlDeclaration("1.0", Nothing, Nothing)

        'Add the new node to the document.
        Dim root As Xml.XmlElement = doc.DocumentElement
        doc.InsertBefore(xmldecl, root)

        root.AppendChild(clsRpSupport.XML_CompanyID(doc, "AL"))
        root.AppendChild(clsRpSupport.XML_Signatory(doc))
        root.AppendChild(clsRpTX_State.XML_ReportPeriod(doc, "AL"))
        ' The wage list must include GrandTotals/Pages, because GenerateFinal reads the page count
        ' from it.
        root.AppendChild(clsRpTX_State.XML_UIWageList(doc, "AL", False))

        GenerateFinal()
    End Sub

    Friend Shared Sub GenerateFinal()
        ' TotalPages comes from the document. For example, a value of "3" means PageNumber goes
        ' 0→1→2→3 across three PrintPage calls, and HasMorePages is False after the third. CInt
        ' throws if the node is missing or not numeric.
        go_RpController.TotalPages = CInt(doc.SelectSingleNode("//GrandTotals/Pages").InnerText)

        ' Both counters are reset so that each run starts from the first page.
        go_RpController.PageNumber = 0
        go_RpController.PrintIndex = 0
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' There is no page-pause prompt here, and RelativeShade is never set for this form.
    ''' </summary>
    Public Shared Sub PrintPage(ByVal PArgs As System.Drawing.Printing.PrintPageEventArgs)
        Dim HeadingHeight As Single

        If Not go_RpController.PermissionOK Then
            HeadingHeight = clsRpSupport.Heading(PArgs, go_RpController, go_Company.Name, go_RpController.Title, go_RpController.DateString)
            clsRpSupport.NoPermission(PArgs, HeadingHeight)
            Exit Sub
        End If

        Dim UpDown As Integer = CInt(go_Company.GetSetting("Report:" & go_RpController.Tag, "Form Up/Down Offset", "0"))
        Dim LeftRight As Integer = CInt(go_Company.GetSetting("Report:" & go_RpController.Tag, "Form Left/Right Offset", "0"))
        Dim DataUpDown As Integer = CInt(go_Company.GetSetting("Report:" & go_RpController.Tag, "Data Up/Down Offset", "0"))
        Dim DataLeftRight As Integer = CInt(go_Company.GetSetting("Report:" & go_RpController.Tag, "Data Left/Right Offset", "0"))

        Dim Form As New TaxForms.FormSupport.FormControlType
        Form.Surface = PArgs.Graphics
        Form.DataFont = go_RpController.BodyFont
        Dim FormPoint As Point

        If go_RpController.IsDisplayed Then
            Form.PrintOption = 4
            FormPoint = New Point(CInt(go_RpController.PageLeft) - 25, CInt(go_RpController.PageTop) - 25)
            Form.FormOffset = FormPoint
            FormPoint = New Point(CInt(go_RpController.PageLeft) - 25, CInt(go_RpController.PageTop) - 25)
            Form.DataOffset = FormPoint
        Else
            ' There is no case 2 here, so FormOption 2 leaves PrintOption and both offsets unset.
            ' The same holds for any value other than 1, 3 or 4.
            Select Case go_RpController.FormOption
                Case 1
                    Form.PrintOption = 4
                    FormPoint = New Point(CInt(go_RpController.PageLeft) - 25 + LeftRight, CInt(go_RpController.PageTop) - 25 + UpDown)
                    Form.FormOffset = FormPoint
                    FormPoint = New Point(CInt(go_RpController.PageLeft) - 25 + DataLeftRight, CInt(go_RpController.PageTop) - 25 + DataUpDown)
                    Form.DataOffset = FormPoint
                Case 3
                    Form.PrintOption = 2
                    FormPoint = New Point(CInt(go_RpController.PageLeft) - 25 + DataLeftRight, CInt(go_RpController.PageTop) - 25 + DataUpDown)
                    Form.DataOffset = FormPoint
                Case 4
                    Form.PrintOption = 1
                    FormPoint = New Point(CInt(go_RpController.PageLeft) - 25 + DataLeftRight, CInt(go_RpController.PageTop) - 25 + DataUpDown)
                    Form.DataOffset = FormPoint
            End Select
        End If

        ' The drawer receives a 1-based page number, taken before the counter is raised below, so
        ' the first call passes 1.
        TaxForms.AL_CR4A.Print(Form, doc, go_RpController.PageNumber + 1)

        go_RpController.PageNumber += 1
        If go_RpController.PageNumber >= go_RpController.TotalPages Then
            PArgs.HasMorePages = False
        Else
            PArgs.HasMorePages = True
        End If
    End Sub

End Class

Public Class clsRpTX_State_AL_CR4

    Private Shared doc As New Xml.XmlDocument

    Friend Shared Sub Generate()

        Dim Quarter As Integer = cGen.Quarter(go_RpController.DateEnd)

        doc = New Xml.XmlDocument
        doc.LoadXml("<Form><Title>Alabama CR4</Title></Form>")

        Dim xmldecl As Xml.XmlDeclaration

        xmldecl = doc.CreateXmlDeclaration("1.0", Nothing, Nothing)

        'Add the new node to the document.
        Dim root As Xml.XmlElement = doc.DocumentElement
        doc.InsertBefore(xmldecl, root)

        root.AppendChild(clsRpSupport.XML_CompanyID(doc, "AL"))
        root.AppendChild(clsRpSupport.XML_Contact(doc))
        root.AppendChild(clsRpSupport.XML_Signatory(doc))
        root.AppendChild(clsRpTX_State.XML_ReportPeriod(doc, "AL"))

        root.AppendChild(clsRpTX_State.XML_UINumberOfEmployees(doc, "AL"))

        root.AppendChild(clsRpTX_State.XML_UIData(doc, "AL"))
        root.AppendChild(clsRpTX_State.XML_UIAdjustments(doc, "AL"))

        GenerateFinal()
        Exit Sub

    End Sub

    ''' <summary>
    ''' Derives the adjustment lines. Worked example: TaxDue 200 plus ESATaxDue 10 is 210, and a
    ''' Credit of 30 gives NetTax 180. Interest 4 and Penalty 6 then give AmountDue 190. The
    ''' UIAdjustments child nodes must already exist, because SelectSingleNode returning Nothing
    ''' would throw here.
    ''' </summary>
    Friend Shared Sub GenerateFinal()
        Dim quarter As String = "Qtr " & cGen.Quarter(go_RpController.DateEnd) & " "
        Dim value, total As Decimal

        total = CDec(doc.SelectSingleNode("//UIData/TaxDue").InnerText)
        total = total + CDec(doc.SelectSingleNode("//UIData/ESATaxDue").InnerText)

        value = go_Company.GetSettingYear("Report:" & go_RpController.Tag, quarter & "Credit", "0")
        doc.SelectSingleNode("//UIAdjustments/Credit").InnerText = Format(value, "0.00")

        total = total - value
        ' NetTax is recorded after the credit but before interest and penalty are added.
        doc.SelectSingleNode("//UIAdjustments/NetTax").InnerText = Format(total, "0.00")

        value = go_Company.GetSettingYear("Report:" & go_RpController.Tag, quarter & "Interest", "0")
        doc.SelectSingleNode("//UIAdjustments/Interest").InnerText = Format(value, "0.00")
        total = total + value

        value = go_Company.GetSettingYear("Report:" & go_RpController.Tag, quarter & "Penalty", "0")
        doc.SelectSingleNode("//UIAdjustments/Penalty").InnerText = Format(value, "0.00")
        total = total + value

        doc.SelectSingleNode("//UIAdjustments/AmountDue").InnerText = Format(total, "0.00")

        ' The counters are set to 1, but PrintPage in this class reads none of them and stops
        ' after a single page.
        go_RpController.TotalPages = 1
        go_RpController.PageNumber = 1
        go_RpController.PrintIndex = 1
        Cursor.Current = Cursors.Default
    End Sub

    Public Shared Sub PrintPage(ByVal PArgs As System.Drawing.Printing.PrintPageEventArgs)
        Dim HeadingHeight As Single

        If Not go_RpController.PermissionOK Then
            HeadingHeight = clsRpSupport.Heading(PArgs, go_RpController, go_Company.Name, go_RpController.Title, go_RpController.DateString)
            clsRpSupport.NoPermission(PArgs, HeadingHeight)
            Exit Sub
        End If

        Dim UpDown As Integer = CInt(go_Company.GetSetting("Report:" & go_RpController.Tag, "Form Up/Down Offset", "0"))
        Dim LeftRight As Integer = CInt(go_Company.GetSetting("Report:" & go_RpController.Tag, "Form Left/Right Offset", "0"))
        Dim DataUpDown As Integer = CInt(go_Company.GetSetting("Report:" & go_RpController.Tag, "Data Up/Down Offset", "0"))
        Dim DataLeftRight As Integer = CInt(go_Company.GetSetting("Report:" & go_RpController.Tag, "Data Left/Right Offset", "0"))

        Dim Form As New TaxForms.FormSupport.FormControlType
        Form.Surface = PArgs.Graphics
        Form.DataFont = go_RpController.BodyFont
        Dim FormPoint As Point

        ' The display and FormOption handling match the Alabama CR4A form, including the absence
        ' of case 2 and of any shade setting.
        If go_RpController.IsDisplayed Then
            Form.PrintOption = 4
            FormPoint = New Point(CInt(go_RpController.PageLeft) - 25, CInt(go_RpController.PageTop) - 25)
            Form.FormOffset = FormPoint
            FormPoint = New Point(CInt(go_RpController.PageLeft) - 25, CInt(go_RpController.PageTop) - 25)
            Form.DataOffset = FormPoint
        Else
            Select Case go_RpController.FormOption
                Case 1
                    Form.PrintOption = 4
                    FormPoint = New Point(CInt(go_RpController.PageLeft) - 25 + LeftRight, CInt(go_RpController.PageTop) - 25 + UpDown)
                    Form.FormOffset = FormPoint
                    FormPoint = New Point(CInt(go_RpController.PageLeft) - 25 + DataLeftRight, CInt(go_RpController.PageTop) - 25 + DataUpDown)
                    Form.DataOffset = FormPoint
                Case 3
                    Form.PrintOption = 2
                    FormPoint = New Point(CInt(go_RpController.PageLeft) - 25 + DataLeftRight, CInt(go_RpController.PageTop) - 25 + DataUpDown)
                    Form.DataOffset = FormPoint
                Case 4
                    Form.PrintOption = 1
                    FormPoint = New Point(CInt(go_RpController.PageLeft) - 25 + DataLeftRight, CInt(go_RpController.PageTop) - 25 + DataUpDown)
                    Form.DataOffset = FormPoint
            End Select
        End If

        ' Unlike the Alabama CR4A form, no page number is passed, because the form has a single
        ' page.
        TaxForms.AL_CR4.Print(Form, doc)

        ' The job ends after this page regardless of the page counters on go_RpController.
        PArgs.HasMorePages = False
    End Sub

End Class
