' Builds and prints a totals report over processed pay records whose pay date falls in the report
' controller's date range. Generate checks the permission, then runs a series of queries and fills
' the shared list with one row per compensation, tax and deduction item (summed over the period),
' a subtotal row per group, and a block of other totals. PrintPage then walks that list from the
' controller's PrintIndex, drawing a heading whenever the group changes and stopping at the page
' bottom. The two methods share only the list and the controller's fields, so Generate must have
' run before the pages are printed.
Imports RenbeTix.Support

Public Class clsRpPD_Totals_1099
    ''' <summary>
    ''' One report row. Family groups rows for printing, and Family 6 marks the single "no data"
    ''' row. Because this is a structure, a row read from the ArrayList is a copy: it must be
    ''' written back with Item(i) = row after changing it, or the change is lost.
    ''' </summary>
    Private Structure RpData
        Dim Family As Integer ' 1 = Compensations, 2 = Taxes Withheld, 3 = Deductions, 5 = Other Totals
        Dim HourMap As Integer
        Dim Id As Integer
        Dim Title As String
        Dim Calculation As Integer
        Dim Hours As Decimal
        Dim Amount As Decimal
    End Structure
    ''' <summary>
    ''' Report rows in print order. Generate clears and refills the list, and PrintPage reads it by
    ''' index through go_RpController.PrintIndex, so rows are printed in the order they were
    ''' appended.
    ''' </summary>
    Private Shared mo_RpDataAL As New ArrayList()

    Public Shared Sub Generate()
        '
        ' Check permission.
        '
        If go_Permissions.Checked(cEnumB.UserPermission.Allow_Reports_1099) Then
            ' PrintPage reads this flag and prints only the no-permission message when it is
            ' False, so it must be set on both branches.
            go_RpController.PermissionOK = True
        Else
            go_RpController.PermissionOK = False
            Exit Sub
        End If
        '
        ' Initilize data.
        '
        Dim ls_Sql As String
        Dim lo_Cmd As OleDb.OleDbCommand
        Dim lo_Rd As OleDb.OleDbDataReader
        Dim li_I As Integer
        Dim lb_GotIt, lb_GotData As Boolean
        Dim lde_TotAmount, lde_Hours, lde_Pieces, lde_Sales As Decimal
        Dim li_Count, li_Id, li_HourMap As Integer
        Dim lo_RpData As RpData

        ' The list is shared, so clearing it here keeps rows from an earlier run out of this
        ' report.
        mo_RpDataAL.Clear()
        '
        ' Add compensation data elements.
        '
        ls_Sql = "SELECT aCoCmp.Id, Title, aPaCmp.Calculation, Hours, Amount "
        ' Joins each pay record to its compensation lines and the company compensation
        ' definitions. Because a new row is appended the first time its Id is seen, ordering by
        ' ListPosition decides the row order on the printed page.
        ls_Sql += "FROM aPa INNER JOIN (aCoCmp INNER JOIN aPaCmp ON aCoCmp.Id = aPaCmp.IdCoCmp) ON aPa.Id = aPaCmp.IdPa "
        ls_Sql += "WHERE aPa.Status = " & cEnumC.PDStatus.Processed & " "
        ' BETWEEN is inclusive, so records paid on the start or end date are both counted.
        ls_Sql += "AND aPa.PayDate BETWEEN " & DTCHAR & go_RpController.DateStart & DTCHAR & " AND " & DTCHAR & go_RpController.DateEnd & DTCHAR & " "
        ls_Sql += "ORDER BY aCoCmp.ListPosition;"
        lo_Cmd = New OleDb.OleDbCommand(ls_Sql, go_Company.Connection)
        lo_Rd = lo_Cmd.ExecuteReader
        lde_TotAmount = 0
        li_Count = 0
        lde_Hours = 0
        lde_Pieces = 0
        lde_Sales = 0
        li_HourMap = 0
        Do While lo_Rd.Read
            lb_GotIt = False
            li_Id = lo_Rd("Id")
            ' Linear search for a row already holding this Id. Family is not checked here because
            ' the list was just cleared and holds only compensation rows at this point.
            For li_I = 0 To mo_RpDataAL.Count - 1
                lo_RpData = mo_RpDataAL.Item(li_I)
                If lo_RpData.Id = li_Id Then
                    lo_RpData.Hours += lo_Rd("Hours")
                    lo_RpData.Amount += lo_Rd("Amount")
                    ' Writes the modified copy back into the list.
                    mo_RpDataAL.Item(li_I) = lo_RpData
                    ' Routes the hours of a merged line into the hours, pieces or sales total by
                    ' the stored row's Calculation. HourMap is not touched here because its flag
                    ' was already set when the row was first added.
                    Select Case lo_RpData.Calculation
                        Case cEnumC.FldCalc.Hours
                            lde_Hours += lo_Rd("Hours")
                        Case cEnumC.FldCalc.Pieces
                            lde_Pieces += lo_Rd("Hours")
                        Case cEnumC.FldCalc.Sales
                            lde_Sales += lo_Rd("Hours")
                    End Select
                    lde_TotAmount += lo_Rd("Amount")
                    lb_GotIt = True
                    Exit For
                End If
            Next
            ' A line with zero hours and zero amount only creates a row if its Id is not yet
            ' listed. For example, if Id 7 has lines (0, 0) and then (8, 120), the first line is
            ' skipped and the second creates the row with Hours 8 and Amount 120.
            If Not lb_GotIt And (CDec(lo_Rd("Hours")) <> 0 Or CDec(lo_Rd("Amount")) <> 0) Then
                Dim lo_RecData = New RpData
                lo_RpData = lo_RecData
                lo_RpData.Family = 1
                lo_RpData.Id = lo_Rd("Id")
                lo_RpData.Title = lo_Rd("Title")
                lo_RpData.Calculation = lo_Rd("Calculation")
                lo_RpData.Hours = lo_Rd("Hours")
                lo_RpData.Amount = lo_Rd("Amount")
                Select Case lo_RpData.Calculation
                    Case cEnumC.FldCalc.Hours
                        lde_Hours += lo_Rd("Hours")
                        ' HourMap gathers one bit per kind of quantity seen. If both hourly and
                        ' sales items appear, the map holds both the PaidHours and Sales bits.
                        li_HourMap = li_HourMap Or cEnumC.HoursMap.PaidHours
                    Case cEnumC.FldCalc.Pieces
                        lde_Pieces += lo_Rd("Hours")
                        li_HourMap = li_HourMap Or cEnumC.HoursMap.Pieces
                    Case cEnumC.FldCalc.Sales
                        lde_Sales += lo_Rd("Hours")
                        li_HourMap = li_HourMap Or cEnumC.HoursMap.Sales
                End Select
                ' Holds the map as it stands so far. The loop after the reader closes replaces it
                ' with the final map on every row.
                lo_RpData.HourMap = li_HourMap
                lde_TotAmount += lo_Rd("Amount")
                li_Count += 1
                mo_RpDataAL.Add(lo_RpData)
            End If
        Loop
        lo_Rd.Close()
        ' li_Count counts only newly added rows, so the subtotal row is added only if at least one
        ' compensation item was listed.
        If li_Count > 0 Then
            ' Copies the final combined map onto every compensation row, so whichever row starts a
            ' page carries the full set of hour columns for its heading.
            For li_I = 0 To mo_RpDataAL.Count - 1
                lo_RpData = mo_RpDataAL.Item(li_I)
                lo_RpData.HourMap = li_HourMap
                mo_RpDataAL.Item(li_I) = lo_RpData
            Next
            Dim lo_RecData = New RpData
            lo_RpData = lo_RecData
            lo_RpData.Family = 1
            ' Id 0 marks a subtotal row, and PrintPage draws Id 0 titles at the indented column.
            lo_RpData.Id = 0
            lo_RpData.Title = "Total Compensation:"
            lo_RpData.Amount = lde_TotAmount
            mo_RpDataAL.Add(lo_RpData)
            lb_GotData = True
        End If
        '
        ' Add tax data elements.
        '
        ls_Sql = "SELECT aCoTax.Id, aCoTax.Title, aCoTax.ListPosition, aPaTax.Calculation, aPaTax.Amount "
        ' Same joins as the compensation query, but over tax lines. The TaxDed filter keeps only
        ' items flagged as taxes.
        ls_Sql += "FROM aPa INNER JOIN (aCoTax INNER JOIN aPaTax ON aCoTax.Id = aPaTax.IdCoTax) ON aPa.Id = aPaTax.IdPa "
        ls_Sql += "WHERE aPa.Status = " & cEnumC.PDStatus.Processed & " "
        ls_Sql += "AND aCoTax.TaxDed = " & cEnumC.TaxOrDed.tax & " "
        ls_Sql += "AND aPa.PayDate BETWEEN " & DTCHAR & go_RpController.DateStart & DTCHAR & " AND " & DTCHAR & go_RpController.DateEnd & DTCHAR & " "
        ls_Sql += "ORDER BY aCoTax.ListPosition;"
        lo_Cmd = New OleDb.OleDbCommand(ls_Sql, go_Company.Connection)
        lo_Rd = lo_Cmd.ExecuteReader
        lde_TotAmount = 0
        li_Count = 0
        Do While lo_Rd.Read
            lb_GotIt = False
            li_Id = lo_Rd("Id")
            For li_I = 0 To mo_RpDataAL.Count - 1
                lo_RpData = mo_RpDataAL.Item(li_I)
                ' Family is checked as well as Id so a tax Id cannot match a compensation row that
                ' happens to have the same number.
                If lo_RpData.Id = li_Id And lo_RpData.Family = 2 Then
                    lo_RpData.Amount += lo_Rd("Amount")
                    mo_RpDataAL.Item(li_I) = lo_RpData
                    lde_TotAmount += lo_Rd("Amount")
                    lb_GotIt = True
                    Exit For
                End If
            Next
            ' Tax lines that are not yet listed and have a zero amount are left out.
            If Not lb_GotIt And CDec(lo_Rd("Amount")) <> 0 Then
                Dim lo_RecData = New RpData
                lo_RpData = lo_RecData
                lo_RpData.Family = 2
                lo_RpData.Id = lo_Rd("Id")
                lo_RpData.Title = lo_Rd("Title")
                lo_RpData.Amount = lo_Rd("Amount")
                lde_TotAmount += lo_Rd("Amount")
                li_Count += 1
                mo_RpDataAL.Add(lo_RpData)
            End If
        Loop
        lo_Rd.Close()
        If li_Count > 0 Then
            Dim lo_RecData = New RpData
            lo_RpData = lo_RecData
            lo_RpData.Family = 2
            lo_RpData.Id = 0
            lo_RpData.Title = "Total Taxes Withheld:"
            lo_RpData.Amount = lde_TotAmount
            mo_RpDataAL.Add(lo_RpData)
            lb_GotData = True
        End If
        '
        ' Add deduction data elements.
        '
        ls_Sql = "SELECT aCoTax.Id, aCoTax.Title, aCoTax.ListPosition, aPaTax.Calculation, Amount "
        ' Reads the same tables as the tax query, with TaxDed set to the deduction value instead.
        ls_Sql += "FROM aPa INNER JOIN (aCoTax INNER JOIN aPaTax ON aCoTax.Id = aPaTax.IdCoTax) ON aPa.Id = aPaTax.IdPa "
        ls_Sql += "WHERE aPa.Status = " & cEnumC.PDStatus.Processed & " "
        ls_Sql += "AND aCoTax.TaxDed = " & cEnumC.TaxOrDed.Ded & " "
        ls_Sql += "AND aPa.PayDate BETWEEN " & DTCHAR & go_RpController.DateStart & DTCHAR & " AND " & DTCHAR & go_RpController.DateEnd & DTCHAR & " "
        ls_Sql += "ORDER BY aCoTax.ListPosition;"
        lo_Cmd = New OleDb.OleDbCommand(ls_Sql, go_Company.Connection)
        lo_Rd = lo_Cmd.ExecuteReader
        lde_TotAmount = 0
        li_Count = 0
        Do While lo_Rd.Read
            lb_GotIt = False
            li_Id = lo_Rd("Id")
            For li_I = 0 To mo_RpDataAL.Count - 1
                lo_RpData = mo_RpDataAL.Item(li_I)
                ' Matching on Family 3 keeps deductions from merging into compensation or tax rows
                ' with the same Id.
                If lo_RpData.Id = li_Id And lo_RpData.Family = 3 Then
                    lo_RpData.Amount += lo_Rd("Amount")
                    lde_TotAmount += lo_Rd("Amount")
                    mo_RpDataAL.Item(li_I) = lo_RpData
                    lb_GotIt = True
                    Exit For
                End If
            Next
            If Not lb_GotIt And CDec(lo_Rd("Amount")) <> 0 Then
                Dim lo_RecData = New RpData
                lo_RpData = lo_RecData
                lo_RpData.Family = 3
                lo_RpData.Id = lo_Rd("Id")
                lo_RpData.Title = lo_Rd("Title")
                lo_RpData.Amount = lo_Rd("Amount")
                lde_TotAmount += lo_Rd("Amount")
                li_Count += 1
                mo_RpDataAL.Add(lo_RpData)
            End If
        Loop
        lo_Rd.Close()
        If li_Count > 0 Then
            Dim lo_RecData = New RpData
            lo_RpData = lo_RecData
            lo_RpData.Family = 3
            lo_RpData.Id = 0
            lo_RpData.Title = "Total Deductions:"
            lo_RpData.Amount = lde_TotAmount
            mo_RpDataAL.Add(lo_RpData)
            lb_GotData = True
        End If
        '
        ' Add other totals.
        '
        ' Total Recipients.
        '
        ls_Sql = "SELECT DISTINCT IdRc FROM aPa "
        ' DISTINCT IdRc returns one row per recipient, so the loop below counts recipients by
        ' reading every row.
        ls_Sql += "WHERE aPa.Status = " & cEnumC.PDStatus.Processed & " "
        ls_Sql += "And aPa.PayDate BETWEEN " & DTCHAR & go_RpController.DateStart & DTCHAR & " AND " & DTCHAR & go_RpController.DateEnd & DTCHAR & " "
        lo_Cmd = New OleDb.OleDbCommand(ls_Sql, go_Company.Connection)
        lo_Rd = lo_Cmd.ExecuteReader
        li_Count = 0
        Do While lo_Rd.Read
            li_Count += 1
        Loop
        lo_Rd.Close()
        If li_Count > 0 Then
            Dim lo_RecData = New RpData
            lo_RpData = lo_RecData
            lo_RpData.Family = 5
            ' In Family 5, Id 1 marks a count. PrintPage prints it as a whole number rather than
            ' with two decimals.
            lo_RpData.Id = 1
            lo_RpData.Title = "Total Recipients:"
            lo_RpData.Amount = li_Count
            mo_RpDataAL.Add(lo_RpData)
            lb_GotData = True
        End If
        '
        ' Total 1099 payroll records.
        '
        ls_Sql = "SELECT DISTINCT COUNT(Id) AS TotalRecords FROM aPa "
        ' COUNT returns a single row, which ExecuteScalar reads as the number of processed records
        ' in the period. This row does not set lb_GotData.
        ls_Sql += "WHERE aPa.Status = " & cEnumC.PDStatus.Processed & " "
        ls_Sql += "And aPa.PayDate BETWEEN " & DTCHAR & go_RpController.DateStart & DTCHAR & " AND " & DTCHAR & go_RpController.DateEnd & DTCHAR & " "
        lo_Cmd = New OleDb.OleDbCommand(ls_Sql, go_Company.Connection)
        li_Count = lo_Cmd.ExecuteScalar
        If li_Count > 0 Then
            Dim lo_RecData = New RpData
            lo_RpData = lo_RecData
            lo_RpData.Family = 5
            lo_RpData.Id = 1
            lo_RpData.Title = "Total Form 1099 Payroll Records:"
            lo_RpData.Amount = li_Count
            mo_RpDataAL.Add(lo_RpData)
        End If
        '
        ' Total Hours.
        '
        If lde_Hours <> 0 Then
            Dim lo_RecData = New RpData
            lo_RpData = lo_RecData
            lo_RpData.Family = 5
            lo_RpData.Id = 2
            lo_RpData.Title = "Total Hours:"
            lo_RpData.Amount = lde_Hours
            mo_RpDataAL.Add(lo_RpData)
        End If
        '
        ' Total Pieces.
        '
        If lde_Pieces <> 0 Then
            Dim lo_RecData = New RpData
            lo_RpData = lo_RecData
            lo_RpData.Family = 5
            lo_RpData.Id = 2
            lo_RpData.Title = "Total Pieces:"
            lo_RpData.Amount = lde_Pieces
            mo_RpDataAL.Add(lo_RpData)
        End If
        '
        ' Total Sales.
        '
        If lde_Sales <> 0 Then
            Dim lo_RecData = New RpData
            lo_RpData = lo_RecData
            lo_RpData.Family = 5
            lo_RpData.Id = 2
            lo_RpData.Title = "Total Sales:"
            lo_RpData.Amount = lde_Sales
            mo_RpDataAL.Add(lo_RpData)
        End If
        '
        ' Total Net Pay.
        '
        ls_Sql = "SELECT SUM(NetPay) AS TotalNet FROM aPa "
        ' SUM over no matching records returns DBNull, which is checked before the value is
        ' converted to Decimal.
        ls_Sql += "WHERE aPa.Status = " & cEnumC.PDStatus.Processed & " "
        ls_Sql += "And aPa.PayDate BETWEEN " & DTCHAR & go_RpController.DateStart & DTCHAR & " AND " & DTCHAR & go_RpController.DateEnd & DTCHAR & " "
        lo_Cmd = New OleDb.OleDbCommand(ls_Sql, go_Company.Connection)
        If IsDBNull(lo_Cmd.ExecuteScalar) Then
            lde_TotAmount = 0
        Else
            lde_TotAmount = lo_Cmd.ExecuteScalar
        End If
        ' Net pay is listed only when it is positive.
        If lde_TotAmount > 0 Then
            Dim lo_RecData = New RpData
            lo_RpData = lo_RecData
            lo_RpData.Family = 5
            lo_RpData.Id = 2
            lo_RpData.Title = "Total Net Pay:"
            lo_RpData.Amount = lde_TotAmount
            mo_RpDataAL.Add(lo_RpData)
        End If

        ' lb_GotData is set only by the compensation, tax, deduction and recipient sections. If
        ' none of them added a row, this placeholder is printed alone with no amount column.
        If Not lb_GotData Then
            Dim lo_RecData = New RpData
            lo_RpData = lo_RecData
            lo_RpData.Family = 6
            lo_RpData.Id = 0
            lo_RpData.Title = "No Form 1099 Data"
            lo_RpData.Amount = 0
            mo_RpDataAL.Add(lo_RpData)
        End If
    End Sub
    ''' <summary>
    ''' Prints one page per call and resumes at go_RpController.PrintIndex. It sets HasMorePages
    ''' when rows remain after the page fills. While MeasurePages is set, it also records where each
    ''' page starts.
    ''' </summary>
    Public Shared Sub PrintPage(ByVal PArgs As System.Drawing.Printing.PrintPageEventArgs)
        '
        ' Initialize.
        '
        Dim lo_BdFont, lo_HdFont As Font
        Dim lo_FontBrush As Brush
        Dim lo_FontPen As Pen
        Dim li_HdFontHeight, li_BdFontHeight, li_Family As Integer
        Dim lf_I, lf_Y, lf_Mover, lf_PageWidthAdjust As Single
        Dim lf_C(3) As Single
        Dim ls_Data As String
        Dim lo_RpData As RpData
        Dim lf_Dm As SizeF
        '
        ' Print the no permission message and return.
        '
        If Not go_RpController.PermissionOK Then
            ' Without permission, only the heading and the no-permission message are printed, and
            ' HasMorePages keeps its incoming value.
            lf_Y = clsRpSupport.Heading(PArgs, go_RpController, go_Company.Name, go_RpController.Title, go_RpController.DateString)
            clsRpSupport.NoPermission(PArgs, lf_Y)
            Exit Sub
        End If
        '
        ' Initialize.
        '
        lo_HdFont = go_RpController.HeadingFont
        lo_BdFont = go_RpController.BodyFont
        lo_FontBrush = New SolidBrush(Color.Black)
        lo_FontPen = New Pen(Color.Black)
        li_HdFontHeight = lo_HdFont.GetHeight(PArgs.Graphics)
        li_BdFontHeight = lo_BdFont.GetHeight(PArgs.Graphics)
        '
        ' Adjust for a portrait page.
        '
        lf_PageWidthAdjust = go_RpController.PageWidth / 750
        If lf_PageWidthAdjust > 1 Then
            lf_PageWidthAdjust = 1
        End If
        ' C0 is the title column and C1 the indented subtotal column. C2 and C3 are the right
        ' edges of the hours column and the amount column.
        lf_C(0) = go_RpController.PageLeft + 80
        lf_C(1) = lf_C(0) + (20 * lf_PageWidthAdjust)
        lf_C(2) = lf_C(0) + (400 * lf_PageWidthAdjust)
        lf_C(3) = lf_C(2) + (150 * lf_PageWidthAdjust)
        '
        ' If more to print, handle new page heading.
        '
        If go_RpController.PrintIndex <= mo_RpDataAL.Count - 1 Then
            go_RpController.PageNumber += 1
            If go_RpController.MeasurePages Then
                go_RpController.TotalPages += 1
                go_RpController.FirstIndex(go_RpController.TotalPages) = go_RpController.PrintIndex
            End If
            lf_Y = clsRpSupport.Heading(PArgs, go_RpController, go_Company.Name, go_RpController.Title, go_RpController.DateString)
        End If
        '
        ' Set output more pages flag to false.
        '
        PArgs.HasMorePages = False
        '
        ' Print.
        '
        li_Family = 0
        Do While go_RpController.PrintIndex <= mo_RpDataAL.Count - 1
            lo_RpData = mo_RpDataAL.Item(go_RpController.PrintIndex)
            '
            ' New Family?
            '
            If li_Family <> lo_RpData.Family Then
                lf_Y += li_HdFontHeight
                Select Case lo_RpData.Family
                    Case 1
                        ls_Data = "Compensations"
                        PArgs.Graphics.DrawString(ls_Data, lo_HdFont, lo_FontBrush, lf_C(0), lf_Y)
                        ' The hours heading text comes from cGen.HoursAsString using the row's
                        ' HourMap. A map of 0 leaves out both the hours heading and its underline.
                        If lo_RpData.HourMap <> 0 Then
                            ls_Data = cGen.HoursAsString(lo_RpData.HourMap)
                            lf_Mover = lf_C(2)
                            lf_Dm = PArgs.Graphics.MeasureString(ls_Data, lo_HdFont)
                            ' Right-aligns the text by subtracting its measured width from the
                            ' column's right edge.
                            lf_I = lf_Mover - (lf_Dm.Width)
                            PArgs.Graphics.DrawString(ls_Data, lo_HdFont, lo_FontBrush, lf_I, lf_Y)
                        End If
                        ls_Data = "Amount"
                        lf_Mover = lf_C(3)
                        lf_Dm = PArgs.Graphics.MeasureString(ls_Data, lo_HdFont)
                        lf_I = lf_Mover - (lf_Dm.Width)
                        PArgs.Graphics.DrawString(ls_Data, lo_HdFont, lo_FontBrush, lf_I, lf_Y)
                        lf_Y += li_HdFontHeight
                        PArgs.Graphics.DrawLine(lo_FontPen, lf_C(0), lf_Y, lf_C(0) + 200, lf_Y)
                        If lo_RpData.HourMap <> 0 Then
                            PArgs.Graphics.DrawLine(lo_FontPen, lf_C(2) - 120, lf_Y, lf_C(2), lf_Y)
                        End If
                        PArgs.Graphics.DrawLine(lo_FontPen, lf_C(3) - 120, lf_Y, lf_C(3), lf_Y)
                    Case 2
                        ls_Data = "Taxes Withheld"
                        PArgs.Graphics.DrawString(ls_Data, lo_HdFont, lo_FontBrush, lf_C(0), lf_Y)
                        ls_Data = "Amount"
                        lf_Mover = lf_C(3)
                        lf_Dm = PArgs.Graphics.MeasureString(ls_Data, lo_HdFont)
                        lf_I = lf_Mover - (lf_Dm.Width)
                        PArgs.Graphics.DrawString(ls_Data, lo_HdFont, lo_FontBrush, lf_I, lf_Y)
                        lf_Y += li_HdFontHeight
                        PArgs.Graphics.DrawLine(lo_FontPen, lf_C(0), lf_Y, lf_C(0) + 200, lf_Y)
                        PArgs.Graphics.DrawLine(lo_FontPen, lf_C(3) - 120, lf_Y, lf_C(3), lf_Y)
                    Case 3
                        ls_Data = "Deductions"
                        PArgs.Graphics.DrawString(ls_Data, lo_HdFont, lo_FontBrush, lf_C(0), lf_Y)
                        ls_Data = "Amount"
                        lf_Mover = lf_C(3)
                        lf_Dm = PArgs.Graphics.MeasureString(ls_Data, lo_HdFont)
                        lf_I = lf_Mover - (lf_Dm.Width)
                        PArgs.Graphics.DrawString(ls_Data, lo_HdFont, lo_FontBrush, lf_I, lf_Y)
                        lf_Y += li_HdFontHeight
                        PArgs.Graphics.DrawLine(lo_FontPen, lf_C(0), lf_Y, lf_C(0) + 200, lf_Y)
                        PArgs.Graphics.DrawLine(lo_FontPen, lf_C(3) - 120, lf_Y, lf_C(3), lf_Y)
                    Case 5
                        ls_Data = "Other Totals"
                        PArgs.Graphics.DrawString(ls_Data, lo_HdFont, lo_FontBrush, lf_C(0), lf_Y)
                        ls_Data = "Amount"
                        lf_Mover = lf_C(3)
                        lf_Dm = PArgs.Graphics.MeasureString(ls_Data, lo_HdFont)
                        lf_I = lf_Mover - (lf_Dm.Width)
                        PArgs.Graphics.DrawString(ls_Data, lo_HdFont, lo_FontBrush, lf_I, lf_Y)
                        lf_Y += li_HdFontHeight
                        PArgs.Graphics.DrawLine(lo_FontPen, lf_C(0), lf_Y, lf_C(0) + 200, lf_Y)
                        PArgs.Graphics.DrawLine(lo_FontPen, lf_C(3) - 120, lf_Y, lf_C(3), lf_Y)
                End Select
                ' Leaves a gap of a third of a body line between the heading rule and the first
                ' row.
                lf_Y += li_BdFontHeight / 3
                li_Family = lo_RpData.Family
            End If
            '
            ' Print detail.
            '
            ls_Data = lo_RpData.Title
            ' Subtotal and placeholder rows (Id 0) are indented to C1. Item rows start at C0.
            If lo_RpData.Id = 0 Then
                PArgs.Graphics.DrawString(ls_Data, lo_BdFont, lo_FontBrush, lf_C(1), lf_Y)
            Else
                PArgs.Graphics.DrawString(ls_Data, lo_BdFont, lo_FontBrush, lf_C(0), lf_Y)
            End If
            ' The hours column is filled only for these calculation kinds. Tax, deduction and
            ' other-total rows never set Calculation, so they keep its default value.
            Select Case lo_RpData.Calculation
                Case cEnumC.FldCalc.Hours, cEnumC.FldCalc.Pieces, cEnumC.FldCalc.CommissionHours _
                , cEnumC.FldCalc.Sales, cEnumC.FldCalc.PaidSales
                    ls_Data = Format(lo_RpData.Hours, "0.00")
                    lf_Mover = lf_C(2)
                    lf_Dm = PArgs.Graphics.MeasureString(ls_Data, lo_BdFont)
                    lf_I = lf_Mover - (lf_Dm.Width)
                    PArgs.Graphics.DrawString(ls_Data, lo_BdFont, lo_FontBrush, lf_I, lf_Y)
            End Select
            ' Family 5, Id 1 rows hold counts of recipients or records, so they print without
            ' decimals.
            If lo_RpData.Family = 5 And lo_RpData.Id = 1 Then
                ls_Data = CStr(lo_RpData.Amount)
            Else
                ls_Data = Format(lo_RpData.Amount, "0.00")
            End If
            ' The Family 6 placeholder has a title only, with no amount.
            If lo_RpData.Family <> 6 Then
                lf_Mover = lf_C(3)
                lf_Dm = PArgs.Graphics.MeasureString(ls_Data, lo_BdFont)
                lf_I = lf_Mover - (lf_Dm.Width)
                PArgs.Graphics.DrawString(ls_Data, lo_BdFont, lo_FontBrush, lf_I, lf_Y)
            End If
            lf_Y += li_BdFontHeight
            go_RpController.PrintIndex += 1
            '
            ' End of page?
            '
            If lf_Y > go_RpController.PageBottom - 75 Then
                ' When printing rather than measuring, output stops once PrintIndex is past the
                ' first row recorded for page ToPage. This ends the job after the requested last
                ' page, even if rows remain.
                If Not go_RpController.MeasurePages _
                            AndAlso go_RpController.PrintIndex > go_RpController.FirstIndex(go_RpController.ToPage) Then
                    PArgs.HasMorePages = False
                    Exit Do
                End If
                PArgs.HasMorePages = True
                Exit Do
            End If
        Loop
        ' Only the brush and pen created in this call are disposed. The fonts belong to the
        ' controller.
        lo_FontBrush.Dispose()
        lo_FontPen.Dispose()
    End Sub
End Class
