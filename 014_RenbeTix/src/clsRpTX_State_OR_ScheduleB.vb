' Builds the Oregon Schedule B report of state tax withheld per day for one quarter, then prints
' it either as an on-screen worksheet or as amounts placed onto a preprinted form. Generate must
' run first: it fills the shared mu_RpData with day, month and grand totals. PrintPage and the two
' print routines only read that structure. Date range, quarter, layout offsets and form option all
' come from go_RpController.
Imports System.Data.OleDb
Imports System.Drawing.Printing
Imports RenbeTix.ModMain
Imports System.Drawing
Imports RenbeTix.Support

''' <summary>
''' Generate accumulates the withholding totals in a shared structure, and the print routines lay
''' those totals out on the page.
''' </summary>
Public Class clsRpTX_State_OR_ScheduleB
    ''' <summary>
    ''' Daily is indexed by month within the quarter (0 to 2) and by calendar day number (1 to 31).
    ''' Monthly is indexed by the same month offset.
    ''' </summary>
    Public Structure RpDataType
        Dim TotalWithheld As Decimal
        Dim Daily(,) As Decimal
        Dim Monthly() As Decimal
    End Structure
    ''' <summary>
    ''' Shared, so it keeps the last Generate result until Generate runs again and replaces it.
    ''' </summary>
    Private Shared mu_RpData As RpDataType
    ''' <summary>
    ''' Sums every final paycheck deduction posted to any of the three Oregon withholding deduction
    ''' ids, for pay dates in the report range, into day, month and quarter buckets.
    ''' </summary>
    Public Shared Sub Generate()
        Dim lo_Cmd As OleDbCommand
        Dim lo_Dr As OleDbDataReader
        Dim ln_Amount As Decimal
        Dim ln_Day As Integer
        ' Each id is looked up for state "OR" and used only as a filter value in the WHERE clause.
        Dim ln_IdCoDed12 As Integer = clsCoDed.GetId(cEnum.DedAnchor.TaxWithholding1_2, "OR")
        Dim ln_IdCoDed13 As Integer = clsCoDed.GetId(cEnum.DedAnchor.TaxWithholding1_3, "OR")
        Dim ln_IdCoDedConstruc As Integer = clsCoDed.GetId(cEnum.DedAnchor.TaxWithholdingConstruc, "OR")
        Dim ln_Month As Integer
        Dim ln_Quarter As Integer
        Dim ln_X As Integer
        Dim ln_Y As Integer
        Dim ls_Sql() As String
        ' A fresh structure and arrays zero every bucket, so repeated runs do not add onto old
        ' totals.
        mu_RpData = New RpDataType
        ' The second dimension is sized to 31 so the day of month can be used directly as the
        ' index.
        ReDim mu_RpData.Daily(2, 31)
        ReDim mu_RpData.Monthly(3)
        ' The quarter is taken from DateEnd and used to turn each pay month into an offset 0 to 2.
        ' PrintForm adds 1 to this value for display, so it is treated as zero-based.
        ln_Quarter = cGen.Quarter(go_RpController.DateEnd)
        lo_Cmd = New OleDbCommand
        lo_Cmd.Connection = go_Company.Connection
        With lo_Cmd
            ' The first part of the SQL is built in pieces: only final paychecks, with both dates
            ' wrapped in DTCHAR so they are sent as date literals.
            ReDim ls_Sql(9)
            ls_Sql(0) = "SELECT aPy.PayDate, aPyDed.Amount FROM aPy INNER JOIN aPyDed on aPy.Id = aPyDed.IdPy WHERE aPy.Status = "
            ls_Sql(1) = cEnum.PyStatus.Final
            ls_Sql(2) = " AND aPy.PayDate BETWEEN "
            ls_Sql(3) = DTCHAR
            ls_Sql(4) = go_RpController.DateStart
            ls_Sql(5) = DTCHAR
            ls_Sql(6) = " AND "
            ls_Sql(7) = DTCHAR
            ls_Sql(8) = go_RpController.DateEnd
            ls_Sql(9) = DTCHAR
            ' Pay-date rows are joined to their deduction rows, and only the three withholding
            ' deduction ids are kept.
            .CommandText = String.Concat(ls_Sql) & _
                            " AND (aPyDed.IdCoDed = " & ln_IdCoDed12 & _
                            " OR aPyDed.IdCoDed = " & ln_IdCoDed13 & _
                            " OR aPyDed.IdCoDed = " & ln_IdCoDedConstruc _
                            & ")"
            lo_Dr = .ExecuteReader
            With lo_Dr
                While .Read = True
                    ln_Amount = .Item("Amount")
                    ln_Day = CDate(.Item("PayDate")).Day
                    ' Example: a May pay date with a zero-based quarter of 1 gives 5 - 3 - 1 = 1,
                    ' the second month. The date range must lie in DateEnd's quarter for the
                    ' offset to stay within 0 to 2.
                    ln_Month = CDate(.Item("PayDate")).Month - (ln_Quarter * 3) - 1
                    ' Each amount goes into the grand total, its day cell and its month cell. The
                    ' day cells in a month therefore add up to the month cell.
                    mu_RpData.TotalWithheld += ln_Amount
                    mu_RpData.Daily(ln_Month, ln_Day) += ln_Amount
                    mu_RpData.Monthly(ln_Month) += ln_Amount
                End While
                .Close()
            End With
        End With
    End Sub
    ''' <summary>
    ''' Chooses the output. Without permission, only the heading and a no-permission notice are
    ''' printed. When displayed on screen or when the Blank form option is set, the full worksheet
    ''' is printed. Otherwise the figures are printed over the preprinted form.
    ''' </summary>
    Public Shared Sub PrintPage(ByVal PArgs As PrintPageEventArgs)
        Dim ln_Y As Single
        If Not go_RpController.PermissionOK Then
            ln_Y = clsRpSupport.Heading(PArgs, go_RpController, go_Company.Name, go_RpController.Title, _
                           go_RpController.DateString)
            clsRpSupport.NoPermission(PArgs, ln_Y)
        ElseIf go_RpController.IsDisplayed Or _
               go_RpController.FormOption = cEnumB.RpFormOption.Blank Then
            PrintWork(PArgs)
        Else
            PrintForm(PArgs)
        End If
    End Sub
    ''' <summary>
    ''' Draws a one-page worksheet: for each month, a heading, five columns of day numbers with
    ''' right-aligned amounts, and a month total, followed by the quarter total.
    ''' </summary>
    Public Shared Sub PrintWork(ByVal PArgs As PrintPageEventArgs)
        Dim ln_X As Integer
        Dim intL As Integer
        Dim X As Single
        Dim ln_LineHt As Single
        Dim ln_Scale As Single
        Dim ln_W(13) As Single
        Dim ln_Y As Single
        Dim ln_Top As Single
        Dim ls_Str As String
        Dim ln_TotalW As Single
        Dim lo_Brush As Brush
        Dim lo_Font As Font
        Dim lo_Pen As Pen
        ' The report always fits on one page, so the paging counters are reset and no further page
        ' is requested.
        go_RpController.TotalPages = 1
        go_RpController.PageNumber = 1
        go_RpController.PrintIndex = 0
        PArgs.HasMorePages() = False
        ln_Y = clsRpSupport.Heading(PArgs, go_RpController, go_Company.Name, _
                                  go_RpController.Title, go_RpController.DateString)
        lo_Font = go_RpController.BodyFont
        lo_Brush = New SolidBrush(Color.Black)
        lo_Pen = New Pen(Color.Black)
        ' Column widths are designed for a 750-unit page and shrink to fit, never grow. Example:
        ' PageWidth 600 gives a scale of 0.8, so each column is 104 units and each gap 16 units.
        ln_Scale = go_RpController.PageWidth / 750
        If ln_Scale > 1 Then ln_Scale = 1
        ' Even entries are the left edges of the day-number columns. Odd entries are the right
        ' edges that amounts are aligned against.
        ln_W(0) = go_RpController.PageLeft
        ln_W(1) = ln_W(0) + (130 * ln_Scale)
        ln_W(2) = ln_W(1) + (20 * ln_Scale)
        ln_W(3) = ln_W(2) + (130 * ln_Scale)
        ln_W(4) = ln_W(3) + (20 * ln_Scale)
        ln_W(5) = ln_W(4) + (130 * ln_Scale)
        ln_W(6) = ln_W(5) + (20 * ln_Scale)
        ln_W(7) = ln_W(6) + (130 * ln_Scale)
        ln_W(8) = ln_W(7) + (20 * ln_Scale)
        ln_W(9) = ln_W(8) + (130 * ln_Scale)
        ln_LineHt = lo_Font.GetHeight(PArgs.Graphics())
        ln_Y += (ln_LineHt * 2)
        With PArgs.Graphics()
            ' The month labels follow the month offsets used in Generate: A is offset 0, B is 1, C
            ' is 2.
            For intL = 0 To 2
                Select Case intL
                    Case 0
                        ls_Str = "A. First Month of Quarter"
                    Case 1
                        ls_Str = "B. Second Month of Quarter"
                    Case 2
                        ls_Str = "C. Third Month of Quarter"
                End Select
                .DrawString(ls_Str, lo_Font, lo_Brush, ln_W(3), ln_Y)
                ln_Y += ln_LineHt * 1.3
                ' All five day columns start at this same top line. ln_Y is reset to it before
                ' each column.
                ln_Top = ln_Y
                For ln_X = 1 To 7
                    ls_Str = CStr(ln_X)
                    .DrawString(ls_Str, lo_Font, lo_Brush, ln_W(0), ln_Y)
                    If mu_RpData.Daily(intL, ln_X) <> 0 Then
                        ls_Str = Format(mu_RpData.Daily(intL, ln_X), "0.00")
                        ' Subtracting the measured text width from the column edge right-aligns
                        ' the amount. Days with a zero total are left blank.
                        X = ln_W(1) - .MeasureString(ls_Str, lo_Font).Width
                        .DrawString(ls_Str, lo_Font, lo_Brush, X, ln_Y)
                    End If
                    ln_Y += ln_LineHt
                Next
                ' The first column (days 1 to 7) is the tallest column, so the month total line is
                ' placed just below it, 0.3 of a line lower.
                ln_TotalW = ln_Y + (ln_LineHt * 0.3)
                ln_Y = ln_Top
                For ln_X = 8 To 14
                    ls_Str = CStr(ln_X)
                    .DrawString(ls_Str, lo_Font, lo_Brush, ln_W(2), ln_Y)
                    If mu_RpData.Daily(intL, ln_X) <> 0 Then
                        ls_Str = Format(mu_RpData.Daily(intL, ln_X), "0.00")
                        X = ln_W(3) - .MeasureString(ls_Str, lo_Font).Width
                        .DrawString(ls_Str, lo_Font, lo_Brush, X, ln_Y)
                    End If
                    ln_Y += ln_LineHt
                Next
                ln_Y = ln_Top
                For ln_X = 15 To 21
                    ls_Str = CStr(ln_X)
                    .DrawString(ls_Str, lo_Font, lo_Brush, ln_W(4), ln_Y)
                    If mu_RpData.Daily(intL, ln_X) <> 0 Then
                        ls_Str = Format(mu_RpData.Daily(intL, ln_X), "0.00")
                        X = ln_W(5) - .MeasureString(ls_Str, lo_Font).Width
                        .DrawString(ls_Str, lo_Font, lo_Brush, X, ln_Y)
                    End If
                    ln_Y += ln_LineHt
                Next
                ln_Y = ln_Top
                For ln_X = 22 To 28
                    ls_Str = CStr(ln_X)
                    .DrawString(ls_Str, lo_Font, lo_Brush, ln_W(6), ln_Y)
                    If mu_RpData.Daily(intL, ln_X) <> 0 Then
                        ls_Str = Format(mu_RpData.Daily(intL, ln_X), "0.00")
                        X = ln_W(7) - .MeasureString(ls_Str, lo_Font).Width
                        .DrawString(ls_Str, lo_Font, lo_Brush, X, ln_Y)
                    End If
                    ln_Y += ln_LineHt
                Next
                ln_Y = ln_Top
                For ln_X = 29 To 31
                    ls_Str = CStr(ln_X)
                    .DrawString(ls_Str, lo_Font, lo_Brush, ln_W(8), ln_Y)
                    If mu_RpData.Daily(intL, ln_X) <> 0 Then
                        ls_Str = Format(mu_RpData.Daily(intL, ln_X), "0.00")
                        X = ln_W(9) - .MeasureString(ls_Str, lo_Font).Width
                        .DrawString(ls_Str, lo_Font, lo_Brush, X, ln_Y)
                    End If
                    ln_Y += ln_LineHt
                Next
                ln_Y = ln_TotalW
                .DrawString("Total Liability for Month:", lo_Font, lo_Brush, ln_W(6), ln_Y)
                ls_Str = Format(mu_RpData.Monthly(intL), "0.00")
                X = ln_W(9) - .MeasureString(ls_Str, lo_Font).Width
                .DrawString(ls_Str, lo_Font, lo_Brush, X, ln_Y)
                ln_Y += ln_LineHt * 3
            Next
            ' The quarter total is the sum of the three month buckets. It is printed on the line
            ' after the last month's spacing.
            .DrawString("Total Liability for Quarter", lo_Font, lo_Brush, ln_W(6), ln_Y)
            ls_Str = Format(mu_RpData.Monthly(0) + mu_RpData.Monthly(1) + _
                            mu_RpData.Monthly(2), "0.00")
            X = ln_W(9) - .MeasureString(ls_Str, lo_Font).Width
            .DrawString(ls_Str, lo_Font, lo_Brush, X, ln_Y)
        End With
        lo_Brush.Dispose()
        lo_Pen.Dispose()
    End Sub
    ''' <summary>
    ''' Prints amounts only, at fixed positions meant to fall inside the boxes of a preprinted form.
    ''' The positions can be shifted by the controller's LeftRight and UpDown offsets.
    ''' </summary>
    Public Shared Sub PrintForm(ByVal PArgs As PrintPageEventArgs)
        ' One form line unit. Each day row is two units apart, and each month block is sixteen
        ' units below the one before it.
        Dim ln_HtLine As Single = 16.6667
        Dim ln_I As Integer
        Dim ln_Left As Single
        Dim ln_LineHt As Integer
        Dim ln_Row As Single
        Dim ln_Width(4) As Single
        Dim ln_X As Integer
        Dim ln_Y As Single
        Dim ls_Str As String
        Dim lo_Brush As Brush
        Dim lo_Font As Font
        Dim X As Single
        lo_Font = go_RpController.BodyFont()
        lo_Brush = New SolidBrush(Color.Black)
        ln_LineHt = lo_Font.GetHeight(PArgs.Graphics())
        ln_Left = 0
        ln_Y = 8
        ln_Left += go_RpController.LeftRight
        ln_Y += go_RpController.UpDown
        ' These are the right edges of the five day columns. Amounts are right-aligned against
        ' them, as in PrintWork.
        ln_Width(0) = ln_Left + 145
        ln_Width(1) = ln_Width(0) + 150
        ln_Width(2) = ln_Width(1) + 160
        ln_Width(3) = ln_Width(2) + 150
        ln_Width(4) = ln_Width(3) + 150
        PArgs.HasMorePages() = False
        With PArgs.Graphics()
            ' Only the Blue form option gets the state account number and a quarter/year string
            ' such as "2/24" added in the header area.
            If go_RpController.FormOption = cEnumB.RpFormOption.Blue Then
                ls_Str = clsCoState.GetAccountUI("OR")
                .DrawString(ls_Str, lo_Font, lo_Brush, ln_Left + 580, ln_Y + (ln_HtLine * 4))
                ls_Str = RenbeTix.Support.cGen.Quarter(modMain.go_RpController.DateStart) + 1 & "/" & Format(modMain.go_RpController.DateStart, "yy")
                .DrawString(ls_Str, lo_Font, lo_Brush, ln_Left + 750, ln_Y + (ln_HtLine * 4))
            End If
            For ln_I = 0 To 2
                ' Example: for month offset 1, the first row is ln_Y + 16.6667 × (8 + 16) = ln_Y +
                ' 400.
                ln_Row = ln_Y + (ln_HtLine * 8) + (ln_HtLine * (ln_I * 16))
                For ln_X = 1 To 7
                    If mu_RpData.Daily(ln_I, ln_X) <> 0 Then
                        ls_Str = Format(mu_RpData.Daily(ln_I, ln_X), "0.00")
                        X = ln_Width(0) - .MeasureString(ls_Str, lo_Font).Width
                        .DrawString(ls_Str, lo_Font, lo_Brush, X, ln_Row)
                    End If
                    ln_Row += ln_HtLine * 2
                Next
                ln_Row = ln_Y + (ln_HtLine * 8) + (ln_HtLine * (ln_I * 16))
                For ln_X = 8 To 14
                    If mu_RpData.Daily(ln_I, ln_X) <> 0 Then
                        ls_Str = Format(mu_RpData.Daily(ln_I, ln_X), "0.00")
                        X = ln_Width(1) - .MeasureString(ls_Str, lo_Font).Width
                        .DrawString(ls_Str, lo_Font, lo_Brush, X, ln_Row)
                    End If
                    ln_Row += ln_HtLine * 2
                Next
                ln_Row = ln_Y + (ln_HtLine * 8) + (ln_HtLine * (ln_I * 16))
                For ln_X = 15 To 21
                    If mu_RpData.Daily(ln_I, ln_X) <> 0 Then
                        ls_Str = Format(mu_RpData.Daily(ln_I, ln_X), "0.00")
                        X = ln_Width(2) - .MeasureString(ls_Str, lo_Font).Width
                        .DrawString(ls_Str, lo_Font, lo_Brush, X, ln_Row)
                    End If
                    ln_Row += ln_HtLine * 2
                Next
                ln_Row = ln_Y + (ln_HtLine * 8) + (ln_HtLine * (ln_I * 16))
                For ln_X = 22 To 28
                    If mu_RpData.Daily(ln_I, ln_X) <> 0 Then
                        ls_Str = Format(mu_RpData.Daily(ln_I, ln_X), "0.00")
                        X = ln_Width(3) - .MeasureString(ls_Str, lo_Font).Width
                        .DrawString(ls_Str, lo_Font, lo_Brush, X, ln_Row)
                    End If
                    ln_Row += ln_HtLine * 2
                Next
                ln_Row = ln_Y + (ln_HtLine * 8) + (ln_HtLine * (ln_I * 16))
                For ln_X = 29 To 31
                    If mu_RpData.Daily(ln_I, ln_X) <> 0 Then
                        ls_Str = Format(mu_RpData.Daily(ln_I, ln_X), "0.00")
                        X = ln_Width(4) - .MeasureString(ls_Str, lo_Font).Width
                        .DrawString(ls_Str, lo_Font, lo_Brush, X, ln_Row)
                    End If
                    ln_Row += ln_HtLine * 2
                Next
                ' The month total sits 22 units down within its block, which is below the fourteen
                ' units taken by the seven day rows.
                ln_Row = ln_Y + (ln_HtLine * 22) + (ln_HtLine * (ln_I * 16))
                ls_Str = Format(mu_RpData.Monthly(ln_I), "0.00")
                X = ln_Width(4) - .MeasureString(ls_Str, lo_Font).Width
                .DrawString(ls_Str, lo_Font, lo_Brush, X, ln_Row)
            Next
            ' The quarter total is placed 56 units down. That is below the third month's total,
            ' which sits at 22 + 32 = 54 units.
            ln_Row = ln_Y + (ln_HtLine * 56)
            ls_Str = Format(mu_RpData.Monthly(0) + mu_RpData.Monthly(1) + _
                            mu_RpData.Monthly(2), "0.00")
            X = ln_Width(4) - .MeasureString(ls_Str, lo_Font).Width
            .DrawString(ls_Str, lo_Font, lo_Brush, X, ln_Row)
        End With
        lo_Brush.Dispose()
    End Sub
End Class
