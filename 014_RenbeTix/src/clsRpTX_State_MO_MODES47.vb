' Builds an XML data document for the Missouri MODES-4-7 form and prints it one page per call
' through the shared report controller. Generate assembles the company, signatory, preparer,
' period, UI data and wage-list sections, adds zeroed amount fields and a Sold option, then calls
' GenerateFinal. GenerateFinal fills those fields from company settings and resets the
' controller's page counters. Generate must run first, because GenerateFinal and PrintPage read
' the nodes it creates.
Imports RenbeTix.Support

Public Class clsRpTX_State_MO_MODES47
    '*****************************************************************
    '**********************DATA AND PROPERAT0ES***********************
    '*****************************************************************
    Shared doc As New System.Xml.XmlDocument
    '*****************************************************************
    '************************REPORT GENERATION************************
    '*****************************************************************
    Friend Shared Sub Generate()
        Dim node As Xml.XmlNode
        Dim root As Xml.XmlElement
        Dim element As Xml.XmlElement
        doc = New Xml.XmlDocument
        doc.LoadXml("<Form><Title>Missouri MODES-4-7</Title></Form>")
        ' The declaration is inserted before the root so it becomes the document's first node,
        ' since LoadXml alone does not add one.
        Dim xd As Xml.XmlDeclaration = doc.CreateXmlDeclaration("1.0", Nothing, Nothing)
        root = doc.DocumentElement
        doc.InsertBefore(xd, root)
        root.AppendChild(clsRpSupport.XML_CompanyID(doc, "MO"))
        root.AppendChild(clsRpSupport.XML_Signatory(doc))
        root.AppendChild(clsRpSupport.XML_Preparer(doc))
        root.AppendChild(clsRpTX_State.XML_ReportPeriod(doc, "MO"))
        root.AppendChild(clsRpTX_State.XML_UIData(doc, "MO"))
        node = doc.SelectSingleNode("//UIData")
        ' The amount fields go under the UIData node so GenerateFinal can find them at
        ' //UIData/...; each holds 0.00 until GenerateFinal overwrites it.
        element = doc.CreateElement("Assessment") : element.InnerText = "0.00" : node.AppendChild(element)
        element = doc.CreateElement("Interest") : element.InnerText = "0.00" : node.AppendChild(element)
        element = doc.CreateElement("Penalty") : element.InnerText = "0.00" : node.AppendChild(element)
        element = doc.CreateElement("Outstanding") : element.InnerText = "0.00" : node.AppendChild(element)
        element = doc.CreateElement("Adjustment") : element.InnerText = "0.00" : node.AppendChild(element)
        element = doc.CreateElement("Total") : element.InnerText = "0.00" : node.AppendChild(element)
        node = doc.CreateElement("Options")
        element = doc.CreateElement("Sold") : element.InnerText = "False" : node.AppendChild(element)
        root.AppendChild(node)
        root.AppendChild(clsRpTX_State.XML_UIWageList(doc, "MO", True))
        GenerateFinal()
    End Sub
    Public Shared Sub GenerateFinal()
        Dim QuarterName As String
        Dim Assessment As Decimal
        Dim TaxDue As Decimal
        ' QuarterName prefixes the per-quarter setting keys; for example, an end date in quarter 2
        ' gives "Qtr 2 ", so the key becomes "Qtr 2 Assessment".
        QuarterName = "Qtr " & cGen.Quarter(go_RpController.DateEnd) & " "
        ' The Sold setting defaults to "0", which VB converts to False, so the form is marked sold
        ' only when the setting converts to True.
        If CType(go_Company.GetSetting("Report:" & go_RpController.Tag, "Sold", "0"), Boolean) Then
            doc.SelectSingleNode("//Options/Sold").InnerText = "True"
        Else
            doc.SelectSingleNode("//Options/Sold").InnerText = "False"
        End If

        ' TaxDue is read from the UIData section built in Generate; if that node is absent,
        ' SelectSingleNode returns Nothing and reading InnerText throws.
        TaxDue = CType(doc.SelectSingleNode("//UIData/TaxDue").InnerText, Decimal)
        Assessment = CType(go_Company.GetSettingYear("Report:" & go_RpController.Tag, QuarterName & "Assessment", "0"), Decimal)
        ' The format "+0.00;-0.00" puts a sign on every amount: 12.5 becomes "+12.50" and -3
        ' becomes "-3.00", while zero takes the first section and shows "+0.00".
        doc.SelectSingleNode("//UIData/Assessment").InnerText = Format(Assessment, "+0.00;-0.00") : TaxDue = TaxDue + Assessment
        Assessment = CType(go_Company.GetSettingYear("Report:" & go_RpController.Tag, QuarterName & "Interest", "0"), Decimal)
        doc.SelectSingleNode("//UIData/Interest").InnerText = Format(Assessment, "+0.00;-0.00") : TaxDue = TaxDue + Assessment
        Assessment = CType(go_Company.GetSettingYear("Report:" & go_RpController.Tag, QuarterName & "Penalty", "0"), Decimal)
        doc.SelectSingleNode("//UIData/Penalty").InnerText = Format(Assessment, "+0.00;-0.00") : TaxDue = TaxDue + Assessment
        Assessment = CType(go_Company.GetSettingYear("Report:" & go_RpController.Tag, QuarterName & "Outstanding", "0"), Decimal)
        doc.SelectSingleNode("//UIData/Outstanding").InnerText = Format(Assessment, "+0.00;-0.00") : TaxDue = TaxDue + Assessment
        Assessment = CType(go_Company.GetSettingYear("Report:" & go_RpController.Tag, QuarterName & "Adjustment", "0"), Decimal)
        doc.SelectSingleNode("//UIData/Adjustment").InnerText = Format(Assessment, "+0.00;-0.00") : TaxDue = TaxDue + Assessment
        ' Total is TaxDue plus all five amounts; for example, TaxDue 100.00 with assessment 10,
        ' interest 1.50 and adjustment -5 gives "+106.50".
        doc.SelectSingleNode("//UIData/Total").InnerText = Format(TaxDue, "+0.00;-0.00")
        ' The page count comes from GrandTotals/Pages, and PageNumber and PrintIndex are reset to
        ' zero so the next print or preview starts at page one.
        go_RpController.TotalPages = CType(doc.SelectSingleNode("//GrandTotals/Pages").InnerText, Integer)
        go_RpController.PageNumber = 0
        go_RpController.PrintIndex = 0
    End Sub
    '*****************************************************************
    '************************REPORT PRINTING**************************
    '*****************************************************************
    Public Shared Sub PrintPage(ByVal PArgs As System.Drawing.Printing.PrintPageEventArgs)
        Dim Heading As Single
        Dim Form As TaxForms.FormSupport.FormControlType
        Dim FormBottom As Integer
        Dim DataBottom As Integer
        Dim FormRight As Integer
        Dim DataRight As Integer
        Dim RelativeShade As Integer
        ' Only real printing can pause for confirmation, not on-screen display; answering No
        ' cancels the job and records the cancellation on the controller.
        If go_RpController.IsDisplayed = False Then
            If go_RpController.PagePause Then
                If MessageBox.Show("Are you ready to print page number " & go_RpController.PageNumber + 1 & "?", go_RpController.Title, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then
                    go_RpController.PrintIsCanceled = True
                    PArgs.Cancel = True
                    Exit Sub
                End If
            End If
        End If
        ' Without permission, a heading and a no-permission notice are drawn instead of the form;
        ' HasMorePages keeps its default of False, so the job ends after this page.
        If go_RpController.PermissionOK = False Then
            Heading = clsRpSupport.Heading(PArgs, go_RpController, go_Company.Name, go_RpController.Title, go_RpController.DateString)
            clsRpSupport.NoPermission(PArgs, Heading)
        Else
            ' The settings are converted implicitly to Integer; FormBottom and DataBottom hold the
            ' up/down offsets, and FormRight and DataRight hold the left/right ones.
            FormBottom = go_Company.GetSetting("Report:" & go_RpController.Tag, "Form Up/Down Offset", "0")
            FormRight = go_Company.GetSetting("Report:" & go_RpController.Tag, "Form Left/Right Offset", "0")
            DataBottom = go_Company.GetSetting("Report:" & go_RpController.Tag, "Data Up/Down Offset", "0")
            DataRight = go_Company.GetSetting("Report:" & go_RpController.Tag, "Data Left/Right Offset", "0")
            RelativeShade = go_Company.GetSetting("Report:" & go_RpController.Tag, "Form Relative Shade", "100")
            Form = New TaxForms.FormSupport.FormControlType
            Form.Surface = PArgs.Graphics
            Form.DataFont = go_RpController.BodyFont
            ' On-screen display places both layers at the page margins less 25 and ignores the
            ' saved offsets, so those offsets affect paper output only.
            If go_RpController.IsDisplayed Then
                Form.PrintOption = TaxForms.FormSupport.PrintOption.Process
                Form.FormOffset = New Point(CInt(go_RpController.PageLeft) - 25, CInt(go_RpController.PageTop) - 25)
                Form.DataOffset = New Point(CInt(go_RpController.PageLeft) - 25, CInt(go_RpController.PageTop) - 25)
                Form.RelativeShade = RelativeShade
            Else
                ' Each option sets only the offsets it draws: PreprintedForm sets both,
                ' ProcessOnly sets FormOffset, and DataOnly and PrimaryAndStub set DataOffset.
                ' Relative shade is applied only in the first two cases, and any other FormOption
                ' sets nothing here.
                Select Case go_RpController.FormOption
                    Case cEnumB.RpFormOption.PreprintedForm
                        Form.PrintOption = TaxForms.FormSupport.PrintOption.Process
                        Form.FormOffset = New Point(CInt(go_RpController.PageLeft) - 25 + FormRight, CInt(go_RpController.PageTop) - 25 + FormBottom)
                        Form.DataOffset = New Point(CInt(go_RpController.PageLeft) - 25 + DataRight, CInt(go_RpController.PageTop) - 25 + DataBottom)
                        Form.RelativeShade = RelativeShade
                    Case cEnumB.RpFormOption.ProcessOnly
                        Form.PrintOption = TaxForms.FormSupport.PrintOption.ProcessOnly
                        Form.FormOffset = New Point(CInt(go_RpController.PageLeft) - 25 + FormRight, CInt(go_RpController.PageTop) - 25 + FormBottom)
                        Form.RelativeShade = RelativeShade
                    Case cEnumB.RpFormOption.DataOnly
                        Form.PrintOption = TaxForms.FormSupport.PrintOption.DataOnly
                        Form.DataOffset = New Point(CInt(go_RpController.PageLeft) - 25 + DataRight, CInt(go_RpController.PageTop) - 25 + DataBottom)
                    Case cEnumB.RpFormOption.PrimaryAndStub
                        Form.PrintOption = TaxForms.FormSupport.PrintOption.PrimaryAndKeep
                        Form.DataOffset = New Point(CInt(go_RpController.PageLeft) - 25 + DataRight, CInt(go_RpController.PageTop) - 25 + DataBottom)
                End Select
            End If
            TaxForms.MO_MODES47.Print(Form, doc, go_RpController.PageNumber + 1, go_RpController.BodyFont)
            go_RpController.PageNumber += 1
            ' PageNumber counts printed pages from zero, so the form receives the one-based page
            ' number; with TotalPages 3, the first two calls set HasMorePages True and the third
            ' ends the job.
            If go_RpController.PageNumber >= go_RpController.TotalPages Then
                PArgs.HasMorePages = False
            Else
                PArgs.HasMorePages = True
            End If
        End If
    End Sub
End Class
