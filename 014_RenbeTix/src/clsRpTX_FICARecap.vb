' Builds a recap of FICA and Medicare wages, amounts computed at the company rate, and amounts
' withheld, per employee, for pay records in the report controller's date range. It then prints
' the recap page by page or writes it to a delimited text file. Generate must run first: it loads
' the two shared rates and fills the shared list with one entry per employee plus a final totals
' entry, and both PrintPage and SendToFile_Text read that state. Generate's permission check sets
' the controller's PermissionOK flag, which PrintPage reads. PrintPage keeps its position in the
' controller's PrintIndex, so each call continues where the last page stopped.
Option Strict Off
Option Explicit On

Imports RenbeTix.Support

Public Class clsRpTX_FICARecap

    'Purpose:   Provide methods for printing a FICA Recap Report
    '   Note:   The code is in a class file so that the module that calls it
    '           can declare a WithEvents variable in order to trap the
    '           PrintPage event.

    '= DECLARATIONS ===========================================================


    Private Structure RpDataType
        ''' <summary>
        ''' Holds the formatted employee name, or "Totals:" for the entry that Generate appends
        ''' last.
        ''' </summary>
        Dim Name As String
        ''' <summary>
        ''' Wages fields are summed Pot values. AtRate fields are sums of each row's Pot times the
        ''' rate, rounded row by row. Withheld fields are summed Amount values.
        ''' </summary>
        Dim FICAWages As Decimal
        Dim FICAAtRate As Decimal
        Dim FICAWithheld As Decimal
        Dim MedWages As Decimal
        Dim MedAtRate As Decimal
        Dim MedWithheld As Decimal
    End Structure

    '= CLASS VARIABLES ========================================================


    Private Shared mo_RpDataAL As ArrayList
    ''' <summary>
    ''' Both rates are percentages read from Rate0, so a row's computed amount is Pot * rate / 100.
    ''' They also feed the "At n%" column headings.
    ''' </summary>
    Private Shared mc_FICARate, mc_MedRate As Decimal

    '= EVENT SUBS =============================================================


    Public Shared Sub Generate()

        Dim o_Command As New OleDb.OleDbCommand
        Dim o_Reader As OleDb.OleDbDataReader
        Dim o_Adapter As OleDb.OleDbDataAdapter
        Dim o_DataTable As DataTable
        Dim o_DataRow As DataRow
        Dim c_Amt As Decimal
        Dim o_RpData As RpDataType, o_TotalsData As RpDataType
        Dim n_Id As Integer

        ' On failure the list is not rebuilt, and PrintPage sees PermissionOK False and prints
        ' only the heading and a no-permission notice.
        If go_Permissions.Checked(cEnumB.UserPermission.ReportPayroll) Then
            go_RpController.PermissionOK = True
        Else
            go_RpController.EnableFileButton = False
            go_RpController.PermissionOK = False
            Exit Sub
        End If

        ' A new list on each run. The entries are structures, so each Add stores a copy of the
        ' values at that moment.
        mo_RpDataAL = New ArrayList

        o_Command.Connection = go_Company.Connection
        o_Command.CommandText = "SELECT Rate0 FROM aCoDed WHERE Anchor = " & CStr(5)
        ' ExecuteScalar returns Object, and Option Strict Off lets it be assigned to a Decimal
        ' without an explicit conversion.
        mc_FICARate = o_Command.ExecuteScalar
        o_Command.CommandText = "SELECT Rate0 FROM aCoDed WHERE Anchor = " & CStr(7)
        mc_MedRate = o_Command.ExecuteScalar

        ' DISTINCT gives each employee one row, however many pay records they have in the range.
        ' ListPosition sets the order of the printed and file lines.
        o_Command.CommandText = "SELECT DISTINCT aEm.Id, FirstName, MiddleName, LastName, Prefix, Suffix, ListPosition FROM aEm " & _
            "INNER JOIN aPy ON aEm.Id = aPy.IdEm " & _
            "WHERE PayDate BETWEEN ? AND ?" & _
            " AND aPy.Status = " & CStr(1) & _
            " ORDER BY aEm.ListPosition"
        ' The same command object is reused for every query, so old parameters must be cleared.
        ' OleDb binds "?" markers by position, so the Add order must match the marker order in the
        ' SQL.
        o_Command.Parameters.Clear()
        o_Command.Parameters.Add("@DateStart", OleDb.OleDbType.Date).Value = go_RpController.DateStart
        o_Command.Parameters.Add("@DateEnd", OleDb.OleDbType.Date).Value = go_RpController.DateEnd
        o_Adapter = New OleDb.OleDbDataAdapter
        o_Adapter.SelectCommand = o_Command
        o_DataTable = New DataTable
        o_Adapter.Fill(o_DataTable)

        ' The totals entry accumulates alongside every employee. It is appended after the loop, so
        ' it is always the last list entry, and SendToFile_Text relies on this when it leaves
        ' totals out.
        o_TotalsData = New RpDataType
        With o_TotalsData
            .Name = "Totals:"
        End With
        For Each o_DataRow In o_DataTable.Rows
            'LOOP FOR EACH EMPLOYEE...

            n_Id = CInt(o_DataRow.Item("Id"))
            ' A fresh structure starts every amount at zero. An employee with no matching anchor
            ' rows still gets a line of zeros.
            o_RpData = New RpDataType
            With o_RpData
                .Name = cGen.FormatName(go_Company.NameFormat, CStr(o_DataRow.Item("FirstName")), CStr(o_DataRow.Item("MiddleName")), CStr(o_DataRow.Item("LastName")), CStr(o_DataRow.Item("Prefix")), CStr(o_DataRow.Item("Suffix")))
            End With

            ' Fetches the Pot and Amount of every deduction row with anchor 5 or 7 on this
            ' employee's pay records in the date range.
            o_Command.CommandText = "SELECT aCoDed.Anchor, aPyDed.Pot, aPyDed.Amount FROM aPy " & _
                "INNER JOIN (aCoDed INNER JOIN aPyDed ON aCoDed.Id = aPyDed.IdCoDed) ON aPy.Id = aPyDed.IdPy " & _
                "WHERE PayDate BETWEEN ? AND ?" & _
                " AND aPy.Status = " & CStr(1) & _
                " AND (aCoDed.Anchor = " & CStr(5) & " OR aCoDed.Anchor = " & CStr(7) & ")" & _
                " AND aPy.IdEm = ?"
            o_Command.Parameters.Clear()
            o_Command.Parameters.Add("@DateStart", OleDb.OleDbType.Date).Value = go_RpController.DateStart
            o_Command.Parameters.Add("@DateEnd", OleDb.OleDbType.Date).Value = go_RpController.DateEnd
            o_Command.Parameters.Add("@IdEm", OleDb.OleDbType.Integer).Value = n_Id
            o_Reader = o_Command.ExecuteReader

            While o_Reader.Read
                ' Anchor 5 rows fill the FICA columns. Every other row, which the query limits to
                ' anchor 7, fills the Medicare columns.
                If CInt(o_Reader.Item("Anchor")) = 5 Then
                    c_Amt = CDec(o_Reader.Item("Pot"))
                    o_RpData.FICAWages += c_Amt
                    o_TotalsData.FICAWages += c_Amt
                    ' Rounding happens per row before summing, so FICAAtRate can differ from
                    ' rounding the rate applied to the summed wages. That difference can raise the
                    ' "?" flag in PrintPage.
                    c_Amt = cGen.Round(CDec(o_Reader.Item("Pot")) * mc_FICARate / 100, cEnum.Round.Normal)
                    o_RpData.FICAAtRate += c_Amt
                    o_TotalsData.FICAAtRate += c_Amt
                    c_Amt = CDec(o_Reader.Item("Amount"))
                    o_RpData.FICAWithheld += c_Amt
                    o_TotalsData.FICAWithheld += c_Amt
                Else
                    c_Amt = CDec(o_Reader.Item("Pot"))
                    o_RpData.MedWages += c_Amt
                    o_TotalsData.MedWages += c_Amt
                    c_Amt = cGen.Round(CDec(o_Reader.Item("Pot")) * mc_MedRate / 100, cEnum.Round.Normal)
                    o_RpData.MedAtRate += c_Amt
                    o_TotalsData.MedAtRate += c_Amt
                    c_Amt = CDec(o_Reader.Item("Amount"))
                    o_RpData.MedWithheld += c_Amt
                    o_TotalsData.MedWithheld += c_Amt
                End If
            End While
            ' The reader must be closed before the command runs again for the next employee,
            ' because an open OleDb reader ties up the command and its connection.
            o_Reader.Close()

            ' The structure's values are copied into the list, so the next iteration's new
            ' structure does not change this stored entry.
            mo_RpDataAL.Add(o_RpData)

        Next
        'Put in what we've already set up...
        mo_RpDataAL.Add(o_TotalsData)

    End Sub

    ''' <summary>
    ''' Called once per page. It draws list entries from PrintIndex onward and advances PrintIndex,
    ''' and it sets HasMorePages to tell the print machinery whether to call again.
    ''' </summary>
    Public Shared Sub PrintPage(ByVal PArgs As System.Drawing.Printing.PrintPageEventArgs)

        Dim c_PosX() As Single = New Single(8) {}
        Dim c_PosY As Single
        Dim c_X, c_Y As Single, c_Factor As Single
        Dim n_Line As Integer, n_Index As Integer
        Dim o_Font As Font, o_HFont As Font, o_Brush As Brush, o_Pen As Pen
        Dim o_RpData As RpDataType
        Dim s_Str As String
        Dim o_Gr As System.Drawing.Graphics
        Dim c_Size As SizeF

        ' The no-permission page never sets HasMorePages, so printing stops after this one page.
        If Not go_RpController.PermissionOK Then
            c_Y = clsRpSupport.Heading(PArgs, go_RpController, go_Company.Name, go_RpController.Title, go_RpController.DateString)
            clsRpSupport.NoPermission(PArgs, c_Y)
            Exit Sub
        End If

        o_HFont = go_RpController.HeadingFont
        o_Font = go_RpController.BodyFont
        o_Brush = New SolidBrush(Color.Black)
        o_Pen = New Pen(Color.Black)
        ' n_Line is the heading-font line height used under the column headers, and n_Index is the
        ' body row height.
        n_Line = CInt(o_HFont.GetHeight(PArgs.Graphics))
        n_Index = CInt(o_Font.GetHeight(PArgs.Graphics))

        'Set relative positions...
        c_Factor = go_RpController.PageWidth / 750
        ' The factor shrinks the column offsets on pages narrower than 750 units. Wider pages keep
        ' the fixed offsets. For example, PageWidth 600 gives a factor of 0.8, so the name column
        ' ends 200 units after PageLeft instead of 250.
        If c_Factor > 1 Then c_Factor = 1

        c_PosX(0) = go_RpController.PageLeft
        c_PosX(1) = c_PosX(0) + 250 * c_Factor 'End of Name
        c_PosX(2) = c_PosX(1) + 95 * c_Factor 'End of FICA Wages
        c_PosX(3) = c_PosX(2) + 95 * c_Factor 'End of FICA Withheld
        ' Positions 4 and 8 put the "?" flag just to the right of each Withheld column. Position 5
        ' starts 105 units after position 3 to leave room for that flag.
        c_PosX(4) = c_PosX(3) + 1 * c_Factor 'X Pos of '?' char
        c_PosX(5) = c_PosX(3) + 105 * c_Factor 'End of Med. Wages
        c_PosX(6) = c_PosX(5) + 95 * c_Factor 'End of Med at Rate
        c_PosX(7) = c_PosX(6) + 95 * c_Factor 'End of Med. Withheld
        c_PosX(8) = c_PosX(7) + 1 * c_Factor 'X Pos of '?' char

        o_Gr = PArgs.Graphics

        ' Headers are drawn only while entries remain. During a measuring pass, FirstIndex records
        ' the list index that starts each page, keyed by page count, so a later run can tell where
        ' a requested page begins.
        If go_RpController.PrintIndex <= mo_RpDataAL.Count - 1 Then
            go_RpController.PageNumber += 1
            If go_RpController.MeasurePages Then
                go_RpController.TotalPages += 1
                go_RpController.FirstIndex(go_RpController.TotalPages) = go_RpController.PrintIndex
            End If

            ' Heading returns the y position below the page heading, and all later rows are laid
            ' out from there.
            c_Y = clsRpSupport.Heading(PArgs, go_RpController, go_Company.Name, go_RpController.Title, go_RpController.DateString)

            c_Y += 10

            'Col Headers
            s_Str = "Employee"
            o_Gr.DrawString(s_Str, o_HFont, o_Brush, c_PosX(0), c_Y)

            s_Str = "FICA Wages"
            c_X = c_PosX(1) - PArgs.Graphics.MeasureString(s_Str, o_HFont).Width
            o_Gr.DrawString(s_Str, o_HFont, o_Brush, c_X, c_Y)

            s_Str = "At " & Format(mc_FICARate, "#0.00####\%")
            c_X = c_PosX(2) - PArgs.Graphics.MeasureString(s_Str, o_HFont).Width
            o_Gr.DrawString(s_Str, o_HFont, o_Brush, c_X, c_Y)

            s_Str = "Withheld"
            c_X = c_PosX(3) - PArgs.Graphics.MeasureString(s_Str, o_HFont).Width
            o_Gr.DrawString(s_Str, o_HFont, o_Brush, c_X, c_Y)

            s_Str = "Med Wages"
            c_X = c_PosX(5) - PArgs.Graphics.MeasureString(s_Str, o_HFont).Width
            o_Gr.DrawString(s_Str, o_HFont, o_Brush, c_X, c_Y)

            s_Str = "At " & Format(mc_MedRate, "#0.00####\%")
            c_X = c_PosX(6) - PArgs.Graphics.MeasureString(s_Str, o_HFont).Width
            o_Gr.DrawString(s_Str, o_HFont, o_Brush, c_X, c_Y)

            s_Str = "Withheld"
            c_X = c_PosX(7) - PArgs.Graphics.MeasureString(s_Str, o_HFont).Width
            o_Gr.DrawString(s_Str, o_HFont, o_Brush, c_X, c_Y)

            c_Y += n_Line
            ' The underline lengths (130 and 80) are fixed and are not scaled by c_Factor.
            o_Gr.DrawLine(o_Pen, c_PosX(0), c_Y, c_PosX(0) + 130, c_Y)
            o_Gr.DrawLine(o_Pen, c_PosX(1) - 80, c_Y, c_PosX(1), c_Y)
            o_Gr.DrawLine(o_Pen, c_PosX(2) - 80, c_Y, c_PosX(2), c_Y)
            o_Gr.DrawLine(o_Pen, c_PosX(3) - 80, c_Y, c_PosX(3), c_Y)
            o_Gr.DrawLine(o_Pen, c_PosX(5) - 80, c_Y, c_PosX(5), c_Y)
            o_Gr.DrawLine(o_Pen, c_PosX(6) - 80, c_Y, c_PosX(6), c_Y)
            o_Gr.DrawLine(o_Pen, c_PosX(7) - 80, c_Y, c_PosX(7), c_Y)

            c_Y += n_Index / 3
        End If

        ' Defaults to no more pages. It becomes True only when a page fills while entries remain.
        PArgs.HasMorePages = False

        While go_RpController.PrintIndex <= mo_RpDataAL.Count - 1

            o_RpData = CType(mo_RpDataAL.Item(go_RpController.PrintIndex), RpDataType)

            s_Str = o_RpData.Name
            o_Gr.DrawString(s_Str, o_Font, o_Brush, c_PosX(0), c_Y)

            s_Str = Format(o_RpData.FICAWages, "0.00")
            c_X = c_PosX(1) - PArgs.Graphics.MeasureString(s_Str, o_Font).Width
            o_Gr.DrawString(s_Str, o_Font, o_Brush, c_X, c_Y)

            s_Str = Format(o_RpData.FICAAtRate, "0.00")
            c_X = c_PosX(2) - PArgs.Graphics.MeasureString(s_Str, o_Font).Width
            o_Gr.DrawString(s_Str, o_Font, o_Brush, c_X, c_Y)

            s_Str = Format(o_RpData.FICAWithheld, "0.00")
            c_X = c_PosX(3) - PArgs.Graphics.MeasureString(s_Str, o_Font).Width
            o_Gr.DrawString(s_Str, o_Font, o_Brush, c_X, c_Y)

            ' The "?" marks a mismatch between the amount computed at the rate and the amount
            ' withheld. The totals line is checked the same way.
            If o_RpData.FICAAtRate <> o_RpData.FICAWithheld Then
                o_Gr.DrawString("?", o_Font, o_Brush, c_PosX(4), c_Y)
            End If

            s_Str = Format(o_RpData.MedWages, "0.00")
            c_X = c_PosX(5) - PArgs.Graphics.MeasureString(s_Str, o_Font).Width
            o_Gr.DrawString(s_Str, o_Font, o_Brush, c_X, c_Y)

            s_Str = Format(o_RpData.MedAtRate, "0.00")
            c_X = c_PosX(6) - PArgs.Graphics.MeasureString(s_Str, o_Font).Width
            o_Gr.DrawString(s_Str, o_Font, o_Brush, c_X, c_Y)

            s_Str = Format(o_RpData.MedWithheld, "0.00")
            c_X = c_PosX(7) - PArgs.Graphics.MeasureString(s_Str, o_Font).Width
            o_Gr.DrawString(s_Str, o_Font, o_Brush, c_X, c_Y)

            If o_RpData.MedAtRate <> o_RpData.MedWithheld Then
                o_Gr.DrawString("?", o_Font, o_Brush, c_PosX(8), c_Y)
            End If

            c_Y += n_Index
            go_RpController.PrintIndex += 1

            ' A page ends when y passes 75 units above PageBottom. In a real print run, once
            ' PrintIndex has passed the first entry of page ToPage, the requested range is done,
            ' so printing stops even if entries remain.
            If c_Y > go_RpController.PageBottom - 75 Then
                If Not go_RpController.MeasurePages _
                        AndAlso go_RpController.PrintIndex > go_RpController.FirstIndex(go_RpController.ToPage) Then
                    'This is the last page
                    PArgs.HasMorePages = False
                Else
                    ' Otherwise another page is requested only if entries remain. If the list runs
                    ' out before the page fills, the loop ends with HasMorePages still False.
                    PArgs.HasMorePages = go_RpController.PrintIndex <= mo_RpDataAL.Count - 1
                End If
                Exit While
            End If

        End While

        ' Only the brush and pen created here are disposed. The fonts belong to the controller.
        o_Brush.Dispose()
        o_Pen.Dispose()
        o_Gr = Nothing

    End Sub

    ''' <summary>
    ''' Shows frmRpToFile modally and returns when it closes.
    ''' </summary>
    Public Shared Sub SendToFile()

        Dim o_Frm As New frmRpToFile
        o_Frm.ShowDialog()

    End Sub

    ''' <summary>
    ''' Writes the same list that PrintPage uses, with clsRpFile supplying the quote, delimiter,
    ''' heading, totals and file path options saved under the controller's Identifier.
    ''' </summary>
    Public Shared Sub SendToFile_Text()

        Dim o_File As New clsRpFile(go_RpController.Identifier)
        Dim n_Index As Integer, n_Last As Integer
        Dim o_Reader As System.IO.StreamWriter
        Dim s_Delimiter, s_Q As String
        Dim o_RpData As RpDataType
        Dim s_Msg As String

        ' When quotes are on, every field is wrapped, headings and numbers alike.
        If o_File.OptionQuotes Then
            s_Q = Chr(34)
        Else
            s_Q = ""
        End If
        Select Case o_File.Delimiter
            Case cEnumB.RpDelimiter.Tab
                s_Delimiter = vbTab
            Case cEnumB.RpDelimiter.Comma
                s_Delimiter = ","
            Case cEnumB.RpDelimiter.Semicolon
                s_Delimiter = ";"
            Case cEnumB.RpDelimiter.Space
                s_Delimiter = " "
            ' An unrecognised delimiter setting leaves the fields run together with nothing
            ' between them.
            Case Else
                s_Delimiter = ""
        End Select

        ' Constructing a StreamWriter from a path creates the file or overwrites an existing one.
        o_Reader = New System.IO.StreamWriter(o_File.FileSpec)

        If o_File.OptionHeading Then
            'Write heading line...
            o_Reader.Write(s_Q)
            o_Reader.Write("Name")
            o_Reader.Write(s_Q)
            o_Reader.Write(s_Delimiter)
            o_Reader.Write(s_Q)
            o_Reader.Write("FICA Wages")
            o_Reader.Write(s_Q)
            o_Reader.Write(s_Delimiter)
            o_Reader.Write(s_Q)
            o_Reader.Write("At " & Format(mc_FICARate, "#0.00####\%"))
            o_Reader.Write(s_Q)
            o_Reader.Write(s_Delimiter)
            o_Reader.Write(s_Q)
            o_Reader.Write("Withheld")
            o_Reader.Write(s_Q)
            o_Reader.Write(s_Delimiter)
            o_Reader.Write(s_Q)
            o_Reader.Write("Med Wages")
            o_Reader.Write(s_Q)
            o_Reader.Write(s_Delimiter)
            o_Reader.Write(s_Q)
            o_Reader.Write("At " & Format(mc_MedRate, "#0.00####\%"))
            o_Reader.Write(s_Q)
            o_Reader.Write(s_Delimiter)
            o_Reader.Write(s_Q)
            o_Reader.Write("Withheld")
            o_Reader.Write(s_Q)
            o_Reader.WriteLine("")
        End If

        ' With totals, the loop covers the whole list. Without them, it stops one short to skip
        ' the final totals entry. For example, 4 employees plus totals make 5 entries: indexes 0
        ' to 4 with totals, 0 to 3 without.
        If o_File.OptionTotals Then
            If mo_RpDataAL.Count = 0 Then
                n_Last = 0
            Else
                n_Last = mo_RpDataAL.Count - 1
            End If
        Else
            If mo_RpDataAL.Count = 1 Then
                ' A count of 1 means only the totals entry exists, so -1 makes the loop write
                ' nothing.
                n_Last = -1 'Block the loop below.
            Else
                n_Last = mo_RpDataAL.Count - 2
            End If
        End If

        ' Amounts use the "0.00" format, with no thousands separators, matching the printed
        ' report.
        For n_Index = 0 To n_Last
            'Write data to file...
            o_RpData = CType(mo_RpDataAL.Item(n_Index), RpDataType)

            o_Reader.Write(s_Q)
            o_Reader.Write(o_RpData.Name)
            o_Reader.Write(s_Q)
            o_Reader.Write(s_Delimiter)
            o_Reader.Write(s_Q)
            o_Reader.Write(Format(o_RpData.FICAWages, "0.00"))
            o_Reader.Write(s_Q)
            o_Reader.Write(s_Delimiter)
            o_Reader.Write(s_Q)
            o_Reader.Write(Format(o_RpData.FICAAtRate, "0.00"))
            o_Reader.Write(s_Q)
            o_Reader.Write(s_Delimiter)
            o_Reader.Write(s_Q)
            o_Reader.Write(Format(o_RpData.FICAWithheld, "0.00"))
            o_Reader.Write(s_Q)
            o_Reader.Write(s_Delimiter)
            o_Reader.Write(s_Q)
            o_Reader.Write(Format(o_RpData.MedWages, "0.00"))
            o_Reader.Write(s_Q)
            o_Reader.Write(s_Delimiter)
            o_Reader.Write(s_Q)
            o_Reader.Write(Format(o_RpData.MedAtRate, "0.00"))
            o_Reader.Write(s_Q)
            o_Reader.Write(s_Delimiter)
            o_Reader.Write(s_Q)
            o_Reader.Write(Format(o_RpData.MedWithheld, "0.00"))
            o_Reader.Write(s_Q)
            o_Reader.WriteLine("")

        Next

        ' Closing flushes the buffered text and releases the file before the success message is
        ' shown.
        o_Reader.Close()

        s_Msg = "The report file has been created successfully."
        MessageBox.Show(s_Msg, "Report to File", MessageBoxButtons.OK, MessageBoxIcon.Information)

    End Sub

End Class
