' Builds and prints the California DE 7 annual summary. Generate checks the Taxes permission,
' totals four quarters of CA deduction data from clsRpTax.PyAddup, and computes UI, ETT and SDI
' tax from first-quarter rates. It then subtracts posted CA tax deposits read from the database
' and writes every figure into the shared XmlDocument doc. GenerateFinal fills the Options nodes
' from yearly report settings and sets a single-page layout on go_RpController. PrintPage reads
' PermissionOK and the offset settings and passes doc to TaxForms.CA_DE7.Print, so Generate must
' run first for the form to hold current data.
Imports System.Drawing.Printing
Imports System.Math
Imports System.Xml

Imports RenbeTix.Support
Imports RenbeTix.TaxForms


Public Class clsRpTX_State_CA_DE7
    ''' <summary>
    ''' Shared by Generate, GenerateFinal and PrintPage: Generate replaces it with a new document on
    ''' each permitted run, and the other two read or patch the nodes Generate created.
    ''' </summary>
    Private Shared doc As New XmlDocument      ' The XML document that represents the final tax form/report.

    '------------------------------------------------------------------------------------------------------
    Public Shared Sub Generate()   ' This is a once-a-year form

        ' The result is kept in go_RpController.PermissionOK so that PrintPage can print a notice
        ' instead of the form; on denial doc is not rebuilt and keeps whatever an earlier run left
        ' in it.
        If go_Permissions.Checked(cEnumB.UserPermission.Taxes) = True Then
            go_RpController.PermissionOK = True
        Else
            go_RpController.EnableSetupButton = False
            go_RpController.PermissionOK = False
            Exit Sub
        End If

        Cursor.Current = Cursors.WaitCursor


        ' The report period is set on the shared controller as fixed strings; the quarter loop
        ' below does not read these and asks cGenB for quarter bounds by the 0–3 index alone.
        go_RpController.DateStart = "01/01/2006"
        go_RpController.DateEnd = "12/31/2006"

        Dim iIdDedUI As Integer
        Dim iIdDedETT As Integer
        Dim iIdDedSDI As Integer
        Dim iIdDedPITEE As Integer
        Dim iIdDedPITER As Integer
        Dim iIdDedPITEEBS As Integer
        Dim iQtr As Integer
        ' Each deduction kind is looked up once as a CA company deduction id, which then indexes
        ' PyAddup.DedData in every quarter.
        iIdDedUI = clsCoDed.GetId(cEnum.DedAnchor.StateUIEE, "CA")
        iIdDedETT = clsCoDed.GetId(cEnum.DedAnchor.StateUIER, "CA")
        iIdDedSDI = clsCoDed.GetId(cEnum.DedAnchor.DisabilityEE, "CA")
        iIdDedPITEE = clsCoDed.GetId(cEnum.DedAnchor.StateTaxWhEE, "CA")
        iIdDedPITER = clsCoDed.GetId(cEnum.DedAnchor.StateTaxWhER, "CA")
        iIdDedPITEEBS = clsCoDed.GetId(cEnum.DedAnchor.StateTaxWhBS, "CA")

        Dim PyAddup As clsRpTax.PyAddupType

        Dim dd As Date
        Dim de As Date
        Dim dSUI_WH As Decimal = 0, dSUI_Sub As Decimal = 0
        Dim dDI_WH As Decimal = 0
        Dim dPIT As Decimal = 0, dETT As Decimal = 0
        Dim dSUI_Rate As Decimal = 0, dDI_Rate As Decimal = 0
        Dim dSUI_Wagebase As Decimal = 0, dDI_Wagebase As Decimal = 0


        ' Four progress steps, one per quarter, each updated with the 0–3 index before that
        ' quarter is summed.
        fMain.ProgressStart("Generating Report:", 4)

        For iQtr = 0 To 3
            fMain.ProgressUpdate(iQtr, "")
            dd = cGenB.FirstDateOfQuarter(iQtr)
            de = cGenB.LastDateOfQuarter(iQtr)
            ' Quarters are added up one at a time: UI subject wages, the Pot values for UI and
            ' SDI, and the Amount of the three PIT deductions all accumulate across the four
            ' quarters.
            PyAddup = clsRpTax.PyAddup(dd, de, False, True)
            dSUI_Sub += PyAddup.DedData(iIdDedUI).Subject
            dSUI_WH += PyAddup.DedData(iIdDedUI).Pot
            dDI_WH += PyAddup.DedData(iIdDedSDI).Pot

            dPIT += PyAddup.DedData(iIdDedPITEE).Amount
            dPIT += PyAddup.DedData(iIdDedPITER).Amount
            dPIT += PyAddup.DedData(iIdDedPITEEBS).Amount
            ' Rates and wage bases are taken from the first quarter only, with no averaging; a
            ' rate whose magnitude is below 0.000001 is forced to exactly 0 so that it formats as
            ' 0.00%.
            If iQtr = 0 Then
                dSUI_Rate = PyAddup.DedData(iIdDedUI).Rate
                If Abs(dSUI_Rate) < 0.000001D Then dSUI_Rate = 0
                dSUI_Wagebase = PyAddup.DedData(iIdDedUI).Wagebase
                dETT = PyAddup.DedData(iIdDedETT).Rate
                If Abs(dETT) < 0.000001D Then dETT = 0
                dDI_Rate = PyAddup.DedData(iIdDedSDI).Rate
                If Abs(dDI_Rate) < 0.000001D Then dDI_Rate = 0
                dDI_Wagebase = PyAddup.DedData(iIdDedSDI).Wagebase

            End If

        Next

        ' Calulate amount due

        Dim dSUI_Tax As Decimal = cGen.Round((dSUI_Rate / 100) * dSUI_WH, cEnum.Round.Normal)
        ' Rates are held as percentages, hence the division by 100; for example a rate of 3.4 on
        ' 7,000.00 gives 238.00 after cGen.Round. ETT applies its own rate to the same wage total
        ' as UI.
        Dim dETT_Tax As Decimal = cGen.Round((dETT / 100) * dSUI_WH, cEnum.Round.Normal)
        Dim dDI_Tax As Decimal = cGen.Round((dDI_Rate / 100) * dDI_WH, cEnum.Round.Normal)
        ' PIT enters as the amount already withheld, with no rate applied.
        Dim dSubTotal As Decimal = dSUI_Tax + dETT_Tax + dDI_Tax + dPIT


        Dim rd As OleDb.OleDbCommand = New OleDb.OleDbCommand
        Dim dDeposits As Decimal = 0


        rd.Connection = go_Company.Connection
        ' Sums the applied amount of every posted payment linked to a tax deposit marked for CA;
        ' the enum values are concatenated into the SQL text as numbers.
        rd.CommandText = "SELECT SUM(ApplyAmount) AS Amount " _
            & "FROM aCoDpo INNER JOIN aPmt ON aCoDpo.Id = aPmt.IdCoDpo " _
            & "WHERE aCoDpo.Anchor = " & cEnumB.DepositAnchor.Tax & " " _
            & "AND TaxState = 'CA' AND aPmt.Status = " & cEnumB.DeductionPmtStatus.Posted
        ' SUM yields DBNull when no rows match, which fails IsNumeric and leaves deposits at 0.
        If IsNumeric(rd.ExecuteScalar) Then
            dDeposits = rd.ExecuteScalar
        Else
            dDeposits = 0
        End If


        ' Can go negative when deposits exceed the subtotal: a subtotal of 1,200.00 with 1,500.00
        ' in deposits gives -300.00.
        Dim dTotalDue As Decimal = dSubTotal - dDeposits

        fMain.ProgressEnd()
        Cursor.Current = Cursors.Default


        '------------------------------------------------------------------------------------------------------
        doc = New XmlDocument
        ' The document starts as a Form root that holds a Title; every later node is appended
        ' under that root, referenced as insBeforeElement.
        doc.LoadXml("<Form><Title>" & "California DE 7" & "</Title></Form>")

        Dim insBeforeElement As XmlElement        ' The element before which the new element will be inserted.

        Dim xmlDeclaration As XmlDeclaration
        xmlDeclaration = doc.CreateXmlDeclaration("1.0", Nothing, Nothing)
        ' Create a reference to the Documents root element.
        insBeforeElement = doc.DocumentElement
        ' Inserting the declaration before the root makes it the first node of the document.
        doc.InsertBefore(xmlDeclaration, insBeforeElement)

        insBeforeElement.AppendChild(clsRpSupport.XML_CompanyID(doc, "CA"))
        insBeforeElement.AppendChild(clsRpSupport.XML_Preparer(doc))
        insBeforeElement.AppendChild(clsRpTX_State.XML_ReportPeriod(doc, "CA"))

        Dim oParent As XmlElement
        Dim oDataElement As XmlElement
        ' The three Options nodes are left empty here. GenerateFinal finds them by path and fills
        ' them, so their names must match its XPath queries.
        oParent = doc.CreateElement("Options")
        oDataElement = doc.CreateElement("NoPayroll")
        oParent.AppendChild(oDataElement)
        oDataElement = doc.CreateElement("Final")
        oParent.AppendChild(oDataElement)
        oDataElement = doc.CreateElement("FinalDate")
        oParent.AppendChild(oDataElement)
        insBeforeElement.AppendChild(oParent)

        oParent = doc.CreateElement("Data")
        oDataElement = doc.CreateElement("UISubjectWages")
        ' Money values use group separators and two decimals, while wage bases are written without
        ' decimals.
        oDataElement.InnerText = Format(dSUI_Sub, "#,##0.00")
        oParent.AppendChild(oDataElement)

        oDataElement = doc.CreateElement("UIWagebase")
        oDataElement.InnerText = Format(dSUI_Wagebase, "#,##0")
        oParent.AppendChild(oDataElement)

        oDataElement = doc.CreateElement("UIRate")
        ' The backslash makes % a literal suffix, so the stored percentage is not scaled: 3.4
        ' becomes 3.40% and 0.0125 becomes 0.0125%.
        oDataElement.InnerText = Format(dSUI_Rate, "#0.00####\%")
        oParent.AppendChild(oDataElement)

        oDataElement = doc.CreateElement("UITaxableWages")
        oDataElement.InnerText = Format(dSUI_WH, "#,##0.00")
        oParent.AppendChild(oDataElement)

        oDataElement = doc.CreateElement("UIAmount")
        oDataElement.InnerText = Format(dSUI_Tax, "#,##0.00")
        oParent.AppendChild(oDataElement)

        '---------------------------------------------------------------------
        oDataElement = doc.CreateElement("ETTRate")
        oDataElement.InnerText = Format(dETT, "#0.00####\%")
        oParent.AppendChild(oDataElement)

        oDataElement = doc.CreateElement("ETTAmount")
        oDataElement.InnerText = Format(dETT_Tax, "#,##0.00")
        oParent.AppendChild(oDataElement)


        '---------------------------------------------------------------------
        oDataElement = doc.CreateElement("SDITaxableWages")
        oDataElement.InnerText = Format(dDI_WH, "#,##0.00")
        oParent.AppendChild(oDataElement)

        oDataElement = doc.CreateElement("SDIWagebase")
        oDataElement.InnerText = Format(dDI_Wagebase, "#,##0")
        oParent.AppendChild(oDataElement)

        oDataElement = doc.CreateElement("SDIRate")
        oDataElement.InnerText = Format(dDI_Rate, "#0.00####\%")
        oParent.AppendChild(oDataElement)

        oDataElement = doc.CreateElement("SDIAmount")
        oDataElement.InnerText = Format(dDI_Tax, "#,##0.00")
        oParent.AppendChild(oDataElement)


        oDataElement = doc.CreateElement("PITAmount")
        oDataElement.InnerText = Format(dPIT, "#,##0.00")
        oParent.AppendChild(oDataElement)


        oDataElement = doc.CreateElement("SubTotal")
        oDataElement.InnerText = Format(dSubTotal, "#,##0.00")
        oParent.AppendChild(oDataElement)

        oDataElement = doc.CreateElement("Deposits")
        oDataElement.InnerText = Format(dDeposits, "#,##0.00")
        oParent.AppendChild(oDataElement)

        oDataElement = doc.CreateElement("TotalDue")
        oDataElement.InnerText = Format(dTotalDue, "#,##0.00")
        oParent.AppendChild(oDataElement)

        insBeforeElement.AppendChild(oParent)

        ' Generate always ends in GenerateFinal, so Options and the page counters are set on every
        ' permitted run.
        GenerateFinal()
    End Sub

    ''' <summary>
    ''' Depends on the Options nodes that Generate creates; on a document without them
    ''' SelectSingleNode returns Nothing and setting InnerText throws. Because it is separate, it
    ''' can refresh the Options values from settings without recomputing the totals.
    ''' </summary>
    Friend Shared Sub GenerateFinal() ' a function for private and internal use only
        Dim sAnswer As String

        ' These are year-scoped settings under the report's Tag key. Missing flags fall back to
        ' "0", and a missing final date falls back to the default in the call, written in
        ' yyyy-MM-dd form.
        sAnswer = go_Company.GetSettingYear("Report:" & go_RpController.Tag, "No Payroll", "0")
        doc.SelectSingleNode("//Options/NoPayroll").InnerText = sAnswer

        sAnswer = go_Company.GetSettingYear("Report:" & go_RpController.Tag, "Final", "0")
        doc.SelectSingleNode("//Options/Final").InnerText = sAnswer

        sAnswer = Format(CDate(go_Company.GetSettingYear("Report:" & go_RpController.Tag, "Final Date", #1/1/1753#)), "yyyy-MM-dd")
        doc.SelectSingleNode("//Options/FinalDate").InnerText = sAnswer

        ' One page that starts at page 1, with the print index reset to 0 for PrintPage.
        go_RpController.TotalPages = 1
        go_RpController.PageNumber = 1
        go_RpController.PrintIndex = 0

        Cursor.Current = Cursors.Default
    End Sub
    '----------------------------------------------------------------------------------------------------------------------
    Public Shared Sub PrintPage(ByVal PArgs As PrintPageEventArgs)

        Dim fc As New FormSupport.FormControlType
        Dim lFormUpDown As Integer
        Dim lFormLeftRight As Integer
        Dim lDataUpDown As Integer
        Dim lDataLeftRight As Integer

        Dim Height As Single

        ' Generate recorded this result; without permission doc was not rebuilt, so only the
        ' heading and the notice are drawn.
        If go_RpController.PermissionOK = False Then
            ' If the user doesn't have permission, print the message and quit.
            Height = clsRpSupport.Heading(PArgs, go_RpController, go_Company.Name, go_RpController.Title, go_RpController.DateString)
            clsRpSupport.NoPermission(PArgs, Height)
            Exit Sub
        End If

        ' Offsets are stored as strings in per-report settings and converted with CInt, so a
        ' non-numeric stored value throws here.
        lFormUpDown = CInt(go_Company.GetSetting("Report:" & go_RpController.Tag, "Form Up/Down Offset", "0"))
        lFormLeftRight = CInt(go_Company.GetSetting("Report:" & go_RpController.Tag, "Form Left/Right Offset", "0"))
        lDataUpDown = CInt(go_Company.GetSetting("Report:" & go_RpController.Tag, "Data Up/Down Offset", "0"))
        lDataLeftRight = CInt(go_Company.GetSetting("Report:" & go_RpController.Tag, "Data Left/Right Offset", "0"))

        fc.Surface = PArgs.Graphics
        fc.DataFont = go_RpController.BodyFont

        ' On screen the stored offsets are ignored, and form and data share the page origin less
        ' 25; PageLeft 100 gives an x of 75.
        If go_RpController.IsDisplayed = True Then
            fc.PrintOption = FormSupport.PrintOption.FormAndData
            fc.FormOffset = New Point(CInt(go_RpController.PageLeft) - 25, _
                                        CInt(go_RpController.PageTop) - 25)
            fc.DataOffset = New Point(CInt(go_RpController.PageLeft) - 25, _
                                        CInt(go_RpController.PageTop) - 25)
        Else
            Select Case go_RpController.FormOption

                ' For printing, the user offsets shift form and data separately; PageLeft 100 with
                ' a data left/right offset of 5 puts the data at x 80. A FormOption not listed
                ' here leaves fc at its defaults.
                Case cEnumB.RpFormOption.Preprinted
                    fc.PrintOption = FormSupport.PrintOption.FormAndData
                    fc.FormOffset = New Point(CInt(go_RpController.PageLeft) - 25 + lFormLeftRight, _
                                                CInt(go_RpController.PageTop) - 25 + lFormUpDown)
                    fc.DataOffset = New Point(CInt(go_RpController.PageLeft) - 25 + lDataLeftRight, _
                                                CInt(go_RpController.PageTop) - 25 + lDataUpDown)

                Case cEnumB.RpFormOption.Archive
                    fc.PrintOption = FormSupport.PrintOption.FormOnly
                    fc.DataOffset = New Point(CInt(go_RpController.PageLeft) - 25 + lDataLeftRight, _
                                                CInt(go_RpController.PageTop) - 25 + lDataUpDown)


                Case cEnumB.RpFormOption.Digital
                    fc.PrintOption = FormSupport.PrintOption.Digital
                    fc.DataOffset = New Point(CInt(go_RpController.PageLeft) - 25 + lDataLeftRight, _
                                                CInt(go_RpController.PageTop) - 25 + lDataUpDown)

            End Select

        End If

        TaxForms.CA_DE7.Print(fc, doc)
        ' The DE 7 prints as a single page.
        PArgs.HasMorePages = False

    End Sub 'PrintPage 
End Class
