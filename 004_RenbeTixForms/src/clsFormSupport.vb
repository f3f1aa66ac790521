' Shared GDI+ helpers that paint small black glyphs (triangles, a hatched box, a dotted row, a
' capsule and an arrow) onto a Graphics object the caller supplies. Each routine places its shape
' as offsets from an anchor point and keeps nothing between calls. Most create their own pen,
' brush or font and dispose of it before returning. DrawArrow instead fills with the caller's
' brush and leaves disposing of it to the caller.
Imports System.Drawing
Imports System.Windows.Forms
Public Class clsFormSupport
    Public Shared Sub DrawTriangle(ByVal ao_Graphics As Graphics, ByVal X As Single, ByVal Y As Single, ByVal ai_Size As Integer)
        Dim laPoints(2) As Point
        laPoints(0) = New Point(X, Y + 2)
        laPoints(1) = New Point(X, Y + 2 + ai_Size)
        ' Point holds integer coordinates, so Single inputs and halved sizes are rounded. Size 8
        ' at Y=10 gives a right-pointing triangle at (X,12), (X,20) and (X+8,16).
        laPoints(2) = New Point(X + ai_Size, Y + 2 + ai_Size / 2)

        Dim lo_Brush As Brush = New SolidBrush(Color.Black)

        ao_Graphics.FillPolygon(lo_Brush, laPoints)
        lo_Brush.Dispose()
    End Sub

    Public Shared Sub DrawHashedRectangle(ByVal ao_Graphics As Graphics, ByVal Xul As Integer, ByVal Yul As Integer, ByVal Xlr As Integer, ByVal Ylr As Integer)
        Dim lo_Pen As Pen = New Pen(Color.Black)
        Dim lr_Height As Single = Ylr - Yul
        Dim X As Integer
        Dim X1, Y, Y1, x2 As Single
        ' Strokes rise at 45 degrees from the bottom edge. Starting one height left of Xul makes
        ' the first stroke's top end land on Xul, and later strokes follow 4 pixels apart.
        X = Xul - (Ylr - Yul)
        While X <= Xlr
            X1 = X
            Y1 = Ylr
            x2 = X + lr_Height
            Y = Yul
            ' Each end that falls outside is slid back along its diagonal. With Xul=0, Ylr=10 and
            ' X1=-6, the start moves to (0,4).
            If X1 < Xul Then
                Y1 = Ylr - (Xul - X1)
                X1 = Xul
            End If
            If x2 > Xlr Then
                Y = Yul + (x2 - Xlr)
                x2 = Xlr
            End If
            ao_Graphics.DrawLine(lo_Pen, X1, Y1, x2, Y)
            X += 4
        End While
        lo_Pen.Dispose()
    End Sub

    Public Shared Sub DrawDottedLine(ByVal ao_Graphics As Graphics, ByVal ar_XStart As Single, ByVal ar_XEnd As Single, ByVal ar_Y As Single)
        Dim lo_Font As Font = New Font("Arial", 8, FontStyle.Bold)
        Dim lo_Brush As Brush = New SolidBrush(Color.Black)
        Dim lr_X As Single
        ' Snapping down to a multiple of 17 keeps dots on the same grid across calls, so a start
        ' of 40 begins at 34.
        lr_X = Int(ar_XStart / 17) * 17
        While lr_X < ar_XEnd
            ao_Graphics.DrawString(".", lo_Font, lo_Brush, lr_X, ar_Y + 2)
            lr_X += 17
        End While
        lo_Font.Dispose()
        lo_Brush.Dispose()
    End Sub

    Public Shared Sub DrawTriangleDown(ByVal ao_Graphics As Graphics, ByVal X As Integer, ByVal Y As Integer, ByVal ai_Size As Integer)
        Dim laPoints(2) As Point
        laPoints(0) = New Point(X, Y + 2)
        laPoints(1) = New Point(X + ai_Size, Y + 2)
        laPoints(2) = New Point(X + ai_Size / 2, Y + 2 + ai_Size)

        Dim lo_Brush As Brush = New SolidBrush(Color.Black)

        ao_Graphics.FillPolygon(lo_Brush, laPoints)
        lo_Brush.Dispose()
    End Sub

    Public Shared Sub DrawCapsule(ByVal ao_Graphics As Graphics, ByVal X As Single, ByVal Y As Single, ByVal ab_Fill As Boolean)
        Dim lo_Pen As Pen = New Pen(Color.Black)
        lo_Pen.Width = 2
        Dim lo_Brush As Brush = New SolidBrush(Color.Black)
        With ao_Graphics
            ' Filled mode joins two discs with an 8-wide stroke. Outline mode uses two half arcs
            ' and two parallel edges along the same diagonal.
            If ab_Fill Then
                .FillEllipse(lo_Brush, X + 1, Y + 1, 6, 6)
                .FillEllipse(lo_Brush, X - 7, Y + 9, 6, 6)
                lo_Pen.Width = 8
                .DrawLine(lo_Pen, X - 4, Y + 12, X + 4, Y + 4)
            Else
                .DrawArc(lo_Pen, X, Y, 8, 8, 225, 180)
                .DrawArc(lo_Pen, X - 8, Y + 8, 8, 8, 45, 180)
                .DrawLine(lo_Pen, X - 7, Y + 9, X + 1, Y + 1)
                .DrawLine(lo_Pen, X - 1, Y + 15, X + 7, Y + 7)
            End If
        End With
        lo_Pen.Dispose()
        lo_Brush.Dispose()
    End Sub

    Public Shared Sub DrawArrow(ByVal ao_Graphics As Graphics, ByVal ao_Brush As Brush, ByVal x As Single, ByVal y As Single)
        Dim laPoint(6) As Point
        laPoint(0) = New Point(x, y)
        laPoint(1) = New Point(x - 6, y - 6)
        laPoint(2) = New Point(x - 6, y - 3)
        laPoint(3) = New Point(x - 12, y - 3)
        laPoint(4) = New Point(x - 12, y + 3)
        laPoint(5) = New Point(x - 6, y + 3)
        laPoint(6) = New Point(x - 6, y + 6)

        ' The tip is at (x,y), the head is 12 tall, and the shaft is 6 tall, running from x-12 to
        ' x-6.
        ao_Graphics.FillPolygon(ao_Brush, laPoint)
    End Sub
End Class
