' Builds and prints the California DE 88ALL form for the controller's date range. Generate checks
' the Taxes permission and finds the latest posted pay date in the range. It then totals CA UI,
' ETT, SDI and PIT amounts from clsRpTax.PyAddup and writes them, along with empty placeholder
' nodes, into the shared XmlDocument doc. GenerateFinal chooses the pay date from the deposit
' schedule setting, fills penalty and interest from yearly settings, sums the total and sets one
' page. PrintPage reads PermissionOK and the offset settings and hands doc to
' TaxForms.CA_DE88ALL.Print.
Imports System.Drawing.Printing
Imports System.Xml
Imports System.Math

Imports RenbeTix.Support
Imports RenbeTix.TaxForms

Public Class clsRpTX_State_CA_DE88
    Private Shared mi_Quarter As Integer
    ''' <summary>
    ''' Shared by all three methods: Generate rebuilds it on each permitted run, GenerateFinal
    ''' patches its placeholder nodes, and PrintPage passes it to the form printer.
    ''' </summary>
    Private Shared doc As New XmlDocument      ' The XML document that represents the final tax form/report.

    '------------------------------------------------------------------------------------------------------
    Public Shared Sub Generate()

        ' PrintPage reads PermissionOK later; on denial doc keeps the content of any earlier run
        ' and is not printed.
        If go_Permissions.Checked(cEnumB.UserPermission.Taxes) = True Then
            go_RpController.PermissionOK = True
        Else
            go_RpController.EnableSetupButton = False
            go_RpController.PermissionOK = False
            Exit Sub
        End If

        Cursor.Current = Cursors.WaitCursor

        doc = New XmlDocument
        ' Use the top-level node name <Form> just like the "real" XML data for all forms.  Create a
        ' <Title> node, set the text to the name of the form, and append the <Title> node to the <Form> node.
        doc.LoadXml("<Form>" _
                        & "<Title>" & "California DE 88ALL" & "</Title>" _
                        & "</Form>")

        Dim insBeforeElement As XmlElement        ' The element before which the new element will be inserted.

        Dim xmlDeclaration As XmlDeclaration
        xmlDeclaration = doc.CreateXmlDeclaration("1.0", Nothing, Nothing)
        ' Create a reference to the Documents root element.
        insBeforeElement = doc.DocumentElement
        ' Inserting the declaration before the root makes it the first node of the document.
        doc.InsertBefore(xmlDeclaration, insBeforeElement)

        ' This CompanyID node will control the company information placed on the preprinted government
        ' forms when this program isn't printing on blank paper.
        insBeforeElement.AppendChild(clsRpSupport.XML_CompanyID(doc, "CA"))

        '------------------------------------------------------------------------------------------------------
        ' Let's see if the form is being used as a Final one.
        Dim oCommand As New OleDb.OleDbCommand
        Dim dLastDate As Date
        oCommand.Connection = go_Company.Connection
        ' Finds the latest pay date among posted payrolls inside DateStart..DateEnd, with both
        ' bounds wrapped in DTCHAR and inserted into the SQL text.
        oCommand.CommandText = "SELECT MAX(PayDate) as LastDate " _
                                & "FROM aPy WHERE aPy.Status = " & cEnumB.PostingStatus.Posted _
                                & " AND (aPy.PayDate BETWEEN " & DTCHAR & go_RpController.DateStart & DTCHAR _
                                & " AND " & DTCHAR & go_RpController.DateEnd & DTCHAR & ")"
        ' The result will be System.DBNull.Value if no records match the parameters.
        If Not IsDBNull(oCommand.ExecuteScalar) Then
            ' When no payroll matches, the period end is used instead, so the date nodes, Year and
            ' Quarter are always filled.
            dLastDate = oCommand.ExecuteScalar
        Else
            dLastDate = go_RpController.DateEnd
        End If

        Dim oNode As XmlElement
        oNode = doc.CreateElement("LastPayDate")
        oNode.InnerText = Format(dLastDate, "yyyy-MM-dd")
        insBeforeElement.AppendChild(oNode)
        ' PayDate starts equal to LastPayDate. GenerateFinal may replace it according to the
        ' deposit schedule, while LastPayDate keeps the queried value that GenerateFinal reads
        ' back.
        oNode = doc.CreateElement("PayDate")
        oNode.InnerText = Format(dLastDate, "yyyy-MM-dd")
        insBeforeElement.AppendChild(oNode)

        '-----------------------------------
        oNode = doc.CreateElement("Year")
        oNode.InnerText = Format(dLastDate, "yyyy")
        insBeforeElement.AppendChild(oNode)

        oNode = doc.CreateElement("Quarter")
        ' The result of cGen.Quarter is written plus one, so a return of 0 appears as 1; the
        ' Integer is converted to text on assignment.
        oNode.InnerText = cGen.Quarter(dLastDate) + 1
        insBeforeElement.AppendChild(oNode)

        ' Stays empty until GenerateFinal writes the Payment Type setting into it.
        oNode = doc.CreateElement("DepositSchedule")
        insBeforeElement.AppendChild(oNode)

        '------------------------------------------------------------------------------------------------------

        Dim iIdDedUI As Integer
        Dim iIdDedETT As Integer
        Dim iIdDedSDI As Integer
        Dim iIdDedPITEE As Integer
        Dim iIdDedPITER As Integer
        Dim iIdDedPITEEBS As Integer
        Dim dAmount As Decimal
        ' Each deduction kind is resolved once to a CA company deduction id, which indexes DedData
        ' below.
        iIdDedUI = clsCoDed.GetId(cEnum.DedAnchor.StateUIEE, "CA")
        iIdDedETT = clsCoDed.GetId(cEnum.DedAnchor.StateUIER, "CA")
        iIdDedSDI = clsCoDed.GetId(cEnum.DedAnchor.DisabilityEE, "CA")
        iIdDedPITEE = clsCoDed.GetId(cEnum.DedAnchor.StateTaxWhEE, "CA")
        iIdDedPITER = clsCoDed.GetId(cEnum.DedAnchor.StateTaxWhER, "CA")
        iIdDedPITEEBS = clsCoDed.GetId(cEnum.DedAnchor.StateTaxWhBS, "CA")

        Dim PyAddup As clsRpTax.PyAddupType
        ' A single addup covers the whole controller range, with no per-quarter split, and each
        ' figure below is the Amount of its deduction.
        PyAddup = clsRpTax.PyAddup(go_RpController.DateStart, go_RpController.DateEnd, False, True)

        dAmount = PyAddup.DedData(iIdDedUI).Amount
        oNode = doc.CreateElement("UI")
        ' Written with two decimals and no group separators; GenerateFinal reads these texts back
        ' with CDec to form the total.
        oNode.InnerText = Format(dAmount, "0.00")
        insBeforeElement.AppendChild(oNode)

        dAmount = PyAddup.DedData(iIdDedETT).Amount
        oNode = doc.CreateElement("ETT")
        oNode.InnerText = Format(dAmount, "0.00")
        insBeforeElement.AppendChild(oNode)

        dAmount = PyAddup.DedData(iIdDedSDI).Amount
        oNode = doc.CreateElement("DI")
        oNode.InnerText = Format(dAmount, "0.00")
        insBeforeElement.AppendChild(oNode)

        ' PIT combines the three state withholding deductions; for example 200.00, 0.00 and 50.00
        ' give 250.00.
        dAmount = PyAddup.DedData(iIdDedPITEE).Amount + PyAddup.DedData(iIdDedPITER).Amount + _
        PyAddup.DedData(iIdDedPITEEBS).Amount
        oNode = doc.CreateElement("PIT")
        oNode.InnerText = Format(dAmount, "0.00")
        insBeforeElement.AppendChild(oNode)

        ' Penalty, Interest and Total are created empty and filled by GenerateFinal, where Total
        ' is set last because it is the sum of the others.
        oNode = doc.CreateElement("Penalty")
        insBeforeElement.AppendChild(oNode)

        oNode = doc.CreateElement("Interest")
        insBeforeElement.AppendChild(oNode)

        oNode = doc.CreateElement("Total")
        insBeforeElement.AppendChild(oNode)

        Dim sText As String
        ' When the company's Use Common setting is true, the telephone comes from program-wide
        ' report settings; otherwise it comes from this company's Preparer settings. CBool throws
        ' on text that is neither numeric nor True/False.
        If CBool(go_Company.GetSetting("Preparer", "Use Common", "0")) Then
            sText = go_Program.GetSetting("Reports", "Preparer Telephone", "")
        Else
            sText = go_Company.GetSetting("Preparer", "Preparer Telephone", "")
        End If

        oNode = doc.CreateElement("PreparerTelephone")
        oNode.InnerText = sText
        insBeforeElement.AppendChild(oNode)

        GenerateFinal()
    End Sub

    ''' <summary>
    ''' Needs every node that Generate created, since each SelectSingleNode below assumes its target
    ''' exists and, for the sums, holds numeric text. Because it is public, it can be rerun to redo
    ''' the schedule, penalty, interest and total from current settings.
    ''' </summary>
    Public Shared Sub GenerateFinal()
        Dim dAmount As Decimal
        Dim dLastDate As Date
        Dim iQtr As Integer
        ' The quarter comes from the period end and names the per-quarter settings; a value of 2
        ' gives keys such as "Qtr 2 Penalty".
        iQtr = cGen.Quarter(go_RpController.DateEnd)
        Dim sQtr As String = "Qtr " & iQtr & " "
        Dim sPayType As String
        sPayType = go_Company.GetSetting("Report:" & go_RpController.Tag, "Payment Type", "Monthly")
        doc.SelectSingleNode("//DepositSchedule").InnerText = sPayType

        ' Monthly uses the month-end for the month of LastPayDate, which cGenB computes from the
        ' month number alone. Quarterly uses the quarter end for iQtr, and any other schedule
        ' keeps the last pay date itself.
        Select Case sPayType
            Case "Monthly"
                Dim dm As Date
                dLastDate = CDate(doc.SelectSingleNode("//LastPayDate").InnerText)
                dm = cGenB.LastDateOfMonth(dLastDate.Month)
                doc.SelectSingleNode("//PayDate").InnerText = Format(dm, "yyyy-MM-dd")
            Case "Quarterly"
                Dim dm As Date
                dLastDate = CDate(doc.SelectSingleNode("//LastPayDate").InnerText)
                dm = cGenB.LastDateOfQuarter(iQtr)
                doc.SelectSingleNode("//PayDate").InnerText = Format(dm, "yyyy-MM-dd")
            Case Else
                dLastDate = CDate(doc.SelectSingleNode("//LastPayDate").InnerText)
                doc.SelectSingleNode("//PayDate").InnerText = Format(dLastDate, "yyyy-MM-dd")
        End Select

        '--------------------------------------
        dAmount = CDec(go_Company.GetSettingYear("Report:" & go_RpController.Tag, sQtr & "Penalty", "0"))
        ' Penalty and interest are year-scoped settings per quarter that default to 0. Each is
        ' rewritten with two decimals so the sum below can parse it.
        doc.SelectSingleNode("//Penalty").InnerText = Format(dAmount, "0.00")

        dAmount = CDec(go_Company.GetSettingYear("Report:" & go_RpController.Tag, sQtr & "Interest", "0"))
        doc.SelectSingleNode("//Interest").InnerText = Format(dAmount, "0.00")


        '----------------------------------------
        dAmount = 0
        ' The total is rebuilt from the node texts, not from local variables, so it reflects
        ' whatever doc holds. For example UI 100.00, ETT 10.00, DI 50.00, PIT 250.00, penalty 0.00
        ' and interest 5.00 give 415.00.
        dAmount += CDec(doc.SelectSingleNode("//UI").InnerText)
        dAmount += CDec(doc.SelectSingleNode("//ETT").InnerText)
        dAmount += CDec(doc.SelectSingleNode("//DI").InnerText)
        dAmount += CDec(doc.SelectSingleNode("//PIT").InnerText)
        dAmount += CDec(doc.SelectSingleNode("//Penalty").InnerText)
        dAmount += CDec(doc.SelectSingleNode("//Interest").InnerText)
        doc.SelectSingleNode("//Total").InnerText = Format(dAmount, "0.00")


        '---------------------------------------


        Try
            ' Writes a copy of the finished document to a fixed file path; any exception from Save
            ' is caught and dropped, so generation carries on.
            doc.Save("C:\XMLSchemas\Instances\CA_DE88.xml")
        Catch
        End Try

        ' Clears the print-all flag on the shared controller for this form.
        go_RpController.PrintAll = False

        '------------------------------------------------------------------------------------------------------
        ' The form should always print exactly one page.  Set TotalPages = 1.  Because TotalPages does not
        ' equal PageNumber, the Print Setup dialog box will be satisfied and it won't bother the user.
        go_RpController.PageNumber = 0
        go_RpController.TotalPages = 1

        '------------------------------------------------------------------------------------------------------
        Cursor.Current = Cursors.Default
    End Sub
    '------------------------------------------------------------------------------------------------------
    Public Shared Sub PrintPage(ByVal PArgs As PrintPageEventArgs)

        Dim fc As New FormSupport.FormControlType
        Dim lFormUpDown As Integer
        Dim lFormLeftRight As Integer
        Dim lDataUpDown As Integer
        Dim lDataLeftRight As Integer

        Dim Height As Single

        ' Generate recorded this result; without permission only the heading and the notice are
        ' drawn.
        If go_RpController.PermissionOK = False Then
            ' If the user doesn't have permission, print the message and quit.
            Height = clsRpSupport.Heading(PArgs, go_RpController, go_Company.Name, go_RpController.Title, go_RpController.DateString)
            clsRpSupport.NoPermission(PArgs, Height)
            Exit Sub
        End If

        ' Offsets are read under a fixed settings key instead of go_RpController.Tag and converted
        ' with CInt, which throws on non-numeric text.
        lFormUpDown = CInt(go_Company.GetSetting("Report:TX_CA_DE88ALL", "Form Up/Down Offset", "0"))
        lFormLeftRight = CInt(go_Company.GetSetting("Report:TX_CA_DE88ALL", "Form Left/Right Offset", "0"))
        lDataUpDown = CInt(go_Company.GetSetting("Report:TX_CA_DE88ALL", "Data Up/Down Offset", "0"))
        lDataLeftRight = CInt(go_Company.GetSetting("Report:TX_CA_DE88ALL", "Data Left/Right Offset", "0"))

        fc.Surface = PArgs.Graphics
        fc.DataFont = go_RpController.BodyFont

        ' On screen, both layers sit at the page origin less 25 with 100 by 100 scaling and a
        ' relative shade of 100, and the stored offsets are ignored.
        If go_RpController.IsDisplayed = True Then
            fc.PrintOption = FormSupport.PrintOption.FormAndData
            fc.FormOffset = New Point(CInt(go_RpController.PageLeft) - 25, _
                                        CInt(go_RpController.PageTop) - 25)
            fc.DataOffset = New Point(CInt(go_RpController.PageLeft) - 25, _
                                        CInt(go_RpController.PageTop) - 25)
            fc.FormScale = New Size(100, 100)
            fc.DataScale = New Size(100, 100)
            fc.RelativeShade = 100
        Else
            Select Case go_RpController.FormOption

                ' Preprinted shifts the form and the data separately by their stored offsets;
                ' PageLeft 100 with a form left/right offset of -3 gives an x of 72.
                Case cEnumB.RpFormOption.Preprinted
                    fc.PrintOption = FormSupport.PrintOption.FormAndData
                    fc.FormOffset = New Point(CInt(go_RpController.PageLeft) - 25 + lFormLeftRight, _
                                                CInt(go_RpController.PageTop) - 25 + lFormUpDown)
                    fc.DataOffset = New Point(CInt(go_RpController.PageLeft) - 25 + lDataLeftRight, _
                                                CInt(go_RpController.PageTop) - 25 + lDataUpDown)
                    fc.FormScale = New Size(100, 100)
                    fc.DataScale = New Size(100, 100)

                ' Blank draws only the data, positioned and scaled like the data layer of
                ' Preprinted.
                Case cEnumB.RpFormOption.Blank
                    fc.PrintOption = FormSupport.PrintOption.DataOnly
                    fc.DataOffset = New Point(CInt(go_RpController.PageLeft) - 25 + lDataLeftRight, _
                                                CInt(go_RpController.PageTop) - 25 + lDataUpDown)
                    fc.DataScale = New Size(100, 100)

                ' Archive draws only the form, positioned by the form offsets.
                Case cEnumB.RpFormOption.Archive
                    fc.PrintOption = FormSupport.PrintOption.FormOnly
                    fc.FormOffset = New Point(CInt(go_RpController.PageLeft) - 25 + lFormLeftRight, _
                                                CInt(go_RpController.PageTop) - 25 + lFormUpDown)
                    fc.FormScale = New Size(100, 100)


                ' Digital sets only the data offset and scale; a FormOption not listed here leaves
                ' fc at its defaults.
                Case cEnumB.RpFormOption.Digital
                    fc.PrintOption = FormSupport.PrintOption.Digital
                    fc.DataOffset = New Point(CInt(go_RpController.PageLeft) - 25 + lDataLeftRight, _
                                                CInt(go_RpController.PageTop) - 25 + lDataUpDown)
                    fc.DataScale = New Size(100, 100)

            End Select

        End If

        TaxForms.CA_DE88ALL.Print(fc, doc)
        ' The DE 88ALL always prints as a single page.
        PArgs.HasMorePages = False

    End Sub 'PrintPage 
End Class
