' Draws one page of the North Carolina magnetic media transmittal form onto the Graphics surface
' held by a FormControlType, and reports the form's identifying metadata through Description.
' Print first draws the blank form at FormOffset, then the filled-in values at DataOffset, and
' PrintOption chooses which of the two passes run. Both passes share the pen, brush and fonts
' created at the start of Print, and these are disposed when it ends. The data pass reads setup
' and submitter values from the XML by XPath, and uses the page number to pick which slice of the
' account numbers fills box 5.
Imports System.Xml

Imports N06_Form.FormSupport

''' <summary>
''' Prints the transmittal sheet, and an additional sheet for each further NumbersPerSheet account
''' numbers. The blank form and the filled-in data are drawn in separate passes, so either can be
''' printed alone.
''' </summary>
Public Class NC_XmitForm

    ''' <summary>
    ''' The account numbers one sheet holds: 26 rows of 16 in each of the 6 columns of box 5.
    ''' </summary>
    Public Const NumbersPerSheet As Integer = 156

    ''' <summary>
    ''' Returns fixed metadata for this form, and nothing in it depends on any data or control
    ''' state.
    ''' </summary>
    Public Shared Function Description() As N06_Form.FormSupport.FormInfoType
        ' The fields are set on the function's implicit return variable, so the populated value is
        ' what the caller receives without an explicit Return.
        With Description
            .Government = "North Carolina"
            .Abbreviation = "NC"
            .Agency = "ESC"
            .Number = ""
            .Title = "Magnetic Media - Transmittal Form"
            .Revision = ""
            ' RevisionAlt is copied from Revision, so this assignment must stay after the one that
            ' sets Revision.
            .RevisionAlt = .Revision
            .Approval = ""
        End With
    End Function

#Region "Print"

    ''' <summary>
    ''' A page below 1 leaves the surface untouched. Page N lists the Nth NumbersPerSheet account
    ''' numbers. When data is printed, the XML must contain every Setup and Submitter node read
    ''' below.
    ''' </summary>
    Public Shared Sub Print(ByVal ao_Control As FormControlType, ByVal ao_Data As XmlDocument, ByVal ai_Page As Integer)

        ' Surface is borrowed from ao_Control and never disposed here, so the caller keeps
        ' ownership of the Graphics object.
        Dim Surface As Graphics
        Dim FormOffset As Point
        Dim DataOffset As Point

        ' Despite its name, this value is only ever subtracted from Y coordinates: it lifts the
        ' two titles and every data string 17 units above their base positions.
        Dim lf_ShiftX As Single = 17

        With ao_Control

            ' The offsets are copied once, so the form pass and the data pass can each be shifted
            ' on the page without the other moving.
            FormOffset.X = 0 + .FormOffset.X
            FormOffset.Y = 0 + .FormOffset.Y
            DataOffset.X = 0 + .DataOffset.X
            DataOffset.Y = 0 + .DataOffset.Y

        End With

        ' These are created before the page check so that the cleanup at the end of the Sub always
        ' has objects to dispose, even when nothing is drawn.
        Dim lo_Pen As Pen = New Pen(Color.Black)
        Dim lo_Brush As Brush = New SolidBrush(Color.Black)
        Dim lo_Font As Font = New Font("Times New Roman", 10, FontStyle.Regular)
        ' lo_BoldFont is assigned only in the form pass, so it stays Nothing when PrintOption is
        ' DataOnly; the cleanup at the end checks for this.
        Dim lo_BoldFont As Font

        Dim lf_X As Single
        Dim lf_Y As Single
        Dim lf_H As Single
        Dim lf_Top As Single

        Dim ln_Nodes As XmlNodeList
        Dim ln_Node As XmlNode
        Dim ls_Value As String

        Surface = ao_Control.Surface

        If ai_Page >= 1 Then
            ' Original Form
            Select Case ao_Control.PrintOption

                ' The form pass draws static labels, frames and underlines, and it never reads
                ' ao_Data.
                Case PrintOption.FormOnly, PrintOption.FormAndData

                    lo_BoldFont = New Font("Times New Roman", 10, FontStyle.Bold)
                    ' With zero offsets the two titles start at Y 9 and Y 28, both above box 1,
                    ' whose frame starts at Y 46.
                    lf_X = FormOffset.X + 215
                    lf_Y = FormOffset.Y + 26 - lf_ShiftX
                    Surface.DrawString("EMPLOYMENT SECURITY COMMISSION OF NORTH CAROLINA", lo_BoldFont, lo_Brush, lf_X, lf_Y)
                    lf_X = FormOffset.X + 286
                    lf_Y = FormOffset.Y + 45 - lf_ShiftX
                    Surface.DrawString("MAGNETIC MEDIA TRANSMITTAL FORM", lo_BoldFont, lo_Brush, lf_X, lf_Y)

                    '<<--------#1 box code----------

                    lf_X = FormOffset.X + 33
                    lf_Y = FormOffset.Y + 46
                    ' Each box is framed twice: the inner rectangle is inset 3 units on every
                    ' side, so its size is the outer size minus 6 (785 x 235 becomes 779 x 229).
                    Surface.DrawRectangle(lo_Pen, lf_X, lf_Y, 785, 235)
                    Surface.DrawRectangle(lo_Pen, lf_X + 3, lf_Y + 3, 779, 229)

                    lf_X = FormOffset.X + 41
                    lf_Y = FormOffset.Y + 58
                    ' The previous bold font is released before a new one replaces it, so each
                    ' replacement does not leave an undisposed GDI+ font behind.
                    lo_BoldFont.Dispose()
                    lo_BoldFont = New Font("Times New Roman", 10, FontStyle.Bold Or FontStyle.Underline)
                    Surface.DrawString("REMITTER INFORMATION:", lo_BoldFont, lo_Brush, lf_X, lf_Y)

                    lf_X = FormOffset.X + 41
                    lf_Y = FormOffset.Y + 86
                    Surface.DrawString("REMITTER NUMBER:", lo_Font, lo_Brush, lf_X, lf_Y)

                    lf_X = FormOffset.X + 240
                    lf_Y = FormOffset.Y + 105
                    Surface.DrawLine(lo_Pen, lf_X, lf_Y, lf_X + 185, lf_Y)

                    lf_X = FormOffset.X + 538
                    lf_Y = FormOffset.Y + 86
                    Surface.DrawString("QUARTER/YEAR:", lo_Font, lo_Brush, lf_X, lf_Y)

                    lf_X = FormOffset.X + 680
                    lf_Y = FormOffset.Y + 105
                    Surface.DrawLine(lo_Pen, lf_X, lf_Y, lf_X + 110, lf_Y)

                    lf_X = FormOffset.X + 41
                    lf_Y = FormOffset.Y + 115
                    Surface.DrawString("REMITTER NAME:", lo_Font, lo_Brush, lf_X, lf_Y)

                    lf_X = FormOffset.X + 240
                    lf_Y = FormOffset.Y + 134
                    Surface.DrawLine(lo_Pen, lf_X, lf_Y, lf_X + 550, lf_Y)

                    lf_X = FormOffset.X + 41
                    lf_Y = FormOffset.Y + 144
                    Surface.DrawString("STREET ADDRESS:", lo_Font, lo_Brush, lf_X, lf_Y)

                    lf_X = FormOffset.X + 240
                    lf_Y = FormOffset.Y + 163
                    Surface.DrawLine(lo_Pen, lf_X, lf_Y, lf_X + 550, lf_Y)

                    lf_X = FormOffset.X + 41
                    lf_Y = FormOffset.Y + 173
                    Surface.DrawString("CITY, STATE, ZIP CODE:", lo_Font, lo_Brush, lf_X, lf_Y)

                    lf_X = FormOffset.X + 240
                    lf_Y = FormOffset.Y + 192
                    Surface.DrawLine(lo_Pen, lf_X, lf_Y, lf_X + 550, lf_Y)

                    lf_X = FormOffset.X + 41
                    lf_Y = FormOffset.Y + 202
                    Surface.DrawString("CONTACT PERSON:", lo_Font, lo_Brush, lf_X, lf_Y)

                    lf_X = FormOffset.X + 240
                    lf_Y = FormOffset.Y + 221
                    Surface.DrawLine(lo_Pen, lf_X, lf_Y, lf_X + 550, lf_Y)

                    lf_X = FormOffset.X + 41
                    lf_Y = FormOffset.Y + 233
                    Surface.DrawString("TELEPHONE NUMBER:", lo_Font, lo_Brush, lf_X, lf_Y)

                    lf_X = FormOffset.X + 240
                    lf_Y = FormOffset.Y + 250
                    Surface.DrawLine(lo_Pen, lf_X, lf_Y, lf_X + 275, lf_Y)

                    lf_X = FormOffset.X + 575
                    lf_Y = FormOffset.Y + 233
                    Surface.DrawString("EXTENSION:", lo_Font, lo_Brush, lf_X, lf_Y)

                    lf_X = FormOffset.X + 665
                    lf_Y = FormOffset.Y + 250
                    Surface.DrawLine(lo_Pen, lf_X, lf_Y, lf_X + 124, lf_Y)

                    lf_X = FormOffset.X + 142
                    lf_Y = FormOffset.Y + 261
                    Surface.DrawString("(  ) CHANGE IN ANY OF THE ABOVE", lo_Font, lo_Brush, lf_X, lf_Y)

                    lf_X = FormOffset.X + 497
                    lf_Y = FormOffset.Y + 261
                    Surface.DrawString("(  ) RETURNING CORRECTED MEDIA", lo_Font, lo_Brush, lf_X, lf_Y)

                    '<<-------#2 box code----------

                    lf_X = FormOffset.X + 33
                    lf_Y = FormOffset.Y + 297
                    Surface.DrawRectangle(lo_Pen, lf_X, lf_Y, 785, 50)
                    Surface.DrawRectangle(lo_Pen, lf_X + 3, lf_Y + 3, 779, 44)

                    lf_X = FormOffset.X + 41
                    lf_Y = FormOffset.Y + 310
                    lo_BoldFont.Dispose()
                    lo_BoldFont = New Font("Times New Roman", 10, FontStyle.Bold Or FontStyle.Underline)
                    Surface.DrawString("RECORD LAYOUT:", lo_BoldFont, lo_Brush, lf_X, lf_Y)

                    lf_X = FormOffset.X + 220
                    lf_Y = FormOffset.Y + 310
                    Surface.DrawString("(  ) ESC", lo_Font, lo_Brush, lf_X, lf_Y)

                    lf_X = FormOffset.X + 328
                    lf_Y = FormOffset.Y + 310
                    Surface.DrawString("(  ) FEDERAL", lo_Font, lo_Brush, lf_X, lf_Y)

                    lf_X = FormOffset.X + 456
                    lf_Y = FormOffset.Y + 310
                    Surface.DrawString("(  ) ICESA", lo_Font, lo_Brush, lf_X, lf_Y)

                    '<<--------#3 box code----------

                    lf_X = FormOffset.X + 33
                    lf_Y = FormOffset.Y + 367
                    Surface.DrawRectangle(lo_Pen, lf_X, lf_Y, 785, 45)
                    Surface.DrawRectangle(lo_Pen, lf_X + 3, lf_Y + 3, 779, 39)

                    lf_X = FormOffset.X + 41
                    lf_Y = FormOffset.Y + 375
                    lo_BoldFont.Dispose()
                    lo_BoldFont = New Font("Times New Roman", 10, FontStyle.Bold Or FontStyle.Underline)
                    Surface.DrawString("TAPES:", lo_BoldFont, lo_Brush, lf_X, lf_Y)

                    lf_X = FormOffset.X + 105
                    lf_Y = FormOffset.Y + 375
                    Surface.DrawString("Output format", lo_Font, lo_Brush, lf_X, lf_Y)

                    lf_X = FormOffset.X + 212
                    lf_Y = FormOffset.Y + 375
                    Surface.DrawString("(  ) ASCII", lo_Font, lo_Brush, lf_X, lf_Y)

                    lf_X = FormOffset.X + 325
                    lf_Y = FormOffset.Y + 375
                    Surface.DrawString("(  ) EBCDIC", lo_Font, lo_Brush, lf_X, lf_Y)

                    '<<--------#4 box code----------

                    lf_X = FormOffset.X + 33
                    lf_Y = FormOffset.Y + 427
                    Surface.DrawRectangle(lo_Pen, lf_X, lf_Y, 785, 50)
                    Surface.DrawRectangle(lo_Pen, lf_X + 3, lf_Y + 3, 779, 44)

                    lf_X = FormOffset.X + 41
                    lf_Y = FormOffset.Y + 439
                    lo_BoldFont.Dispose()
                    lo_BoldFont = New Font("Times New Roman", 10, FontStyle.Bold Or FontStyle.Underline)
                    Surface.DrawString("NCUI 101 RECORDS:", lo_BoldFont, lo_Brush, lf_X, lf_Y)

                    lf_X = FormOffset.X + 217
                    lf_Y = FormOffset.Y + 439
                    Surface.DrawString("(  ) YES", lo_Font, lo_Brush, lf_X, lf_Y)

                    lf_X = FormOffset.X + 325
                    lf_Y = FormOffset.Y + 439
                    Surface.DrawString("(  ) NO", lo_Font, lo_Brush, lf_X, lf_Y)

                    '<<--------#5 box code----------

                    lf_X = FormOffset.X + 33
                    lf_Y = FormOffset.Y + 492
                    ' Box 5 is 492 units tall and spans Y 492 to 984, which encloses the data
                    ' pass's account area from DataOffset.Y + 550 to the wrap limit at + 950 when
                    ' both offsets are equal.
                    Surface.DrawRectangle(lo_Pen, lf_X, lf_Y, 785, 492)
                    Surface.DrawRectangle(lo_Pen, lf_X + 3, lf_Y + 3, 779, 486)

                    lf_X = FormOffset.X + 41
                    lf_Y = FormOffset.Y + 495
                    lo_BoldFont.Dispose()
                    lo_BoldFont = New Font("Times New Roman", 10, FontStyle.Bold)
                    Surface.DrawString("List the account number for all employers included on the tape(s) and/or diskette(s) using additional sheet(s) if needed.", lo_BoldFont, lo_Brush, lf_X, lf_Y)

                    lf_X = FormOffset.X + 41
                    lf_Y = FormOffset.Y + 528
                    ' The form draws three column headings, while the data pass below places
                    ' account numbers in columns 135 units apart starting at X 60.
                    Surface.DrawString("EMPLOYER ACCOUNT NUMBER", lo_Font, lo_Brush, lf_X, lf_Y)

                    lf_X = FormOffset.X + 312
                    lf_Y = FormOffset.Y + 528
                    Surface.DrawString("EMPLOYER ACCOUNT NUMBER", lo_Font, lo_Brush, lf_X, lf_Y)

                    lf_X = FormOffset.X + 575
                    lf_Y = FormOffset.Y + 528
                    Surface.DrawString("EMPLOYER ACCOUNT NUMBER", lo_Font, lo_Brush, lf_X, lf_Y)

            End Select

            ' The data pass is a separate Select so that FormAndData runs both passes in turn,
            ' with the form drawn underneath the data.
            Select Case ao_Control.PrintOption

                Case PrintOption.DataOnly, PrintOption.FormAndData

                    ' The Times New Roman font is disposed and replaced, so every data value is
                    ' drawn in Arial, unlike the form labels.
                    lo_Font.Dispose()
                    lo_Font = New Font("Arial", 10, FontStyle.Regular)

                    lf_X = DataOffset.X + 270
                    ' With zero offsets the remitter number's text top is at Y 88, which sits 17
                    ' above the form's underline at Y 105.
                    lf_Y = DataOffset.Y + 105 - lf_ShiftX
                    ' The leading // matches the first such node anywhere in the document. If the
                    ' node is absent, SelectSingleNode returns Nothing and reading InnerText
                    ' raises a NullReferenceException, so none of the later fields are drawn and
                    ' the Dispose calls at the end are skipped.
                    ls_Value = ao_Data.SelectSingleNode("//Setup/RemitterNumber").InnerText
                    Surface.DrawString(ls_Value, lo_Font, lo_Brush, lf_X, lf_Y)

                    lf_X = DataOffset.X + 705
                    lf_Y = DataOffset.Y + 105 - lf_ShiftX
                    ls_Value = ao_Data.SelectSingleNode("//Setup/Quarter").InnerText
                    ' Quarter and year are joined as one string with " / " between them, and they
                    ' share the single underline beside QUARTER/YEAR.
                    ls_Value += " / " & ao_Data.SelectSingleNode("//Setup/Year").InnerText
                    Surface.DrawString(ls_Value, lo_Font, lo_Brush, lf_X, lf_Y)

                    lf_X = DataOffset.X + 270
                    lf_Y = DataOffset.Y + 134 - lf_ShiftX
                    ls_Value = ao_Data.SelectSingleNode("//Submitter/Name").InnerText
                    Surface.DrawString(ls_Value, lo_Font, lo_Brush, lf_X, lf_Y)

                    lf_X = DataOffset.X + 270
                    lf_Y = DataOffset.Y + 163 - lf_ShiftX
                    ls_Value = ao_Data.SelectSingleNode("//Submitter/Location").InnerText
                    Surface.DrawString(ls_Value, lo_Font, lo_Brush, lf_X, lf_Y)

                    lf_X = DataOffset.X + 270
                    lf_Y = DataOffset.Y + 192 - lf_ShiftX
                    ls_Value = ao_Data.SelectSingleNode("//Submitter/City").InnerText
                    ls_Value += " " & ao_Data.SelectSingleNode("//Submitter/State").InnerText
                    ' City, state and postal code are joined with single spaces into one line.
                    ls_Value += " " & ao_Data.SelectSingleNode("//Submitter/PostalCode").InnerText
                    Surface.DrawString(ls_Value, lo_Font, lo_Brush, lf_X, lf_Y)

                    lf_X = DataOffset.X + 270
                    lf_Y = DataOffset.Y + 221 - lf_ShiftX
                    ls_Value = ao_Data.SelectSingleNode("//Submitter/Contact").InnerText
                    Surface.DrawString(ls_Value, lo_Font, lo_Brush, lf_X, lf_Y)

                    lf_X = DataOffset.X + 270
                    lf_Y = DataOffset.Y + 250 - lf_ShiftX
                    ls_Value = ao_Data.SelectSingleNode("//Submitter/Telephone").InnerText
                    Surface.DrawString(ls_Value, lo_Font, lo_Brush, lf_X, lf_Y)

                    lf_X = DataOffset.X + 690
                    lf_Y = DataOffset.Y + 250 - lf_ShiftX
                    ls_Value = ao_Data.SelectSingleNode("//Submitter/Extension").InnerText
                    Surface.DrawString(ls_Value, lo_Font, lo_Brush, lf_X, lf_Y)

                    lf_X = DataOffset.X + 332
                    lf_Y = DataOffset.Y + 327 - lf_ShiftX
                    ' This mark always goes into the FEDERAL choice of RECORD LAYOUT, whatever the
                    ' data says: 327 - 17 puts it on row Y 310, just inside the bracket at X 328.
                    Surface.DrawString("X", lo_Font, lo_Brush, lf_X, lf_Y)

                    lf_X = DataOffset.X + 221
                    lf_Y = DataOffset.Y + 456 - lf_ShiftX
                    ' This mark always goes into the YES choice for NCUI 101 records: 456 - 17
                    ' gives row Y 439, and X 221 falls inside the bracket at X 217.
                    Surface.DrawString("X", lo_Font, lo_Brush, lf_X, lf_Y)

                    ' An empty list leaves the account area blank. Otherwise, this page's
                    ' numbers are drawn in document order.
                    ln_Nodes = ao_Data.SelectNodes("//AccountNumbers/Number")

                    ' Account numbers start at Y 550, below the three column headings at Y 528.
                    lf_Top = DataOffset.Y + 550
                    lf_X = DataOffset.X + 60
                    lf_Y = lf_Top
                    ' Row spacing is the measured height of one line in the Arial data font, so
                    ' the rows per column follow that font rather than a fixed number.
                    lf_H = Surface.MeasureString("X", lo_Font).Height

                    ' The range is zero-based and capped by the node count. With 200 numbers, page
                    ' 2 covers indices 156 to Min(312, 200) - 1 = 199, which is 44 numbers. A page
                    ' past the end gives a start above the end, so the loop does not run at all.
                    For li_Number As Integer = (ai_Page - 1) * NumbersPerSheet To Math.Min(ai_Page * NumbersPerSheet, ln_Nodes.Count) - 1
                        ln_Node = ln_Nodes(li_Number)
                        Surface.DrawString(ln_Node.InnerText, lo_Font, lo_Brush, lf_X, lf_Y)

                        lf_Y += lf_H
                        ' The column wraps once Y passes DataOffset.Y + 950. With a line height of
                        ' 16, after the 26th number Y is 550 + 26 x 16 = 966, so the next number
                        ' starts a new column 135 units to the right, back at the top row.
                        If lf_Y > DataOffset.Y + 950 Then
                            lf_Y = lf_Top
                            lf_X += 135
                        End If
                    Next

            End Select

            'End  Original Form

        End If

        ' This only clears the local reference; the Graphics object itself still belongs to
        ' ao_Control.
        Surface = Nothing

        lo_Font.Dispose()
        ' The Nothing check covers DataOnly printing and pages below 1, where no bold font was
        ' ever created.
        If lo_BoldFont IsNot Nothing Then lo_BoldFont.Dispose()
        lo_Brush.Dispose()
        lo_Pen.Dispose()

    End Sub

#End Region

End Class
