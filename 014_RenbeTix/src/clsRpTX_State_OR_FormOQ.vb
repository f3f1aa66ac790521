' Computes a quarterly combined payroll tax return as seventeen numbered rows of up to four
' amounts each, then prints them either as a worksheet or as figures placed on a preprinted state
' form. Generate fills the shared row list from clsRpTax.PyAddup totals, deposit amounts and two
' direct OleDb queries. GenerateFinal must run next: it reads rows by list position, adds the
' saved penalty, employee counts and due date, and writes rows 7, 8, 14 and 17 back. PrintPage
' then hands the page to PrintWork or PrintForm, which only read the shared fields and draw a
' single page.
Imports System.Data.OleDb

Imports RenbeTix.Support

''' <summary>
''' Builds the quarterly OR combined report. Generate collects seventeen lines, GenerateFinal fills
''' the lines that depend on saved settings, and PrintPage draws either the worksheet or the figures
''' on the state form.
''' </summary>
Public Class clsRpTX_State_OR_FormOQ
    ''' <summary>
    ''' One report row. LineNumber is what both print methods switch on. The four amounts mean
    ''' different things per row: tax columns for rows 1 to 8, column A only for most later rows,
    ''' and three months plus their sum for row 17. Being a Structure, each row is boxed when it is
    ''' added to the ArrayList.
    ''' </summary>
    Private Structure RpDataType
        ''' <summary>
        ''' GenerateFinal does not look at this value; it finds rows by list position, which is
        ''' always LineNumber minus one because Generate adds the rows in order.
        ''' </summary>
        Dim LineNumber As Integer
        Dim Verbiage As String
        Dim ColumnA As Decimal
        Dim ColumnB As Decimal
        Dim ColumnC As Decimal
        Dim ColumnD As Decimal
    End Structure
    ''' <summary>
    ''' Employee counts for the three months of the quarter and their sum, read from saved settings.
    ''' </summary>
    Private Structure RpEmCountType
        Dim Month1 As Integer
        Dim Month2 As Integer
        Dim Month3 As Integer
        ''' <summary>
        ''' Nothing stores Total in settings; GenerateFinal sums the three months into it. Example:
        ''' counts 4, 5 and 6 give 15.
        ''' </summary>
        Dim Total As Integer
    End Structure

    ''' <summary>
    ''' These shared fields carry one report from Generate through GenerateFinal to printing, and
    ''' running another report replaces them.
    ''' </summary>
    Private Shared mo_RpDataAL As ArrayList
    ''' <summary>
    ''' Set only by GenerateFinal. Until GenerateFinal runs it keeps the previous report's counts,
    ''' or zeros if it has never run.
    ''' </summary>
    Private Shared mu_RpEmCount As RpEmCountType
    ''' <summary>
    ''' Written by GenerateFinal and read only by PrintForm, in the header of the full form.
    ''' </summary>
    Private Shared md_DateDue As Date

    ''' <summary>
    ''' Builds rows 1 to 17 for the controller's DateStart to DateEnd range and leaves rows 7, 8, 14
    ''' and the row 17 label as placeholders for GenerateFinal. Every later call depends on the
    ''' order in which rows are added here.
    ''' </summary>
    Public Shared Sub Generate()
        Dim lo_Cmd As New OleDbCommand
        Dim lo_DR As OleDbDataReader
        Dim lo_RpData As RpDataType
        Dim ls_Find As String
        Dim ln_I As Integer
        Dim ln_Sql As Integer
        Dim ln_Quarter As Integer
        Dim ln_Totals As clsRpTax.PyAddupType
        Dim ln_Hours As Decimal
        Dim ln_Amt As Decimal
        Dim ln_WbfAssessment As Decimal
        Dim ln_WbfRate As Decimal
        Dim ln_WbfAmount As Decimal
        Dim ln_Id As Integer
        Dim ln_IdDed As Integer
        Dim ln_IdSutaEr As Integer
        Dim ln_IdSutaEe As Integer
        Dim ln_IdSdi As Integer
        Dim ln_IdOffset As Integer
        Dim ln_IdWbfEr As Integer
        Dim ln_IdWbfEe As Integer
        Dim ln_IdTaxOffset As Integer

        ' Generate neither opens nor closes this connection, so it must already be open when
        ' Generate runs; both queries below run through this one command.
        lo_Cmd.Connection = go_Company.Connection
        ' Figure out the Sql values
        ln_IdSdi = clsCoDed.GetId(RenbeTix.Support.cEnum.DedAnchor.Sdi, "OR")
        ln_IdSutaEr = clsCoDed.GetId(RenbeTix.Support.cEnum.DedAnchor.SutaEr, "OR")
        ln_IdOffset = clsCoDed.GetId(RenbeTix.Support.cEnum.DedAnchor.SutaOffset, "OR")
        ln_IdSutaEe = clsCoDed.GetId(RenbeTix.Support.cEnum.DedAnchor.SutaEe, "OR")
        ' Going by how they are used below, Other3 feeds column C and Other4 column D. Other1 and
        ' Other2 are the WBF employer and employee shares, and Other5 gives the tax offset rate.
        ln_Id = clsCoDed.GetId(RenbeTix.Support.cEnum.DedAnchor.Other3, "OR")
        ln_IdDed = clsCoDed.GetId(RenbeTix.Support.cEnum.DedAnchor.Other4, "OR")
        ln_IdWbfEr = clsCoDed.GetId(RenbeTix.Support.cEnum.DedAnchor.Other1, "OR")
        ln_IdWbfEe = clsCoDed.GetId(RenbeTix.Support.cEnum.DedAnchor.Other2, "OR")
        ln_IdTaxOffset = clsCoDed.GetId(RenbeTix.Support.cEnum.DedAnchor.Other5, "OR")

        ' The quarter here comes from DateStart, while GenerateFinal and the settings keys use
        ' DateEnd. The two agree only when the report range lies within one quarter.
        ln_Quarter = cGen.Quarter(go_RpController.DateStart)
        ' This single call supplies every deduction figure used for rows 1 to 5, 10, 15 and 16,
        ' looked up by deduction id.
        ln_Totals = clsRpTax.PyAddup(go_RpController.DateStart, go_RpController.DateEnd, False, True)
        ' Column A - State of Oregon
        ' Column B - Self-administered
        ' Column C - Tri-Met
        ' Column D - Lane
        mo_RpDataAL = New ArrayList
        ' 1. Subject wages
        lo_RpData.LineNumber = 1
        lo_RpData.Verbiage = "1. Subject wages"
        ' Column A takes Subject from the Sdi deduction while columns B to D take Pot. Rows 2 and
        ' 3 split the same Sdi Subject into excess and taxable parts. Example: Subject 50,000 with
        ' Pot 42,000 gives excess 8,000 and taxable 42,000.
        lo_RpData.ColumnA = ln_Totals.DedData(ln_IdSdi).Subject
        ' Column B adds the employer and employee Pot figures, so wages carried by both deductions
        ' appear twice in the total.
        lo_RpData.ColumnB = ln_Totals.DedData(ln_IdSutaEr).Pot + ln_Totals.DedData(ln_IdSutaEe).Pot
        lo_RpData.ColumnC = ln_Totals.DedData(ln_Id).Pot
        lo_RpData.ColumnD = ln_Totals.DedData(ln_IdDed).Pot
        mo_RpDataAL.Add(lo_RpData)
        ' 2. Excess wages
        lo_RpData = New RpDataType
        lo_RpData.LineNumber = 2
        lo_RpData.Verbiage = "2. Excess wages"
        lo_RpData.ColumnA = ln_Totals.DedData(ln_IdSdi).Subject - ln_Totals.DedData(ln_IdSdi).Pot
        ' A Pot above Subject would give a negative excess. Example: Subject 10,000 and Pot 10,500
        ' give −500, which is stored as 0.
        If lo_RpData.ColumnA < 0 Then lo_RpData.ColumnA = 0
        mo_RpDataAL.Add(lo_RpData)
        ' 3. Taxable wages
        lo_RpData = New RpDataType
        lo_RpData.LineNumber = 3
        lo_RpData.Verbiage = "3. Taxable wages"
        lo_RpData.ColumnA = ln_Totals.DedData(ln_IdSdi).Pot
        mo_RpDataAL.Add(lo_RpData)
        ' 4. Tax rate
        lo_RpData = New RpDataType
        lo_RpData.LineNumber = 4
        lo_RpData.Verbiage = "4. Tax rate"
        ' Rates are held as percentages. The worksheet appends a % sign to them and the form
        ' divides them by 100. Column B gets no rate and stays 0.
        ln_Amt = ln_Totals.DedData(ln_IdSdi).Rate
        ' A rate smaller than 0.000001 in size is forced to 0, so a leftover fraction does not
        ' print as a rate.
        If Math.Abs(ln_Amt) < 0.000001D Then ln_Amt = 0
        lo_RpData.ColumnA = ln_Amt
        ln_Amt = ln_Totals.DedData(ln_Id).Rate
        If Math.Abs(ln_Amt) < 0.000001D Then ln_Amt = 0
        lo_RpData.ColumnC = ln_Amt
        ln_Amt = ln_Totals.DedData(ln_IdDed).Rate
        If Math.Abs(ln_Amt) < 0.000001D Then ln_Amt = 0
        lo_RpData.ColumnD = ln_Amt
        mo_RpDataAL.Add(lo_RpData)
        ' 5. Tax
        lo_RpData = New RpDataType
        lo_RpData.LineNumber = 5
        lo_RpData.Verbiage = "5. Tax"
        lo_RpData.ColumnA = ln_Totals.DedData(ln_IdSdi).Amount
        ' Column B tax includes the offset deduction along with the employer and employee amounts.
        lo_RpData.ColumnB = ln_Totals.DedData(ln_IdSutaEr).Amount + ln_Totals.DedData(ln_IdOffset).Amount + ln_Totals.DedData(ln_IdSutaEe).Amount
        lo_RpData.ColumnC = ln_Totals.DedData(ln_Id).Amount
        lo_RpData.ColumnD = ln_Totals.DedData(ln_IdDed).Amount
        mo_RpDataAL.Add(lo_RpData)
        ' 6. Less tax prepaid
        lo_RpData = New RpDataType
        lo_RpData.LineNumber = 6
        lo_RpData.Verbiage = "6. Less tax prepaid"
        ' Prepayments come from the quarter's deposits, one deposit line per column.
        lo_RpData.ColumnA = clsRpTX_State.GetDepositAmount(RenbeTix.Support.cEnum.DpoAnchor.UiTax, RenbeTix.Support.cEnum.DpoLineAnchor.Sdi, _
                                                           "OR", ln_Quarter)
        lo_RpData.ColumnB = clsRpTX_State.GetDepositAmount(RenbeTix.Support.cEnum.DpoAnchor.UiTax, RenbeTix.Support.cEnum.DpoLineAnchor.Self, _
                                                           "OR", ln_Quarter)
        lo_RpData.ColumnC = clsRpTX_State.GetDepositAmount(RenbeTix.Support.cEnum.DpoAnchor.UiTax, RenbeTix.Support.cEnum.DpoLineAnchor.Other3, _
                                                           "OR", ln_Quarter)
        lo_RpData.ColumnD = clsRpTX_State.GetDepositAmount(RenbeTix.Support.cEnum.DpoAnchor.UiTax, RenbeTix.Support.cEnum.DpoLineAnchor.Other4, _
                                                           "OR", ln_Quarter)
        mo_RpDataAL.Add(lo_RpData)
        ' 7. UI Penalty and interest
        lo_RpData = New RpDataType
        lo_RpData.LineNumber = 7
        lo_RpData.Verbiage = "7. UI Penalty and interest"
        ' Row 7 is a placeholder; GenerateFinal replaces column A with the saved penalty.
        lo_RpData.ColumnA = 0
        mo_RpDataAL.Add(lo_RpData)
        ' 8. Total tax due
        lo_RpData = New RpDataType
        lo_RpData.LineNumber = 8
        lo_RpData.Verbiage = "8. Total tax due"
        ' Row 8 is also a placeholder; GenerateFinal computes all four columns from rows 5 and 6
        ' and the penalty.
        lo_RpData.ColumnA = 0
        lo_RpData.ColumnB = 0
        lo_RpData.ColumnC = 0
        lo_RpData.ColumnD = 0
        mo_RpDataAL.Add(lo_RpData)
        ' 9. Number of hours worked
        lo_Cmd.CommandText = "SELECT DISTINCT aPy.Id, aPyInc.IdCoInc, aPyInc.Flags, aPyInc.Hours " & _
                             "FROM ((aPy INNER JOIN aPyDed ON aPy.Id = aPyDed.IdPy) " & _
                             "INNER JOIN aPyInc ON aPy.Id = aPyInc.IdPy) " & _
                             "WHERE aPy.Status = " & ePyStatus.Closed & _
                             " AND (aPy.PayDate BETWEEN " & DTCHAR & go_RpController.DateStart & DTCHAR & _
                             " AND " & DTCHAR & go_RpController.DateEnd & DTCHAR & ") " & _
                             "AND (aPyInc.Calculation = " & ePyIncCalculation.Amount & _
                             " OR aPyInc.Calculation = " & ePyIncCalculation.Hour & ") " & _
                             "AND (aPyDed.IdCoDed = " & ln_IdWbfEr & _
                             " OR aPyDed.IdCoDed = " & ln_IdWbfEe & ") "
        ' Joining aPyDed gives one row per matching deduction, so an income line on a payroll that
        ' carries both WBF deductions comes back twice. DISTINCT keeps its hours from being
        ' counted twice.
        lo_DR = lo_Cmd.ExecuteReader
        ' Hours are summed across every returned row, and each row is one distinct payroll and
        ' income line pair.
        ln_Hours = 0
        Do While lo_DR.Read
            ' Only incomes whose Flags mark either WBF deduction add hours. Incomes of other
            ' calculation types never reach this loop.
            ls_Find = CStr(lo_DR.Item("Flags"))
            ' Flags is read as text, and CStr throws if it is NULL in a row. It is then tested
            ' with cGen.BitCheck against each WBF deduction id. Or evaluates both calls, and
            ' either match counts the row's hours once.
            If cGen.BitCheck(ls_Find, ln_IdWbfEr) Or _
               cGen.BitCheck(ls_Find, ln_IdWbfEe) Then
                ' Employee was charged the assessment
                ln_Hours += CDec(lo_DR.Item("Hours"))
            End If
        Loop
        ' The monthly queries below reuse this command and connection, and an OleDb connection
        ' cannot run another command while a reader is open on it.
        lo_DR.Close()    ' Comes after While
        ' Hours are rounded to two places before row 11 uses them. Example: 1,234.567 becomes
        ' 1,234.57, so the printed hours times the printed rate gives the printed assessment.
        ln_Hours = cGen.Round(ln_Hours, 2)
        lo_RpData = New RpDataType
        lo_RpData.LineNumber = 9
        lo_RpData.Verbiage = "9. Number of hours worked"
        lo_RpData.ColumnA = ln_Hours
        mo_RpDataAL.Add(lo_RpData)
        ' 10. WBF assessment rate
        ln_WbfRate = ln_Totals.DedData(ln_IdWbfEr).Rate + ln_Totals.DedData(ln_IdWbfEe).Rate
        lo_RpData = New RpDataType
        lo_RpData.LineNumber = 10
        lo_RpData.Verbiage = "10. WBF assessment rate"
        lo_RpData.ColumnA = ln_WbfRate
        mo_RpDataAL.Add(lo_RpData)
        ' 11. Total assessment
        ln_WbfAssessment = ln_WbfRate * ln_Hours
        lo_RpData = New RpDataType
        lo_RpData.LineNumber = 11
        lo_RpData.Verbiage = "11. Total assessment"
        lo_RpData.ColumnA = ln_WbfAssessment
        mo_RpDataAL.Add(lo_RpData)
        ' ln_WbfAmount first holds the prepaid assessment and is reused below for the tax offset
        ' amount.
        ln_WbfAmount = clsRpTX_State.GetDepositAmount(RenbeTix.Support.cEnum.DpoAnchor.UiTax, RenbeTix.Support.cEnum.DpoLineAnchor.Sutaxfer, _
                                                      "OR", ln_Quarter)
        ' 12. Less assessment prepaid
        lo_RpData = New RpDataType
        lo_RpData.LineNumber = 12
        lo_RpData.Verbiage = "12. Less assessment prepaid"
        lo_RpData.ColumnA = ln_WbfAmount
        mo_RpDataAL.Add(lo_RpData)
        ' 13. Total assessment due
        ln_WbfAssessment -= ln_WbfAmount
        lo_RpData = New RpDataType
        lo_RpData.LineNumber = 13
        lo_RpData.Verbiage = "13. Total assessment due"
        lo_RpData.ColumnA = ln_WbfAssessment
        mo_RpDataAL.Add(lo_RpData)
        ' 14. Total payment due
        lo_RpData = New RpDataType
        lo_RpData.LineNumber = 14
        lo_RpData.Verbiage = "14. Total payment due"
        ' Placeholder; GenerateFinal stores the total payment due here.
        lo_RpData.ColumnA = 0
        mo_RpDataAL.Add(lo_RpData)
        ' 15. Tax offset at: 
        ln_WbfRate = ln_Totals.DedData(ln_IdTaxOffset).Rate
        ' The offset applies to the Sdi taxable wages of row 3. Example: 42,000 at 0.09 gives
        ' 37.80.
        ln_WbfAmount = ln_Totals.DedData(ln_IdSdi).Pot * ln_WbfRate / 100
        lo_RpData = New RpDataType
        lo_RpData.LineNumber = 15
        ' The escaped % sign only appends a percent mark and does not multiply, so 0.09 appears in
        ' the label as "0.09%".
        lo_RpData.Verbiage = "15. Tax offset at: " & Format(ln_WbfRate, "#0.00####\%")
        lo_RpData.ColumnA = ln_WbfAmount
        mo_RpDataAL.Add(lo_RpData)
        ' 16. Amount applied to UI trust fund
        lo_RpData = New RpDataType
        lo_RpData.LineNumber = 16
        lo_RpData.Verbiage = "16. Amount applied to UI trust fund"
        ' Row 16 is the Sdi tax less the offset. Example: 1,008.00 − 37.80 = 970.20.
        lo_RpData.ColumnA = ln_Totals.DedData(ln_IdSdi).Amount - ln_WbfAmount
        mo_RpDataAL.Add(lo_RpData)
        ' 17. 
        lo_RpData = New RpDataType
        lo_RpData.LineNumber = 17
        ' The label is left empty here; GenerateFinal numbers it 15 or 17 depending on the Offset
        ' setting.
        lo_RpData.Verbiage = ""
        ' Get the monthly totals
        For ln_I = 1 To 3
            ' Quarter is used zero-based here, as the form prints it plus one. Example: quarter 2
            ' gives months 7, 8 and 9.
            ln_Sql = ln_Quarter * 3 + ln_I
            ' PayDate is matched by month number alone; neither the year nor the report's
            ' DateStart and DateEnd enter this query.
            lo_Cmd.CommandText = "SELECT SUM(Amount) AS Total FROM aPy " & _
                                 "LEFT JOIN aPyDed ON aPy.Id = aPyDed.IdPy " & _
                                 "WHERE DatePart('m',PayDate) = " & ln_Sql & _
                                 " AND aPy.Status = " & RenbeTix.Support.cEnum.PyStatus.Closed & _
                                 " AND (aPyDed.IdCoDed = " & ln_IdSutaEr & _
                                 " OR aPyDed.IdCoDed = " & ln_IdOffset & _
                                 " OR aPyDed.IdCoDed = " & ln_IdSutaEe & ")"
            ' SUM returns NULL when no closed payroll matches, so that month stays 0 and adds
            ' nothing to the total.
            If Not IsDBNull(lo_Cmd.ExecuteScalar) Then
                Select Case ln_I
                    Case 1
                        ' For this line, columns A to C hold months 1 to 3 and column D holds
                        ' their sum, not the tax columns used above.
                        lo_RpData.ColumnA = CDec(lo_Cmd.ExecuteScalar)
                        ' Column D starts at 0 in the new row and collects only the months that
                        ' returned a sum. Example: 100, NULL and 250 give D = 350.
                        lo_RpData.ColumnD += lo_RpData.ColumnA
                    Case 2
                        lo_RpData.ColumnB = CDec(lo_Cmd.ExecuteScalar)
                        lo_RpData.ColumnD += lo_RpData.ColumnB
                    Case 3
                        lo_RpData.ColumnC = CDec(lo_Cmd.ExecuteScalar)
                        lo_RpData.ColumnD += lo_RpData.ColumnC
                End Select
            End If
        Next
        mo_RpDataAL.Add(lo_RpData)
        ' Both print methods draw everything on one page and set HasMorePages to False.
        go_RpController.TotalPages = 1
    End Sub
    Public Shared Sub GenerateFinal()
        Dim ls_Tag As String
        Dim ls_Su As String
        Dim ld_A As Decimal
        Dim ld_B As Decimal
        Dim ld_C As Decimal
        Dim ld_D As Decimal
        Dim ld_TotalDue As Decimal
        Dim ld_Penalty As Decimal
        Dim lo_Rp4 As RpDataType
        Dim ls_Default As String
        Dim ld_Date As Date

        ' Get the employee count
        ls_Tag = "TX_" & go_RpController.State & "_StateUI"
        ' This prefix starts every per-quarter key. Example: if cGen.Quarter returns 1, the first
        ' count is read from "Qtr 1 Month 1 Employee Count".
        ls_Su = "Qtr " & cGen.Quarter(go_RpController.DateEnd) & " "
        ' Counts are stored per year and per quarter and default to 0. A non-numeric saved value
        ' makes CInt throw.
        mu_RpEmCount.Month1 = CInt(go_Company.GetSettingYear("Report:" & ls_Tag, ls_Su & "Month 1 Employee Count", "0"))
        mu_RpEmCount.Month2 = CInt(go_Company.GetSettingYear("Report:" & ls_Tag, ls_Su & "Month 2 Employee Count", "0"))
        mu_RpEmCount.Month3 = CInt(go_Company.GetSettingYear("Report:" & ls_Tag, ls_Su & "Month 3 Employee Count", "0"))
        mu_RpEmCount.Total = mu_RpEmCount.Month1 + mu_RpEmCount.Month2 + mu_RpEmCount.Month3

        ' Tax less tax prepaid
        lo_Rp4 = CType(mo_RpDataAL(4), RpDataType)
        ld_A = lo_Rp4.ColumnA
        ld_B = lo_Rp4.ColumnB
        ld_C = lo_Rp4.ColumnC
        ld_D = lo_Rp4.ColumnD
        lo_Rp4 = CType(mo_RpDataAL(5), RpDataType)
        ld_A = ld_A - lo_Rp4.ColumnA
        ld_B = ld_B - lo_Rp4.ColumnB
        ld_C = ld_C - lo_Rp4.ColumnC
        ld_D = ld_D - lo_Rp4.ColumnD

        ' 7. Penalty and interest
        lo_Rp4 = CType(mo_RpDataAL(6), RpDataType)
        ' The penalty is saved per year and quarter under the report Tag and is added only to
        ' column A. CDec throws on a non-numeric saved value.
        ld_Penalty = CDec(go_Company.GetSettingYear("Report:" & go_RpController.Tag, ls_Su & "Penalty", "0"))
        lo_Rp4.ColumnA = ld_Penalty
        ' RpDataType is a Structure, so CType out of the ArrayList yields an unboxed copy. The
        ' change only reaches the report data once the copy is stored back at the same index; the
        ' same holds for rows 7, 13 and 16 below.
        mo_RpDataAL(6) = lo_Rp4

        ' 8. Total tax due
        lo_Rp4 = CType(mo_RpDataAL(7), RpDataType)
        ' Each column is forced to zero on its own, so an overpayment in one column never reduces
        ' another. Example: A = −50 with a penalty of 20 gives −30, which prints as 0.00.
        If ld_A + ld_Penalty < 0 Then
            lo_Rp4.ColumnA = 0
        Else
            lo_Rp4.ColumnA = ld_A + ld_Penalty
        End If
        If ld_B < 0 Then
            lo_Rp4.ColumnB = 0
        Else
            lo_Rp4.ColumnB = ld_B
        End If
        If ld_C < 0 Then
            lo_Rp4.ColumnC = 0
        Else
            lo_Rp4.ColumnC = ld_C
        End If
        If ld_D < 0 Then
            lo_Rp4.ColumnD = 0
        Else
            lo_Rp4.ColumnD = ld_D
        End If
        mo_RpDataAL(7) = lo_Rp4

        ' 14. Total payment due
        ld_TotalDue = 0
        ' Only positive column balances count. Example: A 108 + 20 penalty = 128, B −40 is
        ' skipped, C 15, D 0, giving 143.
        If ld_A + ld_Penalty > 0 Then
            ld_TotalDue = ld_TotalDue + (ld_A + ld_Penalty)
        End If
        If ld_B > 0 Then
            ld_TotalDue = ld_TotalDue + ld_B
        End If
        If ld_C > 0 Then
            ld_TotalDue = ld_TotalDue + ld_C
        End If
        If ld_D > 0 Then
            ld_TotalDue = ld_TotalDue + ld_D
        End If
        ' Index 12 is row 13, the assessment due. It is added even when negative, so with 22.00
        ' due the example becomes 165.00. The result goes into column A of row 14 at index 13.
        lo_Rp4 = CType(mo_RpDataAL(12), RpDataType)
        ld_TotalDue = ld_TotalDue + lo_Rp4.ColumnA
        lo_Rp4 = CType(mo_RpDataAL(13), RpDataType)
        lo_Rp4.ColumnA = ld_TotalDue
        mo_RpDataAL(13) = lo_Rp4

        ' 17 - Withholding summary
        lo_Rp4 = CType(mo_RpDataAL(16), RpDataType)
        ls_Default = "0"
        ' CBool reads the yearly Offset setting: "0" gives False, a non-zero number or "True"
        ' gives True, and any other text throws. With the offset on, rows 15 and 16 are printed,
        ' so the summary becomes item 17; otherwise it takes number 15.
        If CBool(go_Company.GetSettingYear("Report:" & go_RpController.Tag, "Offset", ls_Default)) Then
            ls_Default = "17."
        Else
            ls_Default = "15."
        End If
        lo_Rp4.Verbiage = ls_Default & " Withholding summary"
        mo_RpDataAL(16) = lo_Rp4

        ' Get the due date
        ld_Date = cGenB.DueDateOfQuarter(cGen.Quarter(go_RpController.DateEnd))
        ' The computed due date is only the default; a saved date for the quarter overrides it.
        ' CStr and CDate both use the current culture, so a date saved under another culture may
        ' not read back.
        md_DateDue = CDate(go_Company.GetSettingYear("Report:" & go_RpController.Tag, ls_Su & "Due Date", CStr(ld_Date)))
    End Sub

    ''' <summary>
    ''' Dispatches one page. Previews and the Work option always get the worksheet; only a printed
    ''' job with another form option reaches PrintForm.
    ''' </summary>
    Public Shared Sub PrintPage(ByVal PArgs As System.Drawing.Printing.PrintPageEventArgs)
        ' Print the page
        Dim ln_Y As Single

        ' Without permission, only the heading and a notice are printed.
        If Not go_RpController.PermissionOK Then
            ' Heading returns the Y position below the heading, where the notice is drawn.
            ln_Y = clsRpSupport.Heading(PArgs, go_RpController, go_Company.Name, go_RpController.Title, go_RpController.DateString)
            clsRpSupport.NoPermission(PArgs, ln_Y)
        ElseIf go_RpController.IsDisplayed Or go_RpController.FormOption = cEnumB.RpFormOption.Work Then
            PrintWork(PArgs)
        Else
            PrintForm(PArgs)
        End If
    End Sub
    ''' <summary>
    ''' Printout the work sheet
    ''' </summary>
    ''' <param name="PArgs"></param>
    Public Shared Sub PrintWork(ByVal PArgs As System.Drawing.Printing.PrintPageEventArgs)
        ' Print normal
        Dim ln_HeadLineHt As Integer
        Dim ln_LineHt As Integer
        Dim lo_HeadFont As Font
        Dim lo_BodyFont As Font
        Dim lo_Brush As Brush
        ' Only slots 0 to 5 are set. Slots 1 to 4 are the right edges of the four value columns,
        ' and slot 5 indents the labels of rows 14 to 16, 50 scaled units right of the first
        ' column's edge.
        Dim lln_X(15) As Single
        Dim lln_Y As Single
        Dim lln_Y2 As Single
        Dim lln_Y3 As Single
        Dim lln_X2 As Single
        Dim lo_Rp4 As RpDataType
        Dim ls_Text As String
        Dim ln_W As Single
        Dim ln_Max As Single
        Dim lo_RDIT As System.Collections.IEnumerator
        Dim lo_SizeF As SizeF

        ' Draws the worksheet top to bottom: column headings, the worker counts, a second heading
        ' band, then one entry per row. Rows 14 to 17 are moved into a right-hand block and a
        ' monthly block by saving and restoring Y positions. Every value is right-aligned by
        ' measuring its text and drawing it at the column edge minus that width.
        lo_HeadFont = go_RpController.HeadingFont
        lo_BodyFont = go_RpController.BodyFont
        lo_Brush = New SolidBrush(Color.Black)
        ' The font heights are stored in Integer variables, so fractional heights are rounded to
        ' whole units before any spacing is computed.
        ln_HeadLineHt = lo_HeadFont.GetHeight(PArgs.Graphics)
        ln_LineHt = lo_BodyFont.GetHeight(PArgs.Graphics)
        ' The worksheet is laid out for a width of 750 units. It shrinks on narrower pages but
        ' never grows. Example: a width of 600 gives 0.8, which puts the first value column's
        ' right edge 256 units from the left.
        ln_Max = go_RpController.PageWidth / 750
        If ln_Max > 1 Then ln_Max = 1
        lln_X(0) = go_RpController.PageLeft
        lln_X(1) = lln_X(0) + (ln_Max * 320)
        lln_X(2) = lln_X(1) + (ln_Max * 130)
        lln_X(3) = lln_X(2) + (ln_Max * 130)
        lln_X(4) = lln_X(3) + (ln_Max * 130)
        lln_X(5) = lln_X(1) + (ln_Max * 50)
        PArgs.HasMorePages = False

        With PArgs.Graphics
            ' The page number goes up on each call, and the report always fits on one page.
            go_RpController.PageNumber += 1
            ' Heading returns the Y position just below the heading, and the column headings start
            ' 15 units lower.
            lln_Y = clsRpSupport.Heading(PArgs, go_RpController, go_Company.Name, go_RpController.Title, go_RpController.DateString)
            lln_Y += 15
            ' Print the columns
            ls_Text = "1st Month"
            lo_SizeF = .MeasureString(ls_Text, lo_HeadFont)
            ln_W = lo_SizeF.Width
            .DrawString(ls_Text, lo_HeadFont, lo_Brush, lln_X(1) - ln_W, lln_Y)
            ls_Text = "2nd Month"
            lo_SizeF = .MeasureString(ls_Text, lo_HeadFont)
            ln_W = lo_SizeF.Width
            .DrawString(ls_Text, lo_HeadFont, lo_Brush, lln_X(2) - ln_W, lln_Y)
            ls_Text = "3rd Month"
            lo_SizeF = .MeasureString(ls_Text, lo_HeadFont)
            ln_W = lo_SizeF.Width
            .DrawString(ls_Text, lo_HeadFont, lo_Brush, lln_X(3) - ln_W, lln_Y)
            ls_Text = "Total"
            lo_SizeF = .MeasureString(ls_Text, lo_HeadFont)
            ln_W = lo_SizeF.Width
            .DrawString(ls_Text, lo_HeadFont, lo_Brush, lln_X(4) - ln_W, lln_Y)
            lln_Y += ln_HeadLineHt * 1.3D

            ' The counts come from GenerateFinal. If it has not run, the previous report's values
            ' or zeros appear.
            .DrawString("Number of workers", lo_BodyFont, lo_Brush, lln_X(0), lln_Y)
            ls_Text = CStr(mu_RpEmCount.Month1)
            lo_SizeF = .MeasureString(ls_Text, lo_BodyFont)
            ln_W = lo_SizeF.Width
            .DrawString(ls_Text, lo_BodyFont, lo_Brush, lln_X(1) - ln_W, lln_Y)
            ls_Text = CStr(mu_RpEmCount.Month2)
            lo_SizeF = .MeasureString(ls_Text, lo_BodyFont)
            ln_W = lo_SizeF.Width
            .DrawString(ls_Text, lo_BodyFont, lo_Brush, lln_X(2) - ln_W, lln_Y)
            ls_Text = CStr(mu_RpEmCount.Month3)
            lo_SizeF = .MeasureString(ls_Text, lo_BodyFont)
            ln_W = lo_SizeF.Width
            .DrawString(ls_Text, lo_BodyFont, lo_Brush, lln_X(3) - ln_W, lln_Y)
            ls_Text = CStr(mu_RpEmCount.Total)
            lo_SizeF = .MeasureString(ls_Text, lo_BodyFont)
            ln_W = lo_SizeF.Width
            .DrawString(ls_Text, lo_BodyFont, lo_Brush, lln_X(4) - ln_W, lln_Y)
            lln_Y += ln_LineHt * 3

            ' Print the columns
            ls_Text = "Unemployment"
            lo_SizeF = .MeasureString(ls_Text, lo_HeadFont)
            ln_W = lo_SizeF.Width
            .DrawString(ls_Text, lo_HeadFont, lo_Brush, lln_X(1) - ln_W, lln_Y)
            ls_Text = "State"
            lo_SizeF = .MeasureString(ls_Text, lo_HeadFont)
            ln_W = lo_SizeF.Width
            .DrawString(ls_Text, lo_HeadFont, lo_Brush, lln_X(2) - ln_W, lln_Y)
            ls_Text = "Tri-Met"
            lo_SizeF = .MeasureString(ls_Text, lo_HeadFont)
            ln_W = lo_SizeF.Width
            .DrawString(ls_Text, lo_HeadFont, lo_Brush, lln_X(3) - ln_W, lln_Y)
            ls_Text = "Lane"
            lo_SizeF = .MeasureString(ls_Text, lo_HeadFont)
            ln_W = lo_SizeF.Width
            .DrawString(ls_Text, lo_HeadFont, lo_Brush, lln_X(4) - ln_W, lln_Y)
            lln_Y += ln_HeadLineHt
            ls_Text = "Column A"
            lo_SizeF = .MeasureString(ls_Text, lo_HeadFont)
            ln_W = lo_SizeF.Width
            .DrawString(ls_Text, lo_HeadFont, lo_Brush, lln_X(1) - ln_W, lln_Y)
            ls_Text = "Column B"
            lo_SizeF = .MeasureString(ls_Text, lo_HeadFont)
            ln_W = lo_SizeF.Width
            .DrawString(ls_Text, lo_HeadFont, lo_Brush, lln_X(2) - ln_W, lln_Y)
            ls_Text = "Column C"
            lo_SizeF = .MeasureString(ls_Text, lo_HeadFont)
            ln_W = lo_SizeF.Width
            .DrawString(ls_Text, lo_HeadFont, lo_Brush, lln_X(3) - ln_W, lln_Y)
            ls_Text = "Column D"
            lo_SizeF = .MeasureString(ls_Text, lo_HeadFont)
            ln_W = lo_SizeF.Width
            .DrawString(ls_Text, lo_HeadFont, lo_Brush, lln_X(4) - ln_W, lln_Y)
            lln_Y += ln_HeadLineHt * 1.3D

            ' Print the data
            lo_RDIT = mo_RpDataAL.GetEnumerator
            Do While lo_RDIT.MoveNext
                lo_Rp4 = CType(lo_RDIT.Current, RpDataType)
                Select Case lo_Rp4.LineNumber
                    ' These rows print all four columns with two decimal places, negatives
                    ' included.
                    Case 1, 5, 6, 8
                        .DrawString(lo_Rp4.Verbiage, lo_BodyFont, lo_Brush, lln_X(0), lln_Y)
                        ' A,B,C,D
                        ls_Text = Format(lo_Rp4.ColumnA, "0.00")
                        lo_SizeF = .MeasureString(ls_Text, lo_BodyFont)
                        ln_W = lo_SizeF.Width
                        lln_X2 = lln_X(1) - ln_W
                        .DrawString(ls_Text, lo_BodyFont, lo_Brush, lln_X2, lln_Y)
                        ls_Text = Format(lo_Rp4.ColumnB, "0.00")
                        lo_SizeF = .MeasureString(ls_Text, lo_BodyFont)
                        ln_W = lo_SizeF.Width
                        lln_X2 = lln_X(2) - ln_W
                        .DrawString(ls_Text, lo_BodyFont, lo_Brush, lln_X2, lln_Y)
                        ls_Text = Format(lo_Rp4.ColumnC, "0.00")
                        lo_SizeF = .MeasureString(ls_Text, lo_BodyFont)
                        ln_W = lo_SizeF.Width
                        lln_X2 = lln_X(3) - ln_W
                        .DrawString(ls_Text, lo_BodyFont, lo_Brush, lln_X2, lln_Y)
                        ls_Text = Format(lo_Rp4.ColumnD, "0.00")
                        lo_SizeF = .MeasureString(ls_Text, lo_BodyFont)
                        ln_W = lo_SizeF.Width
                        lln_X2 = lln_X(4) - ln_W
                        .DrawString(ls_Text, lo_BodyFont, lo_Brush, lln_X2, lln_Y)
                    ' For these rows only column A carries a value, so only column A is drawn.
                    Case 2, 3, 7, 11, 12, 13
                        .DrawString(lo_Rp4.Verbiage, lo_BodyFont, lo_Brush, lln_X(0), lln_Y)
                        ' A
                        ls_Text = Format(lo_Rp4.ColumnA, "0.00")
                        lo_SizeF = .MeasureString(ls_Text, lo_BodyFont)
                        ln_W = lo_SizeF.Width
                        lln_X2 = lln_X(1) - ln_W
                        .DrawString(ls_Text, lo_BodyFont, lo_Brush, lln_X2, lln_Y)
                    Case 4
                        .DrawString(lo_Rp4.Verbiage, lo_BodyFont, lo_Brush, lln_X(0), lln_Y)
                        ' Rates are held as percentages, so 2.4 prints as 2.40%.
                        ls_Text = Format(lo_Rp4.ColumnA, "#0.00####\%")
                        lo_SizeF = .MeasureString(ls_Text, lo_BodyFont)
                        ln_W = lo_SizeF.Width
                        lln_X2 = lln_X(1) - ln_W
                        .DrawString(ls_Text, lo_BodyFont, lo_Brush, lln_X2, lln_Y)
                        ls_Text = Format(lo_Rp4.ColumnC, "#0.00####\%")
                        lo_SizeF = .MeasureString(ls_Text, lo_BodyFont)
                        ln_W = lo_SizeF.Width
                        lln_X2 = lln_X(3) - ln_W
                        .DrawString(ls_Text, lo_BodyFont, lo_Brush, lln_X2, lln_Y)
                        ls_Text = Format(lo_Rp4.ColumnD, "#0.00####\%")
                        lo_SizeF = .MeasureString(ls_Text, lo_BodyFont)
                        ln_W = lo_SizeF.Width
                        lln_X2 = lln_X(4) - ln_W
                        .DrawString(ls_Text, lo_BodyFont, lo_Brush, lln_X2, lln_Y)
                    Case 9
                        ' Row 9 starts a second block two extra lines down. lln_Y2 saves its top
                        ' so row 14 can be drawn beside it.
                        lln_Y += ln_LineHt * 2
                        lln_Y2 = lln_Y
                        .DrawString(lo_Rp4.Verbiage, lo_BodyFont, lo_Brush, lln_X(0), lln_Y)
                        ' Hours use CStr rather than a fixed format, so they print with up to the
                        ' two places Generate kept.
                        ls_Text = CStr(lo_Rp4.ColumnA)
                        lo_SizeF = .MeasureString(ls_Text, lo_BodyFont)
                        ln_W = lo_SizeF.Width
                        lln_X2 = lln_X(1) - ln_W
                        .DrawString(ls_Text, lo_BodyFont, lo_Brush, lln_X2, lln_Y)
                    Case 10
                        .DrawString(lo_Rp4.Verbiage, lo_BodyFont, lo_Brush, lln_X(0), lln_Y)
                        ' The WBF rate prints as a plain number with two to six decimals and no %
                        ' sign. Example: 0.022 prints as 0.022.
                        ls_Text = Format(lo_Rp4.ColumnA, "0.00####")
                        lo_SizeF = .MeasureString(ls_Text, lo_BodyFont)
                        ln_W = lo_SizeF.Width
                        lln_X2 = lln_X(1) - ln_W
                        .DrawString(ls_Text, lo_BodyFont, lo_Brush, lln_X2, lln_Y)
                    Case 14
                        ' Row 14 jumps back up to row 9's line and prints in the right-hand block.
                        ' In body line heights, rows 9 to 13 sit at Y2, +2, +4, +6 and +8, row 14
                        ' is reached at Y2+10, so lln_Y3 becomes Y2+13 for row 17.
                        lln_Y3 = lln_Y + ln_LineHt * 3
                        lln_Y = lln_Y2
                        .DrawString(lo_Rp4.Verbiage, lo_BodyFont, lo_Brush, lln_X(5), lln_Y)
                        ' Column D
                        ls_Text = Format(lo_Rp4.ColumnA, "0.00")
                        lo_SizeF = .MeasureString(ls_Text, lo_BodyFont)
                        ln_W = lo_SizeF.Width
                        lln_X2 = lln_X(4) - ln_W
                        .DrawString(ls_Text, lo_BodyFont, lo_Brush, lln_X2, lln_Y)
                        ' With this step and the loop's own two lines, row 15 lands at Y2+6 and
                        ' row 16 at Y2+8, below row 14 in the right-hand block.
                        lln_Y += ln_LineHt * 4
                    Case 15, 16     ' Print only if applied to the trust fund
                        ' The setting text is converted to Boolean implicitly, so the default "0"
                        ' hides both rows. It is the same yearly Offset setting that numbered the
                        ' row 17 label.
                        If go_Company.GetSettingYear("Report:" & go_RpController.Tag, "Offset", "0") Then
                            .DrawString(lo_Rp4.Verbiage, lo_BodyFont, lo_Brush, lln_X(5), lln_Y)
                            ls_Text = Format(lo_Rp4.ColumnA, "0.00")
                            lo_SizeF = .MeasureString(ls_Text, lo_BodyFont)
                            ln_W = lo_SizeF.Width
                            lln_X2 = lln_X(4) - ln_W
                            .DrawString(ls_Text, lo_BodyFont, lo_Brush, lln_X2, lln_Y)
                        End If
                    Case 17
                        ' Monthly is a company setting rather than a per-year one, and the block
                        ' is shown unless it is turned off.
                        If go_Company.GetSetting("Report:" & go_RpController.Tag, "Monthly", "1") Then
                            ' When Monthly is off, row 17 draws nothing at all. When it is on, its
                            ' block starts at lln_Y3 with its own month headings.
                            lln_Y = lln_Y3
                            ' Print the columns
                            ls_Text = "1st Month"
                            lo_SizeF = .MeasureString(ls_Text, lo_HeadFont)
                            ln_W = lo_SizeF.Width
                            .DrawString(ls_Text, lo_HeadFont, lo_Brush, lln_X(1) - ln_W, lln_Y)
                            ls_Text = "2nd Month"
                            lo_SizeF = .MeasureString(ls_Text, lo_HeadFont)
                            ln_W = lo_SizeF.Width
                            .DrawString(ls_Text, lo_HeadFont, lo_Brush, lln_X(2) - ln_W, lln_Y)
                            ls_Text = "3rd Month"
                            lo_SizeF = .MeasureString(ls_Text, lo_HeadFont)
                            ln_W = lo_SizeF.Width
                            .DrawString(ls_Text, lo_HeadFont, lo_Brush, lln_X(3) - ln_W, lln_Y)
                            ls_Text = "Total"
                            lo_SizeF = .MeasureString(ls_Text, lo_HeadFont)
                            ln_W = lo_SizeF.Width
                            .DrawString(ls_Text, lo_HeadFont, lo_Brush, lln_X(4) - ln_W, lln_Y)
                            lln_Y += ln_HeadLineHt * 1.3D
                            .DrawString(lo_Rp4.Verbiage, lo_BodyFont, lo_Brush, lln_X(0), lln_Y)
                            ' A,B,C,D
                            ls_Text = Format(lo_Rp4.ColumnA, "0.00")
                            lo_SizeF = .MeasureString(ls_Text, lo_BodyFont)
                            ln_W = lo_SizeF.Width
                            lln_X2 = lln_X(1) - ln_W
                            .DrawString(ls_Text, lo_BodyFont, lo_Brush, lln_X2, lln_Y)
                            ls_Text = Format(lo_Rp4.ColumnB, "0.00")
                            lo_SizeF = .MeasureString(ls_Text, lo_BodyFont)
                            ln_W = lo_SizeF.Width
                            lln_X2 = lln_X(2) - ln_W
                            .DrawString(ls_Text, lo_BodyFont, lo_Brush, lln_X2, lln_Y)
                            ls_Text = Format(lo_Rp4.ColumnC, "0.00")
                            lo_SizeF = .MeasureString(ls_Text, lo_BodyFont)
                            ln_W = lo_SizeF.Width
                            lln_X2 = lln_X(3) - ln_W
                            .DrawString(ls_Text, lo_BodyFont, lo_Brush, lln_X2, lln_Y)
                            ls_Text = Format(lo_Rp4.ColumnD, "0.00")
                            lo_SizeF = .MeasureString(ls_Text, lo_BodyFont)
                            ln_W = lo_SizeF.Width
                            lln_X2 = lln_X(4) - ln_W
                            .DrawString(ls_Text, lo_BodyFont, lo_Brush, lln_X2, lln_Y)
                        End If
                End Select
                ' Every row advances two lines, including rows whose drawing was skipped. The
                ' steps after row 17 have no effect because nothing follows it.
                lln_Y += ln_LineHt * 2
            Loop
        End With
    End Sub
    ''' <summary>
    ''' Printout on the state form
    ''' </summary>
    ''' <param name="PArgs"></param>
    ''' <remarks></remarks>
    Public Shared Sub PrintForm(ByVal PArgs As System.Drawing.Printing.PrintPageEventArgs)
        ' Places values on fixed positions of the preprinted form. Rows are located by absolute
        ' form rows, so the order of the list does not matter. The Form option adds the header and
        ' the rate rows; any other option that reaches here prints only the figures. Example: with
        ' no UpDown shift, row 5 lands at 8 + 28 × 16.6667 ≈ 474.7 units from the top.
        Dim lo_BodyFont As Font
        Dim lo_Brush As Brush
        Dim ln_LineHt As Integer
        Dim ln_FormLineHt As Single
        Dim lln_Left As Single
        Dim lln_Top As Single
        Dim lln_X(4) As Single
        Dim lln_Y As Single
        Dim lln_X2 As Single
        Dim ln_I As Integer
        Dim lo_Rp4 As RpDataType
        Dim ls_Text As String
        Dim ln_W As Single
        Dim lo_SizeF As SizeF

        ' Print the state OR form
        ln_FormLineHt = 16.6667   ' Font size 11
        lo_BodyFont = go_RpController.BodyFont
        lo_Brush = New SolidBrush(Color.Black)
        ' The body font height is used only to space the company name and address lines in the
        ' header.
        ln_LineHt = lo_BodyFont.GetHeight(PArgs.Graphics)
        ' Form positions are measured from lln_Top in fixed rows of ln_FormLineHt rather than the
        ' body font height, so they do not move with the font. LeftRight and UpDown shift
        ' everything to line up with the printer.
        lln_Left = 0
        lln_Top = 8
        ' The alignment offsets are added once to the origin, so every header and data position
        ' moves together.
        lln_Left += go_RpController.LeftRight
        lln_Top += go_RpController.UpDown
        ' Value columns end 320, 470, 620 and 770 units from the left edge, and values are
        ' right-aligned on these edges.
        lln_X(1) = lln_Left + 320
        lln_X(2) = lln_X(1) + 150
        lln_X(3) = lln_X(2) + 150
        lln_X(4) = lln_X(3) + 150
        PArgs.HasMorePages = False

        With PArgs.Graphics
            ' Print the form
            If go_RpController.FormOption = cEnumB.RpFormOption.Form Then
                ' Print the header
                lln_Y = lln_Top + ln_FormLineHt * 3 - 8
                ' The header is printed only with the Form option; otherwise the preprinted header
                ' area is left blank.
                .DrawString(go_Company.Name, lo_BodyFont, lo_Brush, lln_Left + 20, lln_Y)
                lln_Y += ln_LineHt
                ' Each address line is printed one body line lower. An empty Lines array has an
                ' upper bound of −1 and prints nothing.
                For ln_I = 0 To go_Company.Address.Lines.GetUpperBound(0)
                    .DrawString(go_Company.Address.Lines(ln_I), lo_BodyFont, lo_Brush, lln_Left + 20, lln_Y)
                    lln_Y += ln_LineHt
                Next
                ' Accounting number
                ls_Text = clsCoState.GetAccountUI("OR")
                .DrawString(ls_Text, lo_BodyFont, lo_Brush, lln_Left + 580, lln_Top + ln_FormLineHt * 4)
                ' Quarter/year
                ls_Text = (cGen.Quarter(go_RpController.DateStart) + 1) & "/" & Format(go_RpController.DateStart, "yy")
                .DrawString(ls_Text, lo_BodyFont, lo_Brush, lln_Left + 750, lln_Top + ln_FormLineHt * 4)
                ' Due date
                ls_Text = Format(md_DateDue, go_Company.DateFormat)
                .DrawString(ls_Text, lo_BodyFont, lo_Brush, lln_Left + 600, lln_Top + ln_FormLineHt * 6)
                ' EIN
                ls_Text = go_Company.GetSetting("Federal", "EIN", "")
                .DrawString(ls_Text, lo_BodyFont, lo_Brush, lln_Left + 80, lln_Top + ln_FormLineHt * 8 - 8)
            End If
            ' Data
            ' Employee count 1,2,3,4
            lln_Y = lln_Top + ln_FormLineHt * 14
            ls_Text = CStr(mu_RpEmCount.Month1)
            lo_SizeF = .MeasureString(ls_Text, lo_BodyFont)
            ln_W = lo_SizeF.Width
            lln_X2 = lln_X(1) - ln_W
            .DrawString(ls_Text, lo_BodyFont, lo_Brush, lln_X2, lln_Y)
            ls_Text = CStr(mu_RpEmCount.Month2)
            lo_SizeF = .MeasureString(ls_Text, lo_BodyFont)
            ln_W = lo_SizeF.Width
            lln_X2 = lln_X(2) - ln_W
            .DrawString(ls_Text, lo_BodyFont, lo_Brush, lln_X2, lln_Y)
            ls_Text = CStr(mu_RpEmCount.Month3)
            lo_SizeF = .MeasureString(ls_Text, lo_BodyFont)
            ln_W = lo_SizeF.Width
            lln_X2 = lln_X(3) - ln_W
            .DrawString(ls_Text, lo_BodyFont, lo_Brush, lln_X2, lln_Y)
            ls_Text = CStr(mu_RpEmCount.Total)
            lo_SizeF = .MeasureString(ls_Text, lo_BodyFont)
            ln_W = lo_SizeF.Width
            lln_X2 = lln_X(4) - ln_W
            .DrawString(ls_Text, lo_BodyFont, lo_Brush, lln_X2, lln_Y)

            ' Data
            For Each lo_Rp4 In mo_RpDataAL
                ' Each element is unboxed to a copy, which is enough here because nothing is
                ' written back.
                Select Case lo_Rp4.LineNumber
                    Case 1
                        lln_Y = lln_Top + ln_FormLineHt * 20
                        ls_Text = Format(lo_Rp4.ColumnA, "0.00")
                        lo_SizeF = .MeasureString(ls_Text, lo_BodyFont)
                        ln_W = lo_SizeF.Width
                        lln_X2 = lln_X(1) - ln_W
                        .DrawString(ls_Text, lo_BodyFont, lo_Brush, lln_X2, lln_Y)
                        ls_Text = Format(lo_Rp4.ColumnB, "0.00")
                        lo_SizeF = .MeasureString(ls_Text, lo_BodyFont)
                        ln_W = lo_SizeF.Width
                        lln_X2 = lln_X(2) - ln_W
                        .DrawString(ls_Text, lo_BodyFont, lo_Brush, lln_X2, lln_Y)
                        ' The string setting is converted to Boolean implicitly. A true TriMet or
                        ' Lane setting suppresses column C or D, but only in row 1; rows 5, 6 and
                        ' 8 still print those columns.
                        If Not go_Company.GetSetting("Report:" & go_RpController.Tag, "TriMet", "0") Then
                            ls_Text = Format(lo_Rp4.ColumnC, "0.00")
                            lo_SizeF = .MeasureString(ls_Text, lo_BodyFont)
                            ln_W = lo_SizeF.Width
                            lln_X2 = lln_X(3) - ln_W
                            .DrawString(ls_Text, lo_BodyFont, lo_Brush, lln_X2, lln_Y)
                        End If
                        If Not go_Company.GetSetting("Report:" & go_RpController.Tag, "Lane", "0") Then
                            ls_Text = Format(lo_Rp4.ColumnD, "0.00")
                            lo_SizeF = .MeasureString(ls_Text, lo_BodyFont)
                            ln_W = lo_SizeF.Width
                            lln_X2 = lln_X(4) - ln_W
                            .DrawString(ls_Text, lo_BodyFont, lo_Brush, lln_X2, lln_Y)
                        End If
                    Case 2
                        lln_Y = lln_Top + ln_FormLineHt * 22
                        ' A
                        ls_Text = Format(lo_Rp4.ColumnA, "0.00")
                        lo_SizeF = .MeasureString(ls_Text, lo_BodyFont)
                        ln_W = lo_SizeF.Width
                        lln_X2 = lln_X(1) - ln_W
                        .DrawString(ls_Text, lo_BodyFont, lo_Brush, lln_X2, lln_Y)
                    Case 3
                        lln_Y = lln_Top + ln_FormLineHt * 24
                        ' A
                        ls_Text = Format(lo_Rp4.ColumnA, "0.00")
                        lo_SizeF = .MeasureString(ls_Text, lo_BodyFont)
                        ln_W = lo_SizeF.Width
                        lln_X2 = lln_X(1) - ln_W
                        .DrawString(ls_Text, lo_BodyFont, lo_Brush, lln_X2, lln_Y)
                    Case 4
                        ' Rates are printed only when the full form, header included, is printed.
                        If go_RpController.FormOption = cEnumB.RpFormOption.Form Then
                            lln_Y = lln_Top + ln_FormLineHt * 26
                            ' The form takes a decimal fraction rather than a percent, so 2.4
                            ' prints as .024, with no leading zero.
                            ls_Text = Format(lo_Rp4.ColumnA / 100, "#.000###")
                            lo_SizeF = .MeasureString(ls_Text, lo_BodyFont)
                            ln_W = lo_SizeF.Width
                            lln_X2 = lln_X(1) - ln_W
                            .DrawString(ls_Text, lo_BodyFont, lo_Brush, lln_X2, lln_Y)
                            ls_Text = Format(lo_Rp4.ColumnC / 100, "#.000###")
                            lo_SizeF = .MeasureString(ls_Text, lo_BodyFont)
                            ln_W = lo_SizeF.Width
                            lln_X2 = lln_X(3) - ln_W
                            .DrawString(ls_Text, lo_BodyFont, lo_Brush, lln_X2, lln_Y)
                            ls_Text = Format(lo_Rp4.ColumnD / 100, "#.000###")
                            lo_SizeF = .MeasureString(ls_Text, lo_BodyFont)
                            ln_W = lo_SizeF.Width
                            lln_X2 = lln_X(4) - ln_W
                            .DrawString(ls_Text, lo_BodyFont, lo_Brush, lln_X2, lln_Y)
                        End If
                    Case 5
                        lln_Y = lln_Top + ln_FormLineHt * 28
                        ' A,B,C,D
                        ls_Text = Format(lo_Rp4.ColumnA, "0.00")
                        lo_SizeF = .MeasureString(ls_Text, lo_BodyFont)
                        ln_W = lo_SizeF.Width
                        lln_X2 = lln_X(1) - ln_W
                        .DrawString(ls_Text, lo_BodyFont, lo_Brush, lln_X2, lln_Y)
                        ls_Text = Format(lo_Rp4.ColumnB, "0.00")
                        lo_SizeF = .MeasureString(ls_Text, lo_BodyFont)
                        ln_W = lo_SizeF.Width
                        lln_X2 = lln_X(2) - ln_W
                        .DrawString(ls_Text, lo_BodyFont, lo_Brush, lln_X2, lln_Y)
                        ls_Text = Format(lo_Rp4.ColumnC, "0.00")
                        lo_SizeF = .MeasureString(ls_Text, lo_BodyFont)
                        ln_W = lo_SizeF.Width
                        lln_X2 = lln_X(3) - ln_W
                        .DrawString(ls_Text, lo_BodyFont, lo_Brush, lln_X2, lln_Y)
                        ls_Text = Format(lo_Rp4.ColumnD, "0.00")
                        lo_SizeF = .MeasureString(ls_Text, lo_BodyFont)
                        ln_W = lo_SizeF.Width
                        lln_X2 = lln_X(4) - ln_W
                        .DrawString(ls_Text, lo_BodyFont, lo_Brush, lln_X2, lln_Y)
                    Case 6
                        lln_Y = lln_Top + ln_FormLineHt * 30
                        ' A,B,C,D
                        ls_Text = Format(lo_Rp4.ColumnA, "0.00")
                        lo_SizeF = .MeasureString(ls_Text, lo_BodyFont)
                        ln_W = lo_SizeF.Width
                        lln_X2 = lln_X(1) - ln_W
                        .DrawString(ls_Text, lo_BodyFont, lo_Brush, lln_X2, lln_Y)
                        ls_Text = Format(lo_Rp4.ColumnB, "0.00")
                        lo_SizeF = .MeasureString(ls_Text, lo_BodyFont)
                        ln_W = lo_SizeF.Width
                        lln_X2 = lln_X(2) - ln_W
                        .DrawString(ls_Text, lo_BodyFont, lo_Brush, lln_X2, lln_Y)
                        ls_Text = Format(lo_Rp4.ColumnC, "0.00")
                        lo_SizeF = .MeasureString(ls_Text, lo_BodyFont)
                        ln_W = lo_SizeF.Width
                        lln_X2 = lln_X(3) - ln_W
                        .DrawString(ls_Text, lo_BodyFont, lo_Brush, lln_X2, lln_Y)
                        ls_Text = Format(lo_Rp4.ColumnD, "0.00")
                        lo_SizeF = .MeasureString(ls_Text, lo_BodyFont)
                        ln_W = lo_SizeF.Width
                        lln_X2 = lln_X(4) - ln_W
                        .DrawString(ls_Text, lo_BodyFont, lo_Brush, lln_X2, lln_Y)
                    Case 7
                        lln_Y = lln_Top + ln_FormLineHt * 32
                        ' A
                        ls_Text = Format(lo_Rp4.ColumnA, "0.00")
                        lo_SizeF = .MeasureString(ls_Text, lo_BodyFont)
                        ln_W = lo_SizeF.Width
                        lln_X2 = lln_X(1) - ln_W
                        .DrawString(ls_Text, lo_BodyFont, lo_Brush, lln_X2, lln_Y)
                    Case 8
                        lln_Y = lln_Top + ln_FormLineHt * 34
                        ' A,B,C,D
                        ls_Text = Format(lo_Rp4.ColumnA, "0.00")
                        lo_SizeF = .MeasureString(ls_Text, lo_BodyFont)
                        ln_W = lo_SizeF.Width
                        lln_X2 = lln_X(1) - ln_W
                        .DrawString(ls_Text, lo_BodyFont, lo_Brush, lln_X2, lln_Y)
                        ls_Text = Format(lo_Rp4.ColumnB, "0.00")
                        lo_SizeF = .MeasureString(ls_Text, lo_BodyFont)
                        ln_W = lo_SizeF.Width
                        lln_X2 = lln_X(2) - ln_W
                        .DrawString(ls_Text, lo_BodyFont, lo_Brush, lln_X2, lln_Y)
                        ls_Text = Format(lo_Rp4.ColumnC, "0.00")
                        lo_SizeF = .MeasureString(ls_Text, lo_BodyFont)
                        ln_W = lo_SizeF.Width
                        lln_X2 = lln_X(3) - ln_W
                        .DrawString(ls_Text, lo_BodyFont, lo_Brush, lln_X2, lln_Y)
                        ls_Text = Format(lo_Rp4.ColumnD, "0.00")
                        lo_SizeF = .MeasureString(ls_Text, lo_BodyFont)
                        ln_W = lo_SizeF.Width
                        lln_X2 = lln_X(4) - ln_W
                        .DrawString(ls_Text, lo_BodyFont, lo_Brush, lln_X2, lln_Y)
                    Case 9
                        lln_Y = lln_Top + ln_FormLineHt * 40
                        ' A
                        ls_Text = CStr(lo_Rp4.ColumnA)
                        lo_SizeF = .MeasureString(ls_Text, lo_BodyFont)
                        ln_W = lo_SizeF.Width
                        lln_X2 = lln_X(1) - ln_W
                        .DrawString(ls_Text, lo_BodyFont, lo_Brush, lln_X2, lln_Y)
                    Case 10
                        ' Unlike row 4, the WBF rate is not divided by 100 before printing.
                        ' Example: 0.022 prints as ".022".
                        If go_RpController.FormOption = cEnumB.RpFormOption.Form Then
                            lln_Y = lln_Top + ln_FormLineHt * 42
                            ' A
                            ls_Text = Format(lo_Rp4.ColumnA, "#.000###")
                            lo_SizeF = .MeasureString(ls_Text, lo_BodyFont)
                            ln_W = lo_SizeF.Width
                            lln_X2 = lln_X(1) - ln_W
                            .DrawString(ls_Text, lo_BodyFont, lo_Brush, lln_X2, lln_Y)
                        End If
                    Case 11
                        lln_Y = lln_Top + ln_FormLineHt * 44
                        ' A
                        ls_Text = Format(lo_Rp4.ColumnA, "0.00")
                        lo_SizeF = .MeasureString(ls_Text, lo_BodyFont)
                        ln_W = lo_SizeF.Width
                        lln_X2 = lln_X(1) - ln_W
                        .DrawString(ls_Text, lo_BodyFont, lo_Brush, lln_X2, lln_Y)
                    Case 12
                        lln_Y = lln_Top + ln_FormLineHt * 46
                        ' A
                        ls_Text = Format(lo_Rp4.ColumnA, "0.00")
                        lo_SizeF = .MeasureString(ls_Text, lo_BodyFont)
                        ln_W = lo_SizeF.Width
                        lln_X2 = lln_X(1) - ln_W
                        .DrawString(ls_Text, lo_BodyFont, lo_Brush, lln_X2, lln_Y)
                    Case 13
                        lln_Y = lln_Top + ln_FormLineHt * 48
                        ' A
                        ls_Text = Format(lo_Rp4.ColumnA, "0.00")
                        lo_SizeF = .MeasureString(ls_Text, lo_BodyFont)
                        ln_W = lo_SizeF.Width
                        lln_X2 = lln_X(1) - ln_W
                        .DrawString(ls_Text, lo_BodyFont, lo_Brush, lln_X2, lln_Y)
                    Case 14
                        ' Row 14 goes to form row 38, above row 9 at form row 40, in the last
                        ' column, whatever order the list holds.
                        lln_Y = lln_Top + ln_FormLineHt * 38
                        ' D
                        ls_Text = Format(lo_Rp4.ColumnA, "0.00")
                        lo_SizeF = .MeasureString(ls_Text, lo_BodyFont)
                        ln_W = lo_SizeF.Width
                        lln_X2 = lln_X(4) - ln_W
                        .DrawString(ls_Text, lo_BodyFont, lo_Brush, lln_X2, lln_Y)
                    Case 15     ' Trust fund with offset only
                        If go_Company.GetSettingYear("Report:" & go_RpController.Tag, "Offset", "0") Then
                            ' Rows 15 and 16 share form rows 46 and 48 with rows 12 and 13, but
                            ' they sit 5 units higher and in the last column instead of the first.
                            lln_Y = lln_Top + ln_FormLineHt * 46 - 5
                            ' D
                            ls_Text = Format(lo_Rp4.ColumnA, "0.00")
                            lo_SizeF = .MeasureString(ls_Text, lo_BodyFont)
                            ln_W = lo_SizeF.Width
                            lln_X2 = lln_X(4) - ln_W
                            .DrawString(ls_Text, lo_BodyFont, lo_Brush, lln_X2, lln_Y)
                        End If
                    Case 16     ' Trust fund with offset only
                        If go_Company.GetSettingYear("Report:" & go_RpController.Tag, "Offset", "0") Then
                            lln_Y = lln_Top + ln_FormLineHt * 48 - 5
                            ' D
                            ls_Text = Format(lo_Rp4.ColumnA, "0.00")
                            lo_SizeF = .MeasureString(ls_Text, lo_BodyFont)
                            ln_W = lo_SizeF.Width
                            lln_X2 = lln_X(4) - ln_W
                            .DrawString(ls_Text, lo_BodyFont, lo_Brush, lln_X2, lln_Y)
                        End If
                    Case 17
                        ' The same company-level Monthly setting as the worksheet uses; the
                        ' monthly sums and their total go on form row 56.
                        If go_Company.GetSetting("Report:" & go_RpController.Tag, "Monthly", "1") Then
                            lln_Y = lln_Top + ln_FormLineHt * 56
                            ' 1,2,3,Total
                            ls_Text = Format(lo_Rp4.ColumnA, "0.00")
                            lo_SizeF = .MeasureString(ls_Text, lo_BodyFont)
                            ln_W = lo_SizeF.Width
                            lln_X2 = lln_X(1) - ln_W
                            .DrawString(ls_Text, lo_BodyFont, lo_Brush, lln_X2, lln_Y)
                            ls_Text = Format(lo_Rp4.ColumnB, "0.00")
                            lo_SizeF = .MeasureString(ls_Text, lo_BodyFont)
                            ln_W = lo_SizeF.Width
                            lln_X2 = lln_X(2) - ln_W
                            .DrawString(ls_Text, lo_BodyFont, lo_Brush, lln_X2, lln_Y)
                            ls_Text = Format(lo_Rp4.ColumnC, "0.00")
                            lo_SizeF = .MeasureString(ls_Text, lo_BodyFont)
                            ln_W = lo_SizeF.Width
                            lln_X2 = lln_X(3) - ln_W
                            .DrawString(ls_Text, lo_BodyFont, lo_Brush, lln_X2, lln_Y)
                            ls_Text = Format(lo_Rp4.ColumnD, "0.00")
                            lo_SizeF = .MeasureString(ls_Text, lo_BodyFont)
                            ln_W = lo_SizeF.Width
                            lln_X2 = lln_X(4) - ln_W
                            .DrawString(ls_Text, lo_BodyFont, lo_Brush, lln_X2, lln_Y)
                        End If
                End Select
            Next
        End With
    End Sub
End Class
