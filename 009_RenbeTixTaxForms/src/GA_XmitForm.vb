' Prints a multi-page transmittal summary for magnetic-media wage filings from an XML document
' onto the control's drawing surface. Print sends page 1 to Print_Page1 and every other page
' number to Print_PageX. Page 1 draws the agency header, the current date, the submitter, contact,
' media and summary blocks, the mailing details and a column header. It then lists the NRecord
' entries found under the Page1 element. Later pages repeat the header and column titles and list
' the NRecord entries under the matching PageN element. Artwork and data are drawn in two separate
' passes, each chosen by the control's print option, so either one can be printed alone.
Option Strict On
Option Explicit On

Imports RenbeTix.FormSupport
Imports RenbeTix.Support
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing
Imports System.Xml

Public Class GA_XmitForm

    '=============================================================================================
    Public Shared Sub Print(ByVal ao_Control As FormControlType, ByVal ao_Data As XmlDocument, ByVal ai_Page As Integer, ByVal ao_BodyFont As Font)

        If ai_Page = 1 Then
            Print_Page1(ao_Control, ao_Data, ao_BodyFont)
        Else
            Print_PageX(ao_Control, ao_Data, ai_Page, ao_BodyFont)
        End If
    End Sub
    '=============================================================================================
    Public Shared Sub Print_Page1(ByVal ao_Control As FormControlType, ByVal ao_Data As XmlDocument, ByVal ao_BodyFont As Font)

        Dim l_X As Single = 0 + ao_Control.FormOffset.X
        ' Both origins are raised by 15 units. Captions use l_Y and values use l_YData, so the two
        ' layers can be aligned separately. With FormOffset.Y = 0, the first header line prints at
        ' y = 45.
        Dim l_Y As Single = 0 + ao_Control.FormOffset.Y - 15
        Dim l_XData As Single = 0 + ao_Control.DataOffset.X
        Dim l_YData As Single = 0 + ao_Control.DataOffset.Y - 15
        Dim li_Alt As Integer

        Dim lo_Black As New Pen(Color.Black)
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

        ' First pass draws the static captions, for FormOnly and FormAndData only. DataWithLabel
        ' therefore prints the values without these captions.
        Select Case ao_Control.PrintOption
            Case PrintOption.FormOnly, _
                    PrintOption.FormAndData

                ' Each font is disposed before the next one is created, so only one font object is
                ' held at a time. This 12-point bold font is shared by both header lines.
                lo_Font = New Font("Arial", 12, FontStyle.Bold)
                lf_X = l_X + 280 : lf_Y = l_Y + 60
                g.DrawString("GEORGIA DEPARTMENT OF LABOR", lo_Font, lo_Brush, lf_X, lf_Y)

                lf_X = l_X + 230 : lf_Y = l_Y + 80
                g.DrawString("MAGNETIC MEDIA TRANSMITTAL INFORMATION", lo_Font, lo_Brush, lf_X, lf_Y)

                lo_Font.Dispose()
                lo_Font = New Font("Arial", 10, FontStyle.Bold)
                lf_X = l_X + 380 : lf_Y = l_Y + 100
                ' The date shown is the machine's current date at render time, formatted with a
                ' two-digit month and day and a four-digit year. It is not taken from the XML.
                g.DrawString(Format(Today, "MM/dd/yyyy"), lo_Font, lo_Brush, lf_X, lf_Y)

                lo_Font.Dispose()
                lo_Font = New Font("Arial", 10, FontStyle.Bold)
                lf_X = l_X + 50 : lf_Y = l_Y + 150
                g.DrawString("TRANSMITTER:", lo_Font, lo_Brush, lf_X, lf_Y)

                lf_X = l_X + 50 : lf_Y = l_Y + 210
                g.DrawString("CONTACT:", lo_Font, lo_Brush, lf_X, lf_Y)

                lf_X = l_X + 50 : lf_Y = l_Y + 270
                g.DrawString("MEDIA:", lo_Font, lo_Brush, lf_X, lf_Y)

                lo_Font.Dispose()
                lo_Font = New Font("Arial", 10, FontStyle.Regular)
                lf_X = l_X + 200 : lf_Y = l_Y + 270
                g.DrawString("Media Type:", lo_Font, lo_Brush, lf_X, lf_Y)

                lf_X = l_X + 200 : lf_Y = l_Y + 285
                g.DrawString("Test Media:", lo_Font, lo_Brush, lf_X, lf_Y)

                lo_Font.Dispose()
                lo_Font = New Font("Arial", 10, FontStyle.Bold)
                lf_X = l_X + 50 : lf_Y = l_Y + 315
                g.DrawString("SUMMARY:", lo_Font, lo_Brush, lf_X, lf_Y)

                lo_Font.Dispose()
                lo_Font = New Font("Arial", 10, FontStyle.Regular)
                lf_X = l_X + 200 : lf_Y = l_Y + 315
                g.DrawString("Total Employers:", lo_Font, lo_Brush, lf_X, lf_Y)

                lf_X = l_X + 200 : lf_Y = l_Y + 330
                g.DrawString("Total Records:", lo_Font, lo_Brush, lf_X, lf_Y)

                lf_X = l_X + 200 : lf_Y = l_Y + 345
                g.DrawString("Includes N Records:", lo_Font, lo_Brush, lf_X, lf_Y)

                lo_Font.Dispose()
                lo_Font = New Font("Arial", 10, FontStyle.Bold)
                lf_X = l_X + 50 : lf_Y = l_Y + 375
                g.DrawString("MAIL TO:", lo_Font, lo_Brush, lf_X, lf_Y)

                lo_Font.Dispose()
                lo_Font = New Font("Arial", 10, FontStyle.Regular)
                lf_X = l_X + 200 : lf_Y = l_Y + 375
                g.DrawString("Georgia Department of Labor", lo_Font, lo_Brush, lf_X, lf_Y)

                lf_X = l_X + 200 : lf_Y = l_Y + 390
                g.DrawString("Magnetic Media Unit", lo_Font, lo_Brush, lf_X, lf_Y)

                lf_X = l_X + 200 : lf_Y = l_Y + 405
                g.DrawString("Suite 727A", lo_Font, lo_Brush, lf_X, lf_Y)

                lf_X = l_X + 200 : lf_Y = l_Y + 420
                g.DrawString("148 Andrew Young International Blvd., N.E.", lo_Font, lo_Brush, lf_X, lf_Y)

                lf_X = l_X + 200 : lf_Y = l_Y + 435
                g.DrawString("Atlanta, Georgia 30303-1751", lo_Font, lo_Brush, lf_X, lf_Y)

                lf_X = l_X + 500 : lf_Y = l_Y + 375
                g.DrawString("Telephone: (404) 232-3265", lo_Font, lo_Brush, lf_X, lf_Y)

                lf_X = l_X + 500 : lf_Y = l_Y + 390
                g.DrawString("Fax: (404) 232-3268", lo_Font, lo_Brush, lf_X, lf_Y)

                lf_X = l_X + 500 : lf_Y = l_Y + 405
                g.DrawString("Email: magneticmedia@dol.state.ga.us", lo_Font, lo_Brush, lf_X, lf_Y)

                lo_Font.Dispose()
                lo_Font = New Font("Arial", 10, FontStyle.Bold)
                ' The column x positions 50, 350, 450, 550 and 650 must match the x positions used
                ' for each NRecord row in the data pass below and in Print_PageX.
                lf_X = l_X + 50 : lf_Y = l_Y + 470
                g.DrawString("Name", lo_Font, lo_Brush, lf_X, lf_Y)

                lf_X = l_X + 350 : lf_Y = l_Y + 470
                g.DrawString("Account", lo_Font, lo_Brush, lf_X, lf_Y)

                lf_X = l_X + 450 : lf_Y = l_Y + 470
                g.DrawString("FEIN", lo_Font, lo_Brush, lf_X, lf_Y)

                lf_X = l_X + 550 : lf_Y = l_Y + 470
                g.DrawString("Records", lo_Font, lo_Brush, lf_X, lf_Y)

                lf_X = l_X + 650 : lf_Y = l_Y + 470
                g.DrawString("Wages", lo_Font, lo_Brush, lf_X, lf_Y)
                lo_Font.Dispose()

        End Select

        ' Second pass draws the XML values, for DataOnly, DataWithLabel and FormAndData.
        ' FormAndData therefore runs both passes onto the same surface.
        Select Case ao_Control.PrintOption
            Case PrintOption.DataOnly, _
                    PrintOption.DataWithLabel, _
                    PrintOption.FormAndData

                ' Row spacing is the height of one body-font line measured on this surface. If it
                ' measures 15, rows land at y offsets 490, 505, 520 and so on; nothing checks for
                ' the bottom of the page.
                lf_TextHeight = g.MeasureString("X", ao_BodyFont).Height

                ' Every path read in this block must exist. SelectSingleNode returns Nothing for a
                ' missing node, and reading InnerText then raises a NullReferenceException that
                ' aborts the page.
                ls_Value = ao_Data.SelectSingleNode("//Submitter/Name").InnerText
                ' The horizontal position comes from the form offset and the vertical position
                ' from the data offset, as with most values in this block.
                lf_X = l_X + 200 : lf_Y = l_YData + 150
                g.DrawString(ls_Value, ao_BodyFont, lo_Brush, lf_X, lf_Y)

                lo_Address = New cAddress
                lo_Address.Street1 = ao_Data.SelectSingleNode("//Submitter/Location").InnerText
                lo_Address.Street2 = ao_Data.SelectSingleNode("//Submitter/Delivery").InnerText
                lo_Address.City = ao_Data.SelectSingleNode("//Submitter/City").InnerText
                lo_Address.State = ao_Data.SelectSingleNode("//Submitter/State").InnerText
                lo_Address.PostalCode = ao_Data.SelectSingleNode("//Submitter/PostalCode").InnerText

                ' Both address lines use l_XData, so unlike the name above they follow the data
                ' offset horizontally as well. Only the entries at index 0 and index 1 of Lines2
                ' are printed.
                lf_X = l_XData + 200 : lf_Y = l_YData + 165
                g.DrawString(lo_Address.Lines2(0), ao_BodyFont, lo_Brush, lf_X, lf_Y)

                lf_X = l_XData + 200 : lf_Y = l_YData + 180
                g.DrawString(lo_Address.Lines2(1), ao_BodyFont, lo_Brush, lf_X, lf_Y)

                ' Contact, telephone and email are stacked in 15-unit steps at 210, 225 and 240,
                ' level with and below the CONTACT caption.
                ls_Value = ao_Data.SelectSingleNode("//Submitter/Contact").InnerText
                lf_X = l_X + 200 : lf_Y = l_YData + 210
                g.DrawString(ls_Value, ao_BodyFont, lo_Brush, lf_X, lf_Y)

                ls_Value = ao_Data.SelectSingleNode("//Submitter/Telephone").InnerText
                lf_X = l_X + 200 : lf_Y = l_YData + 225
                g.DrawString(ls_Value, ao_BodyFont, lo_Brush, lf_X, lf_Y)

                ls_Value = ao_Data.SelectSingleNode("//Submitter/Email").InnerText
                lf_X = l_X + 200 : lf_Y = l_YData + 240
                g.DrawString(ls_Value, ao_BodyFont, lo_Brush, lf_X, lf_Y)

                ls_Value = ao_Data.SelectSingleNode("//Media/Type").InnerText
                lf_X = l_X + 300 : lf_Y = l_YData + 270
                g.DrawString(ls_Value, ao_BodyFont, lo_Brush, lf_X, lf_Y)

                ls_Value = ao_Data.SelectSingleNode("//Media/Test").InnerText
                lf_X = l_X + 300 : lf_Y = l_YData + 285
                g.DrawString(ls_Value, ao_BodyFont, lo_Brush, lf_X, lf_Y)

                ' The totals are printed exactly as stored in the XML; nothing here recounts the
                ' NRecord entries.
                ls_Value = ao_Data.SelectSingleNode("//Summary/TotalEmployers").InnerText
                lf_X = l_X + 350 : lf_Y = l_YData + 315
                g.DrawString(ls_Value, ao_BodyFont, lo_Brush, lf_X, lf_Y)

                ls_Value = ao_Data.SelectSingleNode("//Summary/TotalRecords").InnerText
                lf_X = l_X + 350 : lf_Y = l_YData + 330
                g.DrawString(ls_Value, ao_BodyFont, lo_Brush, lf_X, lf_Y)

                ' The answer to the Includes N Records caption is always the fixed text Yes, not a
                ' value read from the data.
                lf_X = l_X + 350 : lf_Y = l_YData + 345
                g.DrawString("Yes", ao_BodyFont, lo_Brush, lf_X, lf_Y)

                ' Only the direct NRecord children of the first Page1 element in the document are
                ' listed. If there are none, the loop draws nothing and only the column header
                ' remains.
                lo_ParentNode = ao_Data.SelectSingleNode("//Page1")
                lo_Nodes = lo_ParentNode.SelectNodes("NRecord")
                lf_Y = l_YData + 490

                ' Each record becomes one row, and all five child elements are required. The row
                ' advances by one text height only after the last column is drawn.
                For Each lo_Node In lo_Nodes

                    ls_Value = lo_Node.SelectSingleNode("Name").InnerText
                    lf_X = l_X + 50
                    g.DrawString(ls_Value, ao_BodyFont, lo_Brush, lf_X, lf_Y)

                    ls_Value = lo_Node.SelectSingleNode("Account").InnerText
                    lf_X = l_X + 350
                    g.DrawString(ls_Value, ao_BodyFont, lo_Brush, lf_X, lf_Y)

                    ls_Value = lo_Node.SelectSingleNode("FEIN").InnerText
                    lf_X = l_X + 450
                    g.DrawString(ls_Value, ao_BodyFont, lo_Brush, lf_X, lf_Y)

                    ls_Value = lo_Node.SelectSingleNode("Records").InnerText
                    lf_X = l_X + 550
                    g.DrawString(ls_Value, ao_BodyFont, lo_Brush, lf_X, lf_Y)

                    ls_Value = lo_Node.SelectSingleNode("Wages").InnerText
                    lf_X = l_X + 650
                    g.DrawString(ls_Value, ao_BodyFont, lo_Brush, lf_X, lf_Y)

                    lf_Y += lf_TextHeight

                Next

        End Select

        lo_Black.Dispose()
        lo_Brush.Dispose()

        g = Nothing

    End Sub
    '=============================================================================================
    Public Shared Sub Print_PageX(ByVal ao_Control As FormControlType, ByVal ao_Data As XmlDocument, ByVal ai_Page As Integer, ByVal ao_BodyFont As Font)

        Dim l_X As Single = 0 + ao_Control.FormOffset.X
        Dim l_Y As Single = 0 + ao_Control.FormOffset.Y - 15
        Dim l_XData As Single = 0 + ao_Control.DataOffset.X
        Dim l_YData As Single = 0 + ao_Control.DataOffset.Y - 15
        Dim li_Alt As Integer

        Dim lo_Black As New Pen(Color.Black)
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


        g = ao_Control.Surface

        Select Case ao_Control.PrintOption
            Case PrintOption.FormOnly, _
                    PrintOption.FormAndData

                ' Continuation pages repeat the two header lines. The column titles move up to y
                ' offset 110 because the submitter, media, summary and mailing blocks are left
                ' out.
                lo_Font = New Font("Arial", 12, FontStyle.Bold)
                lf_X = l_X + 280 : lf_Y = l_Y + 60
                g.DrawString("GEORGIA DEPARTMENT OF LABOR", lo_Font, lo_Brush, lf_X, lf_Y)

                lf_X = l_X + 230 : lf_Y = l_Y + 80
                g.DrawString("MAGNETIC MEDIA TRANSMITTAL INFORMATION", lo_Font, lo_Brush, lf_X, lf_Y)

                lo_Font.Dispose()
                lo_Font = New Font("Arial", 10, FontStyle.Bold)
                lf_X = l_X + 50 : lf_Y = l_Y + 110
                g.DrawString("Name", lo_Font, lo_Brush, lf_X, lf_Y)

                lf_X = l_X + 350 : lf_Y = l_Y + 110
                g.DrawString("Account", lo_Font, lo_Brush, lf_X, lf_Y)

                lf_X = l_X + 450 : lf_Y = l_Y + 110
                g.DrawString("FEIN", lo_Font, lo_Brush, lf_X, lf_Y)

                lf_X = l_X + 550 : lf_Y = l_Y + 110
                g.DrawString("Records", lo_Font, lo_Brush, lf_X, lf_Y)

                lf_X = l_X + 650 : lf_Y = l_Y + 110
                g.DrawString("Wages", lo_Font, lo_Brush, lf_X, lf_Y)
                lo_Font.Dispose()

        End Select

        Select Case ao_Control.PrintOption
            Case PrintOption.DataOnly, _
                    PrintOption.DataWithLabel, _
                    PrintOption.FormAndData

                lf_TextHeight = g.MeasureString("X", ao_BodyFont).Height

                ' The page number picks the parent element by name, so page 3 reads //Page3. If
                ' that element is absent, lo_ParentNode is Nothing and SelectNodes raises a
                ' NullReferenceException.
                lo_ParentNode = ao_Data.SelectSingleNode("//Page" & CStr(ai_Page))
                lo_Nodes = lo_ParentNode.SelectNodes("NRecord")
                ' Rows start 20 units below the column titles (110 to 130), the same gap as
                ' between 470 and 490 on page 1.
                lf_Y = l_YData + 130

                For Each lo_Node In lo_Nodes

                    ls_Value = lo_Node.SelectSingleNode("Name").InnerText
                    lf_X = l_X + 50
                    g.DrawString(ls_Value, ao_BodyFont, lo_Brush, lf_X, lf_Y)

                    ls_Value = lo_Node.SelectSingleNode("Account").InnerText
                    lf_X = l_X + 350
                    g.DrawString(ls_Value, ao_BodyFont, lo_Brush, lf_X, lf_Y)

                    ls_Value = lo_Node.SelectSingleNode("FEIN").InnerText
                    lf_X = l_X + 450
                    g.DrawString(ls_Value, ao_BodyFont, lo_Brush, lf_X, lf_Y)

                    ls_Value = lo_Node.SelectSingleNode("Records").InnerText
                    lf_X = l_X + 550
                    g.DrawString(ls_Value, ao_BodyFont, lo_Brush, lf_X, lf_Y)

                    ls_Value = lo_Node.SelectSingleNode("Wages").InnerText
                    lf_X = l_X + 650
                    g.DrawString(ls_Value, ao_BodyFont, lo_Brush, lf_X, lf_Y)

                    lf_Y += lf_TextHeight

                Next

        End Select

        ' Only the pen and brush created here are disposed. The Graphics belongs to ao_Control,
        ' and this method just drops its local reference to it.
        lo_Black.Dispose()
        lo_Brush.Dispose()

        g = Nothing

    End Sub
    '=============================================================================================
End Class
