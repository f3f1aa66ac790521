' Builds the Washington F212-055-000 report for the quarter as an XmlDocument, then prints it as a
' tax form. Generate reads company settings and the quarter's payroll through the shared company
' connection. It picks one of five groupings from the saved "Rate Option" and writes header
' blocks, one ReportItems list of Item rows and an IIFData totals block into the shared doc. The
' Item elements act as running accumulators: amounts are added into their text, then rounded and
' priced in later passes. PrintPage renders whatever doc Generate built last, so Generate must run
' first; Generate also resets the page counters that PrintPage advances.
Imports System.Xml
Imports RenbeTix.Support.cEnum
Imports RenbeTix.Support.cEnumB
Imports RenbeTix.Support.cGen

Public Class clsRpTX_State_WA_IIF
    ''' <summary>
    ''' Chooses how payroll is grouped into report Items: one row from the state settings, one row
    ''' per department, or one row per job code, job class or job category.
    ''' </summary>
    Public Enum ppWAIIFRateSource
        StateSetup
        Departments
        JobCodes
        JobClasses
        JobCategories
    End Enum
    ''' <summary>
    ''' Shared, so it survives between runs; Generate uses its current value as the fallback when
    ''' the "Rate Option" setting is absent, so before any run that fallback is StateSetup, the
    ''' enum's zero value.
    ''' </summary>
    Private Shared me_RateSource As ppWAIIFRateSource
    ''' <summary>
    ''' Holds the document from the last Generate call; PrintPage reads it, so Generate must fill it
    ''' before printing.
    ''' </summary>
    Private Shared doc As New XmlDocument

    ''' <summary>
    ''' Builds the whole report into doc and leaves paging ready for PrintPage. The grouping branch
    ''' chosen below decides how rates, hours and gross payroll are gathered, and every branch ends
    ''' with ldc_TotalPremium holding the premium sum that feeds the IIFData totals.
    ''' </summary>
    Friend Shared Sub Generate()
        Cursor.Current = Cursors.WaitCursor
        Dim lo_Cmd As OleDb.OleDbCommand
        Dim lo_Rd As OleDb.OleDbDataReader
        Dim ldc_Hours, ldc_Rate, ldc_Rate1, ldc_Rate2, ldc_TotalPremium As Decimal
        Dim lenum_Calculation As IncCalculation
        Dim ldc_Penalty, ldc_Interest, ldc_Balance, ldc_GrossPayroll, ldc_Payroll As Decimal
        Dim li_Qtr, li_Id, li_Dp1, li_Dp2 As Integer
        Dim lel_Dp, lel_Form, lel_Node As XmlElement
        Dim ls_Description As String
        Dim lnode_Set As XmlNode
        Dim lel_Total As XmlElement
        ' Prefix for the per-year settings keys; for a DateEnd in the third quarter it is "Qtr 3
        ' ", which gives keys such as "Qtr 3 Penalty".
        Dim ls_Y_Q As String = "Qtr " & Quarter(go_RpController.DateEnd) & " "

        ' A fresh document replaces the previous run's, so repeated runs never append to old
        ' content; the root Form element carries the form title.
        doc = New XmlDocument
        doc.LoadXml("<Form><Title>Washington F212-055-000</Title></Form>")

        'Declaration & Form
        Dim decl As XmlDeclaration = doc.CreateXmlDeclaration("1.0", Nothing, Nothing)
        Dim ele_form As XmlElement = doc.DocumentElement
        ' The declaration must come before the root element, hence InsertBefore rather than
        ' AppendChild.
        doc.InsertBefore(decl, ele_form)

        ele_form.AppendChild(clsRpSupport.XML_CompanyID(doc, "WA"))
        ' AccountID and TypeOfOrganization go inside the CompanyIdentification element, which is
        ' found by an XPath search over the whole document after the company block has been
        ' appended.
        lnode_Set = doc.SelectSingleNode("//CompanyIdentification")

        lel_Node = doc.CreateElement("AccountID")
        lel_Node.InnerText = go_Company.GetSetting("Report:" & go_RpController.Tag, "IIF Account Id", "")
        lnode_Set.AppendChild(lel_Node)

        lel_Node = doc.CreateElement("TypeOfOrganization")
        lel_Node.InnerText = go_Company.GetSetting("Report:" & go_RpController.Tag, "Organization", "")
        lnode_Set.AppendChild(lel_Node)

        ele_form.AppendChild(clsRpSupport.XML_Preparer(doc))
        ele_form.AppendChild(clsRpSupport.XML_Signatory(doc))
        ele_form.AppendChild(clsRpTX_State.XML_ReportPeriod(doc, "WA"))


        lo_Cmd = New OleDb.OleDbCommand
        lo_Cmd.Connection = go_Company.Connection

        ' Ids of the company deductions for the two WA anchors. li_Dp1 also limits every payroll
        ' query to pays that carry that deduction and is the value tested against each income
        ' line's Flags; li_Dp2 only contributes a rate.
        li_Dp1 = clsCoDed.GetId(DedAnchor.WA_171, "WA")
        li_Dp2 = clsCoDed.GetId(DedAnchor.WA_172, "WA")

        li_Qtr = Quarter(go_RpController.DateEnd)

        ' The rate column is picked by quarter, so a DateEnd in quarter 3 reads column Rate3 for
        ' each anchor; a DBNull value leaves that rate at zero.
        ls_Description = "Rate" & li_Qtr
        ldc_Rate1 = 0
        lo_Cmd.CommandText = "SELECT " & ls_Description & " FROM aCoDed WHERE Anchor = " & DedAnchor.WA_171
        If Not IsDBNull(lo_Cmd.ExecuteScalar) Then ldc_Rate1 = lo_Cmd.ExecuteScalar
        ldc_Rate2 = 0
        lo_Cmd.CommandText = "SELECT " & ls_Description & " FROM aCoDed WHERE Anchor = " & DedAnchor.WA_172
        If Not IsDBNull(lo_Cmd.ExecuteScalar) Then ldc_Rate2 = lo_Cmd.ExecuteScalar
        ' Company-wide rate, used by the StateSetup row and by the Item with Id 1 in the grouped
        ' branches; for example, 0.5 and 0.25 give 0.75.
        ldc_Rate = ldc_Rate1 + ldc_Rate2

        me_RateSource = go_Company.GetSetting("Report:" & go_RpController.Tag, "Rate Option", me_RateSource)

        lel_Total = doc.CreateElement("ReportItems")

        Select Case me_RateSource
            ' StateSetup: one Item whose class, subclass and nature of work come straight from the
            ' report settings, and whose figures cover every qualifying income line in the period.
            Case ppWAIIFRateSource.StateSetup
                lel_Dp = doc.CreateElement("Item")
                lel_Node = doc.CreateElement("Class")
                lel_Node.InnerText = go_Company.GetSetting("Report:" & go_RpController.Tag, "IIF Class", "")
                lel_Dp.AppendChild(lel_Node)

                lel_Node = doc.CreateElement("SubClass")
                lel_Node.InnerText = go_Company.GetSetting("Report:" & go_RpController.Tag, "IIF SubClass", "")
                lel_Dp.AppendChild(lel_Node)

                lel_Node = doc.CreateElement("NatureOfWork")
                lel_Node.InnerText = go_Company.GetSetting("Report:" & go_RpController.Tag, "IIF Work", "")
                lel_Dp.AppendChild(lel_Node)

                ' Selects active pays with a PayDate in the report range that carry the li_Dp1
                ' deduction, joined to all their income lines; DTCHAR delimits the date literals.
                lo_Cmd.CommandText = "SELECT aPyInc.Calculation, aPyInc.Flags, aPyInc.Hours, aPyInc.Amount FROM (aPy INNER JOIN aPyDed ON aPy.Id = aPyDed.IdPy) INNER JOIN aPyInc ON aPy.Id = aPyInc.IdPy WHERE aPy.Status = " & PayrollStatus.Active & " AND (aPy.PayDate BETWEEN " & DTCHAR & go_RpController.DateStart & DTCHAR & " AND " & DTCHAR & go_RpController.DateEnd & DTCHAR & ") AND aPyDed.IdCoDed = " & li_Dp1
                lo_Rd = lo_Cmd.ExecuteReader
                While lo_Rd.Read
                    ' Only lines whose Flags pass BitCheck against li_Dp1 count. Gross is rounded
                    ' per line before summing, while hours are summed unrounded and only for
                    ' StandardHours or ActualHours lines, so amount-only income adds pay but no
                    ' hours.
                    If BitCheck(lo_Rd("Flags"), li_Dp1) Then
                        ldc_GrossPayroll += Support.cGen.Round(lo_Rd("Amount"), Support.cEnum.Round.Legal)

                        lenum_Calculation = lo_Rd("Calculation")
                        If lenum_Calculation = IncCalculation.StandardHours _
                            Or lenum_Calculation = IncCalculation.ActualHours Then ldc_Hours += CDec(lo_Rd("Hours"))
                    End If
                End While
                lo_Rd.Close()

                lel_Node = doc.CreateElement("GrossPayroll")
                lel_Node.InnerText = Format(ldc_GrossPayroll, "0.00")
                lel_Dp.AppendChild(lel_Node)

                lel_Node = doc.CreateElement("Hours")
                lel_Node.InnerText = Format(ldc_Hours, "0.00####")
                lel_Dp.AppendChild(lel_Node)

                lel_Node = doc.CreateElement("Rate")
                lel_Node.InnerText = Format(ldc_Rate, "0.00000")
                lel_Dp.AppendChild(lel_Node)

                ' Premium is hours times rate, not gross times rate: 520 hours at 0.75 gives
                ' 390.00, and that value becomes the base of the totals below.
                ldc_Payroll = Support.cGen.Round(ldc_Hours * ldc_Rate, Support.cEnum.Round.Pennies)

                lel_Node = doc.CreateElement("Premium")
                lel_Node.InnerText = Format(ldc_Payroll, "0.00####")
                lel_Dp.AppendChild(lel_Node)

                lel_Total.AppendChild(lel_Dp)
                ldc_TotalPremium = ldc_Payroll

            ' Departments: one Item per active department in ListPosition order. Each starts with
            ' zero figures and carries the department Id as an attribute, so later passes can
            ' match pay records to it.
            Case ppWAIIFRateSource.Departments
                lo_Cmd.CommandText = "SELECT aDp.Id, aDp.Title, aDp.Abbreviation FROM aDp WHERE Status = " & PayrollStatus.Active & " ORDER BY ListPosition"
                lo_Rd = lo_Cmd.ExecuteReader
                While lo_Rd.Read
                    lel_Dp = doc.CreateElement("Item")
                    lel_Dp.SetAttribute("Id", lo_Rd("Id"))

                    lel_Node = doc.CreateElement("Class")
                    lel_Node.InnerText = lo_Rd("Abbreviation")
                    lel_Dp.AppendChild(lel_Node)

                    lel_Node = doc.CreateElement("SubClass")
                    lel_Node.InnerText = ""
                    lel_Dp.AppendChild(lel_Node)

                    lel_Node = doc.CreateElement("NatureOfWork")
                    lel_Node.InnerText = lo_Rd("Title")
                    lel_Dp.AppendChild(lel_Node)

                    lel_Node = doc.CreateElement("GrossPayroll")
                    lel_Node.InnerText = "0.00"
                    lel_Dp.AppendChild(lel_Node)

                    lel_Node = doc.CreateElement("Hours")
                    lel_Node.InnerText = "0.00"
                    lel_Dp.AppendChild(lel_Node)

                    lel_Node = doc.CreateElement("Rate")
                    lel_Node.InnerText = "0.00"
                    lel_Dp.AppendChild(lel_Node)

                    ldc_Payroll = Support.cGen.Round(ldc_Hours * ldc_Rate, Support.cEnum.Round.Pennies)

                    lel_Node = doc.CreateElement("Premium")
                    lel_Node.InnerText = "0.00"
                    lel_Dp.AppendChild(lel_Node)

                    lel_Total.AppendChild(lel_Dp)
                End While
                lo_Rd.Close()

                ' Second pass sets class and rate. The Item with Id 1 takes its class, subclass
                ' and work from the settings and uses the company-wide rate. Every other Item
                ' splits its abbreviation after hyphens and spaces are removed: "4904-00" becomes
                ' Class 4904 and SubClass 00. A stripped value shorter than 4 characters gives an
                ' empty Class, and one shorter than 6 gives an empty SubClass. Its rate is the sum
                ' of clsCoJob.GetRate for both deduction ids.
                For Each lel_Dp In lel_Total
                    li_Id = lel_Dp.GetAttribute("Id")
                    If li_Id = 1 Then
                        lel_Dp.SelectSingleNode("Class").InnerText = go_Company.GetSetting("Report:" & go_RpController.Tag, "IIF Class", "")
                        lel_Dp.SelectSingleNode("SubClass").InnerText = go_Company.GetSetting("Report:" & go_RpController.Tag, "IIF SubClass", "")
                        lel_Dp.SelectSingleNode("NatureOfWork").InnerText = go_Company.GetSetting("Report:" & go_RpController.Tag, "IIF Work", "")
                        ldc_Rate = ldc_Rate1 + ldc_Rate2
                    Else
                        ls_Description = lel_Dp.SelectSingleNode("Class").InnerText
                        ls_Description = ls_Description.Replace("-", "")
                        ls_Description = ls_Description.Replace(" ", "")
                        If ls_Description.Length >= 4 Then
                            lel_Dp.SelectSingleNode("Class").InnerText = ls_Description.Substring(0, 4)
                        Else
                            lel_Dp.SelectSingleNode("Class").InnerText = ""
                        End If
                        If ls_Description.Length >= 6 Then
                            lel_Dp.SelectSingleNode("SubClass").InnerText = ls_Description.Substring(4, 2)
                        Else
                            lel_Dp.SelectSingleNode("SubClass").InnerText = ""
                        End If
                        ldc_Rate = clsCoJob.GetRate(li_Id, JobType.Department, li_Dp1) _
                            + clsCoJob.GetRate(li_Id, JobType.Department, li_Dp2)
                    End If
                    lel_Dp.SelectSingleNode("Rate").InnerText = Format(ldc_Rate, "0.00000")
                Next

                ' Same pay selection as StateSetup, plus the pay's department. Each qualifying
                ' line is added to the Item with the matching Id; lines whose department has no
                ' Item, such as an inactive one, are counted nowhere.
                lo_Cmd.CommandText = "SELECT aPy.IdDp, aPyInc.Calculation, aPyInc.Flags, aPyInc.Hours, aPyInc.Amount FROM (aPy INNER JOIN aPyDed ON aPy.Id = aPyDed.IdPy) INNER JOIN aPyInc ON aPy.Id = aPyInc.IdPy WHERE aPy.Status = " & PayrollStatus.Active & " AND (aPy.PayDate BETWEEN " & DTCHAR & go_RpController.DateStart & DTCHAR & " AND " & DTCHAR & go_RpController.DateEnd & DTCHAR & ") AND aPyDed.IdCoDed = " & li_Dp1
                lo_Rd = lo_Cmd.ExecuteReader
                While lo_Rd.Read
                    li_Id = lo_Rd("IdDp")
                    If BitCheck(lo_Rd("Flags"), li_Dp1) Then
                        lenum_Calculation = lo_Rd("Calculation")

                        For Each lel_Dp In lel_Total
                            If CInt(lel_Dp.GetAttribute("Id")) = li_Id Then
                                ' The running total lives in the element text: it is read back,
                                ' increased and rewritten formatted to two decimals, so each step
                                ' is carried at cents. Hours keep up to six decimals through
                                ' "0.00####".
                                ldc_GrossPayroll = CDec(lel_Dp.SelectSingleNode("GrossPayroll").InnerText) + CDec(lo_Rd("Amount"))
                                lel_Dp.SelectSingleNode("GrossPayroll").InnerText = Format(ldc_GrossPayroll, "0.00")

                                If lenum_Calculation = IncCalculation.StandardHours Or lenum_Calculation = IncCalculation.ActualHours Then
                                    ldc_Hours = CDec(lel_Dp.SelectSingleNode("Hours").InnerText) + CDec(lo_Rd("Hours"))
                                    lel_Dp.SelectSingleNode("Hours").InnerText = Format(ldc_Hours, "0.00####")
                                End If
                                Exit For
                            End If
                        Next
                    End If
                End While
                lo_Rd.Close()

                For Each lel_Dp In lel_Total
                    ' Gross is rounded only after all lines are added, whereas StateSetup rounds
                    ' each line.
                    ldc_GrossPayroll = Support.cGen.Round(CDec(lel_Dp.SelectSingleNode("GrossPayroll").InnerText), Support.cEnum.Round.Legal)
                    lel_Dp.SelectSingleNode("GrossPayroll").InnerText = Format(ldc_GrossPayroll, "0.00")
                Next

                ' Each Item's premium is its hours times its own rate, rounded with Legal rounding
                ' where StateSetup uses Pennies. The Items' premiums sum to ldc_TotalPremium, and
                ' an Item with no hours adds 0.
                ldc_TotalPremium = 0
                For Each lel_Dp In lel_Total
                    ldc_Hours = lel_Dp.SelectSingleNode("Hours").InnerText
                    ldc_Rate = lel_Dp.SelectSingleNode("Rate").InnerText

                    ldc_Payroll = Support.cGen.Round(ldc_Hours * ldc_Rate, Support.cEnum.Round.Legal)
                    lel_Dp.SelectSingleNode("Premium").InnerText = Format(ldc_Payroll, "0.00")

                    ldc_TotalPremium += ldc_Payroll
                Next
            ' The remaining options group by job code, class or category; the nested Select maps
            ' each one to its table, to the aPyJb column holding that job id, and to the JobType
            ' passed to clsCoJob.GetRate.
            Case Else
                Dim ls_Table, ls_IdJx As String
                Dim lenum_JobType As JobType
                Select Case me_RateSource
                    Case ppWAIIFRateSource.JobCodes
                        ls_Table = "aJ1"
                        ls_IdJx = "aPyJb.IdJ1"
                        lenum_JobType = JobType.JobCode
                    Case ppWAIIFRateSource.JobClasses
                        ls_Table = "aJ2"
                        ls_IdJx = "aPyJb.IdJ2"
                        lenum_JobType = JobType.JobClass
                    Case ppWAIIFRateSource.JobCategories
                        ls_Table = "aJ3"
                        ls_IdJx = "aPyJb.IdJ3"
                        lenum_JobType = JobType.JobCategory
                End Select

                ' Items are built and priced exactly as for departments, but from the chosen job
                ' table instead of aDp.
                lo_Cmd.CommandText = "SELECT Id, Title, Abbreviation FROM " & ls_Table & " WHERE Status = " & PayrollStatus.Active & " ORDER BY ListPosition"
                lo_Rd = lo_Cmd.ExecuteReader
                While lo_Rd.Read
                    lel_Dp = doc.CreateElement("Item")
                    lel_Dp.SetAttribute("Id", lo_Rd("Id"))

                    lel_Node = doc.CreateElement("Class")
                    lel_Node.InnerText = lo_Rd("Abbreviation")
                    lel_Dp.AppendChild(lel_Node)

                    lel_Node = doc.CreateElement("SubClass")
                    lel_Node.InnerText = ""
                    lel_Dp.AppendChild(lel_Node)

                    lel_Node = doc.CreateElement("NatureOfWork")
                    lel_Node.InnerText = lo_Rd("Title")
                    lel_Dp.AppendChild(lel_Node)

                    lel_Node = doc.CreateElement("GrossPayroll")
                    lel_Node.InnerText = "0.00"
                    lel_Dp.AppendChild(lel_Node)

                    lel_Node = doc.CreateElement("Hours")
                    lel_Node.InnerText = "0.00"
                    lel_Dp.AppendChild(lel_Node)

                    lel_Node = doc.CreateElement("Rate")
                    lel_Node.InnerText = "0.00"
                    lel_Dp.AppendChild(lel_Node)

                    ldc_Payroll = Support.cGen.Round(ldc_Hours * ldc_Rate, Support.cEnum.Round.Pennies)

                    lel_Node = doc.CreateElement("Premium")
                    lel_Node.InnerText = "0.00"
                    lel_Dp.AppendChild(lel_Node)

                    lel_Total.AppendChild(lel_Dp)
                End While
                lo_Rd.Close()

                For Each lel_Dp In lel_Total
                    li_Id = lel_Dp.GetAttribute("Id")
                    If li_Id = 1 Then
                        lel_Dp.SelectSingleNode("Class").InnerText = go_Company.GetSetting("Report:" & go_RpController.Tag, "IIF Class", "")
                        lel_Dp.SelectSingleNode("SubClass").InnerText = go_Company.GetSetting("Report:" & go_RpController.Tag, "IIF SubClass", "")
                        lel_Dp.SelectSingleNode("NatureOfWork").InnerText = go_Company.GetSetting("Report:" & go_RpController.Tag, "IIF Work", "")
                        ldc_Rate = ldc_Rate1 + ldc_Rate2
                    Else
                        ls_Description = lel_Dp.SelectSingleNode("Class").InnerText
                        ls_Description = ls_Description.Replace("-", "")
                        ls_Description = ls_Description.Replace(" ", "")
                        If ls_Description.Length >= 4 Then
                            lel_Dp.SelectSingleNode("Class").InnerText = ls_Description.Substring(0, 4)
                        Else
                            lel_Dp.SelectSingleNode("Class").InnerText = ""
                        End If
                        If ls_Description.Length >= 6 Then
                            lel_Dp.SelectSingleNode("SubClass").InnerText = ls_Description.Substring(4, 2)
                        Else
                            lel_Dp.SelectSingleNode("SubClass").InnerText = ""
                        End If
                        ldc_Rate = clsCoJob.GetRate(li_Id, lenum_JobType, li_Dp1) _
                            + clsCoJob.GetRate(li_Id, lenum_JobType, li_Dp2)
                    End If
                    lel_Dp.SelectSingleNode("Rate").InnerText = Format(ldc_Rate, "0.00000")
                Next

                ' Pay lines are loaded into a DataTable first, so lo_Cmd and its connection are
                ' free to run the per-pay job query inside the loop; PayByJob and IdCoInc are
                ' selected so that job detail can be fetched for the same income line.
                lo_Cmd.CommandText = "SELECT aPy.Id, aPy.PayByJob, aPyInc.IdCoInc, aPyInc.Calculation, aPyInc.Flags, aPyInc.Hours, aPyInc.Amount FROM (aPy INNER JOIN aPyDed ON aPy.Id = aPyDed.IdPy) INNER JOIN aPyInc ON aPy.Id = aPyInc.IdPy WHERE aPy.Status = " & PayrollStatus.Active & " AND (aPy.PayDate BETWEEN " & DTCHAR & go_RpController.DateStart & DTCHAR & " AND " & DTCHAR & go_RpController.DateEnd & DTCHAR & ") AND aPyDed.IdCoDed = " & li_Dp1
                Dim adap As New OleDb.OleDbDataAdapter
                adap.SelectCommand = lo_Cmd
                Dim dt As New DataTable
                adap.Fill(dt)
                For Each dr As DataRow In dt.Rows
                    If BitCheck(dr("Flags"), li_Dp1) Then
                        If CBool(dr("PayByJob")) Then
                            ' For pays split by job, the job-level income rows for this pay and
                            ' this income id are added to the Item whose Id equals the chosen job
                            ' column; a job id with no matching Item drops that amount.
                            lo_Cmd.CommandText = "SELECT " & ls_IdJx & " AS IdJx, aPyJbInc.Calculation, aPyJbInc.Hours, aPyJbInc.Amount FROM aPyJb LEFT JOIN aPyJbInc ON aPyJb.Id = aPyJbInc.IdPyJb WHERE aPyJb.IdPy = " & dr("Id") & " AND aPyJbInc.IdCoInc = " & dr("IdCoInc")
                            lo_Rd = lo_Cmd.ExecuteReader
                            While lo_Rd.Read
                                li_Id = lo_Rd("IdJx")
                                lenum_Calculation = lo_Rd("Calculation")

                                For Each lel_Dp In lel_Total
                                    If CInt(lel_Dp.GetAttribute("Id")) = li_Id Then
                                        ldc_GrossPayroll = CDec(lel_Dp.SelectSingleNode("GrossPayroll").InnerText) + CDec(lo_Rd("Amount"))
                                        lel_Dp.SelectSingleNode("GrossPayroll").InnerText = Format(ldc_GrossPayroll, "0.00")

                                        If lenum_Calculation = IncCalculation.StandardHours Or lenum_Calculation = IncCalculation.ActualHours Then
                                            ldc_Hours = CDec(lel_Dp.SelectSingleNode("Hours").InnerText) + CDec(lo_Rd("Hours"))
                                            lel_Dp.SelectSingleNode("Hours").InnerText = Format(ldc_Hours, "0.00####")
                                        End If
                                        Exit For
                                    End If
                                Next
                            End While
                            lo_Rd.Close()
                        Else
                            ' Pays not split by job go entirely to the Item with Id 1; if the
                            ' chosen table has no active row with Id 1, these amounts are not
                            ' reported.
                            lenum_Calculation = dr("Calculation")

                            For Each lel_Dp In lel_Total
                                If CInt(lel_Dp.GetAttribute("Id")) = 1 Then
                                    ldc_GrossPayroll = CDec(lel_Dp.SelectSingleNode("GrossPayroll").InnerText) + CDec(dr("Amount"))
                                    lel_Dp.SelectSingleNode("GrossPayroll").InnerText = Format(ldc_GrossPayroll, "0.00")

                                    If lenum_Calculation = IncCalculation.StandardHours Or lenum_Calculation = IncCalculation.ActualHours Then
                                        ldc_Hours = CDec(lel_Dp.SelectSingleNode("Hours").InnerText) + CDec(dr("Hours"))
                                        lel_Dp.SelectSingleNode("Hours").InnerText = Format(ldc_Hours, "0.00####")
                                    End If
                                    Exit For
                                End If
                            Next
                        End If
                    End If
                Next

                For Each lel_Dp In lel_Total
                    ldc_GrossPayroll = Support.cGen.Round(CDec(lel_Dp.SelectSingleNode("GrossPayroll").InnerText), Support.cEnum.Round.Legal)
                    lel_Dp.SelectSingleNode("GrossPayroll").InnerText = Format(ldc_GrossPayroll, "0.00")
                Next

                ldc_TotalPremium = 0
                For Each lel_Dp In lel_Total
                    ldc_Hours = lel_Dp.SelectSingleNode("Hours").InnerText
                    ldc_Rate = lel_Dp.SelectSingleNode("Rate").InnerText

                    ldc_Payroll = Support.cGen.Round(ldc_Hours * ldc_Rate, Support.cEnum.Round.Legal)
                    lel_Dp.SelectSingleNode("Premium").InnerText = Format(ldc_Payroll, "0.00")

                    ldc_TotalPremium += ldc_Payroll
                Next
        End Select


        ' When the "IIF Zero" setting is true, Items with zero hours are removed, and the pass
        ' repeats until one pass removes nothing. Their premium is zero hours times a rate, so
        ' ldc_TotalPremium is unchanged by the removal.
        If go_Company.GetSetting("Report:" & go_RpController.Tag, "IIF Zero", "0") Then
            Dim zeroCount As Boolean = True
            While zeroCount
                zeroCount = False
                For Each lel_Dp In lel_Total
                    If CDec(lel_Dp.SelectSingleNode("Hours").InnerText) = 0 Then
                        lel_Total.RemoveChild(lel_Dp)
                        zeroCount = True
                    End If
                Next
            End While
        End If

        ele_form.AppendChild(lel_Total)

        lel_Form = doc.CreateElement("IIFData")

        ' Totals build up in ldc_TotalPremium: it is written as TotalPremium, then penalty and
        ' interest are added for AmountDue and the previous balance for GrandTotal. For example,
        ' 390.00 + 10.00 + 2.50 gives 402.50, and a 50.00 balance makes 452.50.
        lel_Node = doc.CreateElement("TotalPremium")
        lel_Node.InnerText = Format(ldc_TotalPremium, "0.00")
        lel_Form.AppendChild(lel_Node)

        ' Penalty, interest and balance are stored per year and quarter under the ls_Y_Q keys, and
        ' each defaults to zero when not set.
        ldc_Penalty = go_Company.GetSettingYear("Report:" & go_RpController.Tag, ls_Y_Q & "Penalty", "0")
        ldc_TotalPremium += ldc_Penalty
        lel_Node = doc.CreateElement("Penalty")
        lel_Node.InnerText = Format(ldc_Penalty, "0.00")
        lel_Form.AppendChild(lel_Node)

        ldc_Interest = go_Company.GetSettingYear("Report:" & go_RpController.Tag, ls_Y_Q & "Interest", "0")
        ldc_TotalPremium += ldc_Interest
        lel_Node = doc.CreateElement("Interest")
        lel_Node.InnerText = Format(ldc_Interest, "0.00")
        lel_Form.AppendChild(lel_Node)

        lel_Node = doc.CreateElement("AmountDue")
        lel_Node.InnerText = Format(ldc_TotalPremium, "0.00") '=Penalty+Interest+TotalPermium
        lel_Form.AppendChild(lel_Node)

        ldc_Balance = go_Company.GetSettingYear("Report:" & go_RpController.Tag, ls_Y_Q & "Balance", "0")
        ldc_TotalPremium += ldc_Balance
        lel_Node = doc.CreateElement("PreviousBalance")
        lel_Node.InnerText = Format(ldc_Balance, "0.00")
        lel_Form.AppendChild(lel_Node)

        lel_Node = doc.CreateElement("GrandTotal")
        lel_Node.InnerText = Format(ldc_TotalPremium, "0.00")
        lel_Form.AppendChild(lel_Node)

        ele_form.AppendChild(lel_Form)

        Cursor.Current = Cursors.Default

        ' The XML copy goes to a fixed path, and any failure, such as a missing folder, is
        ' ignored, so report generation still completes.
        Try
            doc.Save("C:\XMLSchemas\Instances\WA_IIF.xml")
        Catch
        End Try

        ' One page in total; the counters are reset so PrintPage starts at the first page and
        ' compares PageNumber with TotalPages to end the job.
        go_RpController.TotalPages = 1
        go_RpController.PageNumber = 0
        go_RpController.PrintIndex = 0
    End Sub

    ''' <summary>
    ''' Renders doc as one form page per call; the page count and position set by Generate decide
    ''' whether more pages follow.
    ''' </summary>
    Public Shared Sub PrintPage(ByVal PArgs As System.Drawing.Printing.PrintPageEventArgs)
        Dim lfrm_Form As New TaxForms.FormSupport.FormControlType

        Dim li_FormUpDown As Integer
        Dim li_FormLeftRight As Integer
        Dim li_DataUpDown As Integer
        Dim li_DataLeftRight As Integer

        ' Without permission, only a heading and a notice are drawn and HasMorePages keeps its
        ' default of False, so the job ends after this page.
        If Not go_RpController.PermissionOK Then
            Dim lf_Y As Single = clsRpSupport.Heading(PArgs, go_RpController, go_Company.Name, go_RpController.Title, go_RpController.DateString)
            clsRpSupport.NoPermission(PArgs, lf_Y)
        Else
            ' Four user offsets read from settings, applied only to printed output; each defaults
            ' to 0.
            li_FormUpDown = go_Company.GetSetting("Report:" & go_RpController.Tag, "Form Up/Down Offset", "0")
            li_FormLeftRight = go_Company.GetSetting("Report:" & go_RpController.Tag, "Form Left/Right Offset", "0")
            li_DataUpDown = go_Company.GetSetting("Report:" & go_RpController.Tag, "Data Up/Down Offset", "0")
            li_DataLeftRight = go_Company.GetSetting("Report:" & go_RpController.Tag, "Data Left/Right Offset", "0")

            With lfrm_Form
                .Surface = PArgs.Graphics
                .DataFont = go_RpController.BodyFont

                ' On screen, form and data are both drawn at the page margins less 25, and the
                ' user offsets are not applied.
                If go_RpController.IsDisplayed Then
                    .PrintOption = TaxForms.FormSupport.PrintOption.FormAndData
                    .FormOffset = New Point(CInt(go_RpController.PageLeft) - 25, CInt(go_RpController.PageTop) - 25)
                    .DataOffset = New Point(CInt(go_RpController.PageLeft) - 25, CInt(go_RpController.PageTop) - 25)
                Else
                    ' Plain paper draws both form and data, preprinted stock gets data only, and
                    ' voids get the form only. Each layer shifts by its own user offsets, and any
                    ' other option leaves the control's defaults.
                    Select Case go_RpController.FormOption
                        Case RpFormOption.PlainPaper
                            .PrintOption = TaxForms.FormSupport.PrintOption.FormAndData
                            .FormOffset = New Point(CInt(go_RpController.PageLeft) - 25 + li_FormLeftRight, CInt(go_RpController.PageTop) - 25 + li_FormUpDown)
                            .DataOffset = New Point(CInt(go_RpController.PageLeft) - 25 + li_DataLeftRight, CInt(go_RpController.PageTop) - 25 + li_DataUpDown)
                        Case RpFormOption.Preprint
                            .PrintOption = TaxForms.FormSupport.PrintOption.DataOnly
                            .DataOffset = New Point(CInt(go_RpController.PageLeft) - 25 + li_DataLeftRight, CInt(go_RpController.PageTop) - 25 + li_DataUpDown)
                        Case RpFormOption.Voids
                            .PrintOption = TaxForms.FormSupport.PrintOption.FormOnly
                            .FormOffset = New Point(CInt(go_RpController.PageLeft) - 25 + li_FormLeftRight, CInt(go_RpController.PageTop) - 25 + li_FormUpDown)
                    End Select
                End If
            End With

            TaxForms.WA_IIF.Print(lfrm_Form, doc, go_RpController.BodyFont)

            ' With TotalPages set to 1, the first call raises PageNumber to 1 and ends the job.
            go_RpController.PageNumber += 1

            If go_RpController.PageNumber >= go_RpController.TotalPages Then
                PArgs.HasMorePages = False
            Else
                PArgs.HasMorePages = True
            End If
        End If
    End Sub
End Class
