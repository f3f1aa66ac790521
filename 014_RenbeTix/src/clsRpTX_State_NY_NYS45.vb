' Builds an XML description of a quarterly New York NYS-45-MN return from payroll totals, posted
' payments and per-employee wage rows, then prints it one page per print event. Generate fills the
' shared document with header sections, an Options block, a TopPage of unemployment and
' withholding figures, employee pages of up to 16 rows with subtotals, grand totals and monthly
' headcounts, and then calls GenerateFinal. GenerateFinal fills the options from saved company
' settings and derives the remaining TopPage totals from values already written, so it needs the
' nodes Generate creates. PrintPage draws pages from the same document and advances the
' controller's page counter until TotalPages is reached.
Imports System.Xml
Imports System.Math
Imports RenbeTix.Support
Imports RenbeTix.TaxForms

Public Class clsRpTX_State_NY_NYS45
    ''' <summary>
    ''' Shared by all three methods: Generate replaces it with a new instance on each run, so
    ''' GenerateFinal and PrintPage always work on the document from the latest Generate call.
    ''' </summary>
    Private Shared doc As New XmlDocument

    ''' <summary>
    ''' Collects the quarter's totals and employee rows into doc, sets the controller's TotalPages,
    ''' and finishes by calling GenerateFinal, which reads several TopPage nodes created here.
    ''' </summary>
    Friend Shared Sub Generate()
        Dim o_Comm As New OleDb.OleDbCommand
        Dim b_NewPage As Boolean
        Dim b_HasData As Boolean
        Dim n_UISubjectWages As Decimal

        Dim n_Round As Decimal
        ' The three month positions tested against each employee's MonthlyEmployment bits are
        ' derived from this quarter value further down.
        Dim n_Quarter As Integer = cGen.Quarter(modMain.go_RpController.DateEnd)
        Dim n_Month1 As Integer
        Dim n_Month2 As Integer
        Dim n_Month3 As Integer
        Dim n_IdCoDedUI As Integer
        Dim n_IdCoDedRSF As Integer
        Dim n_IdCoDedSWF As Integer
        Dim n_IdCoDedCT As Integer
        Dim n_IdCoDedYO As Integer
        Dim n_IdCoDedWH As Integer
        Dim n_IdCoDedYonkersNR As Integer
        Dim n_IdCoDedYonkersWH As Integer

        Dim n_Employed1 As Integer
        Dim n_Employed2 As Integer
        Dim n_Employed3 As Integer

        Dim n_Pages As Integer
        Dim Data As clsRpTX_State.EmItemType
        Dim n_Skip As Integer
        Dim L_WageList As ArrayList
        Dim Wage As clsRpTX_State.RpWageListDataType
        Dim Addup As clsRpTax.PyAddupType
        Dim n_EmCount As Integer

        Dim n_WHTotalDeposits As Decimal
        Dim n_WHTotalTax As Decimal
        Dim n_WHTotalInterestPenalty As Decimal

        Dim n_PageUI_Subject As Decimal
        Dim n_WH_Wages As Decimal
        Dim n_PageWH_Wages As Decimal
        Dim n_WH_Tax As Decimal
        Dim n_PageWH_Tax As Decimal

        Dim o_Contact As XmlElement
        Dim o_Element As XmlElement
        Dim o_SubElement As XmlElement
        Dim o_Employee As XmlElement
        Dim o_Item As XmlDeclaration

        ' A fresh document on each run keeps nodes from an earlier report from piling up under the
        ' same root.
        doc = New XmlDocument
        doc.LoadXml("<Form><Title>New York NYS-45-MN</Title></Form>")

        o_Item = doc.CreateXmlDeclaration("1.0", Nothing, Nothing)

        o_Element = doc.DocumentElement
        ' The XML declaration has to sit before the root element, so it is inserted ahead of the
        ' document element.
        doc.InsertBefore(o_Item, o_Element)

        ' Sections are appended in this order, and that order is the order they appear under the
        ' root Form element.
        o_Element.AppendChild(clsRpSupport.XML_CompanyID(doc, "NY"))
        o_Element.AppendChild(clsRpSupport.XML_Contact(doc))
        o_Element.AppendChild(clsRpSupport.XML_Signatory(doc))
        o_Element.AppendChild(clsRpSupport.XML_Preparer(doc))
        o_Element.AppendChild(clsRpSupport.XML_Service(doc))
        o_Element.AppendChild(clsRpTX_State.XML_ReportPeriod(doc, "NY"))

        ' The option elements are created empty here; GenerateFinal finds them by the paths
        ' //Options/<name> and fills their text, so these names must match those lookups.
        o_Contact = doc.CreateElement("Options")
        o_SubElement = doc.CreateElement("Seasonal")
        o_Contact.AppendChild(o_SubElement)
        o_SubElement = doc.CreateElement("Amended")
        o_Contact.AppendChild(o_SubElement)
        o_SubElement = doc.CreateElement("UIRefund")
        o_Contact.AppendChild(o_SubElement)
        o_SubElement = doc.CreateElement("WTRefund")
        o_Contact.AppendChild(o_SubElement)
        o_SubElement = doc.CreateElement("Underpaid")
        o_Contact.AppendChild(o_SubElement)
        o_Element.AppendChild(o_Contact)

        ' Each anchor is resolved to the company's deduction id for NY; these ids are the keys
        ' used to read Addup.DedData and are passed to GetWageListData per employee.
        n_IdCoDedUI = clsCoDed.GetId(cEnum.DedAnchor.NY_UI, "NY")
        n_IdCoDedRSF = clsCoDed.GetId(cEnum.DedAnchor.NY_RSF, "NY")
        n_IdCoDedSWF = clsCoDed.GetId(cEnum.DedAnchor.NY_SWF, "NY")
        n_IdCoDedCT = clsCoDed.GetId(cEnum.DedAnchor.NY_CT, "NY")
        n_IdCoDedYO = clsCoDed.GetId(cEnum.DedAnchor.NY_YO, "NY")
        n_IdCoDedWH = clsCoDed.GetId(cEnum.DedAnchor.NY_WH, "NY")
        n_IdCoDedYonkersNR = clsCoDed.GetId(cEnum.DedAnchor.NY_YonkersNR, "NY")
        n_IdCoDedYonkersWH = clsCoDed.GetId(cEnum.DedAnchor.NY_YonkersWH, "NY")

        ' Addup holds per-deduction totals (Subject, Pot, Wagebase, Rate, Amount) for the report's
        ' date range and feeds every TopPage figure below.
        Addup = clsRpTax.PyAddup(modMain.go_RpController.DateStart, modMain.go_RpController.DateEnd, False, True)

        ' o_Contact is reused as the current section element; from here it is the TopPage section
        ' until that is appended.
        o_Contact = doc.CreateElement("TopPage")

        ' Subject is rounded to whole dollars by cGen.Round before formatting with two decimals.
        n_Round = cGen.Round(Addup.DedData(n_IdCoDedUI).Subject, cEnum.Round.eDollar)
        o_SubElement = doc.CreateElement("UITotalRemuneration")
        o_SubElement.InnerText = Format(n_Round, "0.00")
        o_Contact.AppendChild(o_SubElement)

        n_Round = Addup.DedData(n_IdCoDedUI).Wagebase
        o_SubElement = doc.CreateElement("UIWagebase")
        o_SubElement.InnerText = Format(n_Round, "0.00")
        o_Contact.AppendChild(o_SubElement)

        ' Excess wages are Subject minus Pot, rounded and floored at zero; for example Subject
        ' 12,400 and Pot 10,300 give 2,100.00, while a Pot larger than Subject gives 0.00.
        n_Round = cGen.Round(Addup.DedData(n_IdCoDedUI).Subject - Addup.DedData(n_IdCoDedUI).Pot, cEnum.Round.eDollar)
        If n_Round < 0 Then n_Round = 0
        o_SubElement = doc.CreateElement("UIExcessWages")
        o_SubElement.InnerText = Format(n_Round, "0.00")
        o_Contact.AppendChild(o_SubElement)

        n_Round = cGen.Round(Addup.DedData(n_IdCoDedUI).Pot, cEnum.Round.eDollar)
        o_SubElement = doc.CreateElement("UISubjectWages")
        o_SubElement.InnerText = Format(n_Round, "0.00")
        o_Contact.AppendChild(o_SubElement)

        n_Round = Addup.DedData(n_IdCoDedUI).Rate
        ' Rates smaller than 0.000001 in size become 0; the format keeps at least two and at most
        ' six decimals, so 0.0125 prints as 0.0125 and 3 as 3.00.
        If Abs(n_Round) < 0.000001D Then n_Round = 0
        o_SubElement = doc.CreateElement("UIRate")
        o_SubElement.InnerText = Format(n_Round, "0.00####")
        o_Contact.AppendChild(o_SubElement)

        n_Round = Addup.DedData(n_IdCoDedUI).Amount
        o_SubElement = doc.CreateElement("UIAmountDue")
        o_SubElement.InnerText = Format(n_Round, "0.00")
        o_Contact.AppendChild(o_SubElement)

        n_Round = Addup.DedData(n_IdCoDedRSF).Amount
        o_SubElement = doc.CreateElement("RSFAmountDue")
        o_SubElement.InnerText = Format(n_Round, "0.00")
        o_Contact.AppendChild(o_SubElement)

        ' UISubTotal, UITotal, UIOverPayment and TotalPaymentDue are created empty and computed
        ' later by GenerateFinal.
        o_SubElement = doc.CreateElement("UISubTotal")
        o_Contact.AppendChild(o_SubElement)

        o_Comm.Connection = modMain.go_Company.Connection
        ' Sums posted NY local-addition payment lines applied to the report's quarter; the result
        ' is written as UIPreviousOverpayment and later offsets the UI subtotal. SUM over no rows
        ' yields NULL, hence the DBNull check, and ExecuteScalar runs the query a second time to
        ' get the value.
        o_Comm.CommandText = "SELECT Sum([Amount]) AS Total FROM aCoDpoLine INNER JOIN (aCoDpo INNER JOIN (aPmt INNER JOIN aPmtLine ON aPmt.Id = aPmtLine.IdPmt) ON aCoDpo.Id = aPmt.IdCoDpo) ON aCoDpoLine.Id = aPmtLine.IdCoDpoLine WHERE aPmt.Status = " & EnumPmtStatus.ePosted & " AND aCoDpo.Anchor = " & EnumDpoAnchor.eTaxLocalAddition & " AND aCoDpo.TaxState = 'NY' AND aCoDpoLine.Anchor = " & EnumDpoLineAnchor.eTaxLocalAddition & " AND aPmt.QuarterApply = " & cGen.Quarter(modMain.go_RpController.DateEnd)
        If IsDBNull(o_Comm.ExecuteScalar) Then
            n_Round = 0
        Else
            n_Round = CDec(o_Comm.ExecuteScalar)
        End If
        o_SubElement = doc.CreateElement("UIPreviousOverpayment")
        o_SubElement.InnerText = Format(n_Round, "0.00")
        o_Contact.AppendChild(o_SubElement)

        o_SubElement = doc.CreateElement("UITotal")
        o_Contact.AppendChild(o_SubElement)
        o_SubElement = doc.CreateElement("UIOverPayment")
        o_Contact.AppendChild(o_SubElement)

        'Withholding
        n_Round = Addup.DedData(n_IdCoDedSWF).Amount + Addup.DedData(n_IdCoDedCT).Amount + Addup.DedData(n_IdCoDedYO).Amount
        ' The state tax figure is the combined Amount of the SWF, CT and YO deductions, and it
        ' also starts the running withholding total.
        o_SubElement = doc.CreateElement("WHStateTax")
        o_SubElement.InnerText = Format(n_Round, "0.00")
        o_Contact.AppendChild(o_SubElement)
        n_WHTotalTax = n_Round
        n_Round = Addup.DedData(n_IdCoDedWH).Amount
        o_SubElement = doc.CreateElement("WHCityTax")
        o_SubElement.InnerText = Format(n_Round, "0.00")
        o_Contact.AppendChild(o_SubElement)
        ' The running total gains the city tax, then the Yonkers total (resident plus
        ' non-resident) below, before being written as WHTotalTax.
        n_WHTotalTax += n_Round

        n_Round = Addup.DedData(n_IdCoDedYonkersWH).Amount + Addup.DedData(n_IdCoDedYonkersNR).Amount
        o_SubElement = doc.CreateElement("WHYonkersTax")
        o_SubElement.InnerText = Format(n_Round, "0.00")
        o_Contact.AppendChild(o_SubElement)
        n_WHTotalTax += n_Round

        o_SubElement = doc.CreateElement("WHTotalTax")
        o_SubElement.InnerText = Format(n_WHTotalTax, "0.00")
        o_Contact.AppendChild(o_SubElement)
        ' The written WHTotalTax is kept in this variable, which is the value compared with total
        ' deposits to decide the amount due or overpaid.
        n_WHTotalInterestPenalty = n_WHTotalTax
        n_WHTotalTax += n_Round

        ' Same payment join as above, restricted to NY state-tax deposits whose line anchor is the
        ' state credit line for the quarter.
        o_Comm.CommandText = "SELECT Sum([Amount]) AS Total FROM aCoDpoLine INNER JOIN (aCoDpo INNER JOIN (aPmt INNER JOIN aPmtLine ON aPmt.Id = aPmtLine.IdPmt) ON aCoDpo.Id = aPmt.IdCoDpo) ON aCoDpoLine.Id = aPmtLine.IdCoDpoLine WHERE aPmt.Status = " & EnumPmtStatus.ePosted & " AND aCoDpo.Anchor = " & EnumDpoAnchor.eTaxState & " AND aCoDpo.TaxState = 'NY' AND aCoDpoLine.Anchor = " & EnumDpoLineAnchor.eTaxStateCredit & " AND aPmt.QuarterApply = " & cGen.Quarter(modMain.go_RpController.DateEnd)
        If IsDBNull(o_Comm.ExecuteScalar) Then
            ' Assigning Nothing to a Decimal gives 0, so a missing sum writes 0.00 and adds
            ' nothing to the deposit total.
            n_Round = Nothing
        Else
            n_Round = CDec(o_Comm.ExecuteScalar)
        End If
        o_SubElement = doc.CreateElement("WHCredit")
        o_SubElement.InnerText = Format(n_Round, "0.00")
        o_Contact.AppendChild(o_SubElement)
        n_WHTotalDeposits = n_Round

        ' Posted NY state-tax deposit lines for the quarter, added to the credit to form
        ' WHTotalDeposits.
        o_Comm.CommandText = "SELECT Sum([Amount]) AS Total FROM aCoDpoLine INNER JOIN (aCoDpo INNER JOIN (aPmt INNER JOIN aPmtLine ON aPmt.Id = aPmtLine.IdPmt) ON aCoDpo.Id = aPmt.IdCoDpo) ON aCoDpoLine.Id = aPmtLine.IdCoDpoLine WHERE aPmt.Status = " & EnumPmtStatus.ePosted & " AND aCoDpo.Anchor = " & EnumDpoAnchor.eTaxState & " AND aCoDpo.TaxState = 'NY' AND aCoDpoLine.Anchor = " & EnumDpoLineAnchor.eTaxStateDeposit & " AND aPmt.QuarterApply = " & cGen.Quarter(modMain.go_RpController.DateEnd)
        If IsDBNull(o_Comm.ExecuteScalar) Then
            n_Round = Nothing
        Else
            n_Round = CDec(o_Comm.ExecuteScalar)
        End If
        o_SubElement = doc.CreateElement("WHDeposits")
        o_SubElement.InnerText = Format(n_Round, "0.00")
        o_Contact.AppendChild(o_SubElement)
        n_WHTotalDeposits += n_Round

        o_SubElement = doc.CreateElement("WHTotalDeposits")
        o_SubElement.InnerText = Format(n_WHTotalDeposits, "0.00")
        o_Contact.AppendChild(o_SubElement)

        ' Exactly one of WHAmountDue and WHOverpaid can be positive: with tax 1,500 and deposits
        ' 1,200 the amount due is 300 and overpaid 0; with deposits 1,800 the amount due is 0 and
        ' overpaid 300; equal values give 0 for both.
        If n_WHTotalInterestPenalty >= n_WHTotalDeposits Then
            n_Round = n_WHTotalInterestPenalty - n_WHTotalDeposits
        Else
            n_Round = 0
        End If
        o_SubElement = doc.CreateElement("WHAmountDue")
        o_SubElement.InnerText = Format(n_Round, "0.00")
        o_Contact.AppendChild(o_SubElement)

        If n_WHTotalDeposits > n_WHTotalInterestPenalty Then
            n_Round = n_WHTotalDeposits - n_WHTotalInterestPenalty
        Else
            n_Round = Nothing
        End If
        o_SubElement = doc.CreateElement("WHOverpaid")
        o_SubElement.InnerText = Format(n_Round, "0.00")
        o_Contact.AppendChild(o_SubElement)


        o_SubElement = doc.CreateElement("TotalPaymentDue")
        o_Contact.AppendChild(o_SubElement)

        o_Element.AppendChild(o_Contact)


        n_Employed1 = 0
        n_Employed2 = 0
        n_Employed3 = 0

        ' Month positions come from quarter times three plus one to three; for example a quarter
        ' value of 1 yields positions 4, 5 and 6.
        n_Month1 = n_Quarter * 3 + 1
        n_Month2 = n_Quarter * 3 + 2
        n_Month3 = n_Quarter * 3 + 3

        ' Each list item is read as an EmItemType carrying name, SSAN, IdEm and the
        ' MonthlyEmployment bit field.
        L_WageList = clsRpTX_State.GetEmList()

        n_Pages = 0
        n_EmCount = 0

        b_NewPage = True
        b_HasData = False

        ' With no employees a single empty Page0 is prepared and b_HasData is set so the closing
        ' block gives it zero subtotals and appends it.
        If L_WageList.Count = 0 Then
            o_Contact = doc.CreateElement("Page" & n_Pages)
            b_HasData = True
        Else
            fMain.ProgressStart("Generating Report:", L_WageList.Count)

            For Each Data In L_WageList

                fMain.ProgressUpdate(n_EmCount, "")

                ' A page is opened before its first row; lists of five or fewer employees always
                ' name the page Page0 and leave n_Pages at 0, longer lists number pages from 1, so
                ' 20 employees give Page1 with 16 rows and Page2 with 4 and n_Pages ends at 2.
                If b_NewPage Then
                    If L_WageList.Count <= 5 Then
                        n_Pages = 0
                    Else
                        n_Pages += 1
                    End If
                    n_Skip = 0
                    n_PageUI_Subject = 0
                    n_PageWH_Wages = 0
                    n_PageWH_Tax = 0

                    o_Contact = doc.CreateElement("Page" & n_Pages)
                    b_NewPage = False
                End If

                ' An employee counts toward a month when the bit at that month's position is set,
                ' so one employee can count in several months.
                If cGen.BitCheck(Data.MonthlyEmployment, n_Month1) Then n_Employed1 += 1
                If cGen.BitCheck(Data.MonthlyEmployment, n_Month2) Then n_Employed2 += 1
                If cGen.BitCheck(Data.MonthlyEmployment, n_Month3) Then n_Employed3 += 1

                o_Employee = doc.CreateElement("Employee")

                o_SubElement = doc.CreateElement("SSAN")
                o_SubElement.InnerText = Data.SSAN
                o_Employee.AppendChild(o_SubElement)

                o_SubElement = doc.CreateElement("FirstName")
                o_SubElement.InnerText = Data.FirstName
                o_Employee.AppendChild(o_SubElement)

                o_SubElement = doc.CreateElement("MiddleName")
                o_SubElement.InnerText = Data.MiddleName
                o_Employee.AppendChild(o_SubElement)

                o_SubElement = doc.CreateElement("LastName")
                o_SubElement.InnerText = Data.LastName
                o_Employee.AppendChild(o_SubElement)

                ' Per-employee UI subject wages and withholding wage and tax come from
                ' GetWageListData using the deduction ids resolved above.
                Wage = clsRpTX_State.GetWageListData(n_IdCoDedUI, Data.IdEm, True, n_IdCoDedSWF, n_IdCoDedWH, n_IdCoDedYonkersWH, n_IdCoDedYonkersNR)

                o_SubElement = doc.CreateElement("UIWages")
                o_SubElement.InnerText = Format(Wage.SubjectWages, "0.00")
                o_Employee.AppendChild(o_SubElement)
                ' Every amount is added both to the current page subtotal, reset when a page
                ' opens, and to the grand total written under GrandTotals.
                n_PageUI_Subject += Wage.SubjectWages
                n_UISubjectWages += Wage.SubjectWages

                o_SubElement = doc.CreateElement("WHWages")
                o_SubElement.InnerText = Format(Wage.WHPot, "0.00")
                o_Employee.AppendChild(o_SubElement)
                n_PageWH_Wages += Wage.WHPot
                n_WH_Wages += Wage.WHPot

                o_SubElement = doc.CreateElement("WHTax")
                o_SubElement.InnerText = Format(Wage.WHAmount, "0.00")
                o_Employee.AppendChild(o_SubElement)
                n_PageWH_Tax += Wage.WHAmount
                n_WH_Tax += Wage.WHAmount

                o_Contact.AppendChild(o_Employee)

                ' b_HasData marks that the open page holds rows not yet appended to the document.
                b_HasData = True

                n_EmCount += 1
                n_Skip += 1
                ' After 16 rows the page gets its subtotals and is appended, and the next employee
                ' opens a new page; when the count is an exact multiple of 16, b_HasData is left
                ' False so no empty trailing page is added.
                If n_Skip >= 16 Then
                    o_SubElement = doc.CreateElement("UIWages")
                    o_SubElement.InnerText = Format(n_PageUI_Subject, "0.00")
                    o_Contact.AppendChild(o_SubElement)

                    o_SubElement = doc.CreateElement("WHWages")
                    o_SubElement.InnerText = Format(n_PageWH_Wages, "0.00")
                    o_Contact.AppendChild(o_SubElement)

                    o_SubElement = doc.CreateElement("WHTax")
                    o_SubElement.InnerText = Format(n_PageWH_Tax, "0.00")
                    o_Contact.AppendChild(o_SubElement)

                    o_Element.AppendChild(o_Contact)
                    b_HasData = False
                    b_NewPage = True

                End If

            Next

        End If

        ' Closes the last partly filled page, or the empty Page0 from the no-employee case, with
        ' its subtotals.
        If b_HasData Then
            o_SubElement = doc.CreateElement("UIWages")
            o_SubElement.InnerText = Format(n_PageUI_Subject, "0.00")
            o_Contact.AppendChild(o_SubElement)

            o_SubElement = doc.CreateElement("WHWages")
            o_SubElement.InnerText = Format(n_PageWH_Wages, "0.00")
            o_Contact.AppendChild(o_SubElement)

            o_SubElement = doc.CreateElement("WHTax")
            o_SubElement.InnerText = Format(n_PageWH_Tax, "0.00")
            o_Contact.AppendChild(o_SubElement)

            o_Element.AppendChild(o_Contact)
        End If


        o_Contact = doc.CreateElement("GrandTotals")
        o_SubElement = doc.CreateElement("Pages")
        ' Integer counts are converted implicitly to text; Pages stays 0 when there are five or
        ' fewer employees.
        o_SubElement.InnerText = n_Pages
        o_Contact.AppendChild(o_SubElement)
        o_SubElement = doc.CreateElement("EmployeeCount")
        o_SubElement.InnerText = n_EmCount
        o_Contact.AppendChild(o_SubElement)


        o_SubElement = doc.CreateElement("UIWages")
        o_SubElement.InnerText = Format(n_UISubjectWages, "0.00")
        o_Contact.AppendChild(o_SubElement)
        o_SubElement = doc.CreateElement("WHWages")
        o_SubElement.InnerText = Format(n_WH_Wages, "0.00")
        o_Contact.AppendChild(o_SubElement)
        o_SubElement = doc.CreateElement("WHTax")
        o_SubElement.InnerText = Format(n_WH_Tax, "0.00")
        o_Contact.AppendChild(o_SubElement)

        o_Element.AppendChild(o_Contact)

        ' Headcounts for the quarter's three months, as counted from the employment bits in the
        ' loop.
        o_Contact = doc.CreateElement("NumberOfEmployees")
        o_SubElement = doc.CreateElement("Month1")
        o_SubElement.InnerText = n_Employed1
        o_Contact.AppendChild(o_SubElement)

        o_SubElement = doc.CreateElement("Month2")
        o_SubElement.InnerText = n_Employed2
        o_Contact.AppendChild(o_SubElement)

        o_SubElement = doc.CreateElement("Month3")
        o_SubElement.InnerText = n_Employed3
        o_Contact.AppendChild(o_SubElement)

        o_Element.AppendChild(o_Contact)

        ' Two pages are always added for non-employee content: 0 to 5 employees give 2 pages, and
        ' 20 employees (two employee pages) give 4.
        If n_EmCount <= 5 Then
            modMain.go_RpController.TotalPages = 2
        Else
            modMain.go_RpController.TotalPages = n_Pages + 2
        End If

        fMain.ProgressEnd()
        ' GenerateFinal must follow here because it reads UIAmountDue, RSFAmountDue,
        ' UIPreviousOverpayment and WHAmountDue built above.
        GenerateFinal()

    End Sub

    ''' <summary>
    ''' Fills the options from company settings and computes the UI subtotal, UI total or
    ''' overpayment, and total payment due from document text; SelectSingleNode returns Nothing for
    ''' a missing node, so running this before Generate fails on the InnerText access.
    ''' </summary>
    Public Shared Sub GenerateFinal()
        Dim n_Temp As Decimal
        Dim n_Over As Decimal
        Dim n_Quarter As Integer
        Dim s_Base As String
        Dim s_Range As String
        Dim s_Output As String

        s_Base = "TX_" & modMain.go_RpController.State & "_StateUI"
        n_Quarter = cGen.Quarter(modMain.go_RpController.DateEnd)
        ' Quarter-specific settings are keyed with this prefix, so quarter 2 reads keys such as
        ' "Qtr 2 Amended".
        s_Range = "Qtr " & n_Quarter & " "

        ' Seasonal is read with GetSetting while the other options use GetSettingYear with the
        ' quarter prefix; the last argument is the default, 0 or 1.
        s_Output = modMain.go_Company.GetSetting("Report:" & modMain.go_RpController.Tag, "Seasonal", 0)
        doc.SelectSingleNode("//Options/Seasonal").InnerText = s_Output

        s_Output = modMain.go_Company.GetSettingYear("Report:" & modMain.go_RpController.Tag, s_Range & "Amended", 0)
        doc.SelectSingleNode("//Options/Amended").InnerText = s_Output

        s_Output = modMain.go_Company.GetSettingYear("Report:" & modMain.go_RpController.Tag, s_Range & "UI Refund", 1)
        doc.SelectSingleNode("//Options/UIRefund").InnerText = s_Output

        s_Output = modMain.go_Company.GetSettingYear("Report:" & modMain.go_RpController.Tag, s_Range & "WT Refund", 1)
        doc.SelectSingleNode("//Options/WTRefund").InnerText = s_Output

        ' The underpaid amount is converted to Decimal, written as an option, and also becomes the
        ' starting value of the UI subtotal.
        n_Temp = CDec(modMain.go_Company.GetSettingYear("Report:" & modMain.go_RpController.Tag, s_Range & "Underpaid", 0))
        s_Output = Format(n_Temp, "0.00")
        doc.SelectSingleNode("//Options/Underpaid").InnerText = s_Output


        ' UISubTotal is underpaid plus UI amount due plus RSF amount due; for example 10 + 250 +
        ' 15 gives 275.00.
        n_Temp += CDec(doc.SelectSingleNode("//TopPage/UIAmountDue").InnerText)
        n_Temp += CDec(doc.SelectSingleNode("//TopPage/RSFAmountDue").InnerText)
        doc.SelectSingleNode("//TopPage/UISubTotal").InnerText = Format(n_Temp, "0.00")

        ' UITotal and UIOverPayment are each floored at zero so only one is positive: a subtotal
        ' of 275 against a previous overpayment of 300 gives a total of 0.00 and an overpayment of
        ' 25.00.
        n_Over = n_Temp - CDec(doc.SelectSingleNode("//TopPage/UIPreviousOverpayment").InnerText)
        If n_Over < 0 Then n_Over = 0
        doc.SelectSingleNode("//TopPage/UITotal").InnerText = Format(n_Over, "0.00")

        n_Over = CDec(doc.SelectSingleNode("//TopPage/UIPreviousOverpayment").InnerText) - n_Temp
        If n_Over < 0 Then n_Over = 0
        doc.SelectSingleNode("//TopPage/UIOverPayment").InnerText = Format(n_Over, "0.00")

        ' Values are read back from the formatted text, so the total payment due is UITotal plus
        ' WHAmountDue as written, e.g. 0 + 300 gives 300.00.
        n_Temp = CDec(doc.SelectSingleNode("//TopPage/UITotal").InnerText)
        n_Temp += CDec(doc.SelectSingleNode("//TopPage/WHAmountDue").InnerText)
        doc.SelectSingleNode("//TopPage/TotalPaymentDue").InnerText = Format(n_Temp, "0.00")

        ' Resetting the counters makes the next PrintPage call start at the first page.
        modMain.go_RpController.PageNumber = 0
        modMain.go_RpController.PrintIndex = 0
    End Sub


    ''' <summary>
    ''' Called once per print-page event; draws page PageNumber + 1 from doc and sets HasMorePages
    ''' until TotalPages have been drawn.
    ''' </summary>
    Public Shared Sub PrintPage(ByVal PArgs As System.Drawing.Printing.PrintPageEventArgs)
        Dim n_Left As Single
        Dim n_DataL As Integer
        Dim n_DataT As Integer
        Dim n_FormL As Integer
        Dim n_FormT As Integer
        Dim PF As New FormSupport.FormControlType

        ' Without permission only a heading and a notice are drawn and the method returns before
        ' advancing PageNumber or setting HasMorePages.
        If Not modMain.go_RpController.PermissionOK Then
            n_Left = clsRpSupport.Heading(PArgs, modMain.go_RpController, modMain.go_Company.Name, modMain.go_RpController.Title, modMain.go_RpController.DateString)
            clsRpSupport.NoPermission(PArgs, n_Left)
            Return
        End If

        ' Separate form and data offsets from company settings let the printed form and the data
        ' be shifted independently on paper.
        n_FormT = CInt(modMain.go_Company.GetSetting("Report:" & modMain.go_RpController.Tag, "Form Up/Down Offset", 0))
        n_FormL = CInt(modMain.go_Company.GetSetting("Report:" & modMain.go_RpController.Tag, "Form Left/Right Offset", 0))

        n_DataT = CInt(modMain.go_Company.GetSetting("Report:" & modMain.go_RpController.Tag, "Data Up/Down Offset", 0))
        n_DataL = CInt(modMain.go_Company.GetSetting("Report:" & modMain.go_RpController.Tag, "Data Left/Right Offset", 0))

        PF.Surface = PArgs.Graphics
        PF.DataFont = modMain.go_RpController.BodyFont
        ' On-screen display uses only the page margins less 25 and ignores the saved offsets.
        If modMain.go_RpController.IsDisplayed Then
            PF.PrintOption = FormSupport.PrintOption.eBothAsFormat
            PF.FormOffset = New Point(CInt(modMain.go_RpController.PageLeft) - 25, CInt(modMain.go_RpController.PageTop) - 25)
            PF.DataOffset = New Point(CInt(modMain.go_RpController.PageLeft) - 25, CInt(modMain.go_RpController.PageTop) - 25)

        Else
            ' The form option decides what is drawn: form-only sets only FormOffset, data-only and
            ' plain text set only DataOffset, and both sets each with its own saved offset.
            Select Case modMain.go_RpController.FormOption
                Case cEnumB.RpFormOption.eBoth
                    PF.PrintOption = FormSupport.PrintOption.eBothAsFormat
                    PF.FormOffset = New Point(CInt(modMain.go_RpController.PageLeft) - 25 + n_FormL, CInt(modMain.go_RpController.PageTop) - 25 + n_FormT)
                    PF.DataOffset = New Point(CInt(modMain.go_RpController.PageLeft) - 25 + n_DataL, CInt(modMain.go_RpController.PageTop) - 25 + n_DataT)

                Case cEnumB.RpFormOption.eFormOnly
                    PF.PrintOption = FormSupport.PrintOption.eFormOverrideData
                    PF.FormOffset = New Point(CInt(modMain.go_RpController.PageLeft) - 25 + n_FormL, CInt(modMain.go_RpController.PageTop) - 25 + n_FormT)

                Case cEnumB.RpFormOption.eDataOnly
                    PF.PrintOption = FormSupport.PrintOption.eDataOnly
                    PF.DataOffset = New Point(CInt(modMain.go_RpController.PageLeft) - 25 + n_DataL, CInt(modMain.go_RpController.PageTop) - 25 + n_DataT)

                Case cEnumB.RpFormOption.ePlain
                    PF.PrintOption = FormSupport.PrintOption.eDataAsText
                    PF.DataOffset = New Point(CInt(modMain.go_RpController.PageLeft) - 25 + n_DataL, CInt(modMain.go_RpController.PageTop) - 25 + n_DataT)

            End Select
        End If

        ' The page number passed to the form printer is one-based, while PageNumber counts pages
        ' already printed.
        TaxForms.NY_NYS45.Print(PF, doc, modMain.go_RpController.PageNumber + 1)

        modMain.go_RpController.PageNumber += 1
        ' Printing continues until the count of printed pages reaches the TotalPages set by
        ' Generate.
        If modMain.go_RpController.PageNumber >= modMain.go_RpController.TotalPages Then PArgs.HasMorePages = False Else PArgs.HasMorePages = True

    End Sub


End Class
