' Produces XML data documents for the Michigan UIC 1017 and Maryland OUI 16 wage forms and prints
' them one page per call through the shared report controller. In each class, Generate builds a
' Shared document from company, period and wage-list sections, then calls GenerateFinal, which
' takes the page count from GrandTotals/Pages and resets the controller's counters. PrintPage then
' draws the current page and advances PageNumber until TotalPages is reached. The Michigan class
' also returns wage and employee totals from the same document, so in either class Generate must
' run before any other member.
Imports RenbeTix.Support

Public Class clsRpTX_State_MI_UA1017
    '*****************************************************************
    '**********************DATA AND PROPERAT0ES***********************
    '*****************************************************************
    Shared doc As New System.Xml.XmlDocument
    '*****************************************************************
    '************************REPORT GENERATION************************
    '*****************************************************************
    Friend Shared Sub Generate()
        Dim Quarter As Integer = cGen.Quarter(go_RpController.DateEnd)
        Dim root As Xml.XmlElement
        doc = New Xml.XmlDocument
        doc.LoadXml("<Form><Title>Michigan UIC 1017</Title></Form>")
        Dim xd As Xml.XmlDeclaration = doc.CreateXmlDeclaration("1.0", Nothing, Nothing)
        root = doc.DocumentElement
        doc.InsertBefore(xd, root)

        root.AppendChild(clsRpSupport.XML_CompanyID(doc, "MI"))
        root.AppendChild(clsRpSupport.XML_Signatory(doc))
        root.AppendChild(clsRpTX_State.XML_ReportPeriod(doc, "MI"))
        ' GenerateFinal reads GrandTotals/Pages from the finished document, so if that node is
        ' missing it throws.
        root.AppendChild(clsRpTX_State.XML_UIWageList(doc, "MI", False))
        GenerateFinal()
    End Sub
    Public Shared Sub GenerateFinal()
        ' Resetting PageNumber and PrintIndex to zero makes the next print or preview start at
        ' page one.
        go_RpController.TotalPages = CType(doc.SelectSingleNode("//GrandTotals/Pages").InnerText, Integer)
        go_RpController.PageNumber = 0
        go_RpController.PrintIndex = 0
    End Sub

    Public Shared Sub PrintPage(ByVal PArgs As System.Drawing.Printing.PrintPageEventArgs)
        Dim Heading As Single
        Dim Form As TaxForms.FormSupport.FormControlType
        Dim FormTop As Integer
        Dim DataTop As Integer
        Dim FormLeft As Integer
        Dim DataLeft As Integer
        ' Without permission, only a heading and a no-permission notice are drawn, and the early
        ' exit leaves HasMorePages False, so the job ends.
        If go_RpController.PermissionOK = False Then
            Heading = clsRpSupport.Heading(PArgs, go_RpController, go_Company.Name, go_RpController.Title, go_RpController.DateString)
            clsRpSupport.NoPermission(PArgs, Heading)
            Exit Sub
        End If
        ' The offsets are converted implicitly from the setting strings and are added only when
        ' printing to paper; on-screen display uses the page margins less 25.
        FormTop = go_Company.GetSetting("Report:" & go_RpController.Tag, "Form Up/Down Offset", "0")
        FormLeft = go_Company.GetSetting("Report:" & go_RpController.Tag, "Form Left/Right Offset", "0")
        DataTop = go_Company.GetSetting("Report:" & go_RpController.Tag, "Data Up/Down Offset", "0")
        DataLeft = go_Company.GetSetting("Report:" & go_RpController.Tag, "Data Left/Right Offset", "0")
        Form = New TaxForms.FormSupport.FormControlType
        Form.Surface = PArgs.Graphics
        Form.DataFont = go_RpController.BodyFont
        If go_RpController.IsDisplayed Then
            Form.PrintOption = TaxForms.FormSupport.PrintOption.Process
            Form.FormOffset = New Point(CInt(go_RpController.PageLeft) - 25, CInt(go_RpController.PageTop) - 25)
            Form.DataOffset = New Point(CInt(go_RpController.PageLeft) - 25, CInt(go_RpController.PageTop) - 25)
        Else
            ' Each option sets only the offsets it draws: PreprintedForm sets both, ProcessOnly
            ' sets only FormOffset, DataOnly sets only DataOffset, and any other option sets
            ' neither here.
            Select Case go_RpController.FormOption
                Case cEnumB.RpFormOption.PreprintedForm
                    Form.PrintOption = TaxForms.FormSupport.PrintOption.Process
                    Form.FormOffset = New Point(CInt(go_RpController.PageLeft) - 25 + FormLeft, CInt(go_RpController.PageTop) - 25 + FormTop)
                    Form.DataOffset = New Point(CInt(go_RpController.PageLeft) - 25 + DataLeft, CInt(go_RpController.PageTop) - 25 + DataTop)
                Case cEnumB.RpFormOption.ProcessOnly
                    Form.PrintOption = TaxForms.FormSupport.PrintOption.ProcessOnly
                    Form.FormOffset = New Point(CInt(go_RpController.PageLeft) - 25 + FormLeft, CInt(go_RpController.PageTop) - 25 + FormTop)
                Case cEnumB.RpFormOption.DataOnly
                    Form.PrintOption = TaxForms.FormSupport.PrintOption.DataOnly
                    Form.DataOffset = New Point(CInt(go_RpController.PageLeft) - 25 + DataLeft, CInt(go_RpController.PageTop) - 25 + DataTop)
            End Select
        End If
        ' The form receives the one-based page number; with TotalPages 2, the first call sets
        ' HasMorePages True and the second ends the job.
        TaxForms.MI_UIA1017.Print(Form, doc, go_RpController.PageNumber + 1)
        go_RpController.PageNumber += 1
        If go_RpController.PageNumber >= go_RpController.TotalPages Then
            PArgs.HasMorePages = False
        Else
            PArgs.HasMorePages = True
        End If
    End Sub

    ''' <summary>
    ''' Returns the grand total of UI wages, or 0 when the text is not numeric, such as an empty
    ''' node; if the node is missing, as before any Generate, reading InnerText throws instead.
    ''' </summary>
    Public Shared Function TotalWages() As Decimal
        Dim Wages As String
        Wages = doc.SelectSingleNode("//GrandTotals/UIWages").InnerText
        If IsNumeric(Wages) Then
            Return CType(Wages, Decimal)
        Else
            Return CType(0, Decimal)
        End If
    End Function
    ''' <summary>
    ''' Returns the employee count the same way; a numeric text with a fraction passes IsNumeric,
    ''' and CType rounds it to an Integer.
    ''' </summary>
    Public Shared Function EmployeeCount() As Integer
        Dim Count As String
        Count = doc.SelectSingleNode("//GrandTotals/EmployeeCount").InnerText
        If IsNumeric(Count) Then
            Return CType(Count, Integer)
        Else
            Return CType(0, Integer)
        End If
    End Function
End Class

Public Class clsRpTX_State_MD_OUI16
    '*****************************************************************
    '**********************DATA AND PROPERAT0ES***********************
    '*****************************************************************
    Shared doc As New System.Xml.XmlDocument
    '*****************************************************************
    '************************REPORT GENERATION************************
    '*****************************************************************
    Friend Shared Sub Generate()
        ' The wait cursor stays on while the document is built and is restored only at the end of
        ' GenerateFinal, which Generate calls last.
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Dim Quarter As Integer = cGen.Quarter(go_RpController.DateEnd)
        Dim root As Xml.XmlElement
        doc = New Xml.XmlDocument
        doc.LoadXml("<Form><Title>Maryland OUI 16</Title></Form>")
        Dim xd As Xml.XmlDeclaration = doc.CreateXmlDeclaration("1.0", Nothing, Nothing)
        root = doc.DocumentElement
        doc.InsertBefore(xd, root)

        root.AppendChild(clsRpSupport.XML_CompanyID(doc, "MD"))

        root.AppendChild(clsRpTX_State.XML_ReportPeriod(doc, "MD"))

        root.AppendChild(clsRpTX_State.XML_UIWageList(doc, "MD", False))
        GenerateFinal()
    End Sub
    Friend Shared Sub GenerateFinal()
        ' A copy of the document is saved to a fixed local file, and any exception from the save
        ' is swallowed so the page count and counters are still set.
        Try
            doc.Save("C:\XMLSchemas\Instances\myMDOUI16.xml")
        Catch
        End Try
        go_RpController.TotalPages = CType(doc.SelectSingleNode("//GrandTotals/Pages").InnerText, Integer)
        go_RpController.PageNumber = 0
        go_RpController.PrintIndex = 0
        Cursor.Current = Cursors.Default
    End Sub

    Public Shared Sub PrintPage(ByVal PArgs As System.Drawing.Printing.PrintPageEventArgs)
        Dim Heading As Single
        Dim Form As TaxForms.FormSupport.FormControlType
        Dim FormTop As Integer
        Dim DataTop As Integer
        Dim FormLeft As Integer
        Dim DataLeft As Integer
        ' Without permission, only the heading and notice are drawn, and HasMorePages stays False.
        If go_RpController.PermissionOK = False Then
            Heading = clsRpSupport.Heading(PArgs, go_RpController, go_Company.Name, go_RpController.Title, go_RpController.DateString)
            clsRpSupport.NoPermission(PArgs, Heading)
            Exit Sub
        End If
        FormTop = go_Company.GetSetting("Report:" & go_RpController.Tag, "Form Up/Down Offset", "0")
        FormLeft = go_Company.GetSetting("Report:" & go_RpController.Tag, "Form Left/Right Offset", "0")
        DataTop = go_Company.GetSetting("Report:" & go_RpController.Tag, "Data Up/Down Offset", "0")
        DataLeft = go_Company.GetSetting("Report:" & go_RpController.Tag, "Data Left/Right Offset", "0")
        Form = New TaxForms.FormSupport.FormControlType
        Form.Surface = PArgs.Graphics
        Form.DataFont = go_RpController.BodyFont
        ' Display ignores the saved offsets and places both layers at the page margins less 25.
        If go_RpController.IsDisplayed Then
            Form.PrintOption = TaxForms.FormSupport.PrintOption.Process
            Form.FormOffset = New Point(CInt(go_RpController.PageLeft) - 25, CInt(go_RpController.PageTop) - 25)
            Form.DataOffset = New Point(CInt(go_RpController.PageLeft) - 25, CInt(go_RpController.PageTop) - 25)
        Else
            ' This form handles PreprintedForm, DataOnly and PrimaryAndStub; PrimaryAndStub maps
            ' to PrimaryAndKeep and, like DataOnly, sets only DataOffset, while ProcessOnly has no
            ' case and sets nothing.
            Select Case go_RpController.FormOption
                Case cEnumB.RpFormOption.PreprintedForm
                    Form.PrintOption = TaxForms.FormSupport.PrintOption.Process
                    Form.FormOffset = New Point(CInt(go_RpController.PageLeft) - 25 + FormLeft, CInt(go_RpController.PageTop) - 25 + FormTop)
                    Form.DataOffset = New Point(CInt(go_RpController.PageLeft) - 25 + DataLeft, CInt(go_RpController.PageTop) - 25 + DataTop)
                Case cEnumB.RpFormOption.DataOnly
                    Form.PrintOption = TaxForms.FormSupport.PrintOption.DataOnly
                    Form.DataOffset = New Point(CInt(go_RpController.PageLeft) - 25 + DataLeft, CInt(go_RpController.PageTop) - 25 + DataTop)
                Case cEnumB.RpFormOption.PrimaryAndStub
                    Form.PrintOption = TaxForms.FormSupport.PrintOption.PrimaryAndKeep
                    Form.DataOffset = New Point(CInt(go_RpController.PageLeft) - 25 + DataLeft, CInt(go_RpController.PageTop) - 25 + DataTop)
            End Select
        End If
        ' This call draws page PageNumber + 1 and advances the counter; HasMorePages becomes False
        ' once PageNumber reaches TotalPages.
        TaxForms.MD_OUI16.Print(Form, doc, go_RpController.PageNumber + 1)
        go_RpController.PageNumber += 1
        If go_RpController.PageNumber >= go_RpController.TotalPages Then
            PArgs.HasMorePages = False
        Else
            PArgs.HasMorePages = True
        End If
    End Sub

End Class
