' Builds and prints a report of invoices that carry notes, plus an optional reminder note for new
' invoices. Generate queries Status 1 invoices, newest InvSysDate first, and fills a shared list
' with report rows. It also loads the reminder text. PrintPage then draws one page per call,
' resuming at go_RpController.PrintIndex. Callers therefore need Reset, then Generate, then
' repeated PrintPage calls; Reset does not rewind PrintIndex.
Option Strict Off
Option Explicit On

Imports System
Imports System.Drawing.Printing
Imports VB = Microsoft.VisualBasic

Public Class clsRpPrintCoNotes

    ''' <summary>
    ''' One printed report row; rows holding only a note or spacing leave the other fields empty.
    ''' </summary>
    Private Structure ResultLine

        Public InvNum As String

        Public InvDate As String

        Public InvSysDate As String

        Public InvNote As String


    End Structure

    ''' <summary>
    ''' Holds the single ReminderNote value read by Generate; it is printed on any page that draws
    ''' the heading block.
    ''' </summary>
    Private Shared ms_ReminderNote As String

    ''' <summary>
    ''' Holds the boxed ResultLine rows in print order; Generate appends without clearing, so Reset
    ''' must run first to avoid duplicates.
    ''' </summary>
    Private Shared mo_RpDataAL As New ArrayList

    Public Shared Sub Reset()

        mo_RpDataAL.Clear()

    End Sub

    Public Shared Sub Generate()

        Dim o_DbConnection As OleDb.OleDbConnection = go_Company.Connection
        Dim o_DbCommand As New OleDb.OleDbCommand
        Dim o_DbDataAdapter As OleDb.OleDbDataAdapter
        Dim o_DbDataTable As DataTable
        Dim o_DbDataRow As DataRow

        o_DbCommand.Connection = o_DbConnection

        o_DbCommand.CommandText = "SELECT * FROM aInvoice WHERE Status = " & CStr(1) & " ORDER BY InvSysDate DESC"
        o_DbDataAdapter = New OleDb.OleDbDataAdapter
        o_DbDataAdapter.SelectCommand = o_DbCommand
        o_DbDataTable = New DataTable
        o_DbDataAdapter.Fill(o_DbDataTable)

        ' ResultLine is a structure, so each Add boxes a copy, and reusing this one variable does
        ' not alter rows already added.
        Dim lo_ResultLine As ResultLine
        Dim ls_NoNote As String
        Dim li_Index As Integer

        li_Index = 0

        For Each o_DbDataRow In o_DbDataTable.Rows

            li_Index = li_Index + 1

            ls_NoNote = CStr(o_DbDataRow("NoNoteInv"))

            ' Only invoices with a non-blank note contribute rows, four each: invoice details, the
            ' note, and two spacer lines.
            If ls_NoNote.Trim <> "" Then

                lo_ResultLine.InvNum = CStr(o_DbDataRow("InvoiceNumber")) & CStr(o_DbDataRow("AddSuffix"))
                lo_ResultLine.InvDate = CStr(o_DbDataRow("InvoiceDate"))
                lo_ResultLine.InvSysDate = CStr(o_DbDataRow("InvSysDate"))
                lo_ResultLine.InvNote = ""
                mo_RpDataAL.Add(lo_ResultLine)

                lo_ResultLine.InvNum = ""
                lo_ResultLine.InvDate = ""
                lo_ResultLine.InvSysDate = ""
                lo_ResultLine.InvNote = "     Note: " & CStr(o_DbDataRow("NoNoteInv"))
                mo_RpDataAL.Add(lo_ResultLine)

                lo_ResultLine.InvNum = " "
                lo_ResultLine.InvDate = ""
                lo_ResultLine.InvSysDate = ""
                lo_ResultLine.InvNote = ""
                mo_RpDataAL.Add(lo_ResultLine)

                lo_ResultLine.InvNum = " "
                lo_ResultLine.InvDate = ""
                lo_ResultLine.InvSysDate = ""
                lo_ResultLine.InvNote = ""
                mo_RpDataAL.Add(lo_ResultLine)

            End If

        Next

        o_DbCommand = New OleDb.OleDbCommand
        o_DbCommand.Connection = o_DbConnection

        o_DbCommand.CommandText = "SELECT ReminderNote FROM aCoInvOpt"

        ' Convert.ToString gives an empty string when the query returns no row.
        ms_ReminderNote = Convert.ToString(o_DbCommand.ExecuteScalar())

        ' The controller is told there is nothing to print only when there are no note rows and
        ' the reminder is blank.
        If CBool(mo_RpDataAL.Count = 0 And ms_ReminderNote.Trim = "") Then
            go_RpController.ItemsOK = False
        End If

    End Sub

    Public Shared Sub PrintPage(ByVal PArgs As PrintPageEventArgs)

        Dim li_FontHeight As Integer
        Dim lo_FontBody As Font
        Dim lo_FontHeading As Font
        Dim lo_Brush As Brush
        Dim lo_Pen As Pen
        Dim la_Tab(4) As Single
        Dim lo_ResultLine As ResultLine

        lo_FontHeading = go_RpController.HeadingFont

        lo_FontBody = go_RpController.BodyFont

        lo_Brush = New SolidBrush(Color.Black)

        lo_Pen = New Pen(Color.Black)

        ' Under Option Strict Off the Single height is rounded to an Integer, so row spacing is a
        ' whole number.
        li_FontHeight = lo_FontBody.GetHeight(PArgs.Graphics)

        Dim lf_Width As Single

        Dim lf_Ofs1 As Single

        ' Column spacing scales down on narrow pages but never above full size; with PageWidth 600
        ' the factor is 0.8, giving tabs at PageLeft+144 and +280.
        lf_Ofs1 = go_RpController.PageWidth / 750

        If lf_Ofs1 > 1 Then lf_Ofs1 = 1

        la_Tab(0) = go_RpController.PageLeft

        la_Tab(1) = la_Tab(0) + 180 * lf_Ofs1

        la_Tab(2) = la_Tab(1) + 180 * lf_Ofs1 - 8

        Dim lf_Y As Single
        Dim ls_PrintLine As String
        Dim lo_Size As SizeF

        ' The heading block, including the reminder, is drawn on every page while rows remain, or
        ' whenever the reminder is non-blank.
        If CBool(go_RpController.PrintIndex <= mo_RpDataAL.Count - 1) _
            Or CBool(ms_ReminderNote.Trim <> "") Then

            go_RpController.PageNumber = go_RpController.PageNumber + 1

            ' During the measuring pass, FirstIndex(n) keeps the index of the first row printed on
            ' page n.
            If go_RpController.MeasurePages Then
                go_RpController.TotalPages = go_RpController.TotalPages + 1
                go_RpController.FirstIndex(go_RpController.TotalPages) = go_RpController.PrintIndex
            End If

            go_RpController.Title = "Notes-Invoice Update Report"

            ' The returned value is the Y position where content below the heading starts.
            lf_Y = clsRpInvCont.Heading(PArgs, go_Company.Name & " Invoice Notes", go_RpController.Title, VB.Format(Now, ""))

            lf_Y = lf_Y + 10

            If ms_ReminderNote.Trim <> "" Then

                ls_PrintLine = "Reminder Note For New Invoices: "

                PArgs.Graphics.DrawString(ls_PrintLine, lo_FontBody, lo_Brush, la_Tab(0), lf_Y)

                lf_Y = lf_Y + li_FontHeight

                ls_PrintLine = ms_ReminderNote

                PArgs.Graphics.DrawString(ls_PrintLine, lo_FontHeading, lo_Brush, la_Tab(0), lf_Y)

                lf_Y = lf_Y + li_FontHeight

                lf_Y = lf_Y + li_FontHeight

            End If

            PArgs.Graphics.DrawString("Inv. Number", lo_FontHeading, lo_Brush, la_Tab(0), lf_Y)

            PArgs.Graphics.DrawString("Inv. Date", lo_FontHeading, lo_Brush, la_Tab(1), lf_Y)

            PArgs.Graphics.DrawString("Inv. Last Update", lo_FontHeading, lo_Brush, la_Tab(2), lf_Y)

            ' Leaves half a line of extra space between the column headings and the first row.
            lf_Y = lf_Y + (li_FontHeight * 1.5)

            If CBool(mo_RpDataAL.Count = 0) Then

                ls_PrintLine = "There are no invoices with notes."

                PArgs.Graphics.DrawString(ls_PrintLine, lo_FontBody, lo_Brush, la_Tab(0), lf_Y)

            End If

        End If

        ' Defaults to the last page; only the page-bottom check below can request another.
        PArgs.HasMorePages = False

        Do While go_RpController.PrintIndex <= mo_RpDataAL.Count - 1

            ' Option Strict Off allows the boxed list item to be unboxed into the structure
            ' implicitly.
            lo_ResultLine = mo_RpDataAL(go_RpController.PrintIndex)

            ls_PrintLine = lo_ResultLine.InvNum
            PArgs.Graphics.DrawString(ls_PrintLine, lo_FontBody, lo_Brush, la_Tab(0), lf_Y)

            ls_PrintLine = lo_ResultLine.InvDate
            PArgs.Graphics.DrawString(ls_PrintLine, lo_FontBody, lo_Brush, la_Tab(1), lf_Y)

            ls_PrintLine = lo_ResultLine.InvSysDate
            lo_Size = PArgs.Graphics.MeasureString(ls_PrintLine, lo_FontBody)
            lf_Width = lo_Size.Width
            PArgs.Graphics.DrawString(ls_PrintLine, lo_FontBody, lo_Brush, la_Tab(2), lf_Y)

            ls_PrintLine = lo_ResultLine.InvNote
            ' The note is drawn at the first column; on note rows the other fields are empty, so
            ' nothing overlaps it.
            PArgs.Graphics.DrawString(ls_PrintLine, lo_FontHeading, lo_Brush, la_Tab(0), lf_Y)

            lf_Y = lf_Y + li_FontHeight

            go_RpController.PrintIndex = go_RpController.PrintIndex + 1

            ' The row is always printed before the check, so one row may fall within 75 units of
            ' PageBottom; more pages are requested only if rows remain.
            If lf_Y > go_RpController.PageBottom - 75 Then
                PArgs.HasMorePages = go_RpController.PrintIndex <= mo_RpDataAL.Count - 1
                Exit Do
            End If

        Loop

        lo_Brush.Dispose()
        lo_Pen.Dispose()

    End Sub

End Class
