' Builds and prints a per-employee summary of time-card totals for the controller's date range.
' Generate checks the permission, reads the report settings into shared fields, queries the
' employee and time tables and fills the shared list with one row per employee plus a final total
' row. PrintPage then draws that list page by page from the same shared flags and list, so
' Generate has to run first for each report. Each summed value goes to the Hours, Pieces, Sales or
' Amount column according to the entry mode. PrintPage is called once per page and keeps its place
' in the controller's PrintIndex.
Imports RenbeTix.Support


Public Class clsRpTM_Summary

#Region " Constants and Data Structures "

    ''' <summary>
    ''' One printed row: a name and four totals; for an employee, only one of the four is set when
    ''' the row is first built, because the entry mode picks a single column.
    ''' </summary>
    Private Structure TmDataType
        Dim Name As String
        Dim Hours As Decimal
        Dim Pieces As Decimal
        Dim Sales As Decimal
        Dim Amount As Decimal
    End Structure

#End Region

#Region " Module Data "

    ''' <summary>
    ''' Selects which employees the query returns (0 to 3, see the Select Case in Generate); like
    ''' the flags below it is shared, so it keeps its value between Generate and the PrintPage
    ''' calls.
    ''' </summary>
    Private Shared mi_IncludeEmployees As Integer
    ''' <summary>
    ''' These four flags decide which numeric columns PrintPage lays out and draws; a column that is
    ''' off takes no width.
    ''' </summary>
    Private Shared mb_IncludeHours As Boolean
    Private Shared mb_IncludePieces As Boolean
    Private Shared mb_IncludeSales As Boolean
    Private Shared mb_IncludeAmount As Boolean


    ''' <summary>
    ''' Rows built by Generate in query order, with the total row always last; PrintPage reads them
    ''' by go_RpController.PrintIndex.
    ''' </summary>
    Private Shared mo_RpDataAL As New ArrayList

#End Region

#Region " Methods to Print Reports to Printer "

    ''' <summary>
    ''' Fills mo_RpDataAL for the current date range, or records the missing permission and returns
    ''' without touching the list.
    ''' </summary>
    Public Shared Sub Generate()

        ' PermissionOK is read later by PrintPage, which prints a notice instead of data when it
        ' is False.
        If go_Permissions(cEnumB.UserPermission.TM_Summary_Report) Then
            go_RpController.PermissionOK = True
        Else
            go_RpController.PermissionOK = False
            Exit Sub
        End If

        ' Widen the range to whole days, from midnight on the start day to 23:59:59 on the end
        ' day, so BETWEEN includes punches on both end days; a one-day range covers 00:00:00 to
        ' 23:59:59 of that day.
        Dim DateStart As Date = New Date( _
            go_RpController.DateStart.Year, go_RpController.DateStart.Month, go_RpController.DateStart.Day, 0, 0, 0)
        Dim DateEnd As Date = New Date( _
            go_RpController.DateEnd.Year, go_RpController.DateEnd.Month, go_RpController.DateEnd.Day, 23, 59, 59)

        ' The string settings convert by VB rules, so "1" becomes True and "0" False; the defaults
        ' give only the Hours column and the employees-with-time-cards query.
        mi_IncludeEmployees = CType(go_Company.GetSetting("Report:TM_Summary", "Include Employees", "1"), Integer)
        mb_IncludeHours = CType(go_Company.GetSetting("Report:TM_Summary", "Include Hours", "1"), Boolean)
        mb_IncludePieces = CType(go_Company.GetSetting("Report:TM_Summary", "Include Pieces", "0"), Boolean)
        mb_IncludeSales = CType(go_Company.GetSetting("Report:TM_Summary", "Include Sales", "0"), Boolean)
        mb_IncludeAmount = CType(go_Company.GetSetting("Report:TM_Summary", "Include Amount", "0"), Boolean)

        ' Clear rows left from an earlier run, since the list is shared.
        mo_RpDataAL.Clear()

        'Add the total row, even if 0 because later we will want the report the fail if no records found!
        Dim o_Total As New TmDataType : With o_Total
            ' Built outside the loop and added after it, so the total is always the last row even
            ' when the query returns nothing.
            .Name = "Total"
        End With

        'Fetch Employee data from the table data from aEm.
        Dim o_Command As OleDb.OleDbCommand : Dim o_DataReader As OleDb.OleDbDataReader
        o_Command = New OleDb.OleDbCommand
        o_Command.Connection = go_Company.Connection

        Dim s_CmdText As String
        ' Every choice returns rows grouped by the employee columns with summed Hours, in
        ' ListPosition order; only the join and the status filter differ. Case 0 uses a LEFT JOIN
        ' from active employees, so those without time rows still appear with a null sum. Any
        ' value other than 0, 1 or 2 falls to the Posting filter.
        Select Case mi_IncludeEmployees
            Case 0      'All employees
                s_CmdText = _
                    "SELECT aEm.Id, Prefix, FirstName, MiddleName, LastName, Suffix, EntryMode, " & _
                    "SUM(Hours) as TotalHours FROM aEm LEFT JOIN aTm ON (aEm.Id = aTm.IdEm AND " & _
                    "aTm.PunchIn BETWEEN ? AND ?)" & _
                    " WHERE aEm.Status = " & CInt(cEnumB.EmpStatus.Active) & _
                    " GROUP BY aEm.Id, Prefix, FirstName, MiddleName, LastName, Suffix, EntryMode, " & _
                    "ListPosition ORDER BY ListPosition"

            Case 1      'Employees with time cards in the selected date range
                s_CmdText = _
                    "SELECT aEm.Id, Prefix, FirstName, MiddleName, LastName, Suffix, EntryMode, " & _
                    "SUM(Hours) as TotalHours FROM aTm INNER JOIN aEm ON aTm.IdEm = aEm.Id WHERE " & _
                    "PunchIn BETWEEN ? AND ?" & _
                    " GROUP BY aEm.Id, Prefix, FirstName, MiddleName, LastName, Suffix, EntryMode, " & _
                    "ListPosition ORDER BY ListPosition"

            Case 2      'Employees with trans (TmStatus) posted in the selected date range
                s_CmdText = _
                    "SELECT aEm.Id, Prefix, FirstName, MiddleName, LastName, Suffix, EntryMode, " & _
                    "SUM(Hours) as TotalHours FROM aTm INNER JOIN aEm ON aTm.IdEm = aEm.Id WHERE " & _
                    "PunchIn BETWEEN ? AND ?" & _
                    " AND aTm.Status = " & CInt(cEnumB.TmStatus.Posted) & _
                    " GROUP BY aEm.Id, Prefix, FirstName, MiddleName, LastName, Suffix, EntryMode, " & _
                    "ListPosition ORDER BY ListPosition"

            Case Else   '3, Employees with processed trans (TmStatus.Posting) in the selected date range
                s_CmdText = _
                    "SELECT aEm.Id, Prefix, FirstName, MiddleName, LastName, Suffix, EntryMode, " & _
                    "SUM(Hours) as TotalHours FROM aTm INNER JOIN aEm ON aTm.IdEm = aEm.Id WHERE " & _
                    "PunchIn BETWEEN ? AND ?" & _
                    " AND aTm.Status = " & CInt(cEnumB.TmStatus.Posting) & _
                    " GROUP BY aEm.Id, Prefix, FirstName, MiddleName, LastName, Suffix, EntryMode, " & _
                    "ListPosition ORDER BY ListPosition"
        End Select
        o_Command.CommandText = s_CmdText
        ' OleDb binds the ? placeholders by position, not by name, so the start date must be added
        ' before the end date.
        o_Command.Parameters.Add("@DateStart", OleDb.OleDbType.Date).Value = DateStart
        o_Command.Parameters.Add("@DateEnd", OleDb.OleDbType.Date).Value = DateEnd

        o_DataReader = o_Command.ExecuteReader

        Dim d_Total As Decimal
        ' 0 means no employee row has been started yet; this keeps an empty row from being stored
        ' on the first read.
        Dim EmpId As Integer = 0
        Dim o_RpData As TmDataType
        Dim mode As ppTmMode
        Do While o_DataReader.Read

            'I get null errors for employees w/o matching time/data
            If IsDBNull(o_DataReader("TotalHours")) Then
                d_Total = CDec(0)
            Else
                d_Total = CDec(o_DataReader("TotalHours"))
            End If

            ' Rows for one employee are expected together; when the Id changes, the finished row
            ' is stored. TmDataType is a structure, so Add stores a boxed copy and the row must be
            ' complete before it is added.
            If EmpId <> CInt(o_DataReader("Id")) Then     'new employee
                If EmpId <> 0 Then mo_RpDataAL.Add(o_RpData)
                EmpId = o_DataReader("Id")
                o_RpData = New TmDataType

                With o_RpData
                    .Name = cGen.FormatName(go_Company.NameFormat, o_DataReader("FirstName"), _
                        o_DataReader("MiddleName"), o_DataReader("LastName"), _
                        o_DataReader("Prefix"), o_DataReader("Suffix"))
                    ' If EntryMode is null, the sum goes to no column and is left out of the total
                    ' row. Example: a piece mode with a sum of 12.5 sets Pieces to 12.5 and adds
                    ' 12.5 to the total's Pieces; any mode not listed falls to Hours.
                    If Not IsDBNull(o_DataReader("EntryMode")) Then
                        Select Case CType(o_DataReader("EntryMode"), ppTmMode)
                            Case ppTmMode.GPiece_Mode, ppTmMode.JPiece_Mode, ppTmMode.DPiece_Mode
                                .Pieces = d_Total
                                o_Total.Pieces += d_Total
                            Case ppTmMode.GSales_Mode, ppTmMode.JSales_Mode, ppTmMode.DSales_Mode
                                .Sales = d_Total
                                o_Total.Sales += d_Total
                            Case ppTmMode.GOther_Mode, ppTmMode.JOther_Mode, ppTmMode.DOther_Mode
                                .Amount = d_Total
                                o_Total.Amount += d_Total
                            Case Else
                                .Hours = d_Total
                                o_Total.Hours += d_Total
                        End Select
                    End If
                End With

            Else        'same employee as before
                ' A further row with the same Id adds its sum to the column chosen by that row's
                ' mode, so one employee can end with values in more than one column.
                mode = CType(o_DataReader("EntryMode"), ppTmMode)
                Select Case mode
                    Case ppTmMode.GPiece_Mode, ppTmMode.JPiece_Mode, ppTmMode.DPiece_Mode
                        o_RpData.Pieces += d_Total
                        o_Total.Pieces += d_Total
                    Case ppTmMode.GSales_Mode, ppTmMode.JSales_Mode, ppTmMode.DSales_Mode
                        o_RpData.Sales += d_Total
                        o_Total.Sales += d_Total
                    Case ppTmMode.GOther_Mode, ppTmMode.JOther_Mode, ppTmMode.DOther_Mode
                        o_RpData.Amount += d_Total
                        o_Total.Amount += d_Total
                    Case Else
                        o_RpData.Hours += d_Total
                        o_Total.Hours += d_Total
                End Select

            End If

        Loop

        o_DataReader.Close()

        ' Store the last employee's row, which no later Id change adds; skipped when no rows were
        ' read.
        If EmpId <> 0 Then mo_RpDataAL.Add(o_RpData)

        mo_RpDataAL.Add(o_Total)

    End Sub

    ''' <summary>
    ''' Draws one page per call: the heading and column titles, then rows from PrintIndex until the
    ''' data ends or the page is full. With MeasurePages set it also counts pages and records each
    ''' page's first row index in the controller, which a later pass compares against ToPage.
    ''' </summary>
    Public Shared Sub PrintPage(ByVal PArgs As System.Drawing.Printing.PrintPageEventArgs)

        '
        'Setup standard printing variables
        '
        Dim ColumnLefts(8) As Single
        Dim si_LineHeight As Integer
        Dim si_TextHeight As Integer
        Dim sng_Top As Single
        Dim sng_SubX As Single          'A place to calculate X after m_ColumnLefts are set
        Dim sng_Scale As Single         'Scale most variables by 10% in some reports


        '
        'If we do not have permission, just print that and return
        '
        If Not go_RpController.PermissionOK Then
            sng_Top = clsRpSupport.Heading(PArgs, go_RpController, go_Company.Name, go_RpController.Title, go_RpController.DateString)
            clsRpSupport.NoPermission(PArgs, sng_Top)
            Exit Sub
        End If

        Dim Font As Font = go_RpController.HeadingFont
        Dim BodyFont As Font = go_RpController.BodyFont
        Dim Brush As New SolidBrush(Color.Black)
        Dim Pen As New Pen(Color.Black)

        '
        'Setup basic printing variables
        '
        si_LineHeight = Font.GetHeight(PArgs.Graphics)
        si_TextHeight = BodyFont.GetHeight(PArgs.Graphics)
        ' Shrink the layout on pages narrower than 750 units but never enlarge it; a width of 600
        ' gives a scale of 0.8.
        sng_Scale = go_RpController.PageWidth / 750
        If sng_Scale > 1 Then sng_Scale = 1

        '
        'Setup column positions (from the left)
        '
        ColumnLefts(0) = go_RpController.PageLeft
        If mb_IncludeHours Then ColumnLefts(1) = ColumnLefts(0) + (350 * sng_Scale) _
        Else ColumnLefts(1) = ColumnLefts(0) + (250 * sng_Scale)
        If mb_IncludePieces Then ColumnLefts(2) = ColumnLefts(1) + (100 * sng_Scale) _
        Else ColumnLefts(2) = ColumnLefts(1)
        If mb_IncludeSales Then ColumnLefts(3) = ColumnLefts(2) + (100 * sng_Scale) _
        Else ColumnLefts(3) = ColumnLefts(2)
        If mb_IncludeAmount Then ColumnLefts(4) = ColumnLefts(3) + (100 * sng_Scale) _
        Else ColumnLefts(4) = ColumnLefts(3)


        '
        'Main printing loop, we should print while we have data
        '
        If go_RpController.PrintIndex <= mo_RpDataAL.Count - 1 Then

            'Start a new page
            go_RpController.PageNumber += 1
            If go_RpController.MeasurePages Then
                go_RpController.TotalPages += 1
                ' Remember the row this page starts with, under its page number.
                go_RpController(go_RpController.TotalPages) = go_RpController.PrintIndex
            End If

            '
            ' Print heading
            '
            sng_Top = clsRpSupport.Heading(PArgs, go_RpController, go_Company.Name, go_RpController.Title, go_RpController.DateString)

            '******************************************************************************
            '**  This prints the column heading, straight across.  No modification needed
            '******************************************************************************
            Dim s_Text As String
            Dim sng_Right As Single

            sng_Top += 10

            '
            'Print Column Headings 
            '
            s_Text = "Name"
            PArgs.Graphics.DrawString(s_Text, Font, Brush, ColumnLefts(0), sng_Top)
            If mb_IncludeHours Then
                s_Text = "Hours"
                sng_Right = ColumnLefts(1)
                ' Right-align the title by subtracting its measured width from the column's right
                ' edge.
                sng_SubX = sng_Right - PArgs.Graphics.MeasureString(s_Text, Font).Width
                PArgs.Graphics.DrawString(s_Text, Font, Brush, sng_SubX, sng_Top)
            End If
            If mb_IncludePieces Then
                s_Text = "Pieces"
                sng_Right = ColumnLefts(2)
                sng_SubX = sng_Right - PArgs.Graphics.MeasureString(s_Text, Font).Width
                PArgs.Graphics.DrawString(s_Text, Font, Brush, sng_SubX, sng_Top)
            End If
            If mb_IncludeSales Then
                s_Text = "Sales"
                sng_Right = ColumnLefts(3)
                sng_SubX = sng_Right - PArgs.Graphics.MeasureString(s_Text, Font).Width
                PArgs.Graphics.DrawString(s_Text, Font, Brush, sng_SubX, sng_Top)
            End If
            If mb_IncludeAmount Then
                s_Text = "Amount"
                sng_Right = ColumnLefts(4)
                sng_SubX = sng_Right - PArgs.Graphics.MeasureString(s_Text, Font).Width
                PArgs.Graphics.DrawString(s_Text, Font, Brush, sng_SubX, sng_Top)
            End If

            '
            'Draw a light line under the column headings 
            '
            sng_Top += si_LineHeight
            ' Underlines are a fixed 140 units for the name and 80 for each numeric column, and
            ' are not scaled.
            PArgs.Graphics.DrawLine(Pen, ColumnLefts(0), sng_Top, _
                ColumnLefts(0) + 140, sng_Top)
            If mb_IncludeHours Then PArgs.Graphics.DrawLine(Pen, ColumnLefts(1) - 80, sng_Top, ColumnLefts(1), sng_Top)
            If mb_IncludePieces Then PArgs.Graphics.DrawLine(Pen, ColumnLefts(2) - 80, sng_Top, ColumnLefts(2), sng_Top)
            If mb_IncludeSales Then PArgs.Graphics.DrawLine(Pen, ColumnLefts(3) - 80, sng_Top, ColumnLefts(3), sng_Top)
            If mb_IncludeAmount Then PArgs.Graphics.DrawLine(Pen, ColumnLefts(4) - 80, sng_Top, ColumnLefts(4), sng_Top)

            ' Leave a third of a body line as a gap before the first row.
            sng_Top += (si_TextHeight / 3)

        End If

        '
        'Print lines until we run out of room or data 
        '
        PArgs.HasMorePages = False

        ' HasMorePages is set False just above, so running out of rows ends the print job; only a
        ' full page sets it True.
        Do While go_RpController.PrintIndex <= mo_RpDataAL.Count - 1

            Dim m_Data As TmDataType = CType(mo_RpDataAL(go_RpController.PrintIndex), TmDataType)
            '
            'Setup all variables based upon the data 
            '
            Dim s_Text As String
            Dim sng_Right As Single

            '
            'Draw a line of data - repeat for all data
            '
            s_Text = m_Data.Name
            PArgs.Graphics.DrawString(s_Text, BodyFont, Brush, ColumnLefts(0), sng_Top)

            If mb_IncludeHours Then
                ' Values print with two decimals, right-aligned: 7.5 becomes "7.50", and with a
                ' right edge at 380 and a text width of 30 it is drawn from 350.
                s_Text = Format(m_Data.Hours, "0.00")
                sng_Right = ColumnLefts(1)
                sng_SubX = sng_Right - PArgs.Graphics.MeasureString(s_Text, BodyFont).Width
                PArgs.Graphics.DrawString(s_Text, BodyFont, Brush, sng_SubX, sng_Top)
            End If
            If mb_IncludePieces Then
                s_Text = Format(m_Data.Pieces, "0.00")
                sng_Right = ColumnLefts(2)
                sng_SubX = sng_Right - PArgs.Graphics.MeasureString(s_Text, BodyFont).Width
                PArgs.Graphics.DrawString(s_Text, BodyFont, Brush, sng_SubX, sng_Top)
            End If
            If mb_IncludeSales Then
                s_Text = Format(m_Data.Sales, "0.00")
                sng_Right = ColumnLefts(3)
                sng_SubX = sng_Right - PArgs.Graphics.MeasureString(s_Text, BodyFont).Width
                PArgs.Graphics.DrawString(s_Text, BodyFont, Brush, sng_SubX, sng_Top)
            End If
            If mb_IncludeAmount Then
                s_Text = Format(m_Data.Amount, "0.00")
                sng_Right = ColumnLefts(4)
                sng_SubX = sng_Right - PArgs.Graphics.MeasureString(s_Text, BodyFont).Width
                PArgs.Graphics.DrawString(s_Text, BodyFont, Brush, sng_SubX, sng_Top)
            End If

            sng_Top += si_TextHeight
            ' Advance before the page check so the next call resumes at the following row.
            go_RpController.PrintIndex += 1

            '
            'See if we are at the end of the page 
            '
            If sng_Top > go_RpController.PageBottom - 75 Then                                            'See if there is enough room to print another line
                ' When printing a page range, stop once PrintIndex passes the row recorded for
                ' ToPage, so no pages beyond it are requested.
                If Not go_RpController.MeasurePages Then
                    If go_RpController.PrintIndex > go_RpController(go_RpController.ToPage) Then
                        PArgs.HasMorePages = False  'There is another line, but we are printing only some.
                        Exit Do
                    End If
                End If
                PArgs.HasMorePages = True       'There is no more room on the page, so flag for a new page
                Exit Do
            End If

        Loop

        ' Only the brush and pen made in this method are disposed; the fonts come from the
        ' controller.
        Brush.Dispose()
        Pen.Dispose()

    End Sub

#End Region

#Region " Methods to Send Reports to a File "

    Public Shared Sub SendToFile()
    End Sub

    Public Shared Sub SendToFile_Text()
    End Sub

#End Region

End Class
