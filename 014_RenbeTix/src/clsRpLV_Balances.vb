' Builds a leave-balance report per employee and outputs it either as printed pages or as a
' delimited text file. Generate must run first. It checks permission, has the controller fill its
' report items and queries the employees. For each employee and report item it asks
' clsRpLV_Calculate for a balance, then stores the rows in the shared mo_RowDataAL with a Totals
' row last. PrintPage draws that list one page per call, resuming from the controller's
' PrintIndex. SendToFile_Text writes the same list with optional heading, quotes and totals.
Imports RenbeTix.Support

Public Class clsRpLV_Balances
    ''' <summary>
    ''' One balance cell: the leave item id, the column it prints in, and the amount. ColNumber
    ''' indexes lf_X in PrintPage and is scanned from 1 to 11 by the text export.
    ''' </summary>
    Private Structure LvItemType
        Dim IdCoLv As Integer
        Dim ColNumber As Integer
        Dim Amount As Decimal
    End Structure
	
	''' <summary>
	''' One report line. LvItemAL holds LvItemType values in the same order as
	''' go_RpController.RpItemAL. The totals row uses IdEm 0 and the name "Totals:".
	''' </summary>
	Private Structure RowDataType
		Dim IdEm As Integer
		Dim Name As String

        Dim LvItemAL As System.Collections.ArrayList
	End Structure
	
	''' <summary>
	''' Filled by Generate and read by PrintPage and SendToFile_Text; being Shared, it keeps the
	''' last generated rows until Generate clears it.
	''' </summary>
	Private Shared mo_RowDataAL As New System.Collections.ArrayList
    Private Shared mo_RpAL As New System.Collections.ArrayList

    '================================================================================

    Public Shared Sub Generate()
        Dim lo_Cmd As OleDb.OleDbCommand
        Dim lo_Da As OleDb.OleDbDataAdapter
        Dim lo_Rs As System.Data.DataTable
        Dim li_Count As Integer

        Dim lo_EmLv As clsRpLV_Calculate
        Dim lo_Row As System.Data.DataRow
        Dim lo_RowData, lo_TotalsRowData As RowDataType
        Dim lo_LvItem, lo_TotalsLvItem As LvItemType
        Dim lo_RpItem As clsRpItem
        Dim ls_Sql As String
        Dim ld_Date As Date
        Dim li_Index As Integer

        ' Balances are taken as of December 31 of the program year, independent of the DateEnd
        ' found below.
        ld_Date = New Date(go_Program.Year, 12, 31)

        '----  Check Permissions
        If go_Permissions.Checked(cEnumB.UserPermission.EmployeeBalances) Then
            go_RpController.PermissionOK = True
        Else
            go_RpController.PermissionOK = False
            go_RpController.EnableFileButton = False
            Exit Sub
        End If

        '----  Fill Report Items for this Report
        go_RpController.FillRpItems(True)

        '----  Find Max Date
        lo_Cmd = New OleDb.OleDbCommand
        lo_Cmd.Connection = go_Company.Connection
        lo_Cmd.CommandText = "SELECT MAX(PayDate) AS LastDate FROM aPy " & _
            "WHERE Status = " & 1

        ' DateEnd is the latest pay date with status 1; here it feeds only the "As of:" heading,
        ' with a fixed fallback when no such pay exists.
        If IsDBNull(lo_Cmd.ExecuteScalar) Then
            'we are going to assume the least date
            go_RpController.DateEnd = New Date("2006", 1, 1)
        Else
            go_RpController.DateEnd = CDate(lo_Cmd.ExecuteScalar)
        End If

        '----  Get all employee rows, status by control
        ls_Sql = "SELECT DISTINCT aEm.Id, aEm.Status, Prefix, FirstName, MiddleName, LastName, Suffix, aEm.ListPosition "

        ' MiscIntA = 1 limits the list to employees with an aEmLv row for one of the report's
        ' leave items. DISTINCT removes the duplicate rows the join yields when an employee
        ' matches several items.
        If (go_RpController.MiscIntA = 1) Then
            '---- You want yearly data
            ls_Sql = ls_Sql & _
                "FROM aEm INNER JOIN aEmLv ON aEm.Id = aEmLv.IdEm "
            ls_Sql = ls_Sql & "WHERE ( "
            li_Count = 0
            For Each lo_RpItem In go_RpController.RpItemAL
                ' li_Count acts as a flag, so "OR " goes only before the second and later terms,
                ' e.g. "IdCoLv = 3 OR IdCoLv = 7".
                If li_Count Then ls_Sql = ls_Sql & "OR "
                ls_Sql = ls_Sql & "IdCoLv = " & lo_RpItem.IdItem & " "
                li_Count = 1
            Next
            ls_Sql = ls_Sql & ") "

            ' MiscIntB = 1 adds status 2 employees to status 1 ones; the parentheses keep the OR
            ' from escaping the preceding AND.
            If go_RpController.MiscIntB = 1 Then
                '---- You want both active and terminated employees
                ls_Sql = ls_Sql & _
                    "AND (aEm.Status = " & 1 & " OR aEm.Status = " & _
                    2 & ") "
            Else
                ls_Sql = ls_Sql & "AND aEm.Status = " & 1 & " "
            End If
        Else
            '---- You want employee current balances
            ls_Sql = ls_Sql & _
                "FROM aEm "
            If go_RpController.MiscIntB = 1 Then
                '---- You want both active and terminated employees
                ls_Sql = ls_Sql & _
                    "WHERE aEm.Status = " & 1 & " OR aEm.Status = " & _
                    2 & " "
            Else
                ls_Sql = ls_Sql & "WHERE aEm.Status = " & 1 & " "
            End If
        End If

        ' ListPosition fixes the order in which employees print and export.
        ls_Sql = ls_Sql & "ORDER BY aEm.ListPosition"


        lo_Cmd = New OleDb.OleDbCommand(ls_Sql, go_Company.Connection)
        lo_Da = New OleDb.OleDbDataAdapter()
        lo_Da.SelectCommand = lo_Cmd
        lo_Rs = New System.Data.DataTable()
        lo_Da.Fill(lo_Rs)

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        ' The progress bar advances one step per employee row.
        fMain.ProgressStart("Generating Report", lo_Rs.Rows.Count)

        li_Index = 0

        '----  Fill Totals RowData for Total Row
        lo_TotalsRowData = New RowDataType
        lo_TotalsRowData.IdEm = 0
        lo_TotalsRowData.Name = "Totals:"
        lo_TotalsRowData.LvItemAL = New ArrayList
        For Each lo_RpItem In go_RpController.RpItemAL
            lo_TotalsLvItem = New LvItemType
            lo_TotalsLvItem.IdCoLv = lo_RpItem.IdItem
            lo_TotalsLvItem.ColNumber = lo_RpItem.ColNumber
            lo_TotalsLvItem.Amount = 0
            lo_TotalsRowData.LvItemAL.Add(lo_TotalsLvItem)
        Next

        ' Clearing drops the previous run's rows so they don't mix with the new ones.
        mo_RowDataAL.Clear()

        '---- Now loop thru employees
        For Each lo_Row In lo_Rs.Rows
            li_Index += 1
            fMain.ProgressUpdate(li_Index, "")

            lo_RowData = New RowDataType
            lo_RowData.IdEm = lo_Row.Item("Id")
            lo_RowData.Name = cGen.FormatName( _
                 go_Company.NameFormat, lo_Row.Item("FirstName"), lo_Row.Item("MiddleName"), _
                 lo_Row.Item("LastName"), lo_Row.Item("Prefix"), lo_Row.Item("Suffix"))
            lo_RowData.LvItemAL = New ArrayList()

            '---- Cycle thru report items, amount is the balace of the LV Item
            For li_Count = 0 To go_RpController.RpItemAL.Count - 1
                lo_RpItem = go_RpController.RpItemAL(li_Count)
                lo_LvItem = New LvItemType
                lo_LvItem.IdCoLv = lo_RpItem.IdItem
                lo_LvItem.ColNumber = lo_RpItem.ColNumber

                ' A calculator is built per employee and leave item; its Balance supplies both the
                ' cell and the running total.
                lo_EmLv = New clsRpLV_Calculate(lo_LvItem.IdCoLv, lo_RowData.IdEm, ld_Date)
                lo_LvItem.Amount = lo_EmLv.Balance

                lo_RowData.LvItemAL.Add(lo_LvItem)

                ' LvItemType is a structure, so CType returns a copy. The updated copy must be
                ' stored back below, or the total would stay zero.
                lo_TotalsLvItem = CType(lo_TotalsRowData.LvItemAL.Item(li_Count), LvItemType)
                lo_TotalsLvItem.Amount += lo_EmLv.Balance
                lo_TotalsRowData.LvItemAL.Item(li_Count) = lo_TotalsLvItem
            Next
            mo_RowDataAL.Add(lo_RowData)
        Next

        '---- add the Totals Row
        mo_RowDataAL.Add(lo_TotalsRowData)

        fMain.ProgressEnd()
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

    End Sub

	'================================================================================
	
	Public Shared Sub PrintPage(ByVal PArgs As System.Drawing.Printing.PrintPageEventArgs)
		Dim li_Count As Integer
		Dim li_LineHeight As Integer
		Dim lo_RpItem As clsRpItem
		Dim lf_X(11) As Single
		Dim lf_Width, lf_X2, lf_Y As Single
		Dim lf_LineHeight As Integer
		Dim lo_LvItem As LvItemType
		Dim lo_RowData As RowDataType
		Dim lo_TitleFont, lo_BodyFont As System.Drawing.Font
		Dim lo_BodyBrush As System.Drawing.Brush
		Dim lo_BorderPen As System.Drawing.Pen
		Dim ls_Text As String
        Dim lo_SizeF As System.Drawing.SizeF

        ' Without permission only the heading and notice are drawn, and HasMorePages is left as
        ' passed in.
        If go_RpController.PermissionOK = False Then
            lf_Y = clsRpSupport.Heading(PArgs, go_RpController, go_Company.Name, go_RpController.Title, "")
        clsRpSupport.NoPermission(PArgs, lf_Y)
        Else
            '--------------------------------
            lo_TitleFont = go_RpController.HeadingFont
            lo_BodyFont = go_RpController.BodyFont
            lo_BodyBrush = New System.Drawing.SolidBrush(System.Drawing.Color.Black)
            lo_BorderPen = New System.Drawing.Pen(System.Drawing.Color.Black)
            ' Both line heights are Integer variables, so font heights are rounded to whole units.
            lf_LineHeight = lo_TitleFont.GetHeight(PArgs.Graphics)
            li_LineHeight = lo_BodyFont.GetHeight(PArgs.Graphics)

            '---------------------------------
            '----  Calculate X Positions for columns

            lf_Width = go_RpController.PageWidth / (go_RpController.ColumnsPerPage + 1.5)

            ' lf_X(n) is the right edge where column n's text ends; the array reaches 11, the
            ' highest column the export scans.
            lf_X(0) = go_RpController.PageLeft
            lf_X(1) = lf_X(0) + (lf_Width * 2.5)
            lf_X(2) = lf_X(1) + lf_Width
            lf_X(3) = lf_X(2) + lf_Width
            lf_X(4) = lf_X(3) + lf_Width
            lf_X(5) = lf_X(4) + lf_Width
            lf_X(6) = lf_X(5) + lf_Width
            lf_X(7) = lf_X(6) + lf_Width
            lf_X(8) = lf_X(7) + lf_Width
            lf_X(9) = lf_X(8) + lf_Width
            lf_X(10) = lf_X(9) + lf_Width
            lf_X(11) = lf_X(10) + lf_Width


            ' The heading is drawn only while rows remain, and each such call counts as one page.
            If go_RpController.PrintIndex <= mo_RowDataAL.Count - 1 Then
                go_RpController.PageNumber += 1

                ' In a measuring pass, the starting PrintIndex of each page is stored under its
                ' page number through the controller's default property. The real pass then
                ' compares against the ToPage entry.
                If go_RpController.MeasurePages = True Then
                    go_RpController.TotalPages += 1
                    go_RpController(go_RpController.TotalPages) = go_RpController.PrintIndex
                End If


                lf_Y = clsRpSupport.Heading(PArgs, _
                go_RpController, go_Company.Name, go_RpController.Title, _
                "As of: " & Format(go_RpController.DateEnd, go_Company.DateFormat))

                lf_Y += 10 '---- a little more space after it
                '---- Add Column Headers
                PArgs.Graphics.DrawString("Employee", lo_TitleFont, lo_BodyBrush, lf_X(0), lf_Y)
                For Each lo_RpItem In go_RpController.RpItemAL
                    ls_Text = lo_RpItem.Abbreviation

                    '----- Right Justify this
                    lo_SizeF = PArgs.Graphics.MeasureString(ls_Text, lo_TitleFont)
                    ' Right-justifies by subtracting the measured text width from the column's
                    ' right edge.
                    lf_X2 = lf_X(lo_RpItem.ColNumber) - lo_SizeF.Width
                    PArgs.Graphics.DrawString(ls_Text, lo_TitleFont, lo_BodyBrush, lf_X2, lf_Y)
                Next
                lf_Y += (lf_LineHeight * (go_RpController.LinesPerRow + 1))  '---- header lines
                'draw a horizontal line
                PArgs.Graphics.DrawLine(lo_BorderPen, lf_X(0), lf_Y, CSng(lf_X(0) + (lf_Width * 1.4)), lf_Y)
                For li_Count = 1 To go_RpController.ColumnsPerPage
                    PArgs.Graphics.DrawLine(lo_BorderPen, CSng(lf_X(li_Count) - (lf_Width * 0.8)), lf_Y, lf_X(li_Count), lf_Y)
                Next

                lf_Y += (li_LineHeight * 0.3)
            End If

            ' HasMorePages is reset here and set True only when a page fills while rows remain.
            PArgs.HasMorePages = False

            ' PrintIndex lives in the controller, so each call continues from the row where the
            ' previous page stopped.
            Do While go_RpController.PrintIndex <= mo_RowDataAL.Count - 1
                lo_RowData = DirectCast(mo_RowDataAL.Item(go_RpController.PrintIndex), RowDataType)

                '---- first the name
                lf_X2 = lf_X(0)
                ls_Text = lo_RowData.Name
                PArgs.Graphics.DrawString(ls_Text, lo_BodyFont, lo_BodyBrush, lf_X2, lf_Y)

                '---- Now cycle thru the LV Items
                For Each lo_LvItem In lo_RowData.LvItemAL
                    lo_LvItem = lo_LvItem
                    ' Amounts print with two decimals and no thousands separator.
                    ls_Text = Format(lo_LvItem.Amount, "0.00")

                    '----- Right Justify this
                    lo_SizeF = PArgs.Graphics.MeasureString(ls_Text, lo_BodyFont)
                    lf_X2 = lf_X(lo_LvItem.ColNumber) - lo_SizeF.Width
                    PArgs.Graphics.DrawString(ls_Text, lo_BodyFont, lo_BodyBrush, lf_X2, lf_Y)
                Next
                lf_Y += (li_LineHeight * (go_RpController.LinesPerRow + 1))

                go_RpController.PrintIndex += 1

                ' A page counts as full 75 units above PageBottom. On a real print, the job stops
                ' once PrintIndex passes the first row recorded for ToPage, so page ToPage is the
                ' last one printed.
                If lf_Y > go_RpController.PageBottom - 75 Then
                    If go_RpController.MeasurePages = False Then
                        If go_RpController.PrintIndex > go_RpController(go_RpController.ToPage) Then
                            PArgs.HasMorePages = False
                            Exit Do
                        End If
                    End If
                    PArgs.HasMorePages = True
                    Exit Do
                End If
            Loop

            ' Only the brush and pen created in this method are disposed; the fonts come from the
            ' controller.
            lo_BodyBrush.Dispose()
            lo_BorderPen.Dispose()


        End If

	End Sub


    '================================================================================

    Public Shared Sub SendToFile()
        ' Shows the export dialog modally; the call returns when it closes.
        Dim lo_Form As New frmRpToFile
        lo_Form.ShowDialog()
    End Sub

    '================================================================================

    Public Shared Sub SendToFile_Text()
        ' The clsRpFile for this report's Identifier supplies the options used below: quotes,
        ' delimiter, heading, totals and target path.
        Dim lo_File As New clsRpFile(go_RpController.Identifier)
        Dim lb_Continue As Boolean
        Dim lo_Wri As System.IO.StreamWriter
        Dim lo_RpItem As clsRpItem
        Dim ls_Q, ls_Txt, ls_Delimiter As String
        Dim lo_LvItem As LvItemType
        Dim lo_RowData As RowDataType
        Dim li_Col As Integer
        Dim li_I As Integer
        Dim li_Last As Integer

        If lo_File.OptionQuotes = True Then
            ls_Q = Chr(34)
        Else
            ls_Q = ""
        End If

        ' An unrecognised delimiter yields an empty string, so fields are written back to back.
        Select Case lo_File.Delimiter
            Case cEnumB.RpDelimiter.TAB
                ls_Delimiter = Chr(9)
            Case cEnumB.RpDelimiter.Comma
                ls_Delimiter = ","
            Case cEnumB.RpDelimiter.Semicolon
                ls_Delimiter = ";"
            Case cEnumB.RpDelimiter.Space
                ls_Delimiter = " "
            Case Else
                ls_Delimiter = ""
        End Select

        ' The writer is opened before Try, so Finally closes only a writer that exists. If opening
        ' fails, the exception leaves the method before the success message.
        lo_Wri = New System.IO.StreamWriter(lo_File.FileSpec)
        Try

        If lo_File.OptionHeading = True Then
            lb_Continue = False
            lo_Wri.Write(ls_Q)
            lo_Wri.Write("Employee")
            lo_Wri.Write(ls_Q)
            ' Headings go out in column-number order 1 to 11, not RpItemAL order. Items numbered
            ' outside that range are skipped, and two items sharing a number are both written.
            For li_Col = 1 To 11
                For Each lo_RpItem In go_RpController.RpItemAL
                    If lo_RpItem.ColNumber = li_Col Then
                        lo_Wri.Write(ls_Delimiter)
                        lo_Wri.Write(ls_Q)
                        lo_Wri.Write(lo_RpItem.Abbreviation)
                        lo_Wri.Write(ls_Q)
                    End If
                Next
            Next
            lo_Wri.WriteLine("")
        End If


        ' Rows are exported up to li_Last. With 5 employees there are 6 rows: including totals
        ' ends at index 5, excluding them ends at 4. A list holding only the totals row exports
        ' nothing without totals.
        If lo_File.OptionTotals Then
            If mo_RowDataAL.Count = 0 Then
                li_Last = -1
            Else
                li_Last = mo_RowDataAL.Count - 1
            End If
        Else
            If mo_RowDataAL.Count = 1 Then
                li_Last = -1
            Else
                li_Last = mo_RowDataAL.Count - 2
            End If
        End If
        For li_I = 0 To li_Last
            lo_RowData = DirectCast(mo_RowDataAL.Item(li_I), RowDataType)
            lo_Wri.Write(ls_Q)
            lo_Wri.Write(lo_RowData.Name)
            lo_Wri.Write(ls_Q)


            ' Each amount is placed by its ColNumber, matching the heading order written above.
            For li_Col = 1 To 11
                For Each lo_LvItem In lo_RowData.LvItemAL
                    If lo_LvItem.ColNumber = li_Col Then
                        ls_Txt = Format(lo_LvItem.Amount, "0.00")
                        lo_Wri.Write(ls_Delimiter)
                        lo_Wri.Write(ls_Q)
                        lo_Wri.Write(ls_Txt)
                        lo_Wri.Write(ls_Q)
                    End If
                Next
            Next
            lo_Wri.WriteLine("")
        Next

        Finally
            lo_Wri.Close()
        End Try

        ' The confirmation appears only after every row was written and the writer closed without
        ' an exception.
        ls_Txt = "The report file has been created successfully."
        MessageBox.Show(ls_Txt, "Report to File", MessageBoxButtons.OK, MessageBoxIcon.Information)


    End Sub

End Class
