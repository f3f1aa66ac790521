' Prints a company income list. Generate loads the ids of the aCoInc rows, in ListPosition order,
' into a shared list. PrintPage is called once per page by a print event and draws as many records
' as fit on that page. The read position lives in go_RpController.PrintIndex, so Generate must run
' before the first page, and the index carries over from one page to the next. In measuring mode
' each page's first index is stored in the controller, and later print passes use the stored entry
' for ToPage to decide where to stop.
Option Explicit On
Imports System.Data.OleDb
Imports System.Drawing.Printing
Imports RenbeTix.Support

Public Class clsRpTS_CoIncList

    ''' <summary>
    ''' Record ids for the report, filled by Generate and read by PrintPage through
    ''' go_RpController.PrintIndex; it is shared, so one list serves all pages of a run.
    ''' </summary>
    Private Shared mo_DataAL As New ArrayList

    Public Shared Sub Generate()
        ' Clearing first stops a second Generate call from appending duplicate ids after the ids
        ' from the earlier run.
        mo_DataAL.Clear()

        Dim Cmd As New OleDbCommand
        Dim Reader As OleDbDataReader
        Cmd.Connection = go_Company.Connection
        ' Only ids are read here; each record is loaded in full later, at the moment it is
        ' printed.
        Cmd.CommandText = "SELECT Id FROM aCoInc ORDER BY ListPosition"
        Reader = Cmd.ExecuteReader()
        Do While Reader.Read
            mo_DataAL.Add(Reader("Id"))
        Loop
        Reader.Close()
    End Sub

    Public Shared Sub PrintPage(ByVal PArgs As PrintPageEventArgs)
        Dim i, LineHeight As Integer
        Dim Font1, Font2 As Font
        Dim Brush As Brush
        Dim RowsL() As Single = New Single(10) {}
        Dim OneMult As Single
        Dim y1, y2 As Single
        Dim s() As String = New String(6) {}
        Dim il As clsCoInc

        Font2 = go_RpController.HeadingFont
        Font1 = go_RpController.BodyFont
        Brush = New SolidBrush(Color.Black)
        ' LineHeight is an Integer, so the font height is rounded to a whole number, and every
        ' line step uses that rounded value.
        LineHeight = Font1.GetHeight(PArgs.Graphics)
        OneMult = go_RpController.PageWidth / 750

        ' OneMult only ever shrinks the layout. A PageWidth of 600 gives 0.8, so the column
        ' offsets 25/80/140/80/80 become 20/64/112/64/64. A PageWidth of 900 would give 1.2, which
        ' is capped to 1.
        If OneMult > 1 Then OneMult = 1
        RowsL(0) = go_RpController.PageLeft
        RowsL(1) = RowsL(0) + 25 * OneMult
        RowsL(2) = RowsL(1) + 80 * OneMult
        RowsL(3) = RowsL(2) + 140 * OneMult
        RowsL(4) = RowsL(3) + 80 * OneMult
        RowsL(5) = RowsL(4) + 80 * OneMult

        Dim si As String

        ' The page number, the page-start entry and the heading are produced only while records
        ' remain, so a call made after the last record adds no page.
        If go_RpController.PrintIndex <= mo_DataAL.Count - 1 Then
            go_RpController.PageNumber += 1
            If go_RpController.MeasurePages Then
                go_RpController.TotalPages += 1
                ' During measuring, the controller's indexed entry for this page number records
                ' the first record index the page will print.
                go_RpController(go_RpController.TotalPages) = go_RpController.PrintIndex
            End If
            ' Heading returns the y where the body starts, and the records are laid out below it.
            y1 = clsRpSupport.Heading(PArgs, go_RpController, go_Company.Name, "Company Income List", "")
        End If

        ' Defaulting to no further pages means that running out of records ends the print job.
        PArgs.HasMorePages = False
        Do While go_RpController.PrintIndex <= mo_DataAL.Count - 1
            il = New clsCoInc(mo_DataAL(go_RpController.PrintIndex))

            ' y2 holds the block's top line so that the second column and the flag column can
            ' restart at the same height.
            y1 += LineHeight 'blank line
            y2 = y1
            si = CStr(il.Id)
            PArgs.Graphics.DrawString(si, Font1, Brush, RowsL(0), y1)
            si = il.Title : PArgs.Graphics.DrawString(si, Font1, Brush, RowsL(1), y1)

            y1 += LineHeight
            si = il.Abbreviation : PArgs.Graphics.DrawString(si, Font1, Brush, RowsL(1), y1)

            y1 += LineHeight
            si = "Anchor:" : PArgs.Graphics.DrawString(si, Font1, Brush, RowsL(1), y1)
            si = CStr(il.Anchor) : PArgs.Graphics.DrawString(si, Font1, Brush, RowsL(2), y1)

            y1 += LineHeight
            si = "Status:" : PArgs.Graphics.DrawString(si, Font1, Brush, RowsL(1), y1)
            si = cGenB.StatusAsString(il.Status) : PArgs.Graphics.DrawString(si, Font1, Brush, RowsL(2), y1)

            y1 += LineHeight
            si = "Rate:" : PArgs.Graphics.DrawString(si, Font1, Brush, RowsL(1), y1)
            ' "0.00####" shows at least two and at most six decimals; 5 prints as "5.00" and
            ' 0.0765 prints as "0.0765".
            si = Format(il.Rate, "0.00####") : PArgs.Graphics.DrawString(si, Font1, Brush, RowsL(2), y1)

            y1 += LineHeight
            si = "Basis:" : PArgs.Graphics.DrawString(si, Font1, Brush, RowsL(1), y1)
            si = Format(il.Basis, "0.00") : PArgs.Graphics.DrawString(si, Font1, Brush, RowsL(2), y1)

            y1 += LineHeight
            si = "Calc:" : PArgs.Graphics.DrawString(si, Font1, Brush, RowsL(1), y1)
            si = cGenB.IncCalculationAsString(il.Calculation) : PArgs.Graphics.DrawString(si, Font1, Brush, RowsL(2), y1)

            ' The second column restarts at the block top, beside the first.
            y1 = y2
            si = "Pattern:" : PArgs.Graphics.DrawString(si, Font1, Brush, RowsL(3), y1)
            si = CStr(il.Pattern) : PArgs.Graphics.DrawString(si, Font1, Brush, RowsL(4), y1)

            y1 += LineHeight
            si = "SAnchor:" : PArgs.Graphics.DrawString(si, Font1, Brush, RowsL(3), y1)
            si = CStr(il.SAnchor) : PArgs.Graphics.DrawString(si, Font1, Brush, RowsL(4), y1)

            y1 += LineHeight
            si = "Rec Type:" : PArgs.Graphics.DrawString(si, Font1, Brush, RowsL(3), y1)
            si = CStr(il.RecordType) : PArgs.Graphics.DrawString(si, Font1, Brush, RowsL(4), y1)

            y1 += LineHeight
            si = "Rpt Code:" : PArgs.Graphics.DrawString(si, Font1, Brush, RowsL(3), y1)
            si = CStr(il.ReportCode) : PArgs.Graphics.DrawString(si, Font1, Brush, RowsL(4), y1)

            y1 += LineHeight
            si = "W-2 Code:" : PArgs.Graphics.DrawString(si, Font1, Brush, RowsL(3), y1)
            si = il.W2Code : PArgs.Graphics.DrawString(si, Font1, Brush, RowsL(4), y1)

            y1 += LineHeight
            si = "Leave ID:" : PArgs.Graphics.DrawString(si, Font1, Brush, RowsL(3), y1)
            si = CStr(il.IdCoLv) : PArgs.Graphics.DrawString(si, Font1, Brush, RowsL(4), y1)

            y1 = y2
            ' The flag column reads indexes 0 through 6, so FlagString must return at least seven
            ' entries. After the loop y1 sits at y2 plus seven lines, the lowest point of the
            ' block.
            s = clsRpSupport.FlagString(il.Flags)
            For i = 0 To 6
                PArgs.Graphics.DrawString(s(i), Font1, Brush, RowsL(5), y1)
                y1 += LineHeight
            Next
            ' The index advances before the page check, so a record drawn on this page is not
            ' printed again on the next one.
            go_RpController.PrintIndex += 1
            ' A page ends only after a whole record has been drawn, once that record ends within
            ' seven lines of PageBottom. With LineHeight 15 and PageBottom 1000, the break comes
            ' when y1 passes 895.
            If y1 > go_RpController.PageBottom - 7 * LineHeight Then
                ' Outside measuring, printing stops once the index has passed the start recorded
                ' for page ToPage. This cuts the job off at the chosen last page instead of at the
                ' end of the list.
                If Not go_RpController.MeasurePages AndAlso go_RpController.PrintIndex > go_RpController(go_RpController.ToPage) Then
                    PArgs.HasMorePages = False
                Else
                    PArgs.HasMorePages = True
                End If
                Exit Do
            End If
        Loop
        ' The brush was created in this method, so it is released here. The fonts belong to the
        ' controller and are left alone.
        Brush.Dispose()
    End Sub
End Class
