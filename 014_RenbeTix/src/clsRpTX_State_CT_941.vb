' Builds and prints a one-page quarterly Connecticut withholding report. Generate reads frozen pay
' records in the controller's date range to total gross wages, CT wages and CT tax withheld,
' spreading the withheld amounts by day and month. It then sums frozen CT withholding credits and
' payments for the quarter to derive deposits and net tax due. GenerateFinal adds penalty,
' interest, applied and refund amounts from saved year settings and computes the total due, and
' PrintPage draws the numbered lines and a three-month daily grid. All three share the static
' mu_RpData, so they must run in that order, since Generate resets the record.
Imports RenbeTix.Support

Public Class clsRpTX_State_CT_941

    ''' <summary>
    ''' Shared result record filled by Generate and GenerateFinal and read by PrintPage; only one
    ''' report's figures live here at a time, and each Generate call replaces them.
    ''' </summary>
    Private Shared mu_RpData As RpDataType
    Public Structure RpDataType
        Public GrossWages As Decimal
        Public GrossCTWages As Decimal
        Public CTTaxWithheld As Decimal

        ''' <summary>
        ''' Credit and Payments hold sums over deposit lines; TotalDeposit is their sum and
        ''' NetTaxDue is CTTaxWithheld minus TotalDeposit.
        ''' </summary>
        Public Credit As Decimal
        Public Payments As Decimal

        Public TotalDeposit As Decimal
        Public NetTaxDue As Decimal

        Public Penalty As Decimal
        Public Interest As Decimal

        ''' <summary>
        ''' AmountAppied and AmountOfRefund come from settings and are only printed; they take no
        ''' part in TotalDue.
        ''' </summary>
        Public AmountAppied As Decimal
        Public AmountOfRefund As Decimal

        Public TotalDue As Decimal

        ' Payments for Withholding deposit/credits
        Public Daily(,) As Decimal
        ''' <summary>
        ''' Daily is indexed by month of the quarter (0 to 2) and day of month (1 to 31), so column
        ''' 0 stays unused; Monthly holds one total per month of the quarter, and only indexes 0 to
        ''' 2 are printed.
        ''' </summary>
        Public Monthly() As Decimal
    End Structure

#Region "Print Misc"
    Private Shared mc_RpDaily(3, 31) As Decimal
    Private Shared mc_RpMonthly(3) As Decimal
#End Region

#Region "Generate Data"
    Public Shared Sub Generate()
        Dim lo_Cmd As OleDb.OleDbCommand
        Dim lo_Rd As OleDb.OleDbDataReader
        Dim ldc_Amount As Decimal
        Dim li_Day As Integer, li_MonthIndex As Integer
        Dim li_Gross As Integer, li_WH As Integer
        Dim li_Month As Integer
        Dim li_IdCoDed As Integer

        'Get Gross and Tax Withheld
        li_Gross = clsCoDed.GetId(cEnum.DedAnchor.Gross, "**")
        ' Gross and withheld ids are looked up with the "**" key and the three Cafe ids with "CT";
        ' all five ids filter the query below and pick the branch for each row.
        li_WH = clsCoDed.GetId(cEnum.DedAnchor.Withheld, "**")
        'Get CT withholding
        Dim li_Cafe125 As Integer = clsCoDed.GetId(cEnum.DedAnchor.Cafe125, "CT")
        Dim li_Cafe401 As Integer = clsCoDed.GetId(cEnum.DedAnchor.Cafe401, "CT")
        Dim li_Cafe457 As Integer = clsCoDed.GetId(cEnum.DedAnchor.Cafe457, "CT")

        ' Clearing the structure zeroes every total and drops the arrays, so the ReDim lines must
        ' follow before any row is added; it also wipes the values GenerateFinal sets, which is
        ' why GenerateFinal must come after this method.
        mu_RpData = Nothing
        ReDim mu_RpData.Daily(2, 31)
        ReDim mu_RpData.Monthly(3)

        ' Quarter of the end date, used both to place pay months into the 0 to 2 index and to
        ' filter deposits by QuarterApply.
        Dim li_Quarter As Integer = cGen.Quarter(go_RpController.DateEnd)

        lo_Cmd = New OleDb.OleDbCommand
        lo_Cmd.Connection = go_Company.Connection
        ' Only frozen pays dated within the controller's start and end dates, and only deduction
        ' rows with one of the five ids, are read; dates are wrapped in DTCHAR.
        lo_Cmd.CommandText = "SELECT aPy.PayDate, aPyDed.IdCoDed, aPyDed.Pot, aPyDed.Amount FROM aPy INNER JOIN aPyDEd on aPy.Id = aPyDed.IdPy " & _
            "WHERE ((aPy.Status = " & cEnum.cStatus.Freezed & ") AND (aPy.PayDate BETWEEN " & DTCHAR & go_RpController.DateStart & DTCHAR & " AND " & DTCHAR & go_RpController.DateEnd & DTCHAR & ")) " & _
            "AND (aPyDed.IdCoDed = " & li_Gross & " OR aPyDed.IdCoDed = " & li_WH & " OR aPyDed.IdCoDed = " & li_Cafe125 & " OR aPyDed.IdCoDed = " & li_Cafe401 & " OR aPyDed.IdCoDed = " & li_Cafe457 & ")"

        lo_Rd = lo_Cmd.ExecuteReader()
        Do While lo_Rd.Read

            ldc_Amount = lo_Rd("Amount")
            li_Day = CDate(lo_Rd("PayDate")).Day
            li_Month = CDate(lo_Rd("PayDate")).Month
            ' The index lands in 0 to 2 only if cGen.Quarter counts quarters from zero: quarter 1
            ' with a May pay date gives 5 - 3 - 1 = 1, the second month of the quarter.
            li_MonthIndex = li_Month - (li_Quarter * 3) - 1
            li_IdCoDed = lo_Rd("IdCoDed")

            ' Rows of either the gross or the withheld id add their Pot column to GrossWages;
            ' their Amount is not used.
            If li_IdCoDed = li_Gross OrElse li_IdCoDed = li_WH Then
                ' aPyDed.Pot = Wages entered in Rk.
                mu_RpData.GrossWages = mu_RpData.GrossWages + CDec(lo_Rd("Pot"))

            ElseIf li_IdCoDed = li_Cafe125 OrElse li_IdCoDed = li_Cafe457 OrElse li_IdCoDed = li_Cafe401 Then
                ' Cafe125 and Cafe401 are the anchors of CT's withholding and additional
                ' withholding, so their Amount is the CT tax withheld.
                If CInt(lo_Rd("IdCoDed")) <> li_Cafe401 Then
                    ' The Cafe401 row's Pot is kept out of CT gross wages, so only Cafe125 and
                    ' Cafe457 rows feed GrossCTWages.
                    mu_RpData.GrossCTWages = mu_RpData.GrossCTWages + CDec(lo_Rd("Pot"))
                End If

                ' Every Cafe row's Amount goes to the withheld total and to the daily and monthly
                ' cells, so the three printed monthly totals add up to CTTaxWithheld when every
                ' pay date falls in the quarter's months.
                mu_RpData.CTTaxWithheld = mu_RpData.CTTaxWithheld + ldc_Amount
                ' For example 40.00 withheld on the 15th of the first month adds 40.00 to Daily(0,
                ' 15), and a second pay that day accumulates into the same cell.
                mu_RpData.Daily(li_MonthIndex, li_Day) = mu_RpData.Daily(li_MonthIndex, li_Day) + ldc_Amount

                mu_RpData.Monthly(li_MonthIndex) += ldc_Amount
            End If
        Loop

        lo_Rd.Close()

        ' Sums frozen payment lines of CT withholding deposits whose line anchor is the credit
        ' anchor and whose QuarterApply equals the quarter computed above.
        lo_Cmd.CommandText = "SELECT SUM(aPmtLine.Amount) AS Total FROM (aCoDpo INNER JOIN (aCoDpoLine INNER JOIN aPmtLine" &
        " ON aCoDpoLine.Id = aPmtLine.IdCoDpoLine) ON aCoDpo.Id = aCoDpoLine.IdCoDpo) " &
        "INNER JOIN aPmt ON (aPmt.Id = aPmtLine.IdPmt) AND (aCoDpo.Id = aPmt.IdCoDpo) " &
        "WHERE aCoDpo.Anchor = " & cEnum.CoDpoAnchor.taxWH & " AND aCoDpo.TaxState = 'CT' AND aCoDpoLine.Anchor = " & cEnum.CoDpoLineAnchor.taxWHCredit &
        " AND aPmt.QuarterApply = " & li_Quarter &
        " AND aPmt.Status = " & cEnum.cStatus.Freezed
        ' SUM over no matching rows yields DBNull, which is mapped to 0; otherwise the query is
        ' executed a second time to read the value.
        If IsDBNull(lo_Cmd.ExecuteScalar()) Then
            mu_RpData.Credit = 0
        Else
            mu_RpData.Credit = lo_Cmd.ExecuteScalar()
        End If

        ' Same sum with the payment line anchor; with withheld 1,200.00, credit 200.00 and
        ' payments 900.00 the steps below give TotalDeposit 1,100.00 and NetTaxDue 100.00, and
        ' deposits above the withholding make NetTaxDue negative.
        lo_Cmd.CommandText = "SELECT SUM(aPmtLine.Amount) AS Total FROM (aCoDpo INNER JOIN (aCoDpoLine INNER JOIN aPmtLine" &
        " ON aCoDpoLine.Id = aPmtLine.IdCoDpoLine) ON aCoDpo.Id = aCoDpoLine.IdCoDpo) " &
        "INNER JOIN aPmt ON (aPmt.Id = aPmtLine.IdPmt) AND (aCoDpo.Id = aPmt.IdCoDpo) " &
        "WHERE aCoDpo.Anchor = " & cEnum.CoDpoAnchor.taxWH & " AND aCoDpo.TaxState = 'CT' AND aCoDpoLine.Anchor = " & cEnum.CoDpoLineAnchor.taxWHPayment &
        " AND aPmt.QuarterApply = " & li_Quarter &
        " AND aPmt.Status = " & cEnum.cStatus.Freezed
        If IsDBNull(lo_Cmd.ExecuteScalar()) Then
            mu_RpData.Payments = 0
        Else
            mu_RpData.Payments = lo_Cmd.ExecuteScalar()
        End If

        ' Deposits (lines 4 & 5)
        mu_RpData.TotalDeposit = mu_RpData.Credit + mu_RpData.Payments

        ' Net tax due (line 7)
        mu_RpData.NetTaxDue = mu_RpData.CTTaxWithheld - mu_RpData.TotalDeposit

    End Sub
    ''' <summary>
    ''' Reads four values from year settings in the section "Report:" plus the controller tag, with
    ''' keys prefixed by the quarter such as "Qtr 2 Penalty"; a missing setting falls back to "0".
    ''' </summary>
    Public Shared Sub GenerateFinal()
        Dim ls_Prefix As String = "Qtr " & cGen.Quarter(go_RpController.DateEnd) & " "
        mu_RpData.Penalty = CDec(go_Company.GetSettingYear("Report:" & go_RpController.Tag, ls_Prefix & "Penalty", "0"))
        mu_RpData.Interest = CDec(go_Company.GetSettingYear("Report:" & go_RpController.Tag, ls_Prefix & "Interest", "0"))
        mu_RpData.AmountAppied = CDec(go_Company.GetSettingYear("Report:" & go_RpController.Tag, ls_Prefix & "Applied", "0"))
        mu_RpData.AmountOfRefund = CDec(go_Company.GetSettingYear("Report:" & go_RpController.Tag, ls_Prefix & "Refunded", "0"))

        ' With NetTaxDue 100.00, penalty 10.00 and interest 2.50 the total due is 112.50; applied
        ' and refund amounts are not subtracted.
        mu_RpData.TotalDue = mu_RpData.NetTaxDue + mu_RpData.Penalty + mu_RpData.Interest
    End Sub
#End Region

#Region "Print Form"
    ''' <summary>
    ''' Always prints exactly one page and reads only mu_RpData, so Generate and GenerateFinal must
    ''' have run first.
    ''' </summary>
    Public Shared Sub PrintPage(ByVal PArgs As System.Drawing.Printing.PrintPageEventArgs)
        Dim li_Line As Single
        Dim li_Col As Integer = 0
        Dim lo_Font As Font
        Dim lo_Brush As Brush
        Dim lo_Pen As Pen
        Dim lf_Points(0 To 13) As Single
        Dim lf_X As Single
        Dim lf_Height As Single
        Dim ls_Data As String
        Dim lf_ShiftX As Single
        Dim lf_Top As Single
        Dim li_Tab As Integer

        go_RpController.TotalPages = 1
        go_RpController.PageNumber = 1

        go_RpController.PrintIndex = 0

        ' Without permission only the heading and a notice are drawn, and the method returns
        ' before any figures.
        If Not go_RpController.PermissionOK Then

            li_Line = clsRpSupport.Heading(PArgs, go_RpController, go_Company.Name, _
                go_RpController.Title, go_RpController.DateString)
            clsRpSupport.NoPermission(PArgs, li_Line)
            Exit Sub
        End If

        PArgs.HasMorePages = False

        '==> Print Heading ==============================================================
        li_Line = clsRpSupport.Heading(PArgs, go_RpController, go_Company.Name, _
                go_RpController.Title, go_RpController.DateString)
        li_Line += 20
        '===============================================================================

        lo_Font = go_RpController.BodyFont
        lo_Brush = New SolidBrush(Color.Black)
        lo_Pen = New Pen(Color.Black)

        ' The factor shrinks every column width when the page is narrower than 750 units and never
        ' enlarges it; a 600-wide page gives 0.8.
        lf_ShiftX = go_RpController.PageWidth() / 750
        If lf_ShiftX > 1 Then lf_ShiftX = 1

        ' Points 0 and 1 are the label x and the right edge of the amount column for the numbered
        ' lines.
        lf_Points(0) = go_RpController.PageLeft + 50
        lf_Points(1) = lf_Points(0) + (600 * lf_ShiftX)

        ' Points 2 to 13 form three groups of four, one per month: day-number x for days 1 to 16,
        ' right edge of their amounts, day-number x for days 17 to 31, right edge of those
        ' amounts; at full scale the grid is 740 units wide.
        lf_Points(2) = go_RpController.PageLeft
        lf_Points(3) = lf_Points(2) + (100 * lf_ShiftX)
        lf_Points(4) = lf_Points(3) + (20 * lf_ShiftX)
        lf_Points(5) = lf_Points(4) + (100 * lf_ShiftX)
        lf_Points(6) = lf_Points(5) + (40 * lf_ShiftX)
        lf_Points(7) = lf_Points(6) + (100 * lf_ShiftX)
        lf_Points(8) = lf_Points(7) + (20 * lf_ShiftX)
        lf_Points(9) = lf_Points(8) + (100 * lf_ShiftX)
        lf_Points(10) = lf_Points(9) + (40 * lf_ShiftX)
        lf_Points(11) = lf_Points(10) + (100 * lf_ShiftX)
        lf_Points(12) = lf_Points(11) + (20 * lf_ShiftX)
        lf_Points(13) = lf_Points(12) + (100 * lf_ShiftX)

        lf_Height = lo_Font.GetHeight(PArgs.Graphics)

        '==> Print Lines ==============================================================
        With PArgs.Graphics

            ' 1 Gross wages and nonpayroll amounts
            '      subject to withholding
            .DrawString("1. Gross wages and nonpayroll amounts", lo_Font, lo_Brush, lf_Points(0), li_Line)
            ls_Data = Format(mu_RpData.GrossWages, "0.00")
            ' Amounts are right-aligned by subtracting the measured text width from the right
            ' edge; each numbered line below repeats this and then moves down two text heights.
            lf_X = lf_Points(1) - .MeasureString(ls_Data, lo_Font).Width
            .DrawString(ls_Data, lo_Font, lo_Brush, lf_X, li_Line)
            li_Line += lf_Height * 2

            ' 2 Gross Ct wages and nonpayroll amounts
            .DrawString("2. Gross CT wages and nonpayroll amounts", lo_Font, lo_Brush, lf_Points(0), li_Line)
            ls_Data = Format(mu_RpData.GrossCTWages, "0.00")
            lf_X = lf_Points(1) - .MeasureString(ls_Data, lo_Font).Width
            .DrawString(ls_Data, lo_Font, lo_Brush, lf_X, li_Line)
            li_Line += lf_Height * 2

            ' Connecticut Tax Withheld
            .DrawString("3. Connecticut Tax Withhheld", lo_Font, lo_Brush, lf_Points(0), li_Line)
            ls_Data = Format(mu_RpData.CTTaxWithheld, "0.00")
            lf_X = lf_Points(1) - .MeasureString(ls_Data, lo_Font).Width
            .DrawString(ls_Data, lo_Font, lo_Brush, lf_X, li_Line)
            li_Line += lf_Height * 2

            ' Credit from previous quarter
            .DrawString("4. Credit from prior period", lo_Font, lo_Brush, lf_Points(0), li_Line)
            ls_Data = Format(mu_RpData.Credit, "0.00")
            lf_X = lf_Points(1) - .MeasureString(ls_Data, lo_Font).Width
            .DrawString(ls_Data, lo_Font, lo_Brush, lf_X, li_Line)
            li_Line += lf_Height * 2

            ' Payments for quarter
            .DrawString("5. Payments made for this quarter", lo_Font, lo_Brush, lf_Points(0), li_Line)
            ls_Data = Format(mu_RpData.Payments, "0.00")
            lf_X = lf_Points(1) - .MeasureString(ls_Data, lo_Font).Width
            .DrawString(ls_Data, lo_Font, lo_Brush, lf_X, li_Line)
            li_Line += lf_Height * 2

            ' Total Deposits 
            .DrawString("6. Total Deposits", lo_Font, lo_Brush, lf_Points(0), li_Line)
            ls_Data = Format(mu_RpData.TotalDeposit, "0.00")
            lf_X = lf_Points(1) - .MeasureString(ls_Data, lo_Font).Width
            .DrawString(ls_Data, lo_Font, lo_Brush, lf_X, li_Line)
            li_Line += lf_Height * 2

            ' Net Tax Due
            .DrawString("7. Net tax due", lo_Font, lo_Brush, lf_Points(0), li_Line)
            ls_Data = Format(mu_RpData.NetTaxDue, "0.00")
            lf_X = lf_Points(1) - .MeasureString(ls_Data, lo_Font).Width
            .DrawString(ls_Data, lo_Font, lo_Brush, lf_X, li_Line)
            li_Line += lf_Height * 2

            ' Penalty
            ' Interest
            ls_Data = "8a. Penalty: " & Format(mu_RpData.Penalty, "0.00")
            ' Penalty and interest share one row as labelled text, with their sum right-aligned in
            ' the amount column.
            ls_Data &= "        "
            ls_Data &= "8b. Interest: " & Format(mu_RpData.Interest, "0.00")
            .DrawString(ls_Data, lo_Font, lo_Brush, lf_Points(0), li_Line)
            ls_Data = Format(mu_RpData.Penalty + mu_RpData.Interest, "0.00")
            lf_X = lf_Points(1) - .MeasureString(ls_Data, lo_Font).Width
            .DrawString(ls_Data, lo_Font, lo_Brush, lf_X, li_Line)
            li_Line += lf_Height * 2

            'AmountAppied
            .DrawString("9. Amount applied to next quarter", lo_Font, lo_Brush, lf_Points(0), li_Line)
            ls_Data = Format(mu_RpData.AmountAppied, "0.00")
            lf_X = lf_Points(1) - .MeasureString(ls_Data, lo_Font).Width
            .DrawString(ls_Data, lo_Font, lo_Brush, lf_X, li_Line)
            li_Line += lf_Height * 2

            'AmountRefunded
            .DrawString("10. Amount to be refunded", lo_Font, lo_Brush, lf_Points(0), li_Line)
            ls_Data = Format(mu_RpData.AmountOfRefund, "0.00")
            lf_X = lf_Points(1) - .MeasureString(ls_Data, lo_Font).Width
            .DrawString(ls_Data, lo_Font, lo_Brush, lf_X, li_Line)
            li_Line += lf_Height * 2

            'Total Amount Due
            .DrawString("11. Total Amount due", lo_Font, lo_Brush, lf_Points(0), li_Line)
            ls_Data = Format(mu_RpData.TotalDue, "0.00")
            lf_X = lf_Points(1) - .MeasureString(ls_Data, lo_Font).Width
            .DrawString(ls_Data, lo_Font, lo_Brush, lf_X, li_Line)
            li_Line += lf_Height * 2

            ' Tabs
            '     x             z
            'first        second  
            ' 1 2 3 4 x   5 6 7 8 y   9 10 11 z
            lf_Top = li_Line
            ' Each month column starts again at lf_Top so the three months print side by side
            ' rather than stacked.
            For li_Tab = 0 To 2
                li_Line = lf_Top
                Select Case li_Tab
                    Case 0
                        ls_Data = "First Month"
                    Case 1
                        ls_Data = "Second Month"
                    Case 2
                        ls_Data = "Third Month"
                End Select
                ' Month t uses points t*4+2 to t*4+5, so the second month uses points 6 to 9 and
                ' its underline spans both sub-columns.
                .DrawString(ls_Data, lo_Font, lo_Brush, lf_Points(li_Tab * 4 + 2), li_Line)
                li_Line += lf_Height
                .DrawLine(lo_Pen, lf_Points(li_Tab * 4 + 2), li_Line, lf_Points(li_Tab * 4 + 5), li_Line)
                li_Line += lf_Height
                For li_Col = 1 To 16
                    ls_Data = li_Col
                    .DrawString(ls_Data, lo_Font, lo_Brush, lf_Points(li_Tab * 4 + 2), li_Line)
                    ' Days with no withholding show only their day number.
                    If mu_RpData.Daily(li_Tab, li_Col) <> 0 Then
                        ls_Data = Format(mu_RpData.Daily(li_Tab, li_Col), "0.00")
                        lf_X = lf_Points(li_Tab * 4 + 3) - .MeasureString(ls_Data, lo_Font).Width
                        .DrawString(ls_Data, lo_Font, lo_Brush, lf_X, li_Line)
                    End If
                    li_Line += lf_Height
                Next

                ' Days 17 to 31 start on the row of day 1 in the second sub-column; after 15 rows
                ' plus one blank row the monthly total lands at lf_Top plus 18 heights, right
                ' below day 16.
                li_Line = lf_Top + (lf_Height * 2)
                For li_Col = 17 To 31
                    ls_Data = li_Col
                    .DrawString(ls_Data, lo_Font, lo_Brush, lf_Points(li_Tab * 4 + 4), li_Line)
                    If mu_RpData.Daily(li_Tab, li_Col) <> 0 Then
                        ls_Data = Format(mu_RpData.Daily(li_Tab, li_Col), "0.00")
                        lf_X = lf_Points(li_Tab * 4 + 5) - .MeasureString(ls_Data, lo_Font).Width
                        .DrawString(ls_Data, lo_Font, lo_Brush, lf_X, li_Line)
                    End If
                    li_Line += lf_Height
                Next

                ' Total for Month
                li_Line += lf_Height
                .DrawString("Total for Month:", lo_Font, lo_Brush, lf_Points(li_Tab * 4 + 2), li_Line)
                ls_Data = Format(mu_RpData.Monthly(li_Tab), "0.00")
                lf_X = lf_Points(li_Tab * 4 + 5) - .MeasureString(ls_Data, lo_Font).Width
                .DrawString(ls_Data, lo_Font, lo_Brush, lf_X, li_Line)
            Next

            ' Total Liabilty 
            li_Line += lf_Height
            .DrawString("Total Liability:", lo_Font, lo_Brush, lf_Points(10), li_Line)
            ' Total liability is the sum of the three printed months, placed at the bottom under
            ' the third month's column.
            ls_Data = Format(mu_RpData.Monthly(0) + mu_RpData.Monthly(1) + mu_RpData.Monthly(2), "0.00")
            lf_X = lf_Points(13) - .MeasureString(ls_Data, lo_Font).Width
            .DrawString(ls_Data, lo_Font, lo_Brush, lf_X, li_Line)

        End With
        ' The brush and pen are created here and disposed; the font comes from the controller and
        ' is not disposed here.
        lo_Brush.Dispose()
        lo_Pen.Dispose()
        '==============================================================================

    End Sub

#End Region

End Class
