Option Strict On
Imports System.Drawing.Printing
Imports RenbeTix.Support

''' <summary>
''' The invoice on paper (printed or shown in the preview): the invoice go_RpController.IdItem names, read
''' from aInvoice through go_Company.Connection, with its header, its item lines from clsRpInv.GetInvLines
''' and its memo and terms.
''' </summary>
Public Class clsRpInv_Paper

    ''' <summary>
    ''' Shared between Generate and PrintPage: the invoice loaded last and its printed lines.
    ''' </summary>
    Private Shared mo_Inv As clsInv
    Private Shared mo_RpDataAL As New ArrayList

    ''' <summary>
    ''' Loads the invoice and builds its lines. An invoice without lines sets ItemsOK False.
    ''' </summary>
    Public Shared Sub Generate()
        mo_Inv = New clsInv(go_Company.Connection, go_RpController.IdItem)
        mo_RpDataAL = clsRpInv.GetInvLines(mo_Inv)
        go_RpController.Title = "Invoice"
        If mo_RpDataAL.Count = 0 Then go_RpController.ItemsOK = False
    End Sub

    ''' <summary>
    ''' Draws one page. The first page carries the heading, the bill-to block and the invoice number, date
    ''' and period; every page lists lines from go_RpController.PrintIndex on until the page bottom; the last
    ''' carries the memo and the terms.
    ''' </summary>
    Public Shared Sub PrintPage(ByVal PArgs As PrintPageEventArgs)
        Dim lf_PrintFont, lf_HeadingFont As Font
        Dim lb_Brush As Brush = Brushes.Black
        Dim li_FontHgt As Integer
        Dim X(4) As Single
        Dim Y As Single
        Dim lf_PWidth As Single
        Dim lo_Line As clsRpInv.ItemLine
        Dim lo_Options As clsCoInOptions

        lf_HeadingFont = go_RpController.HeadingFont
        lf_PrintFont = go_RpController.BodyFont
        li_FontHgt = CInt(lf_PrintFont.GetHeight(PArgs.Graphics))

        lf_PWidth = go_RpController.PageWidth / 750
        If lf_PWidth > 1 Then lf_PWidth = 1
        X(0) = go_RpController.PageLeft
        X(1) = X(0) + 400 * lf_PWidth
        X(2) = X(0) + 510 * lf_PWidth
        X(3) = X(0) + 620 * lf_PWidth
        X(4) = X(0) + 740 * lf_PWidth

        go_RpController.PageNumber = go_RpController.PageNumber + 1
        If go_RpController.MeasurePages Then
            go_RpController.TotalPages = go_RpController.TotalPages + 1
            go_RpController.FirstIndex(go_RpController.TotalPages) = go_RpController.PrintIndex
        End If

        Y = clsRpInvCont.Heading(PArgs, go_Company.Name, go_RpController.Title, Format(mo_Inv.InvoiceDate, go_Company.DateFormat))
        Y = Y + 10

        If go_RpController.PrintIndex = 0 Then
            ' Bill-to block: the company, or the address the invoice options give instead of it.
            lo_Options = New clsCoInOptions(go_Company.Connection)
            If mo_Inv.AlterInfo And lo_Options.ClientName.Trim <> "" Then
                Y = DrawLine(PArgs, lo_Options.ClientName, lf_PrintFont, lb_Brush, X(0), Y)
                Y = DrawLine(PArgs, lo_Options.Street1, lf_PrintFont, lb_Brush, X(0), Y)
                Y = DrawLine(PArgs, lo_Options.Street2, lf_PrintFont, lb_Brush, X(0), Y)
                Y = DrawLine(PArgs, (lo_Options.City & " " & lo_Options.State & " " & lo_Options.Postal).Trim, lf_PrintFont, lb_Brush, X(0), Y)
            Else
                Y = DrawLine(PArgs, go_Company.Name, lf_PrintFont, lb_Brush, X(0), Y)
            End If
            If mo_Inv.IncludeCoNum Then Y = DrawLine(PArgs, "Company No.: " & lo_Options.CoNum, lf_PrintFont, lb_Brush, X(0), Y)
            Y = Y + li_FontHgt
            Y = DrawLine(PArgs, "Invoice No.: " & mo_Inv.InvoiceNumber & mo_Inv.AddSuffix, lf_HeadingFont, lb_Brush, X(0), Y)
            Y = DrawLine(PArgs, "Period: " & Format(mo_Inv.InvBeginDate, go_Company.DateFormat) & " - " & _
                Format(mo_Inv.InvEndDate, go_Company.DateFormat), lf_PrintFont, lb_Brush, X(0), Y)
            Y = Y + li_FontHgt
        End If

        PArgs.Graphics.DrawString("Description", lf_HeadingFont, lb_Brush, X(0), Y)
        If mo_Inv.ShowRateQtyCol Then
            DrawRight(PArgs, "Qty", lf_HeadingFont, lb_Brush, X(2), Y)
            DrawRight(PArgs, "Rate", lf_HeadingFont, lb_Brush, X(3), Y)
        End If
        DrawRight(PArgs, "Amount", lf_HeadingFont, lb_Brush, X(4), Y)
        Y = Y + CSng(li_FontHgt * 1.5)

        PArgs.HasMorePages = False
        Do While go_RpController.PrintIndex <= mo_RpDataAL.Count - 1
            lo_Line = CType(mo_RpDataAL.Item(go_RpController.PrintIndex), clsRpInv.ItemLine)
            If lo_Line.SubTotal <> "" Then
                DrawRight(PArgs, "Sub Total  " & lo_Line.SubTotal, lf_PrintFont, lb_Brush, X(4), Y)
            ElseIf lo_Line.Credit <> "" Then
                DrawRight(PArgs, "Credit  " & lo_Line.Credit, lf_PrintFont, lb_Brush, X(4), Y)
            ElseIf lo_Line.Total <> "" Then
                DrawRight(PArgs, "Total  " & lo_Line.Total, lf_HeadingFont, lb_Brush, X(4), Y)
            Else
                PArgs.Graphics.DrawString(lo_Line.Title, lf_PrintFont, lb_Brush, X(0), Y)
                If mo_Inv.ShowRateQtyCol Then
                    DrawRight(PArgs, lo_Line.Qty, lf_PrintFont, lb_Brush, X(2), Y)
                    DrawRight(PArgs, lo_Line.Rate, lf_PrintFont, lb_Brush, X(3), Y)
                End If
                DrawRight(PArgs, lo_Line.Amount, lf_PrintFont, lb_Brush, X(4), Y)
            End If
            Y = Y + li_FontHgt
            go_RpController.PrintIndex = go_RpController.PrintIndex + 1
            If Y > go_RpController.PageBottom - 75 And go_RpController.PrintIndex <= mo_RpDataAL.Count - 1 Then
                PArgs.HasMorePages = True
                Exit Sub
            End If
        Loop

        Y = Y + li_FontHgt
        If mo_Inv.IncludeMemo And mo_Inv.InvMemo.Trim <> "" Then Y = DrawLine(PArgs, mo_Inv.InvMemo, lf_PrintFont, lb_Brush, X(0), Y)
        If mo_Inv.IncludeTerms And mo_Inv.InvTerms.Trim <> "" Then Y = DrawLine(PArgs, "Terms: " & mo_Inv.InvTerms, lf_PrintFont, lb_Brush, X(0), Y)
        ' The next invoice (or the next pass of the preview) starts from its first line.
        go_RpController.PrintIndex = 0

    End Sub

    Private Shared Function DrawLine(ByVal PArgs As PrintPageEventArgs, ByVal as_Text As String, ByVal af_Font As Font, _
            ByVal ab_Brush As Brush, ByVal ar_X As Single, ByVal ar_Y As Single) As Single
        If as_Text Is Nothing OrElse as_Text.Trim = "" Then Return ar_Y
        PArgs.Graphics.DrawString(as_Text, af_Font, ab_Brush, ar_X, ar_Y)
        Return ar_Y + af_Font.GetHeight(PArgs.Graphics)
    End Function

    Private Shared Sub DrawRight(ByVal PArgs As PrintPageEventArgs, ByVal as_Text As String, ByVal af_Font As Font, _
            ByVal ab_Brush As Brush, ByVal ar_Right As Single, ByVal ar_Y As Single)
        If as_Text Is Nothing Then Exit Sub
        PArgs.Graphics.DrawString(as_Text, af_Font, ab_Brush, ar_Right - PArgs.Graphics.MeasureString(as_Text, af_Font).Width, ar_Y)
    End Sub

End Class
