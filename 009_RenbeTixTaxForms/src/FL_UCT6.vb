' Renders a quarterly employer report form onto a drawing surface supplied by the caller, and
' supplies the form's identifying metadata. Print chooses the routine by page number: page 1 goes
' to PrintPage1, and any other value, including 0 or a negative number, goes to PrintPageX.
' PrintPage1 takes its origin from the control's form offset. It draws only the form title, and
' only when the print option asks for form artwork; the XML data is not drawn on this page.
Option Strict On
Option Explicit On

Imports RenbeTix.FormSupport
Imports RenbeTix.Support
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing
Imports System.Xml

Public Class FL_UCT6
    '=============================================================================================
    Public Shared Function Description() As FormInfoType

        Dim lo_Desc As New FormInfoType

        lo_Desc.Government = "Florida"
        lo_Desc.Abbreviation = "FL"
        lo_Desc.Agency = ""

        lo_Desc.Number = "UCT-6"
        lo_Desc.Title = "Employer's Quarterly Report"
        lo_Desc.Revision = "R. 01/05"
        lo_Desc.RevisionAlt = lo_Desc.Revision

        lo_Desc.Approval = "PS64"

        Return lo_Desc

    End Function
    '=============================================================================================
    Public Shared Sub Print(ByVal ao_Control As FormControlType, ByVal ao_Data As XmlDocument, ByVal ai_Page As Integer, ByVal ao_BodyFont As Font)

        If ai_Page = 1 Then
            PrintPage1(ao_Control, ao_Data, ao_BodyFont)
        Else
            PrintPageX(ao_Control, ao_Data, ai_Page, ao_BodyFont)
        End If

    End Sub
    '=============================================================================================
    Public Shared Sub PrintPage1(ByVal ao_Control As FormControlType, ByVal ao_Data As XmlDocument, ByVal ao_BodyFont As Font)

        Dim l_X As Single = 0 + ao_Control.FormOffset.X
        ' The form origin sits 15 units above the configured offset. With a FormOffset of (0, 0),
        ' the title is drawn at (322, 45).
        Dim l_Y As Single = 0 + ao_Control.FormOffset.Y - 15
        Dim l_XData As Single = 0 + ao_Control.DataOffset.X
        Dim l_YData As Single = 0 + ao_Control.DataOffset.Y - 15
        Dim li_Alt As Integer

        Dim lo_Black As New Pen(Color.Black)
        Dim lo_BoldBlack As New Pen(Color.Black) : lo_BoldBlack.Width = 3
        Dim lo_LtBlack As New Pen(Color.Black) : lo_LtBlack.DashStyle = DashStyle.Dot
        Dim lo_Brush As Brush = New SolidBrush(Color.Black)
        Dim lo_Font As Font
        Dim g As Graphics

        Dim ls_Value As String
        Dim lf_X As Single
        Dim lf_Y As Single
        Dim lf_X1 As Single
        Dim lf_Y1 As Single
        Dim lf_X2 As Single
        Dim lf_Y2 As Single
        Dim lf_Width As Single
        Dim lf_Height As Single

        Dim lf_TextHeight As Single
        Dim lf_PerCharacter As Single

        Dim lo_Nodes As XmlNodeList
        Dim lo_Node As XmlNode
        Dim lo_ParentNode As XmlNode

        Dim lo_Address As cAddress

        g = ao_Control.Surface

        ' Artwork is drawn only for FormOnly and FormAndData. DataOnly and DataWithLabel go
        ' straight to the cleanup below, with nothing drawn.
        Select Case ao_Control.PrintOption
            Case PrintOption.FormOnly, _
                    PrintOption.FormAndData

                lo_Font = New Font("Arial", 12, FontStyle.Bold)
                lf_X = l_X + 322 : lf_Y = l_Y + 60
                g.DrawString("Employer's Quarterly Report", lo_Font, lo_Brush, lf_X, lf_Y)
                lo_Font.Dispose()

        End Select

        ' The pens and brush created here are disposed. The Graphics came from ao_Control, so it
        ' is only dereferenced, not disposed, because the caller still owns the surface.
        lo_Black.Dispose() : lo_BoldBlack.Dispose() : lo_LtBlack.Dispose() : lo_Brush.Dispose()
        g = Nothing

    End Sub
    '=============================================================================================
    Public Shared Sub PrintPageX(ByVal ao_Control As FormControlType, ByVal ao_Data As XmlDocument, ByVal ai_Page As Integer, ByVal ao_BodyFont As Font)

    End Sub
    '=============================================================================================
End Class
