' Prints the deductions of one employee. Generate takes the employee id, stores the employee's
' name for the page heading, and loads the ids of that employee's aEmDed rows, joined to aCoDed
' and ordered by ListPosition. PrintPage is then called once per page and draws each deduction
' through clsEmDed in three columns: calculation, exemptions and cutoff, and flags.
' go_RpController.PrintIndex carries the position between pages, and its per-page start table
' limits the run when ToPage is used.
Option Explicit On
Imports System.Data.OleDb
Imports System.Drawing.Printing
Imports RenbeTix.Support

Public Class clsRpTS_EmDedList

    ''' <summary>
    ''' The employee name from Generate, shown as the third heading argument on every page.
    ''' </summary>
    Private Shared ms_Name As String
    ''' <summary>
    ''' Ids of the selected employee's deductions, read in order by PrintPage.
    ''' </summary>
    Private Shared mo_DataAL As New ArrayList

    ''' <summary>
    ''' Must run before printing; it resets both the id list and the name, so each call sets up a
    ''' fresh report for one employee.
    ''' </summary>
    Public Shared Sub Generate(ByVal ai_IdEm As Integer)
        mo_DataAL.Clear()
        ' The name is formatted according to the company's NameFormat setting.
        ms_Name = clsEm.GetName(ai_IdEm, go_Company.NameFormat)

        Dim Cmd As New OleDbCommand
        Dim Reader As OleDbDataReader
        Cmd.Connection = go_Company.Connection
        ' The join to aCoDed limits the result to deductions that have a matching company
        ' deduction, and the WHERE clause keeps only rows for the given employee.
        Cmd.CommandText = "SELECT aEmDed.Id FROM aCoDed INNER JOIN aEmDed ON " & _
                                "aCoDed.Id = aEmDed.IdCoDed WHERE aEmDed.IdEm = " & _
                                ai_IdEm & " ORDER BY ListPosition"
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
        Dim dl As clsEmDed

        Font2 = go_RpController.HeadingFont
        Font1 = go_RpController.BodyFont
        Brush = Brushes.Black
        LineHeight = Font1.GetHeight(PArgs.Graphics)
        OneMult = go_RpController.PageWidth / 750

        ' The scale is capped at 1, so the offsets 40/80/140/80/80 shrink only on pages narrower
        ' than 750. At 600 they become 32/64/112/64/64.
        If OneMult > 1 Then OneMult = 1
        RowsL(0) = go_RpController.PageLeft
        RowsL(1) = RowsL(0) + 40 * OneMult
        RowsL(2) = RowsL(1) + 80 * OneMult
        RowsL(3) = RowsL(2) + 140 * OneMult
        RowsL(4) = RowsL(3) + 80 * OneMult
        RowsL(5) = RowsL(4) + 80 * OneMult

        Dim si As String

        ' Numbering and the heading apply only while deductions remain to print.
        If go_RpController.PrintIndex <= mo_DataAL.Count - 1 Then
            go_RpController.PageNumber += 1
            If go_RpController.MeasurePages Then
                go_RpController.TotalPages += 1
                ' In measuring mode the page's first deduction index is recorded under the page
                ' number, for later comparison with ToPage.
                go_RpController(go_RpController.TotalPages) = go_RpController.PrintIndex
            End If
            ' Unlike the company lists, the heading carries the employee name as well as the
            ' title.
            y1 = clsRpSupport.Heading(PArgs, go_RpController, go_Company.Name, go_RpController.Title, ms_Name)

        End If

        PArgs.HasMorePages = False
        Do While go_RpController.PrintIndex <= mo_DataAL.Count - 1
            dl = New clsEmDed(mo_DataAL(go_RpController.PrintIndex))

            y1 += LineHeight 'blank line
            ' y2 keeps the block top, and the exemption and flag columns both restart from it.
            y2 = y1
            si = CStr(dl.Id)
            PArgs.Graphics.DrawString(si, Font1, Brush, RowsL(0), y1)
            si = dl.Title : PArgs.Graphics.DrawString(si, Font1, Brush, RowsL(1), y1)

            y1 += LineHeight
            si = "Co Id:" : PArgs.Graphics.DrawString(si, Font1, Brush, RowsL(1), y1)
            si = CStr(dl.IdCoDed) : PArgs.Graphics.DrawString(si, Font1, Brush, RowsL(2), y1)

            y1 += LineHeight
            si = "Calc:" : PArgs.Graphics.DrawString(si, Font1, Brush, RowsL(1), y1)
            si = cGenB.DedCalculationAsString(dl.Calculation) : PArgs.Graphics.DrawString(si, Font1, Brush, RowsL(2), y1)

            y1 += LineHeight
            si = "Rate:" : PArgs.Graphics.DrawString(si, Font1, Brush, RowsL(1), y1)
            si = Format(dl.Rate, "0.00####") : PArgs.Graphics.DrawString(si, Font1, Brush, RowsL(2), y1)

            y1 += LineHeight
            si = "Basis:" : PArgs.Graphics.DrawString(si, Font1, Brush, RowsL(1), y1)
            si = Format(dl.Basis, "0.00") : PArgs.Graphics.DrawString(si, Font1, Brush, RowsL(2), y1)

            y1 += LineHeight
            si = "Marital:" : PArgs.Graphics.DrawString(si, Font1, Brush, RowsL(1), y1)
            si = CStr(dl.MaritalStatus)
            PArgs.Graphics.DrawString(si, Font1, Brush, RowsL(2), y1)

            y1 = y2
            si = "Exempt A:" : PArgs.Graphics.DrawString(si, Font1, Brush, RowsL(3), y1)
            si = CStr(dl.ExemptionsA) : PArgs.Graphics.DrawString(si, Font1, Brush, RowsL(4), y1)

            y1 += LineHeight
            si = "Exempt B:" : PArgs.Graphics.DrawString(si, Font1, Brush, RowsL(3), y1)
            si = CStr(dl.ExemptionsB) : PArgs.Graphics.DrawString(si, Font1, Brush, RowsL(4), y1)

            y1 += LineHeight
            si = "Use Cutoff:" : PArgs.Graphics.DrawString(si, Font1, Brush, RowsL(3), y1)
            ' The Boolean values UseCutoff and CarryForward are shown as "Yes" or "No".
            If dl.UseCutoff Then si = "Yes" Else si = "No"
            PArgs.Graphics.DrawString(si, Font1, Brush, RowsL(4), y1)

            y1 += LineHeight
            si = "Cutoff:" : PArgs.Graphics.DrawString(si, Font1, Brush, RowsL(3), y1)
            ' The cutoff amount is printed whether or not UseCutoff is set.
            si = Format(dl.Cutoff, "0.00") : PArgs.Graphics.DrawString(si, Font1, Brush, RowsL(4), y1)

            y1 += LineHeight
            si = "Carry:" : PArgs.Graphics.DrawString(si, Font1, Brush, RowsL(3), y1)
            If dl.CarryForward Then si = "Yes" Else si = "No"
            PArgs.Graphics.DrawString(si, Font1, Brush, RowsL(4), y1)

            y1 = y2
            ' The loop reads seven flag strings, so FlagString must return at least seven entries.
            ' The block then ends at y2 plus seven lines.
            s = clsRpSupport.FlagString(dl.Flags)
            For i = 0 To 6
                PArgs.Graphics.DrawString(s(i), Font1, Brush, RowsL(5), y1)
                y1 += LineHeight
            Next

            ' The index moves on before the fit test, so the deduction just drawn is not printed
            ' again.
            go_RpController.PrintIndex += 1
            ' The page ends after a record whose bottom comes within seven lines of PageBottom.
            ' With LineHeight 15 and PageBottom 1000, that is any y1 above 895.
            If y1 > go_RpController.PageBottom - 7 * LineHeight Then
                ' Outside measuring, reaching past the start index stored for page ToPage stops
                ' the run after the current page.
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
