' Totals a date range of payroll records for tax reports. PyAddup sums employee pays into
' per-income and per-deduction slots, with optional daily 941 liabilities and optional state UI
' subject and exempt wages. PmtAddup sums deposit payments per deposit and per deposit line.
' PaAddup does the same as PyAddup for aPa pays, with optional daily 945 amounts.
' MonthlyEmployment counts flagged employees for each month of a quarter. All four functions read
' through the shared go_Company.Connection. The three addup functions build fresh arrays indexed
' directly by table Id and sized from SELECT MAX(Id), and no state is kept between calls.
Imports RenbeTix.Support

' The main program's report code names this class RenbeTix.clsRpTax.
Namespace Global.RenbeTix

Public Class clsRpTax
    ''' <summary>
    ''' Runs its passes in a fixed order: net totals, the optional UI link table, income lines,
    ''' deduction setup, deduction pay lines, the 941 employer FICA rebuild, then the percent
    ''' recompute. The last step needs both Calculation and Rate from the setup pass and Pot from
    ''' the pay-line pass, so it must stay after them.
    ''' </summary>
    Public Shared Function PyAddup(ByVal ad_DateStart As Date, ByVal ad_DateEnd As Date, ByVal ab_Do941 As Boolean, ByVal ab_DoUI As Boolean) As PyAddupType
        ' Employer Social Security pot per [month within quarter, day], multiplied by its rate
        ' after the pay loop; day index 0 stays unused because days start at 1.
        Dim l_DayAddup(2, 31) As Decimal
        ' Same per-day pot for the Fed_Med_ER deduction.
        Dim l_NonSSDayAddup(2, 31) As Decimal
        ' Holds the Fed_SS_ER quarter rate, taken from the last matching deduction row.
        Dim ldec_CoTaxDED As Decimal = Nothing
        ' Reused scratch value: first each pay's net, then each rounded daily employer amount,
        ' then the MN UI total.
        Dim ldec_UINonSSLineAddup As Decimal
        ' Holds the Fed_Med_ER quarter rate during the 941 pass, then is reused as scratch for the
        ' MN UI figure.
        Dim ldec_UINonSSPotAddup As Decimal
        ' Ids of the employer FICA deductions found in the 941 pass; both stay 0 when none is
        ' found.
        Dim li_TaxID As Integer = Nothing
        Dim li_UINonSSID As Integer = Nothing
        Dim ldt_Date As Date
        Dim li_Day As Integer
        Dim li_Month As Integer
        Dim li_IDCoDed As Integer
        ' The quarter of the end date chooses which RateN column is read; MonthlyEmployment treats
        ' this result as 0 to 3.
        Dim li_Quarter1 As Integer = cGen.Quarter(ad_DateEnd)
        Dim ldt_Data As DataTable
        Dim ldt_UIData As DataTable = Nothing
        Dim ldr_Row As DataRow
        Dim ldr_Rows() As DataRow
        Dim loda_DataAdapter As OleDb.OleDbDataAdapter
        Dim loda_Command As OleDb.OleDbCommand
        Dim lodr_Reader As OleDb.OleDbDataReader
        Dim ltyp_PyAddup As PyAddupType

        loda_Command = New OleDb.OleDbCommand
        loda_Command.Connection = go_Company.Connection

        loda_Command.CommandText = "SELECT MAX(Id) FROM aCoInc"
        ' Sizing to MAX(Id) gives indexes 0 to max, so each aCoInc Id can index its own slot
        ' directly in the income loop.
        ReDim ltyp_PyAddup.IncData(CInt(loda_Command.ExecuteScalar))

        loda_Command.CommandText = "SELECT MAX(Id) FROM aCoDed"
        ReDim ltyp_PyAddup.DedData(CInt(loda_Command.ExecuteScalar))

        ' Rows are the month within the quarter (0 to 2); columns are the day of the month (1 to
        ' 31).
        ReDim ltyp_PyAddup.Daily941(2, 31)

        With loda_Command
            ' Dates are spliced into the SQL text between DTCHAR marks through VB's Date-to-String
            ' conversion, so that string form must be one the database accepts.
            .CommandText = "SELECT aPy.NetPay FROM aPy WHERE aPy.PayDate BETWEEN " & DTCHAR & ad_DateStart & DTCHAR & " AND " & DTCHAR & ad_DateEnd & DTCHAR & " AND aPy.Status = " & RenbeTix.Support.cEnum.Status.Active
            lodr_Reader = loda_Command.ExecuteReader
            While lodr_Reader.Read
                ldec_UINonSSLineAddup = CDec(lodr_Reader("NetPay"))
                ltyp_PyAddup.TotalNet += ldec_UINonSSLineAddup
                ' Negative nets are also totalled on their own, e.g. nets of 500 and -40 give
                ' TotalNet 460 and TotalNegativeNet -40.
                If ldec_UINonSSLineAddup < 0 Then ltyp_PyAddup.TotalNegativeNet += ldec_UINonSSLineAddup
            End While
            lodr_Reader.Close()
        End With

        'Welcome to the O(n ^ 2) club, compadre (open to new members)

        If ab_DoUI Then
            ' Lists every pay deduction line (IdPy, IdCoDed) whose deduction has a state UI type
            ' anchor, as a lookup of which UI deductions each pay carries. There is no date
            ' filter, so it spans all pays.
            loda_Command.CommandText = "SELECT aPyDed.IdPy, aPyDed.IdCoDed " & _
                "FROM aCoDed INNER JOIN aPyDed ON aCoDed.Id = aPyDed.IdCoDed " & _
                "WHERE aCoDed.Anchor = " & RenbeTix.Support.cEnum.DedAnchor.StateUI & _
                " OR aCoDed.Anchor = " & RenbeTix.Support.cEnum.DedAnchor.MN_WEF & _
                " OR aCoDed.Anchor = " & RenbeTix.Support.cEnum.DedAnchor.NV & _
                " OR aCoDed.Anchor = " & RenbeTix.Support.cEnum.DedAnchor.WI & _
                " OR aCoDed.Anchor = " & RenbeTix.Support.cEnum.DedAnchor.NJ
            loda_DataAdapter = New OleDb.OleDbDataAdapter
            loda_DataAdapter.SelectCommand = loda_Command
            ldt_UIData = New DataTable
            ' Stays Nothing when ab_DoUI is False, which is why every later use sits behind the
            ' same flag.
            loda_DataAdapter.Fill(ldt_UIData)
        End If

        With loda_Command
            ' One row per income line of an active pay in the range, carrying the income's
            ' ReportCode bits.
            .CommandText = "SELECT aPy.Id, aPyInc.IdCoInc, aPyInc.Amount, aPyInc.Calculation, aPyInc.Hours, aPyInc.Flags, aCoInc.ReportCode " & _
                "FROM aPy INNER JOIN (aCoInc INNER JOIN aPyInc ON aCoInc.Id = aPyInc.IdCoInc) ON aPy.Id = aPyInc.IdPy WHERE aPy.PayDate BETWEEN " & DTCHAR & ad_DateStart & DTCHAR & " AND " & DTCHAR & ad_DateEnd & DTCHAR & " AND aPy.Status = " & RenbeTix.Support.cEnum.Status.Active & " ORDER BY aPy.Id"
            loda_DataAdapter = New OleDb.OleDbDataAdapter
            ldt_Data = New DataTable
            loda_DataAdapter.SelectCommand = loda_Command
            loda_DataAdapter.Fill(ldt_Data)
        End With
        For Each ldr_Row In ldt_Data.Rows
            ' li_IDCoDed is reused here to hold the aCoInc Id.
            li_IDCoDed = CInt(ldr_Row("IdCoInc"))
            ltyp_PyAddup.IncData(li_IDCoDed).HasIncData = True
            ' Amounts from all pays add into one slot per income.
            ltyp_PyAddup.IncData(li_IDCoDed).Amount += CDec(ldr_Row("Amount"))
            ' ReportCode is a bit set, so one income line can count as non-monetary, tips and sick pay
            ' at the same time.
            If (CInt(ldr_Row("ReportCode")) And RenbeTix.Support.cEnum.ReportCode.Vacation) = RenbeTix.Support.cEnum.ReportCode.Vacation Then ltyp_PyAddup.IncData(li_IDCoDed).IsNonMonetary = True
            ' Tips and sick pay are totalled across all incomes, not per income slot.
            If (CInt(ldr_Row("ReportCode")) And RenbeTix.Support.cEnum.ReportCode.Tips) = RenbeTix.Support.cEnum.ReportCode.Tips Then ltyp_PyAddup.TotalTips += CDec(ldr_Row("Amount"))
            If (CInt(ldr_Row("ReportCode")) And RenbeTix.Support.cEnum.ReportCode.SickPay) = RenbeTix.Support.cEnum.ReportCode.SickPay Then ltyp_PyAddup.TotalSickPay += CDec(ldr_Row("Amount"))

            'check for non SS
            If ab_DoUI Then
                ' Finds this pay's UI deductions. For each one whose Id bit cGen.BitCheck reports
                ' set in the income line's Flags string, the income amount counts toward that
                ' deduction's Subject. For example, an 800 income line with the bit for deduction
                ' 12 set adds 800 to DedData(12).Subject.
                ldr_Rows = ldt_UIData.Select("IdPy = " & ldr_Row("Id"))
                For Each ldr_UISSRow As DataRow In ldr_Rows
                    If cGen.BitCheck(CStr(ldr_Row("Flags")), CInt(ldr_UISSRow("IdCoDed"))) Then
                        ltyp_PyAddup.DedData(CInt(ldr_UISSRow("IdCoDed"))).Subject += CDec(ldr_Row("Amount"))
                    End If
                Next
            End If

        Next


        'CoDed Data
        With loda_Command
            ' Loads the setup of every active deduction together with its deposit line. The rate
            ' column name is Rate followed by the quarter number, e.g. Rate2 when cGen.Quarter
            ' returns 2, aliased to Rate. Deductions without a matching aCoDpoLine drop out of the
            ' INNER JOIN.
            .CommandText = "SELECT aCoDed.Id, aCoDed.Payer, aCoDed.TaxDed, aCoDed.Anchor, aCoDed.Calculation, aCoDed.TaxState, aCoDed.Rate" & li_Quarter1 & " AS Rate, aCoDed.Wagebase, aCoDed.ReportCode, aCoDpoLine.IdCoDpo, aCoDpoLine.Id AS IdCoDpoLine" & _
                " FROM aCoDpoLine INNER JOIN aCoDed ON aCoDpoLine.Id = aCoDed.IdCoDpoLine" & _
                " WHERE aCoDed.Status = " & RenbeTix.Support.cEnum.Status.Active

            lodr_Reader = .ExecuteReader
        End With

        While lodr_Reader.Read
            li_IDCoDed = CInt(lodr_Reader("Id"))
            ' HasDedData marks slots that have setup; Ids with no active deduction keep default
            ' zeros.
            ltyp_PyAddup.DedData(li_IDCoDed).HasDedData = True
            ltyp_PyAddup.DedData(li_IDCoDed).IdCoDpo = CInt(lodr_Reader("IdCoDpo"))
            ltyp_PyAddup.DedData(li_IDCoDed).IdCoDpoLine = CInt(lodr_Reader("IdCoDpoLine"))
            ltyp_PyAddup.DedData(li_IDCoDed).Payer = CType(CInt(lodr_Reader("Payer")), RenbeTix.Support.cEnum.DedPayer)
            ltyp_PyAddup.DedData(li_IDCoDed).TaxDed = CType(CInt(lodr_Reader("TaxDed")), RenbeTix.Support.cEnum.TaxDed)
            ltyp_PyAddup.DedData(li_IDCoDed).Anchor = CType(CInt(lodr_Reader("Anchor")), RenbeTix.Support.cEnum.DedAnchor)
            ltyp_PyAddup.DedData(li_IDCoDed).Calculation = CType(CInt(lodr_Reader("Calculation")), RenbeTix.Support.cEnum.DedCalculation)
            ' Rate is a percent; later steps divide it by 100.
            ltyp_PyAddup.DedData(li_IDCoDed).Rate = CDec(lodr_Reader("Rate"))
            ltyp_PyAddup.DedData(li_IDCoDed).Wagebase = CDec(lodr_Reader("Wagebase"))
            ltyp_PyAddup.DedData(li_IDCoDed).ReportCode = CType(CInt(lodr_Reader("ReportCode")), RenbeTix.Support.cEnum.ReportCode)
            ltyp_PyAddup.DedData(li_IDCoDed).State = CStr(lodr_Reader("TaxState"))
        End While
        lodr_Reader.Close()

        With loda_Command
            ' One row per deduction line of an active pay in the range. RateX carries the quarter
            ' rate so the 941 pass has it on each row.
            .CommandText = "SELECT aPy.Id, IdCoDed, Pot, Amount, Anchor, PayDate, aPyDed.Flags, Rate" & li_Quarter1 & " AS RateX" & _
                " FROM aPy INNER JOIN (aCoDed INNER JOIN aPyDed ON aCoDed.Id = aPyDed.IdCoDed) ON aPy.Id = aPyDed.IdPy" & _
                " WHERE PayDate BETWEEN " & DTCHAR & ad_DateStart & DTCHAR & " AND " & _
                DTCHAR & ad_DateEnd & DTCHAR & " AND aPy.Status = " & RenbeTix.Support.cEnum.Status.Active


            loda_DataAdapter = New OleDb.OleDbDataAdapter
            ldt_Data = New DataTable
            loda_DataAdapter.SelectCommand = loda_Command
            loda_DataAdapter.Fill(ldt_Data)
        End With


        For Each ldr_Row In ldt_Data.Rows
            li_IDCoDed = CInt(ldr_Row("IdCoDed"))
            ltyp_PyAddup.DedData(li_IDCoDed).HasDedDataInPay = True
            ' Pot and Amount add up over all pays in the range.
            ltyp_PyAddup.DedData(li_IDCoDed).Pot += CDec(ldr_Row("Pot"))
            ltyp_PyAddup.DedData(li_IDCoDed).Amount += CDec(ldr_Row("Amount"))

            If ab_Do941 Then
                ldt_Date = CDate(ldr_Row("PayDate"))
                ' Maps a calendar month to its place in the quarter: May gives (5 - 1) Mod 3 = 1,
                ' the second month.
                li_Month = (ldt_Date.Month - 1) Mod 3
                li_Day = ldt_Date.Day

                ' Employee-side and income tax amounts go straight into the day's liability. The
                ' two employer FICA lines instead gather their pots by day, so their tax can be
                ' figured per day after the loop.
                Select Case CInt(ldr_Row("Anchor"))
                    Case cEnum.DedAnchor.Fed_SS_EE, cEnum.DedAnchor.Fed_Med_EE, cEnum.DedAnchor.Fed_IncTax, _
                        cEnum.DedAnchor.State_IncTax, cEnum.DedAnchor.State_SUI, cEnum.DedAnchor.NYC_Tax, _
                        cEnum.DedAnchor.NYS_CFL, cEnum.DedAnchor.AdditionalTax
                        ltyp_PyAddup.Daily941(li_Month, li_Day) += CDec(ldr_Row("Amount"))
                    Case cEnum.DedAnchor.Fed_SS_ER
                        ' Each matching row overwrites the rate and Id, so the last row seen wins.
                        ldec_CoTaxDED = CDec(ldr_Row("RateX"))
                        l_DayAddup(li_Month, li_Day) += CDec(ldr_Row("Pot"))
                        li_TaxID = CInt(ldr_Row("IdCoDed"))
                    Case cEnum.DedAnchor.Fed_Med_ER
                        ldec_UINonSSPotAddup = CDec(ldr_Row("RateX"))
                        l_NonSSDayAddup(li_Month, li_Day) += CDec(ldr_Row("Pot"))
                        li_UINonSSID = CInt(ldr_Row("IdCoDed"))
                End Select
            End If

            'check for non SS, have we been paied by not taxed
            If ab_DoUI Then
                ldr_Rows = ldt_UIData.Select("IdPy = " & ldr_Row("Id"))
                For Each ldr_UISSRow As DataRow In ldr_Rows
                    If cGen.BitCheck(CStr(ldr_Row("Flags")), CInt(ldr_UISSRow("IdCoDed"))) Then
                        ' When this deduction line's Flags has the bit of a UI deduction on the
                        ' same pay, its amount is taken back out of that deduction's Subject and
                        ' added to its Exempt. For example, income of 800 followed by a flagged
                        ' line of 50 leaves Subject 750 and Exempt 50.
                        ltyp_PyAddup.DedData(CInt(ldr_UISSRow("IdCoDed"))).Subject -= CDec(ldr_Row("Amount"))
                        ltyp_PyAddup.DedData(CInt(ldr_UISSRow("IdCoDed"))).Exempt += CDec(ldr_Row("Amount"))
                    End If
                Next
            End If

        Next


        ' Rebuilds each employer FICA Amount from the daily pots in place of the summed stored
        ' amounts, so the deduction total equals the sum of its rounded daily figures in Daily941.
        If ab_Do941 Then
            'clears the C/O ER amount in Quarter Final
            ltyp_PyAddup.DedData(li_TaxID).Amount = 0
            ltyp_PyAddup.DedData(li_UINonSSID).Amount = 0

            'just do it again for the C/O aman
            For li_Month = 0 To 2
                For li_Day = 1 To 31

                    ' Day pot times the rate percent, rounded with cEnum.Round.OneCent; a 1000.00
                    ' pot at 6.2 gives 62.00, added both to the day and to the deduction total.
                    ' Days without pay give 0. If no Fed_SS_ER row was seen, the Id and rate stay
                    ' 0, so slot 0 takes the zeros.
                    ldec_UINonSSLineAddup = cGen.Round(l_DayAddup(li_Month, li_Day) * (ldec_CoTaxDED / 100), cEnum.Round.OneCent)
                    ltyp_PyAddup.Daily941(li_Month, li_Day) += ldec_UINonSSLineAddup
                    ltyp_PyAddup.DedData(li_TaxID).Amount += ldec_UINonSSLineAddup

                    ' Same step for Fed_Med_ER: a 1000.00 pot at 1.45 gives 14.50.
                    ldec_UINonSSLineAddup = cGen.Round(l_NonSSDayAddup(li_Month, li_Day) * (ldec_UINonSSPotAddup / 100), cEnum.Round.OneCent)
                    ltyp_PyAddup.Daily941(li_Month, li_Day) += ldec_UINonSSLineAddup
                    ltyp_PyAddup.DedData(li_UINonSSID).Amount += ldec_UINonSSLineAddup

                Next
            Next
        End If


        'Here's where the fun being, let's get our frig on
        'Finally, calculate the %pot for lines
        'And note the exclusion of the FICA Line.
        For li_IDCoDed = 0 To ltyp_PyAddup.DedData.GetUpperBound(0)
            ' The two employer FICA Ids set in the 941 pass are left alone here; when ab_Do941 is
            ' False both are 0, so only slot 0 is skipped.
            Select Case li_IDCoDed
                Case li_TaxID, li_UINonSSID

                Case Else
                    ' Only AgPercent deductions are recomputed. Their Amount is replaced, not
                    ' added to, with Pot times Rate over 100 from the range totals, so the
                    ' pay-by-pay amounts summed earlier are dropped for them.
                    If ltyp_PyAddup.DedData(li_IDCoDed).Calculation = RenbeTix.Support.cEnum.DedCalculation.AgPercent Then

                        If ltyp_PyAddup.DedData(li_IDCoDed).Anchor = RenbeTix.Support.cEnum.DedAnchor.StateUI AndAlso ltyp_PyAddup.DedData(li_IDCoDed).State = "MN" Then
                            'yes, this is sick, I have to remanipulate it when I read it from the report as it get's truncated by the file when it's printed
                            ldec_UINonSSPotAddup = cGen.Round(ltyp_PyAddup.DedData(li_IDCoDed).Pot * ltyp_PyAddup.DedData(li_IDCoDed).Rate / 100, cEnum.Round.OneCent)
                            ldec_UINonSSLineAddup = cGen.Round(ldec_UINonSSPotAddup, cEnum.Round.TruncateToDollars)
                            ldec_UINonSSPotAddup = cGen.Round(ldec_UINonSSPotAddup * 0.14D, cEnum.Round.TruncateToDollars)
                            ldec_UINonSSLineAddup += ldec_UINonSSPotAddup
                            ldec_CoTaxDED = cGen.Round(ldec_UINonSSLineAddup * 0, cEnum.Round.TruncateToDollars)
                            ltyp_PyAddup.DedData(li_IDCoDed).Amount = ldec_UINonSSLineAddup + ldec_CoTaxDED
                        ElseIf ltyp_PyAddup.DedData(li_IDCoDed).Anchor = cEnum.DedAnchor.MN_WEF Then
                            ' MN_WEF is the same product truncated to dollars, e.g. a pot of 10000
                            ' at 0.1 gives 10.
                            ltyp_PyAddup.DedData(li_IDCoDed).Amount = cGen.Round(ltyp_PyAddup.DedData(li_IDCoDed).Pot * ltyp_PyAddup.DedData(li_IDCoDed).Rate / 100, cEnum.Round.TruncateToDollars)
                        Else
                            ' Every other AgPercent line keeps cents: a pot of 20000 at 2.7 gives
                            ' 540.00.
                            ltyp_PyAddup.DedData(li_IDCoDed).Amount = cGen.Round(ltyp_PyAddup.DedData(li_IDCoDed).Pot * ltyp_PyAddup.DedData(li_IDCoDed).Rate / 100, cEnum.Round.OneCent)
                        End If

                    End If

            End Select
        Next
        Return ltyp_PyAddup
    End Function

    ''' <summary>
    ''' Sums deposit payments in the range. Header totals per deposit come from one query, then one
    ''' query per deposit Id fetches its lines.
    ''' </summary>
    Public Shared Function PmtAddup(ByVal ad_DateStart As Date, ByVal ad_DateEnd As Date) As PmtAddupType
        Dim loda_Command As New OleDb.OleDbCommand
        Dim loda_DataAdapter As OleDb.OleDbDataAdapter
        Dim lodr_Reader As OleDb.OleDbDataReader
        Dim li_CoDpoID As Integer
        Dim li_CoDpoLineID As Integer
        Dim ldr_Row As DataRow
        Dim ldt_Data As DataTable
        Dim ltyp_PmtAddup As PmtAddupType

        loda_Command.Connection = go_Company.Connection
        loda_Command.CommandText = "SELECT MAX(Id) FROM aCoDpo"
        ' Sized so each aCoDpo Id indexes its own slot.
        ReDim ltyp_PmtAddup.CoDpoData(CInt(loda_Command.ExecuteScalar))

        ' Every deposit slot, index 0 included, gets a line array sized by the largest aCoDpoLine
        ' Id in the whole table. Lines are therefore indexed by their own Id, not by their
        ' position within the deposit. The same MAX query runs once per slot.
        For li_CoDpoID = 0 To ltyp_PmtAddup.CoDpoData.GetUpperBound(0)
            loda_Command.CommandText = "SELECT MAX(Id) FROM aCoDpoLine"
            ReDim ltyp_PmtAddup.CoDpoData(li_CoDpoID).LineData(CInt(loda_Command.ExecuteScalar))
        Next

        With loda_Command
            .CommandText = "SELECT aPmt.IdCoDpo, aPmt.PaymentAmount, aCoDpo.TaxDed " & _
                " FROM aCoDpo INNER JOIN aPmt ON aCoDpo.Id = aPmt.IdCoDpo" & _
                " WHERE aPmt.DateOfPayment BETWEEN " & DTCHAR & ad_DateStart & DTCHAR & " AND " & _
                DTCHAR & ad_DateEnd & DTCHAR & " AND aPmt.Status = " & RenbeTix.Support.cEnum.Status.Active
            lodr_Reader = .ExecuteReader
        End With

        While lodr_Reader.Read
            'add up header amounts
            li_CoDpoID = CInt(lodr_Reader("IdCoDpo"))
            ltyp_PmtAddup.CoDpoData(li_CoDpoID).HasDpoData = True
            ' TaxDed comes from aCoDpo, so every payment row of one deposit writes the same value.
            ltyp_PmtAddup.CoDpoData(li_CoDpoID).TaxDed = CType(CInt(lodr_Reader("TaxDed")), RenbeTix.Support.cEnum.TaxDed)
            ' Payments to one deposit add together; e.g. payments of 300 and 200 give 500.
            ltyp_PmtAddup.CoDpoData(li_CoDpoID).PaymentAmount += CDec(lodr_Reader("PaymentAmount"))
        End While
        lodr_Reader.Close()

        ' Starts at 1, so index 0 never gets line totals. A query still runs for Ids without
        ' payments, and it simply returns no rows.
        For li_CoDpoID = 1 To ltyp_PmtAddup.CoDpoData.GetUpperBound(0)
            'add up lines amounts
            With loda_Command
                .CommandText = "SELECT aPmtLine.Amount, aPmtLine.IdCoDpoLine, aPmtLine.IsRefund " & _
                   "FROM aPmt INNER JOIN (aCoDpoLine INNER JOIN aPmtLine ON aCoDpoLine.Id = aPmtLine.IdCoDpoLine) ON aPmt.Id = aPmtLine.IdPmt " & _
                   "WHERE aPmt.DateOfPayment BETWEEN " & DTCHAR & ad_DateStart & DTCHAR & " AND " & DTCHAR & ad_DateEnd & DTCHAR & " AND aCoDpoLine.IdCoDpo = " & li_CoDpoID & " AND aPmt.Status = " & RenbeTix.Support.cEnum.Status.Active
                loda_DataAdapter = New OleDb.OleDbDataAdapter
                ldt_Data = New DataTable
                loda_DataAdapter.SelectCommand = loda_Command
                loda_DataAdapter.Fill(ldt_Data)
            End With
            For Each ldr_Row In ldt_Data.Rows

                li_CoDpoLineID = CInt(ldr_Row("IdCoDpoLine"))
                ' IsRefund is set once any line row is a refund and is never cleared. Refund
                ' amounts still add into Amount with their stored sign.
                If CBool(ldr_Row("IsRefund")) Then
                    ltyp_PmtAddup.CoDpoData(li_CoDpoID).LineData(li_CoDpoLineID).IsRefund = True
                End If
                ltyp_PmtAddup.CoDpoData(li_CoDpoID).LineData(li_CoDpoLineID).HasLineData = True
                ltyp_PmtAddup.CoDpoData(li_CoDpoID).LineData(li_CoDpoLineID).Amount += CDec(ldr_Row("Amount"))

            Next

        Next

        Return ltyp_PmtAddup

    End Function

    ''' <summary>
    ''' Follows the same shape as PyAddup for aPa pays: net totals, amounts per aCoCmp, setup per
    ''' aCoTax, then amounts per tax with optional daily 945 sums.
    ''' </summary>
    Public Shared Function PaAddup(ByVal ad_DateStart As Date, ByVal ad_DateEnd As Date, ByVal ab_Do945 As Boolean) As PaAddupType
        Dim loda_Command As New OleDb.OleDbCommand
        Dim loda_DataAdapter As OleDb.OleDbDataAdapter
        Dim lodr_Reader As OleDb.OleDbDataReader
        Dim ldec_NetPay As Decimal
        Dim ldt_Date As Date
        Dim li_CmpID As Integer
        Dim li_TaxID As Integer
        Dim ldr_Row As DataRow
        Dim ldt_Data As DataTable
        Dim ltyp_PaAddup As PaAddupType

        loda_Command.Connection = go_Company.Connection

        loda_Command.CommandText = "SELECT MAX(Id) FROM aCoCmp"
        ' MaxIdOrZero turns an empty table's NULL maximum into 0, giving a one-slot array.
        ReDim ltyp_PaAddup.CmpData(MaxIdOrZero(loda_Command.ExecuteScalar))

        loda_Command.CommandText = "SELECT MAX(Id) FROM aCoTax"
        ReDim ltyp_PaAddup.TaxData(MaxIdOrZero(loda_Command.ExecuteScalar))

        'add up net pay for 945 column 2
        ReDim ltyp_PaAddup.Daily945(11, 31)
        With loda_Command
            .CommandText = "SELECT aPa.NetPay FROM aPa WHERE aPa.PayDate BETWEEN " & DTCHAR & ad_DateStart & DTCHAR & " AND " & DTCHAR & ad_DateEnd & DTCHAR & " AND aPa.Status = " & RenbeTix.Support.cEnum.Status.Active
            lodr_Reader = .ExecuteReader
            While lodr_Reader.Read
                ldec_NetPay = CDec(lodr_Reader("NetPay"))
                ltyp_PaAddup.TotalNet += ldec_NetPay
                If ldec_NetPay < 0 Then ltyp_PaAddup.TotalNegativeNet += ldec_NetPay
            End While
            lodr_Reader.Close()
        End With


        With loda_Command
            .CommandText = "SELECT aPaCmp.IdCoCmp, aPaCmp.Amount, aCoCmp.ReportCode" & _
                " FROM aPa INNER JOIN (aCoCmp INNER JOIN aPaCmp ON aCoCmp.Id = aPaCmp.IdCoCmp) ON aPa.Id = aPaCmp.IdPa" & _
                " WHERE aPa.PayDate BETWEEN " & DTCHAR & ad_DateStart & DTCHAR & " AND " & _
                DTCHAR & ad_DateEnd & DTCHAR & " AND aPa.Status = " & RenbeTix.Support.cEnum.Status.Active
            loda_DataAdapter = New OleDb.OleDbDataAdapter
            ldt_Data = New DataTable
            loda_DataAdapter.SelectCommand = loda_Command
            loda_DataAdapter.Fill(ldt_Data)
        End With

        For Each ldr_Row In ldt_Data.Rows
            'add up header amounts
            li_CmpID = CInt(ldr_Row("IdCoCmp"))
            ltyp_PaAddup.CmpData(li_CmpID).HasCmpData = True
            ' IsNonMonetary sticks once any row carries the non-monetary bit.
            If (CInt(ldr_Row("ReportCode")) And RenbeTix.Support.cEnum.ReportCode.Vacation) = RenbeTix.Support.cEnum.ReportCode.Vacation Then ltyp_PaAddup.CmpData(li_CmpID).IsNonMonetary = True
            ' Amounts from all pays add up per aCoCmp Id.
            ltyp_PaAddup.CmpData(li_CmpID).Amount += CDec(ldr_Row("Amount"))
        Next

        'add up lines amounts

        With loda_Command
            ' Setup for active taxes with their deposit line; taxes without an aCoDpoLine match
            ' drop out of the INNER JOIN.
            .CommandText = "SELECT aCoTax.Id, aCoTax.TaxDed, aCoTax.TaxState, aCoDpoLine.IdCoDpo, aCoDpoLine.Id AS IdCoDpoLine" & _
                " FROM aCoDpoLine INNER JOIN aCoTax ON aCoDpoLine.Id = aCoTax.IdCoDpoLine" & _
                " WHERE aCoTax.Status = " & RenbeTix.Support.cEnum.Status.Active

            lodr_Reader = .ExecuteReader
        End With

        While lodr_Reader.Read
            li_TaxID = CInt(lodr_Reader("Id"))
            ltyp_PaAddup.TaxData(li_TaxID).HasTaxData = True
            ltyp_PaAddup.TaxData(li_TaxID).IdCoDpo = CInt(lodr_Reader("IdCoDpo"))
            ltyp_PaAddup.TaxData(li_TaxID).IdCoDpoLine = CInt(lodr_Reader("IdCoDpoLine"))
            ltyp_PaAddup.TaxData(li_TaxID).TaxDed = CType(CInt(lodr_Reader("TaxDed")), RenbeTix.Support.cEnum.TaxDed)
            ltyp_PaAddup.TaxData(li_TaxID).State = CStr(lodr_Reader("TaxState"))
        End While
        lodr_Reader.Close()

        With loda_Command
            .CommandText = "SELECT aPaTax.IdCoTax, aPa.PayDate, aPaTax.Amount, aCoTax.Anchor" & _
                   " FROM aPa INNER JOIN (aCoTax INNER JOIN aPaTax ON aCoTax.Id = aPaTax.IdCoTax) ON aPa.Id = aPaTax.IdPa" & _
                   " WHERE aPa.PayDate BETWEEN " & DTCHAR & ad_DateStart & DTCHAR & " AND " & DTCHAR & ad_DateEnd & DTCHAR & " AND aPa.Status = " & RenbeTix.Support.cEnum.Status.Active
            loda_DataAdapter = New OleDb.OleDbDataAdapter
            ldt_Data = New DataTable
            loda_DataAdapter.SelectCommand = loda_Command
            loda_DataAdapter.Fill(ldt_Data)
        End With

        For Each ldr_Row In ldt_Data.Rows
            li_TaxID = CInt(ldr_Row("IdCoTax"))
            ltyp_PaAddup.TaxData(li_TaxID).HasTaxDataInPay = True
            ' Anchor is set from the pay rows, so a tax with setup but no pay in the range keeps
            ' the default Anchor.
            ltyp_PaAddup.TaxData(li_TaxID).Anchor = CType(CInt(ldr_Row("Anchor")), RenbeTix.Support.cEnum.TaxAnchor)
            ltyp_PaAddup.TaxData(li_TaxID).Amount += CDec(ldr_Row("Amount"))

            ' do the 945 things
            If ab_Do945 Then
                ldt_Date = CDate(ldr_Row("PayDate"))
                Select Case CInt(ldr_Row("Anchor"))
                    Case cEnum.TaxAnchor.FederalIT, cEnum.TaxAnchor.StateIT, cEnum.TaxAnchor.NYC
                        ' A pay dated March 15 adds to Daily945(2, 15). Only federal, state and
                        ' NYC income tax anchors count.
                        ltyp_PaAddup.Daily945(CInt(ldt_Date.Month - 1), CInt(ldt_Date.Day)) += CDec(ldr_Row("Amount"))
                End Select
            End If
        Next
        Return ltyp_PaAddup
    End Function

    ''' <summary>
    ''' Applied to MAX(Id) results, which are NULL for an empty table and arrive as DBNull; Nothing
    ''' is treated the same way.
    ''' </summary>
    Private Shared Function MaxIdOrZero(ByVal ao_Value As Object) As Integer
        If ao_Value Is Nothing OrElse IsDBNull(ao_Value) Then Return 0
        Return CInt(ao_Value)
    End Function

    ''' <summary>
    ''' One slot per aCoDed Id in PyAddupType.DedData. Setup fields come from aCoDed, Pot and Amount
    ''' from pay lines, and Subject and Exempt from the UI pass. HasDedData marks that setup was
    ''' found, and HasDedDataInPay marks at least one pay line in the range.
    ''' </summary>
    Public Structure DedAddupType
        Public HasDedData As Boolean
        Public HasDedDataInPay As Boolean
        Public IdCoDpo As Integer
        Public IdCoDpoLine As Integer
        Public Payer As RenbeTix.Support.cEnum.DedPayer
        Public TaxDed As RenbeTix.Support.cEnum.TaxDed
        Public Anchor As RenbeTix.Support.cEnum.DedAnchor
        Public Calculation As RenbeTix.Support.cEnum.DedCalculation
        Public Rate As Decimal
        Public Wagebase As Decimal
        Public ReportCode As RenbeTix.Support.cEnum.ReportCode
        Public State As String
        Public Pot As Decimal
        Public Amount As Decimal
        ''' <summary>
        ''' Subject and Exempt are filled only when PyAddup runs with ab_DoUI.
        ''' </summary>
        Public Subject As Decimal
        Public Exempt As Decimal
    End Structure

    ''' <summary>
    ''' One slot per aCoInc Id in PyAddupType.IncData. IsNonMonetary is set when any row for that Id
    ''' carries the ReportCode.Vacation bit.
    ''' </summary>
    Structure IncAddupType
        Dim HasIncData As Boolean
        Dim IsNonMonetary As Boolean
        Dim Amount As Decimal
    End Structure

    ''' <summary>
    ''' Result of PyAddup. IncData and DedData are indexed by table Id, and Daily941 by month within
    ''' the quarter and day.
    ''' </summary>
    Public Structure PyAddupType
        Public TotalNet As Decimal
        Public TotalNegativeNet As Decimal
        Public TotalTips As Decimal
        Public TotalSickPay As Decimal
        Public IncData() As IncAddupType
        Public DedData() As DedAddupType
        ''' <summary>
        ''' Filled only when PyAddup runs with ab_Do941; otherwise it holds zeros.
        ''' </summary>
        Public Daily941(,) As Decimal
    End Structure

    ''' <summary>
    ''' Result of PmtAddup, with one CoDpoData slot per aCoDpo Id.
    ''' </summary>
    Public Structure PmtAddupType
        Public CoDpoData() As CoDpoAddupType
    End Structure

    ''' <summary>
    ''' PaymentAmount sums the header payments; LineData holds one slot per aCoDpoLine Id.
    ''' </summary>
    Public Structure CoDpoAddupType
        Public HasDpoData As Boolean
        Public TaxDed As RenbeTix.Support.cEnum.TaxDed
        Public PaymentAmount As Decimal
        Public LineData() As LineAddupType
    End Structure

    Structure LineAddupType
        Dim HasLineData As Boolean
        Dim IsRefund As Boolean
        Dim Amount As Decimal
    End Structure

    ''' <summary>
    ''' Result of PaAddup. CmpData and TaxData are indexed by table Id, and Daily945 by month of the
    ''' year and day.
    ''' </summary>
    Public Structure PaAddupType
        Public TotalNet As Decimal
        Public TotalNegativeNet As Decimal
        Public CmpData() As CmpAddupType
        Public TaxData() As TaxAddupType
        ''' <summary>
        ''' Holds zeros unless PaAddup runs with ab_Do945.
        ''' </summary>
        Public Daily945(,) As Decimal
    End Structure

    Structure CmpAddupType
        Public HasCmpData As Boolean
        Public IsNonMonetary As Boolean
        Public Amount As Decimal
    End Structure

    ''' <summary>
    ''' HasTaxData marks active setup; HasTaxDataInPay marks at least one aPaTax row in the range.
    ''' </summary>
    Public Structure TaxAddupType
        Public HasTaxData As Boolean
        Public HasTaxDataInPay As Boolean
        Public IdCoDpo As Integer
        Public IdCoDpoLine As Integer
        Public TaxDed As RenbeTix.Support.cEnum.TaxDed
        Public Anchor As RenbeTix.Support.cEnum.TaxAnchor
        Public State As String
        Public Amount As Decimal
    End Structure

    ''' <summary>
    ''' The employee data of the state reports (clsRpTX_State_XX.AlabamaPrintAndColorado.vb), which declare it and use no member of it.
    ''' </summary>
    Public Class AR_EmDataType
    End Class

    ' a...frig, late 941, there has to be a better place than this
    Public Shared Function MonthlyEmployment(ByVal ad_DateStart As Date, ByVal ad_DateEnd As Date, _
        ByVal ai_IDUI As Integer) As Integer()
        ' Counts the employees whose MonthlyEmployment flag string has the bit for each month of
        ' the end date's quarter. Only employees with an active pay in the range carrying
        ' deduction ai_IDUI are counted. The returned array has four counts: index 0 stays 0, and
        ' 1 to 3 are the quarter's months.
        Dim ldr_Reader As OleDb.OleDbDataReader
        Dim li_Month1 As Integer
        Dim li_Month2 As Integer
        Dim li_Month3 As Integer
        Dim loda_Command As OleDb.OleDbCommand
        Dim lstr_BitFlags As String
        Dim li_Count(3) As Integer

        ' Quarter 0 is January to March. A value outside 0 to 3 leaves all three months at 0.
        Select Case cGen.Quarter(ad_DateEnd)
            Case 0
                li_Month1 = 1
                li_Month2 = 2
                li_Month3 = 3
            Case 1
                li_Month1 = 4
                li_Month2 = 5
                li_Month3 = 6
            Case 2
                li_Month1 = 7
                li_Month2 = 8
                li_Month3 = 9
            Case 3
                li_Month1 = 10
                li_Month2 = 11
                li_Month3 = 12
        End Select

        loda_Command = New OleDb.OleDbCommand
        loda_Command.Connection = go_Company.Connection

        With loda_Command
            ' DISTINCT on the employee Id and flag string counts each employee once, however many
            ' pays or deduction lines match.
            .CommandText = "SELECT DISTINCT aEm.Id, MonthlyEmployment" & _
            " FROM (aEm INNER JOIN aPy ON aEm.Id = aPy.IdEm)" & _
            " INNER JOIN aPyDed ON aPy.Id = aPyDed.IdPy" & _
            " WHERE aPy.Status = " & RenbeTix.Support.cEnum.Status.Active & _
            " AND aPy.PayDate BETWEEN " & DTCHAR & ad_DateStart & DTCHAR & _
            " AND " & DTCHAR & ad_DateEnd & DTCHAR & _
            " AND aPyDed.IdCoDed = " & ai_IDUI

            ldr_Reader = .ExecuteReader
        End With


        While ldr_Reader.Read

            lstr_BitFlags = CStr(ldr_Reader("MonthlyEmployment"))
            ' The month number is the bit position checked, e.g. 7, 8 and 9 in quarter 2.
            If RenbeTix.Support.cGen.BitCheck(lstr_BitFlags, li_Month1) Then li_Count(1) += 1
            If RenbeTix.Support.cGen.BitCheck(lstr_BitFlags, li_Month2) Then li_Count(2) += 1
            If RenbeTix.Support.cGen.BitCheck(lstr_BitFlags, li_Month3) Then li_Count(3) += 1
        End While
        ldr_Reader.Close()

        loda_Command.Dispose()

        Return li_Count

    End Function

End Class

End Namespace
