' Prints a company leave list in the same way as the other list reports. Generate fills a shared
' list with aCoLv ids in ListPosition order. PrintPage, called once per page, loads each record
' through clsCoLv and draws it as three side-by-side blocks of three lines each. Progress between
' pages is kept in go_RpController.PrintIndex, and the per-page start indexes stored during
' measuring decide where a ToPage-limited run stops.
Option Explicit On
Imports System.Data.OleDb
Imports System.Drawing.Printing
Imports RenbeTix.Support

Public Class clsRpTS_CoLvList

    ''' <summary>
    ''' Ids to print, rebuilt by each Generate call and indexed by go_RpController.PrintIndex during
    ''' printing.
    ''' </summary>
    Private Shared mo_dataAL As New ArrayList

    Public Shared Sub Generate()
        ' Clearing before reading keeps ids from an earlier run out of this report.
        mo_dataAL.Clear()

        Dim Cmd As New OleDbCommand
        Dim Reader As OleDbDataReader
        Cmd.Connection = go_Company.Connection
        Cmd.CommandText = "SELECT Id FROM aCoLv ORDER BY ListPosition"
        Reader = Cmd.ExecuteReader()
        Do While Reader.Read
            mo_dataAL.Add(Reader("Id"))
        Loop
        Reader.Close()
    End Sub

    Public Shared Sub PrintPage(ByVal PArgs As PrintPageEventArgs)
        Dim LineHeight As Integer
        Dim Font1, Font2 As Font
        Dim Brush As Brush
        Dim RowsL() As Single = New Single(10) {}
        Dim OneMult As Single
        Dim y1, y2 As Single
        Dim s() As String = New String(5) {}
        Dim dl As clsCoLv

        Font2 = go_RpController.HeadingFont
        Font1 = go_RpController.BodyFont
        ' Brushes.Black is a shared system brush, so this method does not dispose it.
        Brush = Brushes.Black
        LineHeight = Font1.GetHeight(PArgs.Graphics)
        OneMult = go_RpController.PageWidth / 750

        ' Capping the scale at 1 means wide pages keep the base offsets, while narrower ones
        ' shrink them. At 0.8 the offsets 25/80/100/80/100/90 become 20/64/80/64/80/72.
        If OneMult > 1 Then OneMult = 1
        RowsL(0) = go_RpController.PageLeft
        RowsL(1) = RowsL(0) + 25 * OneMult
        RowsL(2) = RowsL(1) + 80 * OneMult
        RowsL(3) = RowsL(2) + 100 * OneMult
        RowsL(4) = RowsL(3) + 80 * OneMult
        RowsL(5) = RowsL(4) + 100 * OneMult
        RowsL(6) = RowsL(5) + 90 * OneMult

        Dim si As String
        Dim sb As Boolean

        ' Page bookkeeping and the heading happen only while ids remain, so an empty list prints a
        ' blank page with no number or heading.
        If go_RpController.PrintIndex <= mo_dataAL.Count - 1 Then
            go_RpController.PageNumber += 1
            If go_RpController.MeasurePages Then
                go_RpController.TotalPages += 1
                ' When measuring, this page's first record index is stored under its page number;
                ' later passes read it through ToPage.
                go_RpController(go_RpController.TotalPages) = go_RpController.PrintIndex
            End If
            ' The heading title comes from the controller, and the returned y is where the first
            ' record begins.
            y1 = clsRpSupport.Heading(PArgs, go_RpController, go_Company.Name, go_RpController.Title, "")
        End If

        PArgs.HasMorePages = False
        Do While go_RpController.PrintIndex <= mo_dataAL.Count - 1
            dl = New clsCoLv(mo_dataAL(go_RpController.PrintIndex))

            y1 += LineHeight 'blank line
            ' y2 marks the block top, and the middle and right blocks both return to it.
            y2 = y1
            si = CStr(dl.Id)
            PArgs.Graphics.DrawString(si, Font1, Brush, RowsL(0), y1)
            si = dl.Title : PArgs.Graphics.DrawString(si, Font1, Brush, RowsL(1), y1)

            y1 += LineHeight
            si = dl.Abbreviation : PArgs.Graphics.DrawString(si, Font1, Brush, RowsL(1), y1)

            y1 += LineHeight
            si = "Status:" : PArgs.Graphics.DrawString(si, Font1, Brush, RowsL(1), y1)
            si = cGenB.StatusAsString(dl.Status) : PArgs.Graphics.DrawString(si, Font1, Brush, RowsL(2), y1)

            y1 = y2
            si = "Anchor:" : PArgs.Graphics.DrawString(si, Font1, Brush, RowsL(3), y1)
            si = CStr(dl.Anchor) : PArgs.Graphics.DrawString(si, Font1, Brush, RowsL(4), y1)

            y1 += LineHeight
            si = "Old:" : PArgs.Graphics.DrawString(si, Font1, Brush, RowsL(3), y1)
            ' SAnchor is drawn as it stands, with no CStr, under the label "Old:".
            si = dl.SAnchor : PArgs.Graphics.DrawString(si, Font1, Brush, RowsL(4), y1)

            y1 += LineHeight
            si = "Rec Type:" : PArgs.Graphics.DrawString(si, Font1, Brush, RowsL(3), y1)
            si = CStr(dl.RecordType) : PArgs.Graphics.DrawString(si, Font1, Brush, RowsL(4), y1)

            y1 = y2
            si = "Accrued:" : PArgs.Graphics.DrawString(si, Font1, Brush, RowsL(5), y1)
            si = cGenB.LvEarnCalculationAsString(dl.EarnCalculation) : PArgs.Graphics.DrawString(si, Font1, Brush, RowsL(6), y1)

            y1 += LineHeight
            si = "Overtime:" : PArgs.Graphics.DrawString(si, Font1, Brush, RowsL(5), y1)
            ' Converting OvertimeFlag to a Boolean first makes the output read "True" or "False".
            sb = dl.OvertimeFlag
            si = sb.ToString : PArgs.Graphics.DrawString(si, Font1, Brush, RowsL(6), y1)

            y1 += LineHeight
            si = "Auto Update:" : PArgs.Graphics.DrawString(si, Font1, Brush, RowsL(5), y1)
            si = cGenB.LvUseCalculationAsString(dl.UseCalculation) : PArgs.Graphics.DrawString(si, Font1, Brush, RowsL(6), y1)

            ' The right block ends at y2 plus three lines, and this extra line leaves a gap before
            ' the next record.
            y1 += LineHeight 'blank line
            go_RpController.PrintIndex += 1
            ' The page-break margin is a fixed 75 units, not a number of lines, so records sit
            ' closer to the bottom with larger fonts. With PageBottom 1000 the break comes once y1
            ' passes 925.
            If y1 > go_RpController.PageBottom - 75 Then
                ' Outside measuring, the job ends after the page on which the index passes the
                ' start recorded for page ToPage.
                If Not go_RpController.MeasurePages AndAlso go_RpController.PrintIndex > go_RpController(go_RpController.ToPage) Then
                    PArgs.HasMorePages = False
                Else
                    PArgs.HasMorePages = True
                End If
                Exit Do
            End If
        Loop
    End Sub
End Class
