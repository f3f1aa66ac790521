' Builds and prints the company's invoice number activity list. Generate runs one query against
' aInvoice, keeps only active invoices or all of them according to go_InvActivity, and orders them
' by go_CoInvActivitySort. It appends one ResultLine of display strings per row to the shared
' list. Reset must run first, since Generate never clears that list itself. PrintPage is then
' called once per page; it reads rows from go_RpController.PrintIndex onward, advances that shared
' index and sets HasMorePages until the list is used up. When go_RpController.MeasurePages is set,
' the same pass counts the pages and records where each one begins.
Option Strict On
Imports System.Drawing.Printing
Imports RenbeTix.Support

Public Class clsCoPrintInvNum

    ''' <summary>
    ''' Rows collected by Generate and read by PrintPage, in query order; the list stays filled
    ''' between calls until Reset empties it.
    ''' </summary>
    Private Shared mo_RpDataAL As New ArrayList

    Public Shared Sub Reset()
        ' Call this before Generate for each new report; otherwise the new rows are appended after
        ' the previous report's rows.
        mo_RpDataAL.Clear()
    End Sub

    ''' <summary>
    ''' Selects invoice rows, turns each into display strings and appends them to mo_RpDataAL. With
    ''' no rows it clears go_RpController.ItemsOK so the caller can tell there is nothing to print.
    ''' </summary>
    Public Shared Sub Generate()
        Dim lo_Command As OleDb.OleDbCommand
        Dim lo_Adapter As OleDb.OleDbDataAdapter
        Dim lo_Table As DataTable
        Dim lo_Row As DataRow
        Dim lo_Result As ResultLine
        Dim li_Counter As Integer

        ' Fill opens this connection itself if it is closed and returns it to that state
        ' afterwards.
        Dim lo_Conn As OleDb.OleDbConnection = go_Company.Connection

        lo_Command = New OleDb.OleDbCommand()
        lo_Command.Connection = lo_Conn

        ' With the active filter, only rows whose Status equals the Active code are read;
        ' otherwise every status is read. Both branches offer the same sort keys.
        If go_InvActivity = cEnumB.InvActivity.Active Then

            If go_CoInvActivitySort = cEnumB.InvSort.CoSeq Then
                lo_Command.CommandText = "SELECT * FROM aInvoice WHERE Status = " & cEnumB.Status.Active & " ORDER BY Id"
            ElseIf go_CoInvActivitySort = cEnumB.InvSort.CoRevSeq Then
                lo_Command.CommandText = "SELECT * FROM aInvoice WHERE Status = " & cEnumB.Status.Active & "  ORDER BY Id DESC"

            ' TotAmtHiLo is the stored "Amount, Ascending" choice (InvSort.AmountAsc), so it sorts up.
            ElseIf go_CoInvActivitySort = cEnumB.InvSort.TotAmtHiLo Then
                lo_Command.CommandText = "SELECT * FROM aInvoice WHERE Status = " & cEnumB.Status.Active & " ORDER BY InvTotal"
            ElseIf go_CoInvActivitySort = cEnumB.InvSort.TotAmtLoHi Then
                lo_Command.CommandText = "SELECT * FROM aInvoice WHERE Status = " & cEnumB.Status.Active & " ORDER BY InvTotal DESC"

            ElseIf go_CoInvActivitySort = cEnumB.InvSort.InvDateOld Then
                ' Date sorts break ties within a day by InvoiceNumber, while the "P" variants
                ' below break them by InvNumeric.
                lo_Command.CommandText = "SELECT * FROM aInvoice WHERE Status = " & cEnumB.Status.Active & " ORDER BY InvoiceDate,InvoiceNumber"
            ElseIf go_CoInvActivitySort = cEnumB.InvSort.InvDateNew Then
                lo_Command.CommandText = "SELECT * FROM aInvoice WHERE Status = " & cEnumB.Status.Active & " ORDER BY InvoiceDate DESC,InvoiceNumber DESC"
            ElseIf go_CoInvActivitySort = cEnumB.InvSort.InvDateOldP Then
                lo_Command.CommandText = "SELECT * FROM aInvoice WHERE Status = " & cEnumB.Status.Active & " ORDER BY InvoiceDate,InvNumeric"
            ElseIf go_CoInvActivitySort = cEnumB.InvSort.InvDateNewP Then
                lo_Command.CommandText = "SELECT * FROM aInvoice WHERE Status = " & cEnumB.Status.Active & " ORDER BY InvoiceDate DESC,InvNumeric Desc"

            ElseIf go_CoInvActivitySort = cEnumB.InvSort.InvNumberLoHi Then
                lo_Command.CommandText = "SELECT * FROM aInvoice WHERE Status = " & cEnumB.Status.Active & " ORDER BY InvoiceNumber"
            ElseIf go_CoInvActivitySort = cEnumB.InvSort.InvNumberHiLo Then
                lo_Command.CommandText = "SELECT * FROM aInvoice WHERE Status = " & cEnumB.Status.Active & " ORDER BY InvoiceNumber DESC"
            ElseIf go_CoInvActivitySort = cEnumB.InvSort.NumericOrder Then
                lo_Command.CommandText = "SELECT * FROM aInvoice WHERE Status = " & cEnumB.Status.Active & " ORDER BY InvNumeric"
            ElseIf go_CoInvActivitySort = cEnumB.InvSort.InvNumberRevP Then
                lo_Command.CommandText = "SELECT * FROM aInvoice WHERE Status = " & cEnumB.Status.Active & " ORDER BY InvNumeric DESC"
            End If

        Else
            If go_CoInvActivitySort = cEnumB.InvSort.CoSeq Then
                lo_Command.CommandText = "SELECT * FROM aInvoice ORDER BY Id"
            ElseIf go_CoInvActivitySort = cEnumB.InvSort.CoRevSeq Then
                lo_Command.CommandText = "SELECT * FROM aInvoice ORDER BY Id DESC"
            ElseIf go_CoInvActivitySort = cEnumB.InvSort.TotAmtHiLo Then
                ' Same ordering as the matching case in the active branch, only without the Status
                ' filter.
                lo_Command.CommandText = "SELECT * FROM aInvoice ORDER BY InvTotal"
            ElseIf go_CoInvActivitySort = cEnumB.InvSort.TotAmtLoHi Then
                lo_Command.CommandText = "SELECT * FROM aInvoice ORDER BY InvTotal DESC"


            ElseIf go_CoInvActivitySort = cEnumB.InvSort.InvDateOld Then
                lo_Command.CommandText = "SELECT * FROM aInvoice ORDER BY InvoiceDate,InvoiceNumber"
            ElseIf go_CoInvActivitySort = cEnumB.InvSort.InvDateNew Then
                lo_Command.CommandText = "SELECT * FROM aInvoice  ORDER BY InvoiceDate DESC,InvoiceNumber DESC"
            ElseIf go_CoInvActivitySort = cEnumB.InvSort.InvDateOldP Then
                lo_Command.CommandText = "SELECT * FROM aInvoice  ORDER BY InvoiceDate,InvNumeric"
            ElseIf go_CoInvActivitySort = cEnumB.InvSort.InvDateNewP Then
                lo_Command.CommandText = "SELECT * FROM aInvoice  ORDER BY InvoiceDate DESC,InvNumeric Desc"

            ElseIf go_CoInvActivitySort = cEnumB.InvSort.InvNumberLoHi Then
                lo_Command.CommandText = "SELECT * FROM aInvoice ORDER BY InvoiceNumber"
            ElseIf go_CoInvActivitySort = cEnumB.InvSort.InvNumberHiLo Then
                lo_Command.CommandText = "SELECT * FROM aInvoice ORDER BY InvoiceNumber DESC"
            ElseIf go_CoInvActivitySort = cEnumB.InvSort.NumericOrder Then
                lo_Command.CommandText = "SELECT * FROM aInvoice ORDER BY InvNumeric"
            ElseIf go_CoInvActivitySort = cEnumB.InvSort.InvNumberRevP Then
                lo_Command.CommandText = "SELECT * FROM aInvoice ORDER BY InvNumeric DESC"
            End If
        End If

        lo_Adapter = New OleDb.OleDbDataAdapter()
        lo_Adapter.SelectCommand = lo_Command

        lo_Table = New DataTable
        ' Fill loads every selected column into lo_Table in the query's order, and the report
        ' keeps that order.
        lo_Adapter.Fill(lo_Table)

        li_Counter = 0
        For Each lo_Row In lo_Table.Rows
            li_Counter = li_Counter + 1
            ' The printed number is the invoice number with its AddSuffix text appended directly,
            ' so "1043" and "A" give "1043A".
            lo_Result.InvNum = CStr(lo_Row("InvoiceNumber")) & CStr(lo_Row("AddSuffix"))
            lo_Result.InvDate = CStr(lo_Row("InvoiceDate"))
            lo_Result.InvAmt = CStr(lo_Row("InvTotal"))
            ' Only the Active and Deleted codes have their own label; any other Status value is
            ' shown as "Modified".
            If CInt(lo_Row("Status")) = cEnumB.Status.Active Then
                lo_Result.Status = "Active"
            ElseIf CInt(lo_Row("Status")) = cEnumB.Status.Deleted Then
                lo_Result.Status = "Deleted"
            Else
                lo_Result.Status = "Modified"
            End If
            lo_Result.InvSysDate = CStr(lo_Row("InvSysDate"))

            ' ResultLine is a structure, so Add stores a boxed copy, and refilling lo_Result for
            ' the next row leaves the stored rows unchanged.
            mo_RpDataAL.Add(lo_Result)
        Next

        If mo_RpDataAL.Count = 0 Then
            go_RpController.ItemsOK = False
            Exit Sub
        End If

    End Sub

    Public Shared Sub SendEmail(ByVal ab_DisplayResults As Boolean)

        Exit Sub
    End Sub

    ''' <summary>
    ''' One report row already turned into strings, so PrintPage only has to draw it.
    ''' </summary>
    Private Structure ResultLine
        Dim InvNum As String
        Dim InvDate As String
        Dim InvAmt As String
        Dim Status As String
        Dim InvSysDate As String
    End Structure

    ''' <summary>
    ''' Draws one page: the heading and column titles if rows remain, then rows from
    ''' go_RpController.PrintIndex until the list ends or the page is full. Each call picks up where
    ''' the previous one stopped, so PrintIndex has to point at the first row before the first page.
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

        ' Row spacing uses the body font's height rounded to a whole number, so every row advances
        ' Y by the same amount.
        li_FontHgt = CInt(lf_PrintFont.GetHeight(PArgs.Graphics))

        ' The scale factor shrinks the column offsets on pages narrower than 750 units and is
        ' capped at 1, so wider pages keep the full spacing. PageWidth 600 gives 0.8, which puts
        ' X(1) at PageLeft + 152 and X(3) at PageLeft + 372. PageWidth 900 gives 1.2, which is cut
        ' back to 1.
        lf_PWidth = go_RpController.PageWidth / 750 '750 = Government Sizes width
        If lf_PWidth > 1 Then lf_PWidth = 1

        X(0) = go_RpController.PageLeft
        X(1) = X(0) + 190 * lf_PWidth
        X(2) = X(1) + 140 * lf_PWidth
        X(3) = X(2) + 135 * lf_PWidth
        ' The last column starts 8 units before its scaled offset; at factor 0.8 that is PageLeft
        ' + 436.
        X(4) = X(3) + 90 * lf_PWidth - 8

        ' When measuring, FirstIndex records the first row index of each page, starting at
        ' index 1.
        If go_RpController.PrintIndex <= mo_RpDataAL.Count - 1 Then
            ' PageNumber counts every page drawn in this pass, while TotalPages grows only when
            ' measuring.
            go_RpController.PageNumber = go_RpController.PageNumber + 1
            If go_RpController.MeasurePages Then
                go_RpController.TotalPages = go_RpController.TotalPages + 1
                go_RpController.FirstIndex(go_RpController.TotalPages) = go_RpController.PrintIndex
            End If

            If go_InvActivity = cEnumB.InvActivity.Active Then
                go_RpController.Title = "Active Status Report"
            Else
                go_RpController.Title = "Status Report"
            End If

            ' Heading draws the title block and returns the Y where the column titles go.
            Y = clsRpInvCont.Heading(PArgs, go_Company.Name & " Invoice Number Activity List", go_RpController.Title, Format(Date.Now, ""))

            Y = Y + 10

            PArgs.Graphics.DrawString("Inv. Number", lf_HeadingFont, lb_PrintBrush, X(0), Y)
            PArgs.Graphics.DrawString("Inv. Date", lf_HeadingFont, lb_PrintBrush, X(1), Y)
            ' Amount is right-aligned: its title is measured so that its right edge sits on X(3),
            ' matching the amounts below it. Status starts 10 units past that edge.
            lf_StringSize = PArgs.Graphics.MeasureString("Amount", lf_HeadingFont)
            lf_StringWidth = lf_StringSize.Width
            PArgs.Graphics.DrawString("Amount", lf_HeadingFont, lb_PrintBrush, X(3) - lf_StringWidth, Y)
            PArgs.Graphics.DrawString("Status", lf_HeadingFont, lb_PrintBrush, X(3) + 10, Y)
            PArgs.Graphics.DrawString("Inv. Last Update", lf_HeadingFont, lb_PrintBrush, x(4), y)
            ' Leaves half a line of extra space between the column titles and the first row.
            Y = Y + CSng(li_FontHgt * 1.5)
        Else
            ' Reached when no rows remain at the start of a page, for example with an empty list;
            ' the loop below then draws nothing and HasMorePages stays False.
            go_RpController.ItemsOK = False
        End If

        ' Cleared first so that this page ends the job unless the page-full check below finds rows
        ' left.
        PArgs.HasMorePages = False
        Do While go_RpController.PrintIndex <= mo_RpDataAL.Count - 1
            lo_ResultLine = CType(mo_RpDataAL.Item(go_RpController.PrintIndex), ResultLine)

            ls_Line = lo_ResultLine.InvNum
            PArgs.Graphics.DrawString(ls_Line, lf_PrintFont, lb_PrintBrush, X(0), Y)
            ls_Line = lo_ResultLine.InvDate
            PArgs.Graphics.DrawString(ls_Line, lf_PrintFont, lb_PrintBrush, X(1), Y)
            ls_Line = lo_ResultLine.InvAmt
            ' CStr turns a zero total into "0", which is widened to "0.00"; other amounts print
            ' exactly as CStr produced them.
            If ls_Line.Trim = "0" Then
                ls_Line = "0.00"
            End If
            lf_StringSize = PArgs.Graphics.MeasureString(ls_Line, lf_PrintFont)
            lf_StringWidth = lf_StringSize.Width
            PArgs.Graphics.DrawString(ls_Line, lf_PrintFont, lb_PrintBrush, X(3) - lf_StringWidth, Y)
            ls_Line = lo_ResultLine.Status
            PArgs.Graphics.DrawString(ls_Line, lf_PrintFont, lb_PrintBrush, X(3) + 10, Y)
            ls_Line = lo_ResultLine.InvSysDate
            PArgs.Graphics.DrawString(ls_Line, lf_PrintFont, lb_PrintBrush, X(4), Y)
            Y = Y + li_FontHgt

            go_RpController.PrintIndex = go_RpController.PrintIndex + 1

            ' A page ends once Y passes 75 units above PageBottom; with PageBottom 1000 that means
            ' Y > 925. HasMorePages is then true only if rows remain, so a list that ends exactly
            ' on a full page gets no blank extra page.
            If Y > go_RpController.PageBottom - 75 Then
                PArgs.HasMorePages = go_RpController.PrintIndex <= mo_RpDataAL.Count - 1
                Exit Do
            End If

        Loop

        ' The fonts come from go_RpController and are not disposed here; only the brush and pen
        ' created in this call are.
        lb_PrintBrush.Dispose()
        lpn_Lines.Dispose()

    End Sub


End Class
