' Prints a company tax list. Generate gathers the aCoTax ids in ListPosition order into a shared
' list. PrintPage, called once per page, draws records until the page fills. Each record is loaded
' through clsCoTax and laid out in three columns: an identity and calculation column, a reporting
' column, and a state and deposit column. go_RpController holds the running record index, the page
' counts and, when measuring, the first index of each page, and the final print pass checks that
' table against ToPage.
Option Explicit On
Imports System.Data.OleDb
Imports System.Drawing.Printing
Imports RenbeTix.Support

Public Class clsRpTS_CoTaxList

    ''' <summary>
    ''' Shared id list; Generate must refill it before a print run because PrintPage only reads it.
    ''' </summary>
    Private Shared mo_DataAL As New ArrayList

    Public Shared Sub Generate()
        ' Emptying the list first prevents duplicated rows when the report is generated again.
        mo_DataAL.Clear()

        Dim Cmd As New OleDbCommand
        Dim Reader As OleDbDataReader
        Cmd.Connection = go_Company.Connection
        ' ListPosition sets the print order; only the ids are kept here.
        Cmd.CommandText = "SELECT Id FROM aCoTax ORDER BY ListPosition"
        Reader = Cmd.ExecuteReader()
        Do While Reader.Read
            mo_DataAL.Add(Reader("Id"))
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
        Dim s() As String = New String(6) {}
        Dim ct As clsCoTax

        Font2 = go_RpController.HeadingFont
        Font1 = go_RpController.BodyFont
        Brush = Brushes.Black
        ' The Integer LineHeight rounds the font height, so every line advance uses the same whole
        ' step.
        LineHeight = Font1.GetHeight(PArgs.Graphics)
        OneMult = go_RpController.PageWidth / 750

        ' The scale is PageWidth/750, capped at 1. With 750 or more the offsets
        ' 25/70/200/80/120/80 are used unchanged; at 375 every offset is halved.
        If OneMult > 1 Then OneMult = 1
        RowsL(0) = go_RpController.PageLeft
        RowsL(1) = RowsL(0) + 25 * OneMult
        RowsL(2) = RowsL(1) + 70 * OneMult
        RowsL(3) = RowsL(2) + 200 * OneMult
        RowsL(4) = RowsL(3) + 80 * OneMult
        RowsL(5) = RowsL(4) + 120 * OneMult
        RowsL(6) = RowsL(5) + 80 * OneMult

        Dim si As String

        ' A page is counted and headed only when a record is left to print.
        If go_RpController.PrintIndex <= mo_DataAL.Count - 1 Then
            go_RpController.PageNumber += 1
            If go_RpController.MeasurePages Then
                go_RpController.TotalPages += 1
                ' While measuring, this stores the first record index of the new page under its
                ' page number.
                go_RpController(go_RpController.TotalPages) = go_RpController.PrintIndex
            End If
            ' Heading draws the company name and report title and returns the starting y for
            ' records.
            y1 = clsRpSupport.Heading(PArgs, go_RpController, go_Company.Name, go_RpController.Title, "")
        End If

        PArgs.HasMorePages = False
        Do While go_RpController.PrintIndex <= mo_DataAL.Count - 1
            ' The stored id is converted with CInt before it is passed to the clsCoTax
            ' constructor.
            ct = New clsCoTax(CInt(mo_DataAL(go_RpController.PrintIndex)))

            y1 += LineHeight 'blank line
            ' y2 is the shared top line that each of the three columns restarts from.
            y2 = y1
            si = CStr(ct.Id)
            PArgs.Graphics.DrawString(si, Font1, Brush, RowsL(0), y1)
            si = ct.Title : PArgs.Graphics.DrawString(si, Font1, Brush, RowsL(1), y1)

            y1 += LineHeight
            si = ct.Abbreviation : PArgs.Graphics.DrawString(si, Font1, Brush, RowsL(1), y1)

            y1 += LineHeight
            si = "Anchor:" : PArgs.Graphics.DrawString(si, Font1, Brush, RowsL(1), y1)
            si = CStr(ct.Anchor) : PArgs.Graphics.DrawString(si, Font1, Brush, RowsL(2), y1)

            y1 += LineHeight
            si = "Status:" : PArgs.Graphics.DrawString(si, Font1, Brush, RowsL(1), y1)
            si = cGenB.StatusAsString(ct.Status) : PArgs.Graphics.DrawString(si, Font1, Brush, RowsL(2), y1)

            y1 += LineHeight
            si = "Calc:" : PArgs.Graphics.DrawString(si, Font1, Brush, RowsL(1), y1)
            si = cGenB.TaxCalculationAsString(ct.Calculation) : PArgs.Graphics.DrawString(si, Font1, Brush, RowsL(2), y1)

            y1 += LineHeight
            ' This line has no label; the box text from Form1099BoxAsString is drawn directly in
            ' the label column.
            si = cGenB.Form1099BoxAsString(ct.Box) : PArgs.Graphics.DrawString(si, Font1, Brush, RowsL(1), y1)

            y1 = y2
            si = "Rec Type:" : PArgs.Graphics.DrawString(si, Font1, Brush, RowsL(3), y1)
            si = CStr(ct.RecordType) : PArgs.Graphics.DrawString(si, Font1, Brush, RowsL(4), y1)

            y1 += LineHeight
            si = "Rpt Code:" : PArgs.Graphics.DrawString(si, Font1, Brush, RowsL(3), y1)
            si = CStr(ct.ReportCode) : PArgs.Graphics.DrawString(si, Font1, Brush, RowsL(4), y1)

            y1 += LineHeight
            si = "Rate:" : PArgs.Graphics.DrawString(si, Font1, Brush, RowsL(3), y1)
            si = Format(ct.Rate, "0.00####") : PArgs.Graphics.DrawString(si, Font1, Brush, RowsL(4), y1)

            y1 += LineHeight
            si = "Basis:" : PArgs.Graphics.DrawString(si, Font1, Brush, RowsL(3), y1)
            si = Format(ct.Basis, "0.00") : PArgs.Graphics.DrawString(si, Font1, Brush, RowsL(4), y1)

            y1 += LineHeight
            si = "Cutoff:" : PArgs.Graphics.DrawString(si, Font1, Brush, RowsL(3), y1)
            ' A negative Cutoff is shown as "None" instead of a number; zero and positive values
            ' print with two decimals.
            If ct.Cutoff < 0 Then si = "None" Else si = Format(ct.Cutoff, "0.00")
            PArgs.Graphics.DrawString(si, Font1, Brush, RowsL(4), y1)

            y1 += LineHeight
            si = "Form:" : PArgs.Graphics.DrawString(si, Font1, Brush, RowsL(3), y1)

            ' The form text is built from bit flags, and each set flag adds its code and a space.
            ' Misc plus Int gives "MISC INT "; when no flag is set the cell is left empty.
            si = ""
            If (ct.FormType And cEnum.Forms.Misc) = cEnum.Forms.Misc Then si = si & "MISC "
            If (ct.FormType And cEnum.Forms.Div) = cEnum.Forms.Div Then si = si & "DIV "
            If (ct.FormType And cEnum.Forms.Int) = cEnum.Forms.Int Then si = si & "INT "
            If (ct.FormType And cEnum.Forms.Remunerations) = cEnum.Forms.Remunerations Then si = si & "R "
            PArgs.Graphics.DrawString(si, Font1, Brush, RowsL(4), y1)

            y1 = y2 ' Start 2nd section
            si = "State:" : PArgs.Graphics.DrawString(si, Font1, Brush, RowsL(5), y1)
            si = ct.TaxState : PArgs.Graphics.DrawString(si, Font1, Brush, RowsL(6), y1)

            si = "Tax/Ded:"
            y1 += LineHeight
            PArgs.Graphics.DrawString(si, Font1, Brush, RowsL(5), y1)
            ' Any TaxDed value other than Tax is shown as "Ded".
            If ct.TaxDed = cEnum.TaxDed.Tax Then si = "Tax" Else si = "Ded"
            PArgs.Graphics.DrawString(si, Font1, Brush, RowsL(6), y1)

            y1 += LineHeight
            si = "Dep Id:" : PArgs.Graphics.DrawString(si, Font1, Brush, RowsL(5), y1)
            si = CStr(ct.IdCoDpoLine) : PArgs.Graphics.DrawString(si, Font1, Brush, RowsL(6), y1)

            y1 += LineHeight
            si = "SAnchor:" : PArgs.Graphics.DrawString(si, Font1, Brush, RowsL(5), y1)
            si = CStr(ct.SAnchor) : PArgs.Graphics.DrawString(si, Font1, Brush, RowsL(6), y1)

            y1 += LineHeight
            si = "SId:" : PArgs.Graphics.DrawString(si, Font1, Brush, RowsL(5), y1)
            si = CStr(ct.SId) : PArgs.Graphics.DrawString(si, Font1, Brush, RowsL(6), y1)

            ' The right column ends at y2 plus four lines; two more lines leave the record at y2
            ' plus six, with a gap before the next record.
            y1 += LineHeight * 2 'blank line
            ' Advancing the index before the page check hands the following record to the next
            ' page call.
            go_RpController.PrintIndex += 1
            ' Eleven lines are kept free above PageBottom before the page ends. With LineHeight 14
            ' and PageBottom 1000 the break comes once y1 passes 846.
            If y1 > go_RpController.PageBottom - 11 * LineHeight Then
                ' When not measuring, passing the start index stored for page ToPage ends the job
                ' after this page.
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
