' Prints an Alabama quarterly wage transmittal onto a drawing surface as the blank form, the data
' only, or both, depending on the control's print option. Print is the entry point. Page 1 goes to
' Print_Page1, which lays out the boxed form sections and then fills them from fixed XPath
' locations in the XML document. Every other page number goes to Print_Cont, which lists that
' page's company rows under a continuation title taken from Description. The form is placed from
' FormOffset and the values from DataOffset, and text is lifted by a fixed amount relative to
' boxes. Pens, brushes and the form's own fonts are created and disposed inside each call, while
' the body font and surface stay with the caller.
Imports RenbeTix.FormSupport
Imports System.Xml

Public Class AL_XmitForm

    ''' <summary>
    ''' Builds a new descriptor on every call by assigning fields of the implicit return variable
    ''' that is named after the function. Print_Cont reads its Title for the continuation header, so
    ''' changing Title also changes that heading.
    ''' </summary>
    Public Shared Function Description() As FormSupport.FormInfoType
        Description.Government = "Alabama"
        Description.Abbreviation = "AL"
        Description.Agency = "DIR"
        Description.Number = ""
        Description.Title = "Magnetic Media - Transmittal Form"
        Description.Revision = ""
        ' RevisionAlt copies Revision only after Revision has been set, so these two lines must
        ' stay in this order.
        Description.RevisionAlt = Description.Revision
        Description.Approval = ""
    End Function

    Public Shared Sub Print(ByVal ao_Control As FormControlType, ByVal ao_Data As XmlDocument, _
        ByVal ai_Page As Integer, ByVal ao_BodyFont As Font)

        ' Only page 1 gets the full form. Any other value, including 0 or a negative number, goes
        ' to Print_Cont. That method looks for company nodes under a Page element with the same
        ' number, so page 3 reads //Page3/Company.
        If ai_Page = 1 Then
            Print_Page1(ao_Control, ao_Data, ao_BodyFont)
        Else
            Print_Cont(ao_Control, ao_Data, ai_Page, ao_BodyFont)
        End If

    End Sub

    ''' <summary>
    ''' Draws page 1 in two passes chosen by PrintOption. The first pass draws the printed form
    ''' (titles, four shaded section boxes, labels and empty entry boxes) from the form offset, and
    ''' the second draws the values from the data offset. FormAndData runs both passes in that
    ''' order, so the data lands on top of the form. Every value is read with
    ''' SelectSingleNode(...).InnerText, so each queried element must exist in ao_Data. A missing
    ''' one throws before the remaining fields are printed.
    ''' </summary>
    Public Shared Sub Print_Page1(ByVal ao_Control As FormControlType, ByVal ao_Data As XmlDocument, _
        ByVal ao_BodyFont As Font)

        Dim _formX, _formY As Single
        Dim _dataX, _dataY As Single
        Dim _s As String
        Dim _rect As RectangleF
        Dim _i As Integer
        Dim _formFont, _boldFont As Font

        ' This amount is subtracted from the Y of every text line but not from boxes or rules. For
        ' example, a label written at 200 - 17 lands at 183, just under the rule drawn at 150 + 25
        ' = 175.
        Dim _HeadFoot As Single = 17

        ' Form offset & Data offset
        _formX = 0
        ' Form and data coordinates start from separate control offsets. Shifting FormOffset moves
        ' only the grid and labels, and shifting DataOffset moves only the filled-in values.
        _formX += ao_Control.FormOffset.X
        _formY = 0
        _formY += ao_Control.FormOffset.Y

        _dataX = 0
        _dataX += ao_Control.DataOffset.X
        _dataY = 0
        _dataY += ao_Control.DataOffset.Y

        Dim _shadeValue As Integer
        ' Sets the grey level of the section header bands. RelativeShade 100 gives 225, and 150
        ' gives 175, which is darker. Any value below 70 would push the level past 255 (69 gives
        ' 256) and is capped at 255, which is white.
        _shadeValue = 225 + (100 - ao_Control.RelativeShade)
        If _shadeValue > 255 Then
            _shadeValue = 255
            If _shadeValue < 0 Then _shadeValue = 0
        End If

        Dim _shadeColor As Color
        ' Builds an opaque grey with equal red, green and blue from the computed level; it is used
        ' only by _shadeBrush.
        _shadeColor = Color.FromArgb(255, _shadeValue, _shadeValue, _shadeValue)

        ' Pens & brushes
        Dim _pen As New System.Drawing.Pen(Drawing.Color.Black)
        Dim _brush As New System.Drawing.SolidBrush(System.Drawing.Color.Black)
        Dim _shadeBrush As New System.Drawing.SolidBrush(_shadeColor)

        ' Every drawing and measuring call in both passes goes to the control's surface through
        ' this With block.
        With ao_Control.Surface
            Select Case ao_Control.PrintOption
                ' Form pass. The fonts built here are disposed at the end of the pass, and the
                ' 13-point title font is disposed before the 9-point fonts replace it.
                Case PrintOption.FormOnly, PrintOption.FormAndData

                    _formFont = New Font("Times New Roman", 13, FontStyle.Bold)
                    _rect.X = _formX + 270
                    _rect.Y = _formY + 55 - _HeadFoot
                    .DrawString("MAGNETIC MEDIA TRANSMITTAL", _formFont, _brush, _rect.X, _rect.Y)

                    _rect.X = _formX + 305
                    _rect.Y = _formY + 80 - _HeadFoot
                    .DrawString("for Quarterly Wage Reporting", _formFont, _brush, _rect.X, _rect.Y)

                    _formFont.Dispose()
                    _formFont = New Font("Times New Roman", 9, FontStyle.Bold)
                    _boldFont = New Font("Times New Roman", 9, FontStyle.Bold Or FontStyle.Underline)

                    ' The mailing lines are centred by hand-chosen X positions rather than by
                    ' measuring, so editing their text means picking these offsets again.
                    _rect.X = _formX + 254
                    _rect.Y = _formY + 120 - _HeadFoot
                    .DrawString("Mail to: State of Alabama, Department of Industrial Relations", _formFont, _brush, _rect.X, _rect.Y)

                    _rect.X = _formX + 302
                    _rect.Y = _formY + 135 - _HeadFoot
                    .DrawString("Attn: Wage Record Control Clerk, Room 3205", _formFont, _brush, _rect.X, _rect.Y)

                    _rect.X = _formX + 290
                    _rect.Y = _formY + 150 - _HeadFoot
                    .DrawString("649 Monroe Street, Montgomery, Alabama 36131", _formFont, _brush, _rect.X, _rect.Y)

                    '--------------------------------------------------------------------
                    _rect.X = _formX + 55
                    ' Transmitter section: a 755-wide outer box, with a second rectangle inset by
                    ' 3 on every side (749 by 190, i.e. 196 minus 6). Inside are a shaded title
                    ' band 22 high and rules at 25, 86 and 143 from the top. The vertical at 342
                    ' (absolute 397) separates the name column. The short verticals at 566 and 666
                    ' (absolute 621 and 721) split city, state and zip, whose labels sit at 630
                    ' and 728.
                    _rect.Y = _formY + 150
                    .DrawRectangle(_pen, _rect.X, _rect.Y, 755, 196)
                    .FillRectangle(_shadeBrush, _rect.X + 3, _rect.Y + 3, 749, 22)
                    .DrawRectangle(_pen, _rect.X + 3, _rect.Y + 3, 749, 190)
                    .DrawLine(_pen, _rect.X + 3, _rect.Y + 25, _rect.X + 755 - 3, _rect.Y + 25)
                    .DrawLine(_pen, _rect.X + 3, _rect.Y + 86, _rect.X + 755 - 3, _rect.Y + 86)
                    .DrawLine(_pen, _rect.X + 3, _rect.Y + 143, _rect.X + 755 - 3, _rect.Y + 143)
                    .DrawLine(_pen, _rect.X + 342, _rect.Y + 25, _rect.X + 342, _rect.Y + 196 - 3)
                    .DrawLine(_pen, _rect.X + 566, _rect.Y + 86, _rect.X + 566, _rect.Y + 143)
                    .DrawLine(_pen, _rect.X + 666, _rect.Y + 86, _rect.X + 666, _rect.Y + 143)

                    _rect.X = _formX + 325
                    _rect.Y = _formY + 173 - _HeadFoot
                    .DrawString("TRANSMITTER INFORMATION", _formFont, _brush, _rect.X, _rect.Y)

                    _rect.X = _formX + 60
                    _rect.Y = _formY + 200 - _HeadFoot
                    .DrawString("NAME OF TRANSMITTER", _boldFont, _brush, _rect.X, _rect.Y)

                    _rect.X = _formX + 405
                    _rect.Y = _formY + 200 - _HeadFoot
                    .DrawString("NUMBER OF EMPLOYERS", _boldFont, _brush, _rect.X, _rect.Y)

                    ' These are empty 18-unit checkboxes for One and Multiple. The data pass marks
                    ' them with an X drawn at 407 and 630, just inside each box.
                    _rect.X = _formX + 405
                    _rect.Y = _formY + 212
                    .DrawRectangle(_pen, _rect.X, _rect.Y, 18, 18)

                    _rect.X = _formX + 435
                    _rect.Y = _formY + 230 - _HeadFoot
                    .DrawString("One", _formFont, _brush, _rect.X, _rect.Y)

                    _rect.X = _formX + 625
                    _rect.Y = _formY + 212
                    .DrawRectangle(_pen, _rect.X, _rect.Y, 18, 18)

                    _rect.X = _formX + 658
                    _rect.Y = _formY + 230 - _HeadFoot
                    .DrawString("Multiple", _formFont, _brush, _rect.X, _rect.Y)

                    _rect.X = _formX + 60
                    _rect.Y = _formY + 260 - _HeadFoot
                    .DrawString("ADDRESS OF TRANSMITTER", _boldFont, _brush, _rect.X, _rect.Y)

                    _rect.X = _formX + 405
                    _rect.Y = _formY + 260 - _HeadFoot
                    .DrawString("CITY", _boldFont, _brush, _rect.X, _rect.Y)

                    _rect.X = _formX + 630
                    _rect.Y = _formY + 260 - _HeadFoot
                    .DrawString("STATE", _boldFont, _brush, _rect.X, _rect.Y)

                    _rect.X = _formX + 728
                    _rect.Y = _formY + 260 - _HeadFoot
                    .DrawString("ZIP CODE", _boldFont, _brush, _rect.X, _rect.Y)

                    _rect.X = _formX + 60
                    _rect.Y = _formY + 316 - _HeadFoot
                    .DrawString("CONTACT PERSON", _boldFont, _brush, _rect.X, _rect.Y)

                    _rect.X = _formX + 405
                    _rect.Y = _formY + 316 - _HeadFoot
                    .DrawString("TELEPHONE NUMBER", _boldFont, _brush, _rect.X, _rect.Y)
                    '-------------------------------------------------------------------
                    _rect.X = _formX + 55
                    ' Data information section, using the same inset-frame pattern but 242 high.
                    ' The vertical at 363 (absolute 418) divides FEIN and transmittal type from
                    ' account number and quarter date. The bottom row, below the rule at 194, is
                    ' split at 251 and 504 into the three totals.
                    _rect.Y = _formY + 365

                    .DrawRectangle(_pen, _rect.X, _rect.Y, 755, 242)
                    .FillRectangle(_shadeBrush, _rect.X + 3, _rect.Y + 3, 749, 22)
                    .DrawRectangle(_pen, _rect.X + 3, _rect.Y + 3, 749, 236)
                    .DrawLine(_pen, _rect.X + 3, _rect.Y + 25, _rect.X + 755 - 3, _rect.Y + 25)
                    .DrawLine(_pen, _rect.X + 3, _rect.Y + 80, _rect.X + 755 - 3, _rect.Y + 80)
                    .DrawLine(_pen, _rect.X + 3, _rect.Y + 138, _rect.X + 755 - 3, _rect.Y + 138)
                    .DrawLine(_pen, _rect.X + 3, _rect.Y + 194, _rect.X + 755 - 3, _rect.Y + 194)
                    .DrawLine(_pen, _rect.X + 363, _rect.Y + 25, _rect.X + 363, _rect.Y + 138)
                    .DrawLine(_pen, _rect.X + 251, _rect.Y + 194, _rect.X + 251, _rect.Y + 242 - 3)
                    .DrawLine(_pen, _rect.X + 504, _rect.Y + 194, _rect.X + 504, _rect.Y + 242 - 3)

                    _rect.X = _formX + 360
                    _rect.Y = _formY + 390 - _HeadFoot
                    .DrawString("DATA INFORMATION", _formFont, _brush, _rect.X, _rect.Y)

                    _rect.X = _formX + 60
                    _rect.Y = _formY + 412 - _HeadFoot
                    .DrawString("FEDERAL EMPLOYER IDENTIFICATION NUMBER", _boldFont, _brush, _rect.X, _rect.Y)

                    _rect.X = _formX + 425
                    _rect.Y = _formY + 412 - _HeadFoot
                    .DrawString("STATE EMPLOYER ACCOUNT NUMBER", _boldFont, _brush, _rect.X, _rect.Y)

                    _rect.X = _formX + 60
                    _rect.Y = _formY + 465 - _HeadFoot
                    .DrawString("TYPE OF TRANSMITTAL", _boldFont, _brush, _rect.X, _rect.Y)

                    _rect.X = _formX + 65
                    _rect.Y = _formY + 482
                    .DrawRectangle(_pen, _rect.X, _rect.Y, 15, 15)

                    _rect.X = _formX + 81
                    _rect.Y = _formY + 500 - _HeadFoot
                    .DrawString("Actual Data", _formFont, _brush, _rect.X, _rect.Y)

                    _rect.X = _formX + 221
                    _rect.Y = _formY + 482
                    .DrawRectangle(_pen, _rect.X, _rect.Y, 15, 15)

                    _rect.X = _formX + 240
                    _rect.Y = _formY + 500 - _HeadFoot
                    .DrawString("Test Data", _formFont, _brush, _rect.X, _rect.Y)

                    _rect.X = _formX + 425
                    _rect.Y = _formY + 465 - _HeadFoot
                    .DrawString("QUARTER ENDING DATE", _boldFont, _brush, _rect.X, _rect.Y)

                    _rect.X = _formX + 60
                    _rect.Y = _formY + 524 - _HeadFoot
                    .DrawString("NUMBER OF VOLUMES BY MEDIA TYPE", _boldFont, _brush, _rect.X, _rect.Y)

                    '************************************************************************
                    _rect.X = _formX + 188
                    ' Media labels sit at 555 - 17 = 538, level with their boxes drawn at 537.
                    _rect.Y = _formY + 555 - _HeadFoot
                    .DrawString("Cartridge Tape", _formFont, _brush, _rect.X, _rect.Y)

                    _rect.X = _formX + 280
                    _rect.Y = _formY + 537
                    .DrawRectangle(_pen, _rect.X, _rect.Y, 36, 16)

                    _rect.X = _formX + 346
                    _rect.Y = _formY + 555 - _HeadFoot
                    .DrawString("3 1/2"" Diskette", _formFont, _brush, _rect.X, _rect.Y)

                    _rect.X = _formX + 436
                    _rect.Y = _formY + 537
                    .DrawRectangle(_pen, _rect.X, _rect.Y, 36, 16)

                    _rect.X = _formX + 512
                    _rect.Y = _formY + 555 - _HeadFoot
                    .DrawString("CD", _formFont, _brush, _rect.X, _rect.Y)

                    _rect.X = _formX + 540
                    _rect.Y = _formY + 537
                    .DrawRectangle(_pen, _rect.X, _rect.Y, 36, 16)

                    '************************************************************************
                    _rect.X = _formX + 60
                    _rect.Y = _formY + 583 - _HeadFoot
                    ' Each total has a two-line label (regular, then bold-underlined) beside a
                    ' box. The box right edges are at 279, 529 and 785. The data pass right-aligns
                    ' values to 270, 510 and 760, so the numbers finish inside the boxes.
                    .DrawString("Total number of employer", _formFont, _brush, _rect.X, _rect.Y)
                    _rect.X = _formX + 60
                    _rect.Y = _formY + 601 - _HeadFoot
                    .DrawString("records reported.", _boldFont, _brush, _rect.X, _rect.Y)
                    _rect.X = _formX + 185
                    _rect.Y = _formY + 583
                    .DrawRectangle(_pen, _rect.X, _rect.Y, 94, 16)

                    _rect.X = _formX + 320
                    _rect.Y = _formY + 583 - _HeadFoot
                    .DrawString("Total number of employee", _formFont, _brush, _rect.X, _rect.Y)
                    _rect.X = _formX + 320
                    _rect.Y = _formY + 601 - _HeadFoot
                    .DrawString("records reported.", _boldFont, _brush, _rect.X, _rect.Y)
                    _rect.X = _formX + 435
                    _rect.Y = _formY + 583
                    .DrawRectangle(_pen, _rect.X, _rect.Y, 94, 16)

                    _rect.X = _formX + 565
                    _rect.Y = _formY + 583 - _HeadFoot
                    .DrawString("Total wages", _formFont, _brush, _rect.X, _rect.Y)
                    _rect.X = _formX + 565
                    _rect.Y = _formY + 601 - _HeadFoot
                    .DrawString("reported.", _boldFont, _brush, _rect.X, _rect.Y)
                    _rect.X = _formX + 645
                    _rect.Y = _formY + 583
                    .DrawRectangle(_pen, _rect.X, _rect.Y, 140, 16)

                    '********************************************************************************
                    _rect.X = _formX + 55
                    ' Tape/diskette section. The rule at 112 (absolute 735) separates the TAPE
                    ' block from the DISKETTE block, whose heading lands at 761 - 17 = 744.
                    _rect.Y = _formY + 623
                    .DrawRectangle(_pen, _rect.X, _rect.Y, 755, 200)
                    .FillRectangle(_shadeBrush, _rect.X + 3, _rect.Y + 3, 749, 22)
                    .DrawRectangle(_pen, _rect.X + 3, _rect.Y + 3, 749, 194)
                    .DrawLine(_pen, _rect.X + 3, _rect.Y + 25, _rect.X + 755 - 3, _rect.Y + 25)
                    .DrawLine(_pen, _rect.X + 3, _rect.Y + 112, _rect.X + 755 - 3, _rect.Y + 112)

                    _rect.X = _formX + 320
                    _rect.Y = _formY + 648 - _HeadFoot
                    .DrawString("TAPE / DISKETTE INFORMATION", _formFont, _brush, _rect.X, _rect.Y)

                    _rect.X = _formX + 60
                    _rect.Y = _formY + 673 - _HeadFoot
                    .DrawString("TAPE", _boldFont, _brush, _rect.X, _rect.Y)

                    _rect.X = _formX + 65
                    _rect.Y = _formY + 700 - _HeadFoot
                    .DrawString("Record Length", _formFont, _brush, _rect.X, _rect.Y)
                    _rect.X = _formX + 152
                    _rect.Y = _formY + 683
                    .DrawRectangle(_pen, _rect.X, _rect.Y, 140, 16)

                    _rect.X = _formX + 337
                    _rect.Y = _formY + 700 - _HeadFoot
                    .DrawString("Block Size", _formFont, _brush, _rect.X, _rect.Y)
                    _rect.X = _formX + 404
                    _rect.Y = _formY + 683
                    .DrawRectangle(_pen, _rect.X, _rect.Y, 140, 16)

                    _rect.X = _formX + 615
                    _rect.Y = _formY + 700 - _HeadFoot
                    .DrawString("Label", _formFont, _brush, _rect.X, _rect.Y)
                    _rect.X = _formX + 655
                    _rect.Y = _formY + 683
                    .DrawRectangle(_pen, _rect.X, _rect.Y, 140, 16)

                    _rect.X = _formX + 100
                    _rect.Y = _formY + 730 - _HeadFoot
                    .DrawString("Density", _formFont, _brush, _rect.X, _rect.Y)
                    _rect.X = _formX + 152
                    _rect.Y = _formY + 713
                    .DrawRectangle(_pen, _rect.X, _rect.Y, 140, 16)

                    _rect.X = _formX + 310
                    _rect.Y = _formY + 730 - _HeadFoot
                    .DrawString("Recording Mod", _formFont, _brush, _rect.X, _rect.Y)
                    _rect.X = _formX + 405
                    _rect.Y = _formY + 713
                    .DrawRectangle(_pen, _rect.X, _rect.Y, 140, 16)

                    _rect.X = _formX + 565
                    _rect.Y = _formY + 730 - _HeadFoot
                    .DrawString("Volume Serial Number", _formFont, _brush, _rect.X, _rect.Y)
                    _rect.X = _formX + 704
                    _rect.Y = _formY + 713
                    .DrawRectangle(_pen, _rect.X, _rect.Y, 92, 16)

                    _rect.X = _formX + 60
                    _rect.Y = _formY + 761 - _HeadFoot
                    .DrawString("DISKETTE", _boldFont, _brush, _rect.X, _rect.Y)

                    _rect.X = _formX + 65
                    _rect.Y = _formY + 786 - _HeadFoot
                    .DrawString("Density", _formFont, _brush, _rect.X, _rect.Y)
                    _rect.X = _formX + 118
                    _rect.Y = _formY + 770
                    .DrawRectangle(_pen, _rect.X, _rect.Y, 254, 16)

                    _rect.X = _formX + 390
                    _rect.Y = _formY + 786 - _HeadFoot
                    .DrawString("Model of Computer Used to Create File", _formFont, _brush, _rect.X, _rect.Y)
                    _rect.X = _formX + 619
                    _rect.Y = _formY + 770
                    .DrawRectangle(_pen, _rect.X, _rect.Y, 176, 16)

                    _rect.X = _formX + 67
                    _rect.Y = _formY + 816 - _HeadFoot
                    .DrawString("Operating System Used to Create File", _formFont, _brush, _rect.X, _rect.Y)
                    _rect.X = _formX + 280
                    _rect.Y = _formY + 800
                    .DrawRectangle(_pen, _rect.X, _rect.Y, 94, 16)
                    '*************************************************************************

                    _rect.X = _formX + 55
                    ' Firms section: a header rule at 25, then the loop below adds four rules 23
                    ' apart at 50, 73, 96 and 119. This gives a column-heading row and four data
                    ' rows down to the inner frame at 141. The verticals at 260, 409 and 590 make
                    ' the name, account, employee-count and wages columns.
                    _rect.Y = _formY + 842
                    .DrawRectangle(_pen, _rect.X, _rect.Y, 755, 144)
                    .FillRectangle(_shadeBrush, _rect.X + 3, _rect.Y + 3, 749, 22)
                    .DrawRectangle(_pen, _rect.X + 3, _rect.Y + 3, 749, 138)
                    .DrawLine(_pen, _rect.X + 3, _rect.Y + 25, _rect.X + 755 - 3, _rect.Y + 25)
                    For _i = 0 To 3
                        .DrawLine(_pen, _rect.X + 3, _rect.Y + _i * 23 + 50, _rect.X + 755 - 3, _rect.Y + _i * 23 + 50)
                    Next
                    .DrawLine(_pen, _rect.X + 260, _rect.Y + 25, _rect.X + 260, _rect.Y + 144 - 3)
                    .DrawLine(_pen, _rect.X + 409, _rect.Y + 25, _rect.X + 409, _rect.Y + 144 - 3)
                    .DrawLine(_pen, _rect.X + 590, _rect.Y + 25, _rect.X + 590, _rect.Y + 144 - 3)

                    _rect.X = _formX + 335
                    _rect.Y = _formY + 865 - _HeadFoot
                    .DrawString("FIRMS BEING REPORTED", _formFont, _brush, _rect.X, _rect.Y)

                    _rect.X = _formX + 60
                    _rect.Y = _formY + 892 - _HeadFoot
                    .DrawString("EMPLOYER NAME", _boldFont, _brush, _rect.X, _rect.Y)

                    _rect.X = _formX + 320
                    _rect.Y = _formY + 892 - _HeadFoot
                    .DrawString("ACCOUNT NUMBER", _boldFont, _brush, _rect.X, _rect.Y)

                    _rect.X = _formX + 470
                    _rect.Y = _formY + 892 - _HeadFoot
                    .DrawString("NUMBER OF EMPLOYEES", _boldFont, _brush, _rect.X, _rect.Y)

                    _rect.X = _formX + 650
                    _rect.Y = _formY + 892 - _HeadFoot
                    .DrawString("GROSS WAGES", _boldFont, _brush, _rect.X, _rect.Y)
                    ' Only the fonts this pass created are disposed. The data pass below reuses
                    ' the _formFont variable for the caller's body font, which is never disposed
                    ' here.
                    _formFont.Dispose()
                    _boldFont.Dispose()

            End Select

            '*************************************************************************
            Select Case ao_Control.PrintOption
                ' Data pass, which runs after the form pass for FormAndData. Every value is drawn
                ' in the caller's body font with the black brush.
                Case PrintOption.DataOnly, PrintOption.FormAndData

                    _formFont = ao_BodyFont

                    _rect.X = _dataX + 70
                    _rect.Y = _dataY + 230 - _HeadFoot
                    ' The // prefix matches the element anywhere in the document, and
                    ' SelectSingleNode returns the first match in document order.
                    _s = ao_Data.SelectSingleNode("//Submitter/Name").InnerText
                    .DrawString(_s, _formFont, _brush, _rect.X, _rect.Y)

                    _s = ao_Data.SelectSingleNode("//Setup/EmployerCount").InnerText
                    ' Only exact strings are matched. "0" marks neither box and "1" marks One.
                    ' Anything else, such as "12", "01" or an empty string, marks Multiple.
                    Select Case _s
                        Case "0"
                        Case "1"
                            _rect.X = _dataX + 407
                            _rect.Y = _dataY + 230 - _HeadFoot
                            .DrawString("X", _formFont, _brush, _rect.X, _rect.Y)
                        Case Else
                            _rect.X = _dataX + 630
                            _rect.Y = _dataY + 230 - _HeadFoot
                            .DrawString("X", _formFont, _brush, _rect.X, _rect.Y)

                    End Select

                    _rect.X = _dataX + 70
                    _rect.Y = _dataY + 285 - _HeadFoot
                    _s = ao_Data.SelectSingleNode("//Submitter/Location").InnerText
                    .DrawString(_s, _formFont, _brush, _rect.X, _rect.Y)

                    _rect.X = _dataX + 410
                    _rect.Y = _dataY + 285 - _HeadFoot
                    _s = ao_Data.SelectSingleNode("//Submitter/City").InnerText
                    .DrawString(_s, _formFont, _brush, _rect.X, _rect.Y)

                    _rect.X = _dataX + 635
                    _rect.Y = _dataY + 285 - _HeadFoot
                    _s = ao_Data.SelectSingleNode("//Submitter/State").InnerText
                    .DrawString(_s, _formFont, _brush, _rect.X, _rect.Y)

                    _rect.X = _dataX + 735
                    _rect.Y = _dataY + 285 - _HeadFoot
                    _s = ao_Data.SelectSingleNode("//Submitter/PostalCode").InnerText
                    ' Keeps only the first five characters, so "123456789" prints as "12345";
                    ' shorter values print unchanged.
                    If _s.Length > 5 Then _s = _s.Substring(0, 5)
                    .DrawString(_s, _formFont, _brush, _rect.X, _rect.Y)

                    _rect.X = _dataX + 70
                    _rect.Y = _dataY + 337 - _HeadFoot
                    _s = ao_Data.SelectSingleNode("//Submitter/Contact").InnerText
                    .DrawString(_s, _formFont, _brush, _rect.X, _rect.Y)

                    _rect.X = _dataX + 410
                    _rect.Y = _dataY + 337 - _HeadFoot
                    _s = ao_Data.SelectSingleNode("//Submitter/Telephone").InnerText
                    .DrawString(_s, _formFont, _brush, _rect.X, _rect.Y)

                    _rect.X = _dataX + 70
                    _rect.Y = _dataY + 440 - _HeadFoot
                    _s = ao_Data.SelectSingleNode("//Submitter/FEIN").InnerText
                    .DrawString(_s, _formFont, _brush, _rect.X, _rect.Y)

                    _rect.X = _dataX + 440
                    _rect.Y = _dataY + 440 - _HeadFoot
                    _s = ao_Data.SelectSingleNode("//Setup/Account").InnerText
                    .DrawString(_s, _formFont, _brush, _rect.X, _rect.Y)

                    _s = ao_Data.SelectSingleNode("//Setup/Test").InnerText
                    ' "0" marks Actual Data; every other value, including an empty string, marks
                    ' Test Data.
                    Select Case _s
                        Case "0"
                            _rect.X = _dataX + 65
                            _rect.Y = _dataY + 500 - _HeadFoot
                            .DrawString("X", _formFont, _brush, _rect.X, _rect.Y)
                        Case Else
                            _rect.X = _dataX + 222
                            _rect.Y = _dataY + 500 - _HeadFoot
                            .DrawString("X", _formFont, _brush, _rect.X, _rect.Y)
                    End Select

                    _rect.X = _dataX + 440
                    _rect.Y = _dataY + 500 - _HeadFoot
                    _s = ao_Data.SelectSingleNode("//Setup/EndingDate").InnerText
                    .DrawString(_s, _formFont, _brush, _rect.X, _rect.Y)


                    ' Right-aligns by subtracting the measured width from the anchor. With the
                    ' anchor at dataX + 270 and a text width of 30, the text starts at 240 and
                    ' always ends at 270, whatever its length.
                    _rect.X = _dataX + 270
                    _rect.Y = _dataY + 601 - _HeadFoot
                    ' EmployerCount is read a second time here, so the same string drives both the
                    ' One/Multiple choice above and this total.
                    _s = ao_Data.SelectSingleNode("//Setup/EmployerCount").InnerText
                    _rect.X -= .MeasureString(_s, _formFont).Width
                    .DrawString(_s, _formFont, _brush, _rect.X, _rect.Y)

                    _rect.X = _dataX + 510
                    _rect.Y = _dataY + 601 - _HeadFoot
                    _s = ao_Data.SelectSingleNode("//Setup/EmployeeCount").InnerText
                    _rect.X -= .MeasureString(_s, _formFont).Width
                    .DrawString(_s, _formFont, _brush, _rect.X, _rect.Y)

                    _rect.X = _dataX + 760
                    _rect.Y = _dataY + 601 - _HeadFoot
                    _s = ao_Data.SelectSingleNode("//Setup/TotalWages").InnerText
                    _rect.X -= .MeasureString(_s, _formFont).Width
                    .DrawString(_s, _formFont, _brush, _rect.X, _rect.Y)

                    '*******************************************************************************
                    _rect.X = _dataX + 150
                    ' Diskette density is always printed as the fixed word High rather than read
                    ' from the data.
                    _rect.Y = _dataY + 787 - _HeadFoot
                    .DrawString("High", _formFont, _brush, _rect.X, _rect.Y)

                    _rect.X = _dataX + 640
                    _rect.Y = _dataY + 787 - _HeadFoot
                    _s = ao_Data.SelectSingleNode("//Setup/Computer").InnerText
                    .DrawString(_s, _formFont, _brush, _rect.X, _rect.Y)

                    _rect.X = _dataX + 284
                    _rect.Y = _dataY + 817 - _HeadFoot
                    _s = ao_Data.SelectSingleNode("//Setup/OperatingSystem").InnerText
                    .DrawString(_s, _formFont, _brush, _rect.X, _rect.Y)
                    '**************************************************************************
                    '*********************** DETAIL DATA **************************************
                    '**************************************************************************

                    Dim _detailData As XmlNodeList
                    ' Page 1 rows come only from //Page1/Company, and later pages' rows are drawn
                    ' by Print_Cont. The loop itself has no count limit, so the document's builder
                    ' decides how many rows land on this page.
                    _detailData = ao_Data.SelectNodes("//Page1/Company")

                    _i = 0
                    Dim _companyNode As XmlNode
                    For Each _companyNode In _detailData
                        ' Rows step by 23 to match the grid rules. When both offsets are equal,
                        ' they sit 5 below each rule: 897, 920, 943 and 966 fill the four grid
                        ' rows.
                        _rect.Y = _dataY + 897 + _i * 23
                        ' Name and Account are relative paths, so they are read from this company
                        ' node only, and each must exist on every company node.
                        _s = _companyNode.SelectSingleNode("Name").InnerText
                        _rect.X = _dataX + 65
                        .DrawString(_s, _formFont, _brush, _rect.X, _rect.Y)

                        _s = _companyNode.SelectSingleNode("Account").InnerText
                        _rect.X = _dataX + 330
                        .DrawString(_s, _formFont, _brush, _rect.X, _rect.Y)

                        _s = _companyNode.SelectSingleNode("EmCount").InnerText
                        _rect.X = _dataX + 630
                        ' Employee count and gross wages are right-aligned at 630 and 790. These
                        ' anchors fall inside the columns split at 645 and bounded by the inner
                        ' frame edge at 807.
                        _rect.X -= .MeasureString(_s, _formFont).Width
                        .DrawString(_s, _formFont, _brush, _rect.X, _rect.Y)

                        _s = _companyNode.SelectSingleNode("Gross").InnerText
                        _rect.X = _dataX + 790
                        _rect.X -= .MeasureString(_s, _formFont).Width
                        .DrawString(_s, _formFont, _brush, _rect.X, _rect.Y)

                        _i += 1

                    Next

            End Select

        End With

        ' The pen and brushes are disposed for every print option; the form fonts were already
        ' released inside the form pass.
        _pen.Dispose()
        _brush.Dispose()
        _shadeBrush.Dispose()

    End Sub

    ''' <summary>
    ''' Continuation page. It prints the form title plus " - Continued", then the company rows under
    ''' the Page element numbered ai_Page. The rows use the same four column positions as page 1 but
    ''' are drawn without any grid. Both offsets are raised by 10 compared with page 1.
    ''' </summary>
    Public Shared Sub Print_Cont(ByVal ao_Control As FormControlType, ByVal ao_Data As XmlDocument, _
        ByVal ai_Page As Integer, ByVal ao_BodyFont As Font)

        Dim _formX, _formY As Single
        Dim _dataX, _dataY As Single
        Dim _p As Pen
        Dim _b As Brush
        Dim _formFont As Font
        Dim _s As String
        Dim _rect As RectangleF
        Dim _lineHeight As Single
        Dim _i As Integer
        ' Lifts the title 3 units above its nominal Y of 50.
        Dim _offset As Single = 3

        _formX = 0
        _formX += ao_Control.FormOffset.X
        _formY = 0
        _formY += (ao_Control.FormOffset.Y - 10)
        _dataX = 0
        _dataX += ao_Control.DataOffset.X
        _dataY = 0
        _dataY += (ao_Control.DataOffset.Y - 10)

        ' Pens & brushes
        _p = New Drawing.Pen(Drawing.Color.Black)
        ' The black brush draws all text on this page.
        _b = New System.Drawing.SolidBrush(System.Drawing.Color.Black)

        With ao_Control.Surface

            ' Header: report title
            _formFont = New Font("Arial", 18, FontStyle.Bold)
            ' The 18-point Arial title font is created here and disposed at the end. The rows use
            ' the caller's body font, which this method leaves alone.
            _rect.X = _formX + 50
            _rect.Y = _formY + 50 - _offset
            ' The title comes from Description, so it reads as that Title followed by " -
            ' Continued".
            .DrawString(Description.Title + " - Continued", _formFont, _b, _rect.X, _rect.Y)

            Dim _detailData As XmlNodeList
            ' Builds the XPath from the page number, so ai_Page 2 gives //Page2/Company. With no
            ' matching nodes the loop draws nothing, and the page carries only the title.
            _detailData = ao_Data.SelectNodes("//Page" & ai_Page & "/Company")

            Dim _companyNode As XmlNode
            _i = 0
            ' Row spacing follows the body font: it is the height of "X" as measured on this
            ' surface. A larger font therefore spreads rows further apart, unlike page 1's fixed
            ' step of 23.
            _lineHeight = ao_Control.Surface.MeasureString("X", ao_BodyFont).Height
            For Each _companyNode In _detailData
                ' Rows start 100 below the data origin. With a line height of 15, row 0 is at 100,
                ' row 1 at 115 and row 2 at 130.
                _rect.Y = _dataY + 100 + CSng(_i * _lineHeight)

                _s = _companyNode.SelectSingleNode("Name").InnerText
                _rect.X = _dataX + 65
                .DrawString(_s, ao_BodyFont, _b, _rect.X, _rect.Y)

                _s = _companyNode.SelectSingleNode("Account").InnerText
                _rect.X = _dataX + 330
                .DrawString(_s, ao_BodyFont, _b, _rect.X, _rect.Y)

                _s = _companyNode.SelectSingleNode("EmCount").InnerText
                _rect.X = _dataX + 630
                ' Uses the same right-alignment as page 1: the count ends at 630 and the wages at
                ' 790.
                _rect.X -= .MeasureString(_s, ao_BodyFont).Width
                .DrawString(_s, ao_BodyFont, _b, _rect.X, _rect.Y)

                _s = _companyNode.SelectSingleNode("Gross").InnerText
                _rect.X = _dataX + 790
                _rect.X -= .MeasureString(_s, ao_BodyFont).Width
                .DrawString(_s, ao_BodyFont, _b, _rect.X, _rect.Y)

                _i += 1
            Next

        End With

        ' Releases everything this method created, while ao_BodyFont stays with the caller.
        _p.Dispose()
        _b.Dispose()
        _formFont.Dispose()

    End Sub

End Class
