' Prints a grid of batch rows supplied by the caller. Generate keeps the caller's list and treats
' element 0 as the column header row. PrintPage draws that header on every page and then the
' remaining rows. In each row, the name goes at the left, each item is right-aligned on the column
' edge its Index selects, and Net goes one column after the last item. Paging follows
' go_RpController.PrintIndex, FirstIndex and MeasurePages, and PrintPage reads PermissionOK, which
' Generate does not set.
Option Strict On
#Region ""
Public Class clsRpMC_PyBatch

  ''' <summary>
  ''' Index selects which X edge the text is right-aligned to, and X has slots 0 to 14.
  ''' </summary>
  Public Structure BatchItemType
    Dim Index As Integer
    Dim Text As String
  End Structure
  ''' <summary>
  ''' DataAL holds BatchItemType values in print order; Net is text printed after the last item.
  ''' </summary>
  Public Structure BatchRowType
    Dim Index As Integer
    Dim Name As String
    Dim DataAL As ArrayList
    Dim Net As String
  End Structure

  Private Shared mo_BatchRowAL As New ArrayList
  Private Shared mu_HeaderRow As BatchRowType

  Public Shared Sub Generate(ByVal ao_BatchRowAL As ArrayList)
    ' Keeps the caller's list itself, and an empty list makes Item(0) throw.
    mo_BatchRowAL = ao_BatchRowAL
    mu_HeaderRow = CType(mo_BatchRowAL.Item(0), BatchRowType)
  End Sub

  Public Shared Sub PrintPage(ByVal PArgs As System.Drawing.Printing.PrintPageEventArgs)

    Dim X(14) As Single
    Dim Index, RowHeight, LineHeight As Integer
    Dim LastX As Single
    Dim Printed(14) As Boolean
    Dim x1, y1 As Single
    Dim u_BatchItem As BatchItemType
    Dim u_BatchRow As BatchRowType
    Dim s_Text As String
    Dim BodyFont As Drawing.Font
    Dim HeadingFont As Drawing.Font
    Dim HeadingBrush As Drawing.Brush
    Dim LinePen As Drawing.Pen
    Dim SizeF As System.Drawing.SizeF

    If go_RpController.PermissionOK = False Then
      y1 = clsRpSupport.Heading(PArgs, go_RpController, go_Company.Name, go_RpController.Title, go_RpController.DateString)
      clsRpSupport.NoPermission(PArgs, y1)
    Else

      HeadingFont = go_RpController.HeadingFont
      BodyFont = go_RpController.BodyFont
      HeadingBrush = New SolidBrush(Color.Black)
      LinePen = New Pen(Color.Black)
      Try
      RowHeight = CInt(HeadingFont.GetHeight(PArgs.Graphics))
      LineHeight = CInt(BodyFont.GetHeight(PArgs.Graphics))

      ' One column unit is PageWidth / (ColumnsPerPage + 4.5); for example 750 / (10 + 4.5) ≈
      ' 51.7, so X(1) is PageLeft + 129.3 and X(2) is PageLeft + 181.
      LastX = go_RpController.PageWidth / CSng(go_RpController.ColumnsPerPage + 4.5) 'Column width = 4.5 twice for items + 1 for net.
      X(0) = go_RpController.PageLeft
      ' The name column is 2.5 units wide, and each X from 1 on is the right edge of a column one
      ' unit wide.
      X(1) = X(0) + CSng(LastX * 2.5)
      X(2) = X(1) + LastX
      X(3) = X(2) + LastX
      X(4) = X(3) + LastX
      X(5) = X(4) + LastX
      X(6) = X(5) + LastX
      X(7) = X(6) + LastX
      X(8) = X(7) + LastX
      X(9) = X(8) + LastX
      X(10) = X(9) + LastX
      X(11) = X(10) + LastX
      X(12) = X(11) + LastX
      X(13) = X(12) + LastX
      X(14) = X(13) + LastX

      If go_RpController.PrintIndex <= mo_BatchRowAL.Count - 1 Then
        go_RpController.PageNumber += 1
        If go_RpController.MeasurePages Then
          go_RpController.TotalPages += 1
          go_RpController.FirstIndex(go_RpController.TotalPages) = go_RpController.PrintIndex
        End If

        y1 = clsRpSupport.Heading(PArgs, go_RpController, go_Company.Name, go_RpController.Title, go_RpController.DateString)
        y1 += CSng(LineHeight * 0.5)
        x1 = X(0)
        PArgs.Graphics.DrawString(mu_HeaderRow.Name, HeadingFont, HeadingBrush, x1, y1)
        ' u_BatchItem is declared outside the loop, so after the loop it still holds the last
        ' item, which the Net position below relies on.
        For Each u_BatchItem In mu_HeaderRow.DataAL
          u_BatchItem = CType(u_BatchItem, BatchItemType)
          s_Text = u_BatchItem.Text
          x1 = X(CInt(u_BatchItem.Index))
          SizeF = PArgs.Graphics.MeasureString(s_Text, HeadingFont)
          x1 = x1 - SizeF.Width
          PArgs.Graphics.DrawString(s_Text, HeadingFont, HeadingBrush, x1, y1)
        Next
        s_Text = Format(mu_HeaderRow.Net, "")
        ' Net lands one column right of the last item in DataAL, not the highest Index, so items
        ' must be in ascending order for Net to fall at the far right.
        x1 = X(u_BatchItem.Index + 1)
        SizeF = PArgs.Graphics.MeasureString(s_Text, HeadingFont)
        x1 = x1 - SizeF.Width
        PArgs.Graphics.DrawString(s_Text, HeadingFont, HeadingBrush, x1, y1)
        y1 += (RowHeight * 2)
        PArgs.Graphics.DrawLine(LinePen, X(0), y1, X(0) + CSng(LastX * 1.4), y1)
        ' Underlines cover the rightmost 0.8 unit of columns 2 to Count+1, and after the loop
        ' Index is Count+2, so with 5 items the lines sit under X(2) to X(6) and the Net line
        ' under X(7).
        For Index = 2 To mu_HeaderRow.DataAL.Count + 1
          PArgs.Graphics.DrawLine(LinePen, X(Index) - CSng(LastX * 0.8), y1, X(Index), y1)
        Next
        PArgs.Graphics.DrawLine(LinePen, X(Index) - CSng(LastX * 0.8), y1, X(Index), y1)
        y1 += CSng(LineHeight * 0.3)

      End If

      PArgs.HasMorePages = False
      Do While go_RpController.PrintIndex <= mo_BatchRowAL.Count - 1
        ' Row 0 is the header and is not drawn again as data, but PrintIndex still moves past it.
        If go_RpController.PrintIndex <> 0 Then
          u_BatchRow = CType(mo_BatchRowAL.Item(go_RpController.PrintIndex), BatchRowType)
          x1 = X(0)
          PArgs.Graphics.DrawString(u_BatchRow.Name, BodyFont, HeadingBrush, x1, y1)
          For Each u_BatchItem In u_BatchRow.DataAL
            u_BatchItem = CType(u_BatchItem, BatchItemType)
            s_Text = u_BatchItem.Text
            x1 = X(CInt(u_BatchItem.Index))
            SizeF = PArgs.Graphics.MeasureString(s_Text, BodyFont)
            x1 = x1 - SizeF.Width
            PArgs.Graphics.DrawString(s_Text, BodyFont, HeadingBrush, x1, y1)
          Next
          s_Text = Format(u_BatchRow.Net, "")
          x1 = X(u_BatchItem.Index + 1)
          SizeF = PArgs.Graphics.MeasureString(s_Text, BodyFont)
          x1 = x1 - SizeF.Width
          PArgs.Graphics.DrawString(s_Text, BodyFont, HeadingBrush, x1, y1)
          ' y advances only for drawn rows, so skipping the header row uses no space.
          y1 += LineHeight
        End If
        go_RpController.PrintIndex += 1
        ' Same page-break rule as other reports: stop 75 units above PageBottom, and when not
        ' measuring, stop after the page that begins at FirstIndex(ToPage).
        If y1 > go_RpController.PageBottom - 75 Then
          If go_RpController.MeasurePages = False Then
            If go_RpController.PrintIndex > go_RpController.FirstIndex(go_RpController.ToPage) Then
              PArgs.HasMorePages = False
              Exit Sub
            Else
              PArgs.HasMorePages = True
              Exit Sub
            End If
          Else
            PArgs.HasMorePages = True
            Exit Sub
          End If
        End If
      Loop
      Finally
        ' The pen and brush made for this page are released even if drawing throws.
        LinePen.Dispose()
        HeadingBrush.Dispose()
      End Try

    End If

  End Sub

End Class
#End Region
