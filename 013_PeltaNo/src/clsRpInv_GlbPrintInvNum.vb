' Builds and prints the global invoice number activity list from aGlobalNum, whose rows carry a
' company name. Generate opens the program-level connection and queries aGlobalNum, filtered by
' go_InvActivity and ordered by go_GlbInvActivitySort. It appends one ResultLine of display
' strings per row to the shared list, which Reset must clear beforehand. PrintPage then draws one
' page per call, continues from go_RpController.PrintIndex and sets HasMorePages while rows
' remain. With MeasurePages set, it also counts the pages and records where each one starts.
Option Strict On
Imports System.Drawing.Printing
Imports RenbeTix.Support

Public Class clsRpInv_GlbPrintInvNum

    ''' <summary>
    ''' Shared between Generate and PrintPage; the rows stay in query order until Reset clears them.
    ''' </summary>
    Private Shared mo_RpDataAL As New ArrayList

    Public Shared Sub Reset()
        ' Generate appends without clearing, so this has to run before each new report.
        mo_RpDataAL.Clear()
    End Sub

    Public Shared Sub Generate()
        Dim lo_Command As OleDb.OleDbCommand
        Dim lo_Adapter As OleDb.OleDbDataAdapter
        Dim lo_Table As DataTable
        Dim lo_Row As DataRow
        Dim lo_Result As ResultLine
        Dim li_Counter As Integer

        Dim lo_Conn As OleDb.OleDbConnection = go_Program.Connection
        ' The connection is opened here and closed in the Finally block, so it is closed again
        ' even when the query throws. If Open itself fails, nothing below runs.
        lo_Conn.Open()
        Try

        lo_Command = New OleDb.OleDbCommand()
        lo_Command.Connection = lo_Conn

        ' Only three orders exist: by InvNumeric, by InvoiceDate, and, for any other sort value,
        ' grouped by company, then by date, then by InvNumeric.
        If go_InvActivity = cEnumB.InvActivity.Active Then
            If go_GlbInvActivitySort = cEnumB.InvActivitySort.NumericOrder Then
                lo_Command.CommandText = "SELECT * FROM aGlobalNum WHERE Status = " & cEnumB.Status.Active & " ORDER BY InvNumeric"
            ElseIf go_GlbInvActivitySort = cEnumB.InvActivitySort.InvDate Then
                lo_Command.CommandText = "SELECT * FROM aGlobalNum WHERE Status = " & cEnumB.Status.Active & " ORDER BY InvoiceDate"
            Else
                ' In the active branch the company grouping sorts by CoId before CoName, whereas
                ' the unfiltered branch sorts by CoName first.
                lo_Command.CommandText = "SELECT * FROM aGlobalNum WHERE Status = " & cEnumB.Status.Active & " ORDER BY CoId, CoName,InvoiceDate,InvNumeric"
            End If

        Else
            If go_GlbInvActivitySort = cEnumB.InvActivitySort.NumericOrder Then
                lo_Command.CommandText = "SELECT * FROM aGlobalNum ORDER BY InvNumeric"
            ElseIf go_GlbInvActivitySort = cEnumB.InvActivitySort.InvDate Then
                lo_Command.CommandText = "SELECT * FROM aGlobalNum ORDER BY InvoiceDate"
            Else
                lo_Command.CommandText = "SELECT * FROM aGlobalNum ORDER BY CoName,InvoiceDate,InvNumeric"
            End If
        End If

        lo_Adapter = New OleDb.OleDbDataAdapter()
        lo_Adapter.SelectCommand = lo_Command

        lo_Table = New DataTable
        lo_Adapter.Fill(lo_Table)

        Finally
            lo_Conn.Close()
        End Try

        ' lo_Table was filled inside the Try, so its rows are read after the connection has been
        ' closed.
        li_Counter = 0
        For Each lo_Row In lo_Table.Rows
            li_Counter = li_Counter + 1
            ' Unlike the company report, the number comes from GlobalNum alone, with no suffix
            ' appended.
            lo_Result.InvNum = CStr(lo_Row("GlobalNum"))
            lo_Result.InvDate = CStr(lo_Row("InvoiceDate"))
            lo_Result.InvAmt = CStr(lo_Row("InvTotal"))
            ' Active and Deleted get their own labels; every other Status value is shown as
            ' "Modified".
            If CInt(lo_Row("Status")) = cEnumB.Status.Active Then
                lo_Result.Status = "Active"
            ElseIf CInt(lo_Row("Status")) = cEnumB.Status.Deleted Then
                lo_Result.Status = "Deleted"
            Else
                lo_Result.Status = "Modified"
            End If
            lo_Result.Company = CStr(lo_Row("CoName"))
            ' Each Add stores a boxed copy of the structure, so refilling lo_Result for the next
            ' row leaves the stored rows unchanged.
            mo_RpDataAL.Add(lo_Result)
        Next

        ' An empty result clears ItemsOK so the caller can skip printing.
        If mo_RpDataAL.Count = 0 Then
            go_RpController.ItemsOK = False
            Exit Sub
        End If

    End Sub

    Public Shared Sub SendEmail(ByVal ab_DisplayResults As Boolean)

        Exit Sub

    End Sub

    Private Structure ResultLine
        Dim InvNum As String
        Dim InvDate As String
        Dim InvAmt As String
        Dim Status As String
        Dim Company As String
    End Structure

    ''' <summary>
    ''' Draws one page from go_RpController.PrintIndex onward: the heading and column titles first,
    ''' then rows until the list ends or Y passes the bottom margin.
    ''' </summary>
    Public Shared Sub PrintPage(ByVal PArgs As PrintPageEventArgs)
        Dim lb_Back As Boolean
        Dim Header() As String
        Dim li_FontHgt As Integer
        Dim X() As Single
        Dim Y As Single
        Dim ls_Line As String
        Dim lf_PrintFont, lf_HeadingFont As Font
        Dim lb_PrintBrush As Brush
        Dim lpn_Lines As Pen
        Dim lo_ResultLine As ResultLine
        Dim lf_StringSize As SizeF
        Dim lf_StringWidth As Single
        Dim lf_PWidth As Single


        ReDim X(4)

        lf_HeadingFont = go_RpController.HeadingFont
        lf_PrintFont = go_RpController.BodyFont
        lb_PrintBrush = New SolidBrush(Color.Black)
        lpn_Lines = New Pen(Color.Black)

        li_FontHgt = CInt(lf_PrintFont.GetHeight(PArgs.Graphics))

        ' Columns are narrower than in the company report. At PageWidth 600 the factor is 0.8,
        ' giving X(1) = PageLeft + 128, X(3) = PageLeft + 300 and X(4) = PageLeft + 360; wider
        ' pages keep a factor of 1.
        lf_PWidth = go_RpController.PageWidth / 750 '750 = Government Sizes width
        If lf_PWidth > 1 Then lf_PWidth = 1

        X(0) = go_RpController.PageLeft
        X(1) = X(0) + 160 * lf_PWidth
        X(2) = X(1) + 110 * lf_PWidth
        X(3) = X(2) + 105 * lf_PWidth
        X(4) = X(3) + 85 * lf_PWidth - 8

        ' The heading and page count are produced only while rows remain. When measuring,
        ' FirstIndex records the first row index of each page, with TotalPages incremented
        ' first so it counts from 1.
        If go_RpController.PrintIndex <= mo_RpDataAL.Count - 1 Then
            go_RpController.PageNumber = go_RpController.PageNumber + 1
            If go_RpController.MeasurePages Then
                go_RpController.TotalPages = go_RpController.TotalPages + 1
                go_RpController.FirstIndex(go_RpController.TotalPages) = go_RpController.PrintIndex
            End If

            If go_InvActivity = cEnumB.InvActivity.Active Then
                go_RpController.Title = "Active Status Report"
            Else
                go_RpController.Title = "All Status Report"
            End If

            ' Heading returns the Y below the title block, and the column titles are placed 10
            ' units under it.
            Y = clsRpInvCont.Heading(PArgs, "Global Invoice Number Activity List", go_RpController.Title, Format(Date.Now, ""))

            Y = Y + 10

            PArgs.Graphics.DrawString("Inv. Number", lf_HeadingFont, lb_PrintBrush, X(0), Y)
            PArgs.Graphics.DrawString("Inv. Date", lf_HeadingFont, lb_PrintBrush, X(1), Y)
            lf_StringSize = PArgs.Graphics.MeasureString("Amount", lf_HeadingFont)
            lf_StringWidth = lf_StringSize.Width
            ' The Amount title ends at X(3), like the right-aligned amounts below it. Status
            ' starts 10 units to the right of X(3), and Company starts 5 units past X(4).
            PArgs.Graphics.DrawString("Amount", lf_HeadingFont, lb_PrintBrush, X(3) - lf_StringWidth, Y)
            PArgs.Graphics.DrawString("Status", lf_HeadingFont, lb_PrintBrush, X(3) + 10, Y)
            PArgs.Graphics.DrawString("Company", lf_HeadingFont, lb_PrintBrush, X(4) + 5, Y)
            ' Half a line of extra space separates the titles from the first row.
            Y = Y + CSng(li_FontHgt * 1.5)
        Else
            ' No rows are left at the start of the page, so nothing is drawn and HasMorePages
            ' stays False.
            go_RpController.ItemsOK = False
        End If

        PArgs.HasMorePages = False
        Do While go_RpController.PrintIndex <= mo_RpDataAL.Count - 1
            lo_ResultLine = CType(mo_RpDataAL.Item(go_RpController.PrintIndex), ResultLine)

            ls_Line = lo_ResultLine.InvNum
            PArgs.Graphics.DrawString(ls_Line, lf_PrintFont, lb_PrintBrush, X(0), Y)
            ls_Line = lo_ResultLine.InvDate
            PArgs.Graphics.DrawString(ls_Line, lf_PrintFont, lb_PrintBrush, X(1), Y)
            ls_Line = lo_ResultLine.InvAmt
            ' A zero total comes back from CStr as "0" and is shown as "0.00"; other totals are
            ' drawn unchanged.
            If ls_Line.Trim = "0" Then
                ls_Line = "0.00"
            End If
            lf_StringSize = PArgs.Graphics.MeasureString(ls_Line, lf_PrintFont)
            lf_StringWidth = lf_StringSize.Width
            PArgs.Graphics.DrawString(ls_Line, lf_PrintFont, lb_PrintBrush, X(3) - lf_StringWidth, Y)
            ls_Line = lo_ResultLine.Status
            PArgs.Graphics.DrawString(ls_Line, lf_PrintFont, lb_PrintBrush, X(3) + 10, Y)
            ls_Line = lo_ResultLine.Company
            PArgs.Graphics.DrawString(ls_Line, lf_PrintFont, lb_PrintBrush, X(4) + 5, Y)
            Y = Y + li_FontHgt

            go_RpController.PrintIndex = go_RpController.PrintIndex + 1

            ' Each row is drawn before this check, so a row can start just above the limit.
            If Y > go_RpController.PageBottom - 75 Then
                ' Another page is requested only if rows remain, so a list that fills the page
                ' exactly does not add an empty one.
                PArgs.HasMorePages = go_RpController.PrintIndex <= mo_RpDataAL.Count - 1
                Exit Do
            End If

        Loop

        ' Only the brush and pen created in this call are disposed; the fonts belong to
        ' go_RpController.
        lb_PrintBrush.Dispose()
        lpn_Lines.Dispose()

    End Sub


End Class
