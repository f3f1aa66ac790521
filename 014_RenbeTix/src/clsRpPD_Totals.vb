' Builds and prints a payroll totals report for payrolls with printed status whose pay date falls
' in the report controller's date range. Generate runs one query per section: incomes,
' company-payer taxes, company-payer deductions, leave, employee count, record count and net pay.
' It merges the query rows by Id into the shared list of RpData entries. Each section is a Family
' value and ends with a total row whose Id is 0. PrintPage walks that same list from the
' controller's PrintIndex, drawing a heading each time Family changes and starting a new page near
' the bottom. Generate must run first, because it fills the list and sets the permission flag that
' PrintPage checks.
Option Strict Off
Option Explicit On

Imports System.Windows.Forms
Imports System.Drawing.Printing
Imports SC = RenbeTix.Support.cEnumB

Public Class clsRpPD_Totals
    ''' <summary>
    ''' One report line. Family groups lines into sections: 1 incomes, 2 taxes, 3 deductions, 4
    ''' leave, 5 other totals, 6 the no-data line. Id 0 marks a section total row, which PrintPage
    ''' indents. In Family 5, Id 1 marks a count printed without decimals.
    ''' </summary>
    Private Structure RpData
        Dim Family As Integer
        ''' <summary>
        ''' Bit set of the quantities this income line carries: 1 hours, 2 pieces, 4 sales.
        ''' PrintPage prints only the quantities whose bits are set.
        ''' </summary>
        Dim HourMap As Integer
        Dim Id As Integer
        Dim Title As String
        Dim Calculation As Integer
        ''' <summary>
        ''' For incomes, Hours, Pieces and Sales are all filled from the query's Hours column,
        ''' chosen by the row's Calculation. For leave, Hours holds the used amount.
        ''' </summary>
        Dim Hours As Decimal
        Dim Pieces As Decimal
        Dim Sales As Decimal
        Dim Amount As Decimal
    End Structure
    ''' <summary>
    ''' Shared list of boxed RpData structures, kept in the order added, which is the print order.
    ''' Reading an entry gives a copy of the structure, so each change is written back by index.
    ''' </summary>
    Private Shared mo_RpDataAL As New ArrayList

    ''' <summary>
    ''' OleDb binds ? placeholders by position and ignores the names, so the start date must be
    ''' added before the end date to match "BETWEEN ? AND ?".
    ''' </summary>
    Private Shared Sub AddDateRange(ByVal lo_Cmd As OleDb.OleDbCommand)
        lo_Cmd.Parameters.Add("@DateStart", OleDb.OleDbType.Date).Value = go_RpController.DateStart
        lo_Cmd.Parameters.Add("@DateEnd", OleDb.OleDbType.Date).Value = go_RpController.DateEnd
    End Sub

    ''' <summary>
    ''' Rebuilds the list section by section, in print order. Totals for hours, pieces and sales are
    ''' gathered during the income pass and appended later under Family 5. If permission is missing
    ''' it exits before the list is cleared, and PrintPage then draws only the no-permission notice.
    ''' </summary>
    Public Shared Sub Generate()
        Dim lc_Sql As String
        Dim lo_Cmd As OleDb.OleDbCommand
        Dim lo_Dr As OleDb.OleDbDataReader
        Dim li_i As Integer
        Dim lb_Found As Boolean
        Dim lb_HasData As Boolean
        Dim ln_Total As Decimal
        Dim ln_TotalHours As Decimal
        Dim ln_TotalIncHours As Decimal
        Dim ln_TotalIncPieces As Decimal
        Dim ln_TotalIncSales As Decimal
        Dim li_Count As Integer
        Dim li_IdCo As Integer
        Dim lo_RpData As RpData

        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        'Permissions
        If go_Permissions.Checked(SC.UserPermission.RpPayroll) Then
            go_RpController.PermissionOK = True
        Else
            go_RpController.PermissionOK = False
            Exit Sub
        End If

        'Initialize
        mo_RpDataAL.Clear()
        ' Set when any section total or the employee count row is added. If it stays false, a
        ' single Family 6 placeholder line is appended at the end.
        lb_HasData = False

        'Get Income
        '----------
        lc_Sql = "SELECT aCoInc.Id, Title, aPyInc.Calculation, Hours, Amount "
        ' Each payroll has one row per income, joined to the company income definition for its
        ' Title. Ordering by ListPosition makes entries appear in list order, because an entry is
        ' created at its Id's first row.
        lc_Sql = lc_Sql & "FROM aPy INNER JOIN (aCoInc INNER JOIN aPyInc ON aCoInc.Id = aPyInc.IdCoInc) ON aPy.Id = aPyInc.IdPy "
        ' Status and other enum values are written into the SQL text. Only the dates are passed as
        ' parameters.
        lc_Sql = lc_Sql & "WHERE aPy.Status = " & SC.PayrollStatus.Printed & " "
        lc_Sql = lc_Sql & "AND aPy.PayDate BETWEEN ? AND ? "
        lc_Sql = lc_Sql & "ORDER BY aCoInc.ListPosition;"
        lo_Cmd = New OleDb.OleDbCommand(lc_Sql, go_Company.Connection)
        AddDateRange(lo_Cmd)
        lo_Dr = lo_Cmd.ExecuteReader
        ' ln_Total and li_Count are reused by every section and are reset before each one. The
        ' three income quantity totals last until the Family 5 rows are built.
        ln_Total = 0
        li_Count = 0
        ln_TotalIncHours = 0
        ln_TotalIncPieces = 0
        ln_TotalIncSales = 0

        Do While lo_Dr.Read
            lb_Found = False
            ' Rows with the same income Id are summed into one entry by a linear scan. This scan
            ' does not check Family, which only works because the list was cleared and holds
            ' nothing but income entries at this point.
            li_IdCo = lo_Dr("Id")
            For li_i = 0 To mo_RpDataAL.Count - 1
                lo_RpData = mo_RpDataAL(li_i)
                If lo_RpData.Id = li_IdCo Then
                    lo_RpData.Amount = lo_RpData.Amount + CDec(lo_Dr("Amount"))
                    ' Calculation decides which quantity the Hours column adds to. Any other
                    ' calculation adds only Amount. Example: one row AmtHours with Hours 8, then
                    ' one row AmtPieces with Hours 30, gives Hours 8, Pieces 30 and HourMap 1 Or 2
                    ' = 3, printed as "8.00/30.00".
                    Select Case CInt(lo_Dr("Calculation"))
                        Case SC.PayrollCal.AmtHours, SC.PayrollCal.AmtLbsHour
                            lo_RpData.Hours = lo_RpData.Hours + CDec(lo_Dr("Hours"))
                            ln_TotalIncHours = ln_TotalIncHours + CDec(lo_Dr("Hours"))
                            lo_RpData.HourMap = lo_RpData.HourMap Or 1
                        Case SC.PayrollCal.AmtPieces
                            lo_RpData.Pieces = lo_RpData.Pieces + CDec(lo_Dr("Hours"))
                            ln_TotalIncPieces = ln_TotalIncPieces + CDec(lo_Dr("hours"))
                            lo_RpData.HourMap = lo_RpData.HourMap Or 2
                        Case SC.PayrollCal.AmtSales
                            lo_RpData.Sales = lo_RpData.Sales + CDec(lo_Dr("Hours"))
                            ln_TotalIncSales = ln_TotalIncSales + CDec(lo_Dr("Hours"))
                            lo_RpData.HourMap = lo_RpData.HourMap Or 4
                    End Select
                    mo_RpDataAL(li_i) = lo_RpData
                    ln_Total = ln_Total + CDec(lo_Dr("Amount"))
                    lb_Found = True
                    Exit For
                End If
            Next
            ' A new entry is created only when its first row has non-zero hours or amount. An Id
            ' whose rows are all zero never appears; zero rows for an existing entry are still
            ' merged.
            If Not lb_Found And (CDec(lo_Dr("Hours")) <> 0 Or CDec(lo_Dr("Amount")) <> 0) Then
                lo_RpData = New RpData
                With lo_RpData
                    .Family = 1
                    .Id = lo_Dr("Id")
                    .Title = lo_Dr("Title")
                    ' Calculation is taken from the first row seen for this Id only. Later rows
                    ' are bucketed by their own Calculation.
                    .Calculation = lo_Dr("Calculation")
                    .Amount = .Amount + CDec(lo_Dr("Amount"))
                    Select Case CInt(lo_Dr("Calculation"))
                        Case SC.PayrollCal.AmtHours, SC.PayrollCal.AmtLbsHour
                            .Hours = .Hours + CDec(lo_Dr("Hours"))
                            ln_TotalIncHours = ln_TotalIncHours + CDec(lo_Dr("Hours"))
                            .HourMap = .HourMap Or 1
                        Case SC.PayrollCal.AmtPieces
                            .Pieces = .Pieces + CDec(lo_Dr("Hours"))
                            ln_TotalIncPieces = ln_TotalIncPieces + CDec(lo_Dr("Hours"))
                            .HourMap = .HourMap Or 2
                        Case SC.PayrollCal.AmtSales
                            .Sales = .Sales + CDec(lo_Dr("Hours"))
                            ln_TotalIncSales = ln_TotalIncSales + CDec(lo_Dr("Hours"))
                            .HourMap = .HourMap Or 4
                    End Select
                    ln_Total = ln_Total + CDec(lo_Dr("Amount"))
                    ' Counts distinct entries, not rows. With zero entries, no section total row
                    ' is added.
                    li_Count = li_Count + 1
                    mo_RpDataAL.Add(lo_RpData)
                End With
            End If
        Loop
        lo_Dr.Close()
        ' The section total carries only Amount. The per-quantity totals go into Family 5 further
        ' down.
        If li_Count > 0 Then
            lo_RpData = New RpData
            With lo_RpData
                .Family = 1     'Pay
                .Id = 0
                .Title = "Total Income:"
                .Amount = ln_Total
                mo_RpDataAL.Add(lo_RpData)
                lb_HasData = True
            End With
        End If

        'Get Taxes Withheld
        '------------------
        lc_Sql = "SELECT aCoDed.Id, aCoDed.Title, aCoDed.ListPosition, aPyDed.Calculation, aPyDed.Amount "
        ' Taxes come from the deduction tables, limited to items whose TaxDed is Tax and whose
        ' Payer is the company.
        lc_Sql = lc_Sql & "FROM aPy INNER JOIN (aCoDed INNER JOIN aPyDed ON aCoDed.Id = aPyDed.IdCoDed) ON aPy.Id = aPyDed.IdPy "
        lc_Sql = lc_Sql & "WHERE aPy.Status = " & SC.PayrollStatus.Printed & " "
        lc_Sql = lc_Sql & "AND aCoDed.TaxDed = " & SC.PayrollTaxDed.Tax & " "
        lc_Sql = lc_Sql & "AND aCoDed.Payer = " & SC.Payer.Company & " "
        lc_Sql = lc_Sql & "And aPy.PayDate BETWEEN ? AND ? "
        lc_Sql = lc_Sql & "ORDER BY aCoDed.ListPosition;"
        lo_Cmd = New OleDb.OleDbCommand(lc_Sql, go_Company.Connection)
        AddDateRange(lo_Cmd)
        lo_Dr = lo_Cmd.ExecuteReader
        ln_Total = 0
        li_Count = 0
        Do While lo_Dr.Read
            lb_Found = False
            li_IdCo = lo_Dr("Id")
            For li_i = 0 To mo_RpDataAL.Count - 1
                lo_RpData = mo_RpDataAL(li_i)
                ' Matching also requires Family 2, because tax Ids come from another table and may
                ' equal an income Id already in the list.
                If lo_RpData.Id = li_IdCo And lo_RpData.Family = 2 Then
                    lo_RpData.Amount = lo_RpData.Amount + CDec(lo_Dr("Amount"))
                    mo_RpDataAL(li_i) = lo_RpData
                    ln_Total = ln_Total + CDec(lo_Dr("Amount"))
                    lb_Found = True
                    Exit For
                End If
            Next
            ' As with incomes, an entry starts only on a non-zero amount. Later zero rows for the
            ' same Id add nothing.
            If Not lb_Found And CDec(lo_Dr("Amount")) <> 0 Then
                lo_RpData = New RpData
                With lo_RpData
                    .Family = 2
                    .Id = lo_Dr("Id")
                    .Title = lo_Dr("Title")
                    ' Assigned straight from the reader field; Option Strict Off lets it convert
                    ' to Decimal implicitly.
                    .Amount = lo_Dr("Amount")
                    ln_Total = ln_Total + CDec(lo_Dr("Amount"))
                    li_Count = li_Count + 1
                    mo_RpDataAL.Add(lo_RpData)
                End With
            End If
        Loop
        lo_Dr.Close()
        If li_Count > 0 Then
            lo_RpData = New RpData
            With lo_RpData
                .Family = 2     'Taxes 
                .Id = 0
                .Title = "Total Taxes Withheld:"
                .Amount = ln_Total
                mo_RpDataAL.Add(lo_RpData)
                lb_HasData = True
            End With
        End If

        'Get Deductions
        '--------------
        lc_Sql = "SELECT aCoDed.Id, aCoDed.Title, aCoDed.ListPosition, aPyDed.Calculation, Amount "
        ' Same shape as the taxes query, but filtered to TaxDed Ded. The Family 3 check keeps
        ' these entries apart from tax entries that share the aCoDed Id space.
        lc_Sql = lc_Sql & "FROM aPy INNER JOIN (aCoDed INNER JOIN aPyDed ON aCoDed.Id = aPyDed.IdCoDed) ON aPy.Id = aPyDed.IdPy "
        lc_Sql = lc_Sql & "WHERE aPy.Status = " & SC.PayrollStatus.Printed & " "
        lc_Sql = lc_Sql & "AND aCoDed.TaxDed = " & SC.PayrollTaxDed.Ded & " "
        lc_Sql = lc_Sql & "AND aCoDed.Payer = " & SC.Payer.Company & " "
        lc_Sql = lc_Sql & "And aPy.PayDate BETWEEN ? AND ? "
        lc_Sql = lc_Sql & "ORDER BY aCoDed.ListPosition;"
        lo_Cmd = New OleDb.OleDbCommand(lc_Sql, go_Company.Connection)
        AddDateRange(lo_Cmd)
        lo_Dr = lo_Cmd.ExecuteReader
        ln_Total = 0
        li_Count = 0
        Do While lo_Dr.Read
            lb_Found = False
            li_IdCo = lo_Dr("Id")
            For li_i = 0 To mo_RpDataAL.Count - 1
                lo_RpData = mo_RpDataAL(li_i)
                If lo_RpData.Id = li_IdCo And lo_RpData.Family = 3 Then
                    lo_RpData.Amount = lo_RpData.Amount + CDec(lo_Dr("Amount"))
                    ln_Total = ln_Total + CDec(lo_Dr("Amount"))
                    mo_RpDataAL(li_i) = lo_RpData
                    lb_Found = True
                    Exit For
                End If
            Next
            If Not lb_Found And CDec(lo_Dr("Amount")) <> 0 Then
                lo_RpData = New RpData
                With lo_RpData
                    .Family = 3
                    .Id = lo_Dr("Id")
                    .Title = lo_Dr("Title")
                    .Amount = lo_Dr("Amount")
                    ln_Total = ln_Total + CDec(lo_Dr("Amount"))
                    li_Count = li_Count + 1
                    mo_RpDataAL.Add(lo_RpData)
                End With
            End If
        Loop
        lo_Dr.Close()
        If li_Count > 0 Then
            lo_RpData = New RpData
            With lo_RpData
                .Family = 3     'Deductions
                .Id = 0
                .Title = "Total Deductions:"
                .Amount = ln_Total
                mo_RpDataAL.Add(lo_RpData)
                lb_HasData = True
            End With
        End If

        'Get Leave
        '---------
        lc_Sql = "SELECT aCoLv.Id, aCoLv.Title, aCoLv.ListPosition, aPyLv.UseEarn, aPyLv.Amount "
        ' UseEarn tells used leave from earned leave. Amount goes to Amount when earned and to
        ' Hours when used, and PrintPage shows these under "Earned" and "Used".
        lc_Sql = lc_Sql & "FROM aPy INNER JOIN (aCoLv INNER JOIN aPyLv ON aCoLv.Id = aPyLv.IdCoLv) ON aPy.Id = aPyLv.IdPy "
        lc_Sql = lc_Sql & "WHERE aPy.Status = " & SC.PayrollStatus.Printed & " "
        lc_Sql = lc_Sql & "And aPy.PayDate BETWEEN ? AND ? "
        lc_Sql = lc_Sql & "ORDER BY aCoLv.ListPosition;"
        lo_Cmd = New OleDb.OleDbCommand(lc_Sql, go_Company.Connection)
        AddDateRange(lo_Cmd)
        lo_Dr = lo_Cmd.ExecuteReader
        ln_Total = 0
        ln_TotalHours = 0
        li_Count = 0
        Do While lo_Dr.Read
            lb_Found = False
            li_IdCo = lo_Dr("Id")
            For li_i = 0 To mo_RpDataAL.Count - 1
                lo_RpData = mo_RpDataAL(li_i)
                If lo_RpData.Id = li_IdCo And lo_RpData.Family = 4 Then
                    ' Earned rows add to Amount and leave the loop. Every other UseEarn value
                    ' falls through and adds to Hours, so each matching row is counted once.
                    If CByte(lo_Dr("UseEarn")) = SC.PayStLv.UseEarned Then
                        lo_RpData.Amount = lo_RpData.Amount + CDec(lo_Dr("Amount"))
                        ln_Total = ln_Total + CDec(lo_Dr("Amount"))
                        mo_RpDataAL(li_i) = lo_RpData
                        lb_Found = True
                        Exit For
                    End If
                    lo_RpData.Hours = lo_RpData.Hours + CDec(lo_Dr("Amount"))
                    ln_TotalHours = ln_TotalHours + CDec(lo_Dr("Amount"))
                    mo_RpDataAL(li_i) = lo_RpData
                    lb_Found = True
                    Exit For

                End If
            Next
            If Not lb_Found And CDec(lo_Dr("Amount")) <> 0 Then
                lo_RpData = New RpData
                With lo_RpData
                    .Family = 4
                    .Id = lo_Dr("Id")
                    .Title = lo_Dr("Title")
                    ' Leave entries set no HourMap bits. Their hours are printed by PrintPage's
                    ' Family 4 branch instead.
                    .Calculation = SC.PayrollCal.AmtHours
                    If CByte(lo_Dr("UseEarn")) = SC.PayStLv.UseEarned Then
                        .Amount = .Amount + CDec(lo_Dr("Amount"))
                        ln_Total = ln_Total + CDec(lo_Dr("Amount"))
                    Else
                        .Hours = .Hours + CDec(lo_Dr("Amount"))
                        ln_TotalHours = ln_TotalHours + CDec(lo_Dr("Amount"))
                    End If
                    li_Count = li_Count + 1
                    mo_RpDataAL.Add(lo_RpData)
                End With
            End If
        Loop
        lo_Dr.Close()
        If li_Count > 0 Then
            lo_RpData = New RpData
            With lo_RpData
                .Family = 4
                .Id = 0
                .Title = "Total Leave:"
                .Calculation = 1
                .Hours = ln_TotalHours
                .Amount = ln_Total
                mo_RpDataAL.Add(lo_RpData)
                lb_HasData = True
            End With
        End If

        'Get Employees
        '-------------
        lc_Sql = "SELECT DISTINCT IdEm FROM aPy "
        lc_Sql = lc_Sql & "WHERE aPy.Status = " & SC.PayrollStatus.Printed & " "
        lc_Sql = lc_Sql & "And aPy.PayDate BETWEEN ? AND ? "
        lo_Cmd = New OleDb.OleDbCommand(lc_Sql, go_Company.Connection)
        AddDateRange(lo_Cmd)
        lo_Dr = lo_Cmd.ExecuteReader
        li_Count = 0
        Do While lo_Dr.Read
            li_Count = li_Count + 1
        Loop
        lo_Dr.Close()
        If li_Count > 0 Then
            lo_RpData = New RpData
            With lo_RpData
                .Family = 5
                ' Id 1 makes PrintPage print the count as a plain number rather than with two
                ' decimals.
                .Id = 1
                .Title = "Total Employees:"
                .Amount = li_Count
                mo_RpDataAL.Add(lo_RpData)
                lb_HasData = True
            End With
        End If

        'Get total count of Payroll Records
        '----------------------------------
        lc_Sql = "SELECT DISTINCT COUNT(Id) AS TotalRecords FROM aPy "
        lc_Sql = lc_Sql & "WHERE aPy.Status = " & SC.PayrollStatus.Printed & " "
        lc_Sql = lc_Sql & "And aPy.PayDate BETWEEN ? AND ? "
        lo_Cmd = New OleDb.OleDbCommand(lc_Sql, go_Company.Connection)
        AddDateRange(lo_Cmd)
        li_Count = lo_Cmd.ExecuteScalar
        If li_Count > 0 Then
            lo_RpData = New RpData
            With lo_RpData
                .Family = 5
                .Id = 1
                .Title = "Total Payroll Records:"
                .Amount = li_Count
                mo_RpDataAL.Add(lo_RpData)
            End With
        End If

        ' Quantity totals from the income pass are appended only when non-zero. Id 2 makes them
        ' print with two decimals.
        If ln_TotalIncHours <> 0 Then
            lo_RpData = New RpData
            With lo_RpData
                .Family = 5
                .Id = 2
                .Title = "Total Hours:"
                .Amount = ln_TotalIncHours
                mo_RpDataAL.Add(lo_RpData)
            End With
        End If

        If ln_TotalIncPieces <> 0 Then
            lo_RpData = New RpData
            With lo_RpData
                .Family = 5
                .Id = 2
                .Title = "Total Pieces:"
                .Amount = ln_TotalIncPieces
                mo_RpDataAL.Add(lo_RpData)
            End With
        End If

        If ln_TotalIncSales <> 0 Then
            lo_RpData = New RpData
            With lo_RpData
                .Family = 5
                .Id = 2
                .Title = "Total Sales:"
                .Amount = ln_TotalIncSales
                mo_RpDataAL.Add(lo_RpData)
            End With
        End If

        'Get Net
        '-------
        lc_Sql = "SELECT SUM(NetPay) AS TotalNet FROM aPy "
        lc_Sql = lc_Sql & "WHERE aPy.Status = " & SC.PayrollStatus.Printed & " "
        lc_Sql = lc_Sql & "And aPy.PayDate BETWEEN ? AND ? "
        lo_Cmd = New OleDb.OleDbCommand(lc_Sql, go_Company.Connection)
        AddDateRange(lo_Cmd)

        If IsDBNull(lo_Cmd.ExecuteScalar) Then
            ln_Total = 0
        Else
            ln_Total = lo_Cmd.ExecuteScalar
        End If

        ' The net pay row is added unconditionally, so after a permitted Generate the list is
        ' never empty. When nothing was found, the no-data line follows this row.
        lo_RpData = New RpData
        With lo_RpData
            .Family = 5     'All
            .Id = 2
            .Title = "Total Net Pay:"
            .Amount = ln_Total
            mo_RpDataAL.Add(lo_RpData)
        End With
        ' Family 6 has no heading case in PrintPage, and its amount is not drawn, so only the
        ' title prints.
        If Not lb_HasData Then
            lo_RpData = New RpData
            With lo_RpData
                .Family = 6
                .Id = 0
                .Title = "No Payroll Data"
                .Amount = 0
                mo_RpDataAL.Add(lo_RpData)
            End With
        End If

        System.Windows.Forms.Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Called once per page. The controller's PrintIndex is the cursor that carries over between
    ''' calls, and each call draws from it until the page is full. While measuring, the controller's
    ''' indexed value for each new page number records the entry index where that page begins. While
    ''' printing, that table is read to stop after the requested last page.
    ''' </summary>
    Public Shared Sub PrintPage(ByVal PArgs As PrintPageEventArgs)
        Dim li_HeadingLineHeight As Integer
        Dim li_BodyLineHeight As Integer
        Dim lf_HeadingFont As Font
        Dim lf_BodyFont As Font
        Dim lbr_Brush As Brush
        Dim lp_Pen As Pen
        Dim ls_Text As String
        Dim li_LastPrintObj As Integer
        Dim ln_Top As Single
        Dim lo_RpData As RpData
        Dim lf_Left() As Single
        Dim lx As Single

        'Setup
        '-----
        If Not go_RpController.PermissionOK Then
            ln_Top = clsRpSupport.Heading(PArgs, go_RpController, go_Company.Name, go_RpController.Title, go_RpController.DateString)
            clsRpSupport.NoPermission(PArgs, ln_Top)
            Exit Sub
        End If
        ' Column x positions: 0 for titles, 1 for indented total rows, 2 for the right edge of the
        ' quantity column, and 3 for the right edge of the amount column.
        ReDim lf_Left(3)
        lf_HeadingFont = go_RpController.HeadingFont
        lf_BodyFont = go_RpController.BodyFont
        lbr_Brush = New SolidBrush(Color.Black)
        lp_Pen = New Pen(Color.Black)
        li_HeadingLineHeight = lf_HeadingFont.GetHeight(PArgs.Graphics)
        li_BodyLineHeight = lf_BodyFont.GetHeight(PArgs.Graphics)
        ' Offsets scale with page width relative to 750, capped at 1 so wide pages are not
        ' stretched. Example: width 600 gives 0.8, so column 2 is 320 right of column 0 and column
        ' 3 is 440 right of it.
        lx = go_RpController.PageWidth / 750
        If lx > 1 Then lx = 1
        lf_Left(0) = go_RpController.PageLeft + 80
        lf_Left(1) = lf_Left(0) + (20 * lx)
        lf_Left(2) = lf_Left(0) + (400 * lx)
        lf_Left(3) = lf_Left(2) + (150 * lx)

        'Print
        '-----
        If go_RpController.PrintIndex <= mo_RpDataAL.Count - 1 Then
            go_RpController.PageNumber = go_RpController.PageNumber + 1
            If go_RpController.MeasurePages Then
                go_RpController.TotalPages = go_RpController.TotalPages + 1
                go_RpController(go_RpController.TotalPages) = go_RpController.PrintIndex
            End If
            ln_Top = clsRpSupport.Heading(PArgs, go_RpController, go_Company.Name, go_RpController.Title, go_RpController.DateString)
        End If
        PArgs.HasMorePages = False
        ' Starting at 0, which is not a Family value, forces the first entry on every page to
        ' redraw its section heading.
        li_LastPrintObj = 0
        Do While go_RpController.PrintIndex <= mo_RpDataAL.Count - 1
            lo_RpData = mo_RpDataAL(go_RpController.PrintIndex)
            'Heading
            If li_LastPrintObj <> lo_RpData.Family Then
                ln_Top = ln_Top + li_HeadingLineHeight
                Select Case lo_RpData.Family
                    Case 1
                        ls_Text = "Incomes"
                        PArgs.Graphics.DrawString(ls_Text, lf_HeadingFont, lbr_Brush, lf_Left(0), ln_Top)
                        ' The income quantity label is built from the HourMap of the first income
                        ' entry drawn on this page. Option Strict Off lets the non-zero Integer
                        ' test as True.
                        If lo_RpData.HourMap Then
                            ls_Text = Support.cGen.HoursAsString(lo_RpData.HourMap)
                            ' Right-aligns text by subtracting its measured width from the
                            ' column's right edge; the body rows do the same.
                            lx = lf_Left(2) - PArgs.Graphics.MeasureString(ls_Text, lf_HeadingFont).Width
                            PArgs.Graphics.DrawString(ls_Text, lf_HeadingFont, lbr_Brush, lx, ln_Top)
                        End If
                        ls_Text = "Amount"
                        lx = lf_Left(3) - PArgs.Graphics.MeasureString(ls_Text, lf_HeadingFont).Width
                        PArgs.Graphics.DrawString(ls_Text, lf_HeadingFont, lbr_Brush, lx, ln_Top)
                        ln_Top = ln_Top + li_HeadingLineHeight
                        ' Underlines are 200 wide under titles and 120 wide under each
                        ' right-aligned column. These widths are not scaled by lx.
                        PArgs.Graphics.DrawLine(lp_Pen, lf_Left(0), ln_Top, lf_Left(0) + CInt(200), ln_Top)
                        If lo_RpData.HourMap Then PArgs.Graphics.DrawLine(lp_Pen, lf_Left(2) - CInt(120), ln_Top, lf_Left(2), ln_Top)
                        PArgs.Graphics.DrawLine(lp_Pen, lf_Left(3) - CInt(120), ln_Top, lf_Left(3), ln_Top)

                    Case 2
                        ls_Text = "Taxes Withheld"
                        PArgs.Graphics.DrawString(ls_Text, lf_HeadingFont, lbr_Brush, lf_Left(0), ln_Top)

                        ls_Text = "Amount"
                        lx = lf_Left(3) - PArgs.Graphics.MeasureString(ls_Text, lf_HeadingFont).Width
                        PArgs.Graphics.DrawString(ls_Text, lf_HeadingFont, lbr_Brush, lx, ln_Top)
                        ln_Top = ln_Top + li_HeadingLineHeight
                        PArgs.Graphics.DrawLine(lp_Pen, lf_Left(0), ln_Top, lf_Left(0) + CInt(200), ln_Top)
                        PArgs.Graphics.DrawLine(lp_Pen, lf_Left(3) - CInt(120), ln_Top, lf_Left(3), ln_Top)

                    Case 3
                        ls_Text = "Deductions"
                        PArgs.Graphics.DrawString(ls_Text, lf_HeadingFont, lbr_Brush, lf_Left(0), ln_Top)

                        ls_Text = "Amount"
                        lx = lf_Left(3) - PArgs.Graphics.MeasureString(ls_Text, lf_HeadingFont).Width
                        PArgs.Graphics.DrawString(ls_Text, lf_HeadingFont, lbr_Brush, lx, ln_Top)
                        ln_Top = ln_Top + li_HeadingLineHeight
                        PArgs.Graphics.DrawLine(lp_Pen, lf_Left(0), ln_Top, lf_Left(0) + CInt(200), ln_Top)
                        PArgs.Graphics.DrawLine(lp_Pen, lf_Left(3) - CInt(120), ln_Top, lf_Left(3), ln_Top)

                    Case 4
                        ls_Text = "Leave"
                        PArgs.Graphics.DrawString(ls_Text, lf_HeadingFont, lbr_Brush, lf_Left(0), ln_Top)

                        ls_Text = "Used"
                        lx = lf_Left(2) - PArgs.Graphics.MeasureString(ls_Text, lf_HeadingFont).Width
                        PArgs.Graphics.DrawString(ls_Text, lf_HeadingFont, lbr_Brush, lx, ln_Top)

                        ls_Text = "Earned"
                        lx = lf_Left(3) - PArgs.Graphics.MeasureString(ls_Text, lf_HeadingFont).Width
                        PArgs.Graphics.DrawString(ls_Text, lf_HeadingFont, lbr_Brush, lx, ln_Top)
                        ln_Top = ln_Top + li_HeadingLineHeight
                        PArgs.Graphics.DrawLine(lp_Pen, lf_Left(0), ln_Top, lf_Left(0) + CInt(200), ln_Top)
                        PArgs.Graphics.DrawLine(lp_Pen, lf_Left(2) - CInt(120), ln_Top, lf_Left(2), ln_Top)
                        PArgs.Graphics.DrawLine(lp_Pen, lf_Left(3) - CInt(120), ln_Top, lf_Left(3), ln_Top)

                    Case 5
                        ls_Text = "Other Totals"
                        PArgs.Graphics.DrawString(ls_Text, lf_HeadingFont, lbr_Brush, lf_Left(0), ln_Top)

                        ls_Text = "Amount"
                        lx = lf_Left(3) - PArgs.Graphics.MeasureString(ls_Text, lf_HeadingFont).Width
                        PArgs.Graphics.DrawString(ls_Text, lf_HeadingFont, lbr_Brush, lx, ln_Top)
                        ln_Top = ln_Top + li_HeadingLineHeight
                        PArgs.Graphics.DrawLine(lp_Pen, lf_Left(0), ln_Top, lf_Left(0) + CInt(200), ln_Top)
                        PArgs.Graphics.DrawLine(lp_Pen, lf_Left(3) - CInt(120), ln_Top, lf_Left(3), ln_Top)
                End Select
                ' Adds a gap of a third of a body line between the heading underline and the first
                ' row.
                ln_Top = ln_Top + (li_BodyLineHeight / 3)
                li_LastPrintObj = lo_RpData.Family
            End If
            'Item
            ls_Text = lo_RpData.Title
            ' Section totals (Id 0) are indented. The Family 6 line also has Id 0, so it is
            ' indented too.
            If lo_RpData.Id = 0 Then
                PArgs.Graphics.DrawString(ls_Text, lf_BodyFont, lbr_Brush, lf_Left(1), ln_Top)
            Else
                PArgs.Graphics.DrawString(ls_Text, lf_BodyFont, lbr_Brush, lf_Left(0), ln_Top)
            End If
            ' The set quantities are joined with "/" in the fixed order hours, pieces, sales.
            If lo_RpData.HourMap Then
                ls_Text = ""
                If (lo_RpData.HourMap And 1) = 1 Then ls_Text = Format(lo_RpData.Hours, "0.00")
                If (lo_RpData.HourMap And 2) = 2 Then
                    If ls_Text <> "" Then ls_Text = ls_Text & "/"
                    ls_Text = ls_Text & Format(lo_RpData.Pieces, "0.00")
                End If
                If (lo_RpData.HourMap And 4) = 4 Then
                    If ls_Text <> "" Then ls_Text = ls_Text & "/"
                    ls_Text = ls_Text & Format(lo_RpData.Sales, "0.00")
                End If
                lx = lf_Left(2) - PArgs.Graphics.MeasureString(ls_Text, lf_BodyFont).Width
                PArgs.Graphics.DrawString(ls_Text, lf_BodyFont, lbr_Brush, lx, ln_Top)
            End If
            ' Leave prints used hours in the quantity column for every Family 4 row, including the
            ' total row, which has no HourMap bits.
            If lo_RpData.Family = 4 Then   'Leave
                ls_Text = Format(lo_RpData.Hours, "0.00")
                lx = lf_Left(2) - PArgs.Graphics.MeasureString(ls_Text, lf_BodyFont).Width
                PArgs.Graphics.DrawString(ls_Text, lf_BodyFont, lbr_Brush, lx, ln_Top)
            End If
            ' Counts (Family 5, Id 1) are converted to text as they are. Every other amount is
            ' formatted with two decimals.
            If lo_RpData.Family = 5 And lo_RpData.Id = 1 Then
                ls_Text = lo_RpData.Amount
            Else
                ls_Text = Format(lo_RpData.Amount, "0.00")
            End If
            If lo_RpData.Family <> 6 Then   'no data
                lx = lf_Left(3) - PArgs.Graphics.MeasureString(ls_Text, lf_BodyFont).Width
                PArgs.Graphics.DrawString(ls_Text, lf_BodyFont, lbr_Brush, lx, ln_Top)
            End If
            ln_Top = ln_Top + li_BodyLineHeight
            ' The index advances before the page-full test, so the next call resumes at the next
            ' entry.
            go_RpController.PrintIndex = go_RpController.PrintIndex + 1
            ' Tested after a row is drawn, so the row that crosses the limit, 80 units above
            ' PageBottom, stays on this page.
            If ln_Top > go_RpController.PageBottom - 80 Then
                If Not go_RpController.MeasurePages Then
                    ' In the print pass, output stops once the index passes the value recorded for
                    ' ToPage, even though entries remain.
                    If go_RpController.PrintIndex > go_RpController(go_RpController.ToPage) Then
                        PArgs.HasMorePages = False
                        Exit Do
                    End If
                End If
                PArgs.HasMorePages = True
                Exit Do
            End If
        Loop
        ' Only the brush and pen created here are disposed. The fonts come from the controller and
        ' are left alone.
        lbr_Brush.Dispose()
        lp_Pen.Dispose()
    End Sub

End Class
