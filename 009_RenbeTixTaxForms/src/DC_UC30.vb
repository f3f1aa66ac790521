' Draws the quarterly contribution and wage report onto the drawing surface carried by a
' FormControlType. It can draw the blank form, only the data for overprinting onto pre-printed
' stock, or both. Print picks the layout by page number: page 1 gets the summary page from
' PrintPage1, and any other number gets an employee wage listing from PrintPageX. Each routine
' runs three Select Case passes on PrintOption in a fixed order (form artwork, then header
' identification data, then the page's body data), so text lands on top of the lines and opaque
' shading drawn before it. Values come from XPath lookups on the XML document. Form elements are
' placed from FormOffset and data from DataOffset, so the two layers can be shifted separately.
Option Explicit On 
Option Strict On

Imports RenbeTix.Support
Imports RenbeTix.NaturalGroup
Imports RenbeTix.FormSupport

''' <summary>
''' Holds only Shared routines and no fields, so nothing carries over from one page to the next.
''' Each call creates and disposes its own pens, brushes, fonts and image, and reads everything it
''' prints from the XML document passed in.
''' </summary>
Public Class DC_UC30

    ''' <summary>
    ''' Entry point called once per page. Only a page number of exactly 1 gets the summary layout.
    ''' Every other value, including 0 or a negative number, goes to PrintPageX, which uses the
    ''' number to choose the XML node holding that page's employees.
    ''' </summary>
    Public Shared Sub Print(ByVal ao_Control As FormControlType, _
        ByVal ao_Data As System.Xml.XmlDocument, _
        ByVal ai_Page As Integer, _
        ByVal ao_BodyFont As System.Drawing.Font)

        If ai_Page = 1 Then
            PrintPage1(ao_Control, ao_Data, ao_BodyFont)
        Else
            PrintPageX(ao_Control, ao_Data, ai_Page, ao_BodyFont)
        End If
    End Sub
    ''' <summary>
    ''' Draws the summary page in up to three layers chosen by PrintOption. FormOnly draws only the
    ''' blank form. DataOnly draws only the body figures and signatory. DataWithLabel adds the
    ''' header identification values. FormAndData draws all three. Every XPath read here must match
    ''' a node, because InnerText is read straight from the SelectSingleNode result, which is
    ''' Nothing when no node matches.
    ''' </summary>
    Public Shared Sub PrintPage1(ByVal ao_Control As FormControlType, _
        ByVal ao_Data As System.Xml.XmlDocument, _
        ByVal ao_BodyFont As System.Drawing.Font)

        ' XY coordinates (used for absolute placement on the page)
        Dim lf_XForm, lf_YForm As Single
        Dim lf_XData, lf_YData As Single

        lf_XForm = 0.0! : lf_YForm = 0.0!
        ' Form origin example: with FormOffset (10, 20) the origin becomes (10, 5) after the
        ' shift, so the headlines placed at +79 land at y 84 and the frame at +123 lands at y 128.
        lf_XForm += ao_Control.FormOffset.X
        lf_YForm += ao_Control.FormOffset.Y - 15       'to account for vertical spacing of pre-printed labels
        lf_XData = 0.0! : lf_YData = 0.0!
        ' The data origin is computed apart from the form origin, so overprinted values can be
        ' nudged to fit a printer's pre-printed stock without moving the form artwork drawn by the
        ' same call.
        lf_XData += ao_Control.DataOffset.X
        lf_YData += ao_Control.DataOffset.Y - 15       'to account for vertical spacing of pre-printed labels

        ' Colors
        Dim li_Background As Integer = &HED + (100 - ao_Control.RelativeShade)
        ' li_Background is a single gray level used for the red, green and blue of the shading
        ' fill: 237 plus how far RelativeShade falls below 100. RelativeShade 100 gives 237 and 90
        ' gives 247. A value of 80 gives 257, which this check caps at 255, the top of the range
        ' Color.FromArgb takes, so a smaller RelativeShade means a lighter band.
        If li_Background > 255 Then
            li_Background = 255
            If li_Background < 0 Then li_Background = 0
        End If

        ' Graphic instruments
        Dim lo_Brush As Brush
        Dim lo_FillBrush As Brush
        Dim lo_Pen As Pen
        Dim lo_BorderPen As Pen

        ' Declarations
        Dim ln_LineSpacing As Single   '  actual line spacing based on the selected Font
        Dim lo_Color As System.Drawing.Color
        ' The fill color is fully opaque (alpha 255), so every shaded band hides whatever was
        ' drawn beneath it. That is why each band below is filled before the border lines and text
        ' that sit on it.
        lo_Color = System.Drawing.Color.FromArgb(255, li_Background, li_Background, li_Background)
        lo_Pen = New Pen(Color.Black)
        lo_BorderPen = New Pen(Color.Black)
        ' The dotted pen draws the leader lines that run from an item's caption across to its
        ' amount column. The solid pen draws boxes, frames and the answer lines that amounts are
        ' printed on.
        lo_BorderPen.DashStyle = System.Drawing.Drawing2D.DashStyle.Dot
        lo_Brush = New SolidBrush(Color.Black)
        lo_FillBrush = New SolidBrush(lo_Color)

        ' Objects
        With ao_Control.Surface

            ' font for measuring line spacing
            Dim lo_TestSize As SizeF = .MeasureString("X", ao_BodyFont)
            ' Line spacing is 80% of the height MeasureString reports for one X in the body font;
            ' a measured height of 15 gives 12. It is set before any Select Case because the
            ' address loop in the header data block steps by it.
            ln_LineSpacing = lo_TestSize.Height * 0.8!

            ' depending on the option, print the constant borders & lines & boxes
            Select Case ao_Control.PrintOption

                ' Form layer, drawn only for FormOnly and FormAndData. Every position is a literal
                ' offset from the form origin, not derived from text measurement, so moving an
                ' element or changing a font size means editing the literal numbers of that
                ' element and its neighbours by hand.
                Case PrintOption.FormOnly, PrintOption.FormAndData

                    ' The logo comes from a picture box on a frmImages instance. It is copied into
                    ' a new Bitmap so it stays usable after that instance is disposed on the next
                    ' line. MakeTransparent then clears the white pixels of the copy so the page
                    ' shows through around the artwork.
                    Dim lo_FormImages As New frmImages
                    Dim lo_Image As System.Drawing.Bitmap = _
                        New System.Drawing.Bitmap(lo_FormImages.picDC_UC30.Image)
                    lo_FormImages.Dispose()
                    lo_Image.MakeTransparent(Color.White)
                    Dim lf_X, lf_Y As Single

                    'DOES LOGO
                    lf_X = lf_XForm + 393
                    lf_Y = lf_YForm + 48
                    ' The logo is stretched into a fixed 65 by 55 box whatever the bitmap's own
                    ' size, centred over the gap between the two headlines.
                    .DrawImage(lo_Image, lf_X, lf_Y, 65, 55)

                    'HEADLINES
                    Dim lo_Font As New Font("Arial", 12.2!, FontStyle.Bold)
                    lf_X = lf_XForm + 50
                    lf_Y = lf_YForm + 79
                    .DrawString("Government of the District of Columbia", lo_Font, lo_Brush, lf_X, lf_Y)
                    lf_X = lf_XForm + 487
                    lf_Y = lf_YForm + 79
                    .DrawString("Department of Employment Services", lo_Font, lo_Brush, lf_X, lf_Y)

                    'BEGINNING ADDRESS BOX
                    lf_X = lf_XForm + 50
                    lf_Y = lf_YForm + 104
                    .DrawLine(lo_Pen, lf_X, lf_Y, lf_X + 745, lf_Y)
                    lf_X = lf_XForm + 50
                    lf_Y = lf_YForm + 123
                    ' This rectangle frames the whole page body: 745 wide from x 50 to 795 and 935
                    ' tall from y 123 to 1058. The section rules drawn later start at x 50 with
                    ' length 745, so they meet both side edges of the frame exactly.
                    .DrawRectangle(lo_Pen, lf_X, lf_Y, 745, 935)
                    ' lo_Font is one variable reused for every change of typeface. Each new Font
                    ' is preceded by Dispose of the one before, and the last is disposed at the
                    ' end of this block. Any font change inserted here must keep that pairing, or
                    ' the replaced Font's handle is never released.
                    lo_Font.Dispose()
                    lo_Font = New Font("Arial", 7.0!, FontStyle.Regular)
                    lf_X = lf_XForm + 50
                    lf_Y = lf_YForm + 109
                    .DrawString("Office of Unemployment Compensation", lo_Font, lo_Brush, lf_X, lf_Y)
                    lf_X = lf_XForm + 233
                    lf_Y = lf_YForm + 109
                    .DrawString("P.O. Box 96664", lo_Font, lo_Brush, lf_X, lf_Y)
                    lf_X = lf_XForm + 319
                    lf_Y = lf_YForm + 109
                    .DrawString("Washington, DC", lo_Font, lo_Brush, lf_X, lf_Y)
                    lf_X = lf_XForm + 405
                    lf_Y = lf_YForm + 109
                    .DrawString("20090-6664", lo_Font, lo_Brush, lf_X, lf_Y)
                    lf_X = lf_XForm + 480
                    lf_Y = lf_YForm + 109
                    .DrawString("Telephone:", lo_Font, lo_Brush, lf_X, lf_Y)
                    lf_X = lf_XForm + 536
                    lf_Y = lf_YForm + 109
                    .DrawString("Local: (202) 698-7550", lo_Font, lo_Brush, lf_X, lf_Y)
                    lf_X = lf_XForm + 668
                    lf_Y = lf_YForm + 109
                    .DrawString("Toll Free: (877) 319-7346", lo_Font, lo_Brush, lf_X, lf_Y)
                    lf_X = lf_XForm + 255
                    lf_Y = lf_YForm + 123
                    ' Shaded title cell, 315 wide between the dividers at x 255 and 570 and 55
                    ' tall from 123 down to the rule at 178. It is filled before those dividers
                    ' and the title text, which the opaque fill would otherwise paint over.
                    .FillRectangle(lo_FillBrush, lf_X, lf_Y, 315, 55)
                    lf_X = lf_XForm + 50
                    lf_Y = lf_YForm + 280
                    ' Bottom rule of the header block at y 280. The two title dividers that follow
                    ' run 157 down from 123, so they end exactly on this rule.
                    .DrawLine(lo_Pen, lf_X, lf_Y, lf_X + 745, lf_Y)
                    lf_X = lf_XForm + 255
                    lf_Y = lf_YForm + 123
                    .DrawLine(lo_Pen, lf_X, lf_Y, lf_X, lf_Y + 157)
                    lf_X = lf_XForm + 570
                    lf_Y = lf_YForm + 123
                    .DrawLine(lo_Pen, lf_X, lf_Y, lf_X, lf_Y + 157)

                    lf_X = lf_XForm + 50
                    lf_Y = lf_YForm + 178
                    ' Header grid. The rule at 178 closes the title row. The short rules at 215
                    ' and 246 split the left column into employer number, tax rate and wagebase
                    ' cells, and x 176 separates employer number from name check. The right column
                    ' is split at 213 and 246 for FEIN, quarter ending and due date. The header
                    ' data block prints its values into these cells.
                    .DrawLine(lo_Pen, lf_X, lf_Y, lf_X + 745, lf_Y)
                    lf_X = lf_XForm + 50
                    lf_Y = lf_YForm + 215
                    .DrawLine(lo_Pen, lf_X, lf_Y, lf_X + 205, lf_Y)
                    lf_X = lf_XForm + 176
                    lf_Y = lf_YForm + 178
                    .DrawLine(lo_Pen, lf_X, lf_Y, lf_X, lf_Y + 37)
                    lf_X = lf_XForm + 50
                    lf_Y = lf_YForm + 246
                    .DrawLine(lo_Pen, lf_X, lf_Y, lf_X + 205, lf_Y)
                    lf_X = lf_XForm + 570
                    lf_Y = lf_YForm + 213
                    .DrawLine(lo_Pen, lf_X, lf_Y, lf_X + 225, lf_Y)
                    lf_X = lf_XForm + 570
                    lf_Y = lf_YForm + 246
                    .DrawLine(lo_Pen, lf_X, lf_Y, lf_X + 225, lf_Y)
                    lo_Font.Dispose()
                    lo_Font = New Font("Arial", 7.5!, FontStyle.Regular)
                    lf_X = lf_XForm + 55
                    lf_Y = lf_YForm + 124
                    .DrawString("FORM ID:", lo_Font, lo_Brush, lf_X, lf_Y)
                    lo_Font.Dispose()
                    lo_Font = New Font("Arial", 8.0!, FontStyle.Bold)
                    lf_X = lf_XForm + 104
                    lf_Y = lf_YForm + 147
                    .DrawString("DOES-UC30", lo_Font, lo_Brush, lf_X, lf_Y)

                    lo_Font.Dispose()
                    lo_Font = New Font("Arial", 10.7!, FontStyle.Regular)
                    lf_X = lf_XForm + 257
                    lf_Y = lf_YForm + 128
                    .DrawString("EMPLOYER'S QUARTERLY CONTRIBUTION", lo_Font, lo_Brush, lf_X, lf_Y)
                    lf_X = lf_XForm + 336
                    lf_Y = lf_YForm + 147
                    .DrawString("AND WAGE REPORT", lo_Font, lo_Brush, lf_X, lf_Y)
                    lo_Font.Dispose()
                    lo_Font = New Font("Arial", 8.0!, FontStyle.Bold)
                    lf_X = lf_XForm + 630
                    lf_Y = lf_YForm + 128
                    .DrawString("POSTMARK DATE", lo_Font, lo_Brush, lf_X, lf_Y)
                    lo_Font.Dispose()
                    lo_Font = New Font("Arial", 7.4!, FontStyle.Regular)
                    lf_X = lf_XForm + 615
                    lf_Y = lf_YForm + 163
                    .DrawString("(DO NOT USE THIS SPACE)", lo_Font, lo_Brush, lf_X, lf_Y)

                    lo_Font.Dispose()
                    lo_Font = New Font("Arial", 7.5!, FontStyle.Regular)
                    lf_X = lf_XForm + 55
                    lf_Y = lf_YForm + 180
                    .DrawString("EMPLOYER NUMBER:", lo_Font, lo_Brush, lf_X, lf_Y)
                    lf_X = lf_XForm + 182
                    lf_Y = lf_YForm + 180
                    .DrawString("NAME CHK:", lo_Font, lo_Brush, lf_X, lf_Y)
                    lf_X = lf_XForm + 55
                    lf_Y = lf_YForm + 218
                    .DrawString("TAX RATE:", lo_Font, lo_Brush, lf_X, lf_Y)
                    lf_X = lf_XForm + 55
                    lf_Y = lf_YForm + 249
                    .DrawString("TAXABLE WAGEBASE:", lo_Font, lo_Brush, lf_X, lf_Y)
                    lf_X = lf_XForm + 572
                    lf_Y = lf_YForm + 180
                    .DrawString("FEDERAL IDENTIFICATION NUMBER:", lo_Font, lo_Brush, lf_X, lf_Y)
                    lf_X = lf_XForm + 572
                    lf_Y = lf_YForm + 214
                    .DrawString("QUARTER ENDING:", lo_Font, lo_Brush, lf_X, lf_Y)
                    lf_X = lf_XForm + 572
                    lf_Y = lf_YForm + 248
                    .DrawString("THIS REPORT DUE:", lo_Font, lo_Brush, lf_X, lf_Y)

                    lo_Font.Dispose()
                    lo_Font = New Font("Arial", 8.5!, FontStyle.Bold)
                    lf_X = lf_XForm + 34
                    lf_Y = -lf_YForm - 590
                    ' RotateTransform(-90) turns the coordinate system so text runs upward; under
                    ' it a point (u, v) lands at (v, -u) in the previous coordinates. That is why
                    ' the y value is negated and passed as the x argument. With zero offsets lf_Y
                    ' is -(-15) - 590 = -575 and lf_X is 34, so the caption starts at x 34, y 575
                    ' and reads bottom to top along the left margin.
                    .RotateTransform(-90)
                    .DrawString("ATTACH CHECK OR MONEY ORDER HERE", lo_Font, lo_Brush, lf_Y, lf_X)
                    ' Rotating back by +90 restores the previous orientation. Without it every
                    ' later DrawString and DrawLine on this surface, including both data layers,
                    ' would come out turned.
                    .RotateTransform(90)

                    lf_X = lf_XForm + 51
                    lf_Y = lf_YForm + 302
                    ' Banner band 743 wide from x 51, one unit inside each side of the frame (50
                    ' to 795), so the frame edges stay visible. The rules drawn next at 302 and
                    ' 321 lie on its top and bottom edges and are drawn after the fill so they are
                    ' not covered.
                    .FillRectangle(lo_FillBrush, lf_X, lf_Y, 743, 19)
                    lf_X = lf_XForm + 50
                    lf_Y = lf_YForm + 302
                    .DrawLine(lo_Pen, lf_X, lf_Y, lf_X + 745, lf_Y)
                    lf_X = lf_XForm + 50
                    lf_Y = lf_YForm + 321
                    .DrawLine(lo_Pen, lf_X, lf_Y, lf_X + 745, lf_Y)
                    lo_Font.Dispose()
                    lo_Font = New Font("Arial", 8.5!, FontStyle.Bold)
                    lf_X = lf_XForm + 304
                    lf_Y = lf_YForm + 305
                    .DrawString("SEE  INSTRUCTIONS  ON  PAGE  3", lo_Font, lo_Brush, lf_X, lf_Y)

                    lo_Font.Dispose()
                    lo_Font = New Font("Arial", 8.5!, FontStyle.Regular)
                    lf_X = lf_XForm + 68
                    lf_Y = lf_YForm + 342
                    .DrawString("1.  TOTAL NUMBER OF COVERED WORKERS (employed in Washington DC.)", lo_Font, lo_Brush, lf_X, lf_Y)
                    lf_X = lf_XForm + 515
                    lf_Y = lf_YForm + 325
                    ' Item 1 box: three cells 60 wide each, split at x 575 and 635, with a header
                    ' strip above the rule at 336. The body data block right-aligns the monthly
                    ' counts to 568, 628 and 686, a few units inside each cell's right edge at
                    ' 575, 635 and 695.
                    .DrawRectangle(lo_Pen, lf_X, lf_Y, 180, 30)
                    lf_X = lf_XForm + 515
                    lf_Y = lf_YForm + 336
                    .DrawLine(lo_Pen, lf_X, lf_Y, lf_X + 180, lf_Y)
                    lf_X = lf_XForm + 575
                    lf_Y = lf_YForm + 325
                    .DrawLine(lo_Pen, lf_X, lf_Y, lf_X, lf_Y + 30)
                    lf_X = lf_XForm + 635
                    lf_Y = lf_YForm + 325
                    .DrawLine(lo_Pen, lf_X, lf_Y, lf_X, lf_Y + 30)
                    lo_Font.Dispose()
                    lo_Font = New Font("Arial", 7.5!, FontStyle.Regular)
                    lf_X = lf_XForm + 518
                    lf_Y = lf_YForm + 325
                    .DrawString("1st Month", lo_Font, lo_Brush, lf_X, lf_Y)
                    lf_X = lf_XForm + 579
                    lf_Y = lf_YForm + 325
                    .DrawString("2nd Month", lo_Font, lo_Brush, lf_X, lf_Y)
                    lf_X = lf_XForm + 640
                    lf_Y = lf_YForm + 325
                    .DrawString("3rd Month", lo_Font, lo_Brush, lf_X, lf_Y)

                    lo_Font.Dispose()
                    lo_Font = New Font("Arial", 8.5!, FontStyle.Regular)
                    lf_X = lf_XForm + 68
                    lf_Y = lf_YForm + 368
                    ' Items 2, 3, 4 and 10 share one pattern: a caption, a dotted leader, a $ sign
                    ' at x 677 and a solid answer line from 690 to 785. The body data block
                    ' right-aligns each amount to 775, ten units short of the line's end.
                    .DrawString("2.  TOTAL WAGES PAID (this quarter, to all covered workers)", lo_Font, lo_Brush, lf_X, lf_Y)
                    lf_X = lf_XForm + 410
                    lf_Y = lf_YForm + 379
                    .DrawLine(lo_BorderPen, lf_X, lf_Y, lf_X + 240, lf_Y)
                    lf_X = lf_XForm + 677
                    lf_Y = lf_YForm + 368
                    .DrawString("$", lo_Font, lo_Brush, lf_X, lf_Y)
                    lf_X = lf_XForm + 690
                    lf_Y = lf_YForm + 379
                    .DrawLine(lo_Pen, lf_X, lf_Y, lf_X + 95, lf_Y)

                    lo_Font.Dispose()
                    lo_Font = New Font("Arial", 8.7!, FontStyle.Regular)
                    lf_X = lf_XForm + 97
                    lf_Y = lf_YForm + 390
                    .DrawString("DO YOU SUBMIT YOUR WAGE DATA ON MAGNETIC MEDIA?", lo_Font, lo_Brush, lf_X, lf_Y)
                    lf_X = lf_XForm + 450
                    lf_Y = lf_YForm + 401
                    .DrawLine(lo_BorderPen, lf_X, lf_Y, lf_X + 75, lf_Y)
                    lf_X = lf_XForm + 530
                    lf_Y = lf_YForm + 390
                    .DrawString("YES", lo_Font, lo_Brush, lf_X, lf_Y)
                    lf_X = lf_XForm + 560
                    lf_Y = lf_YForm + 387
                    ' YES and NO boxes, 25 by 16, at x 560 and 640. The body data block writes its
                    ' X at 565 or 645, five units inside the chosen box. It lines up with the box
                    ' only when DataOffset and FormOffset place the two layers alike.
                    .DrawRectangle(lo_Pen, lf_X, lf_Y, 25, 16)
                    lf_X = lf_XForm + 614
                    lf_Y = lf_YForm + 390
                    .DrawString("NO", lo_Font, lo_Brush, lf_X, lf_Y)
                    lf_X = lf_XForm + 640
                    lf_Y = lf_YForm + 387
                    .DrawRectangle(lo_Pen, lf_X, lf_Y, 25, 16)

                    lf_X = lf_XForm + 60
                    lf_Y = lf_YForm + 410
                    ' Instruction banner: filled first and then outlined with the same rectangle,
                    ' so the outline stays on top of the opaque fill.
                    .FillRectangle(lo_FillBrush, lf_X, lf_Y, 620, 15)
                    lf_X = lf_XForm + 60
                    lf_Y = lf_YForm + 410
                    .DrawRectangle(lo_Pen, lf_X, lf_Y, 620, 15)

                    lo_Font.Dispose()
                    lo_Font = New Font("Arial", 8.0!, FontStyle.Bold)
                    lf_X = lf_XForm + 62
                    lf_Y = lf_YForm + 411
                    .DrawString("RATED  EMPLOYERS  COMPLETE  ITEMS  3  THROUGH  10  -SELF  INSURED  EMPLOYERS  SKIP  TO  ITEM  11", lo_Font, lo_Brush, lf_X, lf_Y)

                    lo_Font.Dispose()
                    lo_Font = New Font("Arial", 8.5!, FontStyle.Regular)
                    lf_X = lf_XForm + 68
                    lf_Y = lf_YForm + 433
                    .DrawString("3.  NON-TAXABLE WAGES", lo_Font, lo_Brush, lf_X, lf_Y)
                    lf_X = lf_XForm + 220
                    lf_Y = lf_YForm + 444
                    .DrawLine(lo_BorderPen, lf_X, lf_Y, lf_X + 427, lf_Y)
                    lf_X = lf_XForm + 677
                    lf_Y = lf_YForm + 433
                    .DrawString("$", lo_Font, lo_Brush, lf_X, lf_Y)
                    lf_X = lf_XForm + 690
                    lf_Y = lf_YForm + 444
                    .DrawLine(lo_Pen, lf_X, lf_Y, lf_X + 95, lf_Y)

                    lo_Font.Dispose()
                    lo_Font = New Font("Arial", 8.5!, FontStyle.Regular)
                    lf_X = lf_XForm + 68
                    lf_Y = lf_YForm + 459
                    ' Item 4's caption is built from three pieces in different fonts. Each piece
                    ' sits at a literal x that assumes the width of the piece before it, so
                    ' rewording or resizing one piece means re-spacing the pieces after it by
                    ' hand. Items 5 to 10 are built the same way.
                    .DrawString("4.  TAXABLE WAGES (", lo_Font, lo_Brush, lf_X, lf_Y)
                    lo_Font.Dispose()
                    lo_Font = New Font("Arial", 8.0!, FontStyle.Bold)
                    lf_X = lf_XForm + 195
                    lf_Y = lf_YForm + 460
                    .DrawString("Subtract", lo_Font, lo_Brush, lf_X, lf_Y)
                    lo_Font.Dispose()
                    lo_Font = New Font("Arial", 8.0!, FontStyle.Regular)
                    lf_X = lf_XForm + 245
                    lf_Y = lf_YForm + 460
                    .DrawString("ITEM 3 from ITEM 2)", lo_Font, lo_Brush, lf_X, lf_Y)
                    lf_X = lf_XForm + 350
                    lf_Y = lf_YForm + 470
                    .DrawLine(lo_BorderPen, lf_X, lf_Y, lf_X + 295, lf_Y)
                    lo_Font.Dispose()
                    lo_Font = New Font("Arial", 8.5!, FontStyle.Regular)
                    lf_X = lf_XForm + 677
                    lf_Y = lf_YForm + 459
                    .DrawString("$", lo_Font, lo_Brush, lf_X, lf_Y)
                    lf_X = lf_XForm + 690
                    lf_Y = lf_YForm + 470
                    .DrawLine(lo_Pen, lf_X, lf_Y, lf_X + 95, lf_Y)

                    lo_Font.Dispose()
                    lo_Font = New Font("Arial", 8.5!, FontStyle.Regular)
                    lf_X = lf_XForm + 68
                    lf_Y = lf_YForm + 481
                    .DrawString("5.  CONTRIBUTION DUE (", lo_Font, lo_Brush, lf_X, lf_Y)
                    lo_Font.Dispose()
                    lo_Font = New Font("Arial", 8.0!, FontStyle.Bold)
                    lf_X = lf_XForm + 211
                    lf_Y = lf_YForm + 482
                    .DrawString("Multiply", lo_Font, lo_Brush, lf_X, lf_Y)
                    lo_Font.Dispose()
                    lo_Font = New Font("Arial", 7.4!, FontStyle.Regular)
                    lf_X = lf_XForm + 257
                    lf_Y = lf_YForm + 483
                    .DrawString("ITEM 4 by your tax rate of", lo_Font, lo_Brush, lf_X, lf_Y)
                    lf_X = lf_XForm + 380
                    lf_Y = lf_YForm + 492
                    ' This short solid line from x 380 to 422 is the blank for the tax rate inside
                    ' item 5. The header data block prints the raw Rate text right-aligned to 420
                    ' on it, just left of the "%)" drawn at 424.
                    .DrawLine(lo_Pen, lf_X, lf_Y, lf_X + 42, lf_Y)
                    lo_Font.Dispose()
                    lo_Font = New Font("Arial", 8.5!, FontStyle.Regular)
                    lf_X = lf_XForm + 424
                    lf_Y = lf_YForm + 482
                    .DrawString("%)", lo_Font, lo_Brush, lf_X, lf_Y)
                    lf_X = lf_XForm + 440
                    lf_Y = lf_YForm + 492
                    .DrawLine(lo_BorderPen, lf_X, lf_Y, lf_X + 75, lf_Y)
                    lf_X = lf_XForm + 534
                    lf_Y = lf_YForm + 481
                    .DrawString("$", lo_Font, lo_Brush, lf_X, lf_Y)
                    lf_X = lf_XForm + 545
                    lf_Y = lf_YForm + 492
                    ' Items 5 to 9 use a narrower inner amount column: $ at 534 and answer line
                    ' from 545 to 647, with amounts right-aligned to 635. Items 2 to 4 and 10 use
                    ' the outer column that ends at 785.
                    .DrawLine(lo_Pen, lf_X, lf_Y, lf_X + 102, lf_Y)

                    lo_Font.Dispose()
                    lo_Font = New Font("Arial", 8.3!, FontStyle.Regular)
                    lf_X = lf_XForm + 68
                    lf_Y = lf_YForm + 503
                    .DrawString("6.", lo_Font, lo_Brush, lf_X, lf_Y)
                    lo_Font.Dispose()
                    lo_Font = New Font("Arial", 8.5!, FontStyle.Bold)
                    lf_X = lf_XForm + 85
                    lf_Y = lf_YForm + 503
                    .DrawString("PLUS", lo_Font, lo_Brush, lf_X, lf_Y)
                    lo_Font.Dispose()
                    lo_Font = New Font("Arial", 8.5!, FontStyle.Regular)
                    lf_X = lf_XForm + 119
                    lf_Y = lf_YForm + 503
                    .DrawString("ADMIN. ASSESSMENT DUE (", lo_Font, lo_Brush, lf_X, lf_Y)
                    lo_Font.Dispose()
                    lo_Font = New Font("Arial", 8.0!, FontStyle.Bold)
                    lf_X = lf_XForm + 281
                    lf_Y = lf_YForm + 504
                    .DrawString("Multiply", lo_Font, lo_Brush, lf_X, lf_Y)
                    lo_Font.Dispose()
                    lo_Font = New Font("Arial", 7.4!, FontStyle.Regular)
                    lf_X = lf_XForm + 326
                    lf_Y = lf_YForm + 505
                    ' The 0.2 is printed text only. Nothing in this file computes the assessment;
                    ' the body data block prints AATaxDue as it is stored in the XML.
                    .DrawString("ITEM 4 by two tenths of one percent (", lo_Font, lo_Brush, lf_X, lf_Y)
                    lo_Font.Dispose()
                    lo_Font = New Font("Arial", 8.0!, FontStyle.Bold)
                    lf_X = lf_XForm + 500
                    lf_Y = lf_YForm + 504
                    .DrawString("0.2", lo_Font, lo_Brush, lf_X, lf_Y)
                    lo_Font.Dispose()
                    lo_Font = New Font("Arial", 8.5!, FontStyle.Regular)
                    lf_X = lf_XForm + 519
                    lf_Y = lf_YForm + 504
                    .DrawString("%)", lo_Font, lo_Brush, lf_X, lf_Y)
                    lf_X = lf_XForm + 534
                    lf_Y = lf_YForm + 504
                    .DrawString("$", lo_Font, lo_Brush, lf_X, lf_Y)
                    lf_X = lf_XForm + 545
                    lf_Y = lf_YForm + 514
                    .DrawLine(lo_Pen, lf_X, lf_Y, lf_X + 102, lf_Y)

                    lo_Font.Dispose()
                    lo_Font = New Font("Arial", 8.3!, FontStyle.Regular)
                    lf_X = lf_XForm + 68
                    lf_Y = lf_YForm + 524
                    .DrawString("7.", lo_Font, lo_Brush, lf_X, lf_Y)
                    lo_Font.Dispose()
                    lo_Font = New Font("Arial", 8.5!, FontStyle.Bold)
                    lf_X = lf_XForm + 85
                    lf_Y = lf_YForm + 524
                    .DrawString("PLUS", lo_Font, lo_Brush, lf_X, lf_Y)
                    lo_Font.Dispose()
                    lo_Font = New Font("Arial", 8.5!, FontStyle.Regular)
                    lf_X = lf_XForm + 119
                    lf_Y = lf_YForm + 524
                    .DrawString("INTEREST DUE", lo_Font, lo_Brush, lf_X, lf_Y)
                    lf_X = lf_XForm + 210
                    lf_Y = lf_YForm + 535
                    .DrawLine(lo_BorderPen, lf_X, lf_Y, lf_X + 305, lf_Y)
                    lf_X = lf_XForm + 534
                    lf_Y = lf_YForm + 525
                    .DrawString("$", lo_Font, lo_Brush, lf_X, lf_Y)
                    lf_X = lf_XForm + 545
                    lf_Y = lf_YForm + 535
                    .DrawLine(lo_Pen, lf_X, lf_Y, lf_X + 102, lf_Y)

                    lo_Font.Dispose()
                    lo_Font = New Font("Arial", 8.3!, FontStyle.Regular)
                    lf_X = lf_XForm + 68
                    lf_Y = lf_YForm + 545
                    .DrawString("8.", lo_Font, lo_Brush, lf_X, lf_Y)
                    lo_Font.Dispose()
                    lo_Font = New Font("Arial", 8.5!, FontStyle.Bold)
                    lf_X = lf_XForm + 85
                    lf_Y = lf_YForm + 545
                    .DrawString("PLUS", lo_Font, lo_Brush, lf_X, lf_Y)
                    lo_Font.Dispose()
                    lo_Font = New Font("Arial", 8.5!, FontStyle.Regular)
                    lf_X = lf_XForm + 119
                    lf_Y = lf_YForm + 545
                    .DrawString("PENALTY DUE", lo_Font, lo_Brush, lf_X, lf_Y)
                    lf_X = lf_XForm + 207
                    lf_Y = lf_YForm + 556
                    .DrawLine(lo_BorderPen, lf_X, lf_Y, lf_X + 308, lf_Y)
                    lf_X = lf_XForm + 534
                    lf_Y = lf_YForm + 546
                    .DrawString("$", lo_Font, lo_Brush, lf_X, lf_Y)
                    lf_X = lf_XForm + 545
                    lf_Y = lf_YForm + 556
                    .DrawLine(lo_Pen, lf_X, lf_Y, lf_X + 102, lf_Y)

                    lo_Font.Dispose()
                    lo_Font = New Font("Arial", 8.3!, FontStyle.Regular)
                    lf_X = lf_XForm + 68
                    lf_Y = lf_YForm + 566
                    .DrawString("9.", lo_Font, lo_Brush, lf_X, lf_Y)
                    lo_Font.Dispose()
                    lo_Font = New Font("Arial", 8.5!, FontStyle.Bold)
                    lf_X = lf_XForm + 85
                    lf_Y = lf_YForm + 566
                    .DrawString("MINUS", lo_Font, lo_Brush, lf_X, lf_Y)
                    lo_Font.Dispose()
                    lo_Font = New Font("Arial", 8.5!, FontStyle.Regular)
                    lf_X = lf_XForm + 126
                    lf_Y = lf_YForm + 566
                    .DrawString("APPROVED CREDIT", lo_Font, lo_Brush, lf_X, lf_Y)
                    lf_X = lf_XForm + 245
                    lf_Y = lf_YForm + 577
                    .DrawLine(lo_BorderPen, lf_X, lf_Y, lf_X + 270, lf_Y)
                    lf_X = lf_XForm + 534
                    lf_Y = lf_YForm + 567
                    .DrawString("$", lo_Font, lo_Brush, lf_X, lf_Y)
                    lf_X = lf_XForm + 545
                    lf_Y = lf_YForm + 577
                    .DrawLine(lo_Pen, lf_X, lf_Y, lf_X + 102, lf_Y)

                    lo_Font.Dispose()
                    lo_Font = New Font("Arial", 8.3!, FontStyle.Regular)
                    lf_X = lf_XForm + 61
                    lf_Y = lf_YForm + 588
                    .DrawString("10.", lo_Font, lo_Brush, lf_X, lf_Y)
                    lo_Font.Dispose()
                    lo_Font = New Font("Arial", 8.5!, FontStyle.Bold)
                    lf_X = lf_XForm + 85
                    lf_Y = lf_YForm + 588
                    .DrawString("EQUALS", lo_Font, lo_Brush, lf_X, lf_Y)
                    lo_Font.Dispose()
                    lo_Font = New Font("Arial", 8.5!, FontStyle.Regular)
                    lf_X = lf_XForm + 136
                    lf_Y = lf_YForm + 588
                    .DrawString("TOTAL REMITTANCE AMOUNT", lo_Font, lo_Brush, lf_X, lf_Y)
                    lo_Font.Dispose()
                    lo_Font = New Font("Arial", 7.5!, FontStyle.Regular)
                    lf_X = lf_XForm + 310
                    lf_Y = lf_YForm + 589
                    .DrawString("(Make check or money order payable to", lo_Font, lo_Brush, lf_X, lf_Y)
                    lo_Font.Dispose()
                    lo_Font = New Font("Arial", 8.0!, FontStyle.Bold)
                    lf_X = lf_XForm + 500
                    lf_Y = lf_YForm + 588
                    .DrawString("'DOES')", lo_Font, lo_Brush, lf_X, lf_Y)
                    lf_X = lf_XForm + 560
                    lf_Y = lf_YForm + 598
                    .DrawLine(lo_BorderPen, lf_X, lf_Y, lf_X + 90, lf_Y)
                    lo_Font.Dispose()
                    lo_Font = New Font("Arial", 8.5!, FontStyle.Regular)
                    lf_X = lf_XForm + 677
                    lf_Y = lf_YForm + 587
                    .DrawString("$", lo_Font, lo_Brush, lf_X, lf_Y)
                    lf_X = lf_XForm + 690
                    lf_Y = lf_YForm + 598
                    .DrawLine(lo_Pen, lf_X, lf_Y, lf_X + 95, lf_Y)

                    lf_X = lf_XForm + 51
                    lf_Y = lf_YForm + 613
                    ' Status-changes banner, built like the instruction banner: a fill one unit
                    ' inside the frame, then rules on its top and bottom edges drawn over it.
                    .FillRectangle(lo_FillBrush, lf_X, lf_Y, 743, 20)
                    lf_X = lf_XForm + 50
                    lf_Y = lf_YForm + 613
                    .DrawLine(lo_Pen, lf_X, lf_Y, lf_X + 745, lf_Y)
                    lf_X = lf_XForm + 50
                    lf_Y = lf_YForm + 633
                    .DrawLine(lo_Pen, lf_X, lf_Y, lf_X + 745, lf_Y)
                    lo_Font.Dispose()
                    lo_Font = New Font("Arial", 8.5!, FontStyle.Bold)
                    lf_X = lf_XForm + 345
                    lf_Y = lf_YForm + 616
                    .DrawString("STATUS CHANGES", lo_Font, lo_Brush, lf_X, lf_Y)

                    lo_Font.Dispose()
                    lo_Font = New Font("Arial", 8.7!, FontStyle.Regular)
                    lf_X = lf_XForm + 61
                    lf_Y = lf_YForm + 642
                    .DrawString("11.  ENTER THE APPROPRIATE INFORMATION IF ANY CHANGE HAS OCCURRED:", lo_Font, lo_Brush, lf_X, lf_Y)

                    lf_X = lf_XForm + 80
                    lf_Y = lf_YForm + 658
                    ' Status grid: a 695 by 163 box from y 658 to 821. The loop adds five rules at
                    ' 685, 712, 739, 766 and 793 (685 plus 27 per step for counter 0 to 4), giving
                    ' six rows, and x 427 splits them into left and right halves. The labels sit
                    ' at 666 plus multiples of 27, eight units below each row's top.
                    .DrawRectangle(lo_Pen, lf_X, lf_Y, 695, 163)
                    For li_Counter As Integer = 0 To 4
                        lf_X = lf_XForm + 80
                        lf_Y = lf_YForm + 685 + (li_Counter * 27)
                        .DrawLine(lo_Pen, lf_X, lf_Y, lf_X + 695, lf_Y)
                    Next
                    lf_X = lf_XForm + 427
                    lf_Y = lf_YForm + 658
                    .DrawLine(lo_Pen, lf_X, lf_Y, lf_X, lf_Y + 163)
                    lo_Font.Dispose()
                    lo_Font = New Font("Arial", 7.5!, FontStyle.Regular)
                    lf_X = lf_XForm + 86
                    lf_Y = lf_YForm + 666
                    .DrawString("ENTITY NAME:", lo_Font, lo_Brush, lf_X, lf_Y)
                    lf_X = lf_XForm + 86
                    lf_Y = lf_YForm + 693
                    .DrawString("ADDRESS LINE 1:", lo_Font, lo_Brush, lf_X, lf_Y)
                    lf_X = lf_XForm + 86
                    lf_Y = lf_YForm + 720
                    .DrawString("CITY:", lo_Font, lo_Brush, lf_X, lf_Y)
                    lf_X = lf_XForm + 86
                    lf_Y = lf_YForm + 747
                    .DrawString("CONTACT NAME:", lo_Font, lo_Brush, lf_X, lf_Y)
                    lf_X = lf_XForm + 86
                    lf_Y = lf_YForm + 774
                    .DrawString("BUSINESS TELEPHONE:", lo_Font, lo_Brush, lf_X, lf_Y)
                    lf_X = lf_XForm + 86
                    lf_Y = lf_YForm + 801
                    .DrawString("EMAIL ADDRESS:", lo_Font, lo_Brush, lf_X, lf_Y)

                    lf_X = lf_XForm + 434
                    lf_Y = lf_YForm + 666
                    .DrawString("TRADE NAME:", lo_Font, lo_Brush, lf_X, lf_Y)
                    lf_X = lf_XForm + 434
                    lf_Y = lf_YForm + 693
                    .DrawString("ADDRESS LINE :", lo_Font, lo_Brush, lf_X, lf_Y)
                    lf_X = lf_XForm + 434
                    lf_Y = lf_YForm + 720
                    .DrawString("STATE:", lo_Font, lo_Brush, lf_X, lf_Y)
                    lf_X = lf_XForm + 610
                    lf_Y = lf_YForm + 720
                    .DrawString("ZIP CODE:", lo_Font, lo_Brush, lf_X, lf_Y)
                    lf_X = lf_XForm + 434
                    lf_Y = lf_YForm + 747
                    .DrawString("CONTACT TELEPHONE:", lo_Font, lo_Brush, lf_X, lf_Y)
                    lf_X = lf_XForm + 434
                    lf_Y = lf_YForm + 774
                    .DrawString("BUSINESS FAX:", lo_Font, lo_Brush, lf_X, lf_Y)
                    lf_X = lf_XForm + 434
                    lf_Y = lf_YForm + 801
                    .DrawString("NEW FEIN:", lo_Font, lo_Brush, lf_X, lf_Y)

                    lo_Font.Dispose()
                    lo_Font = New Font("Arial", 8.7!, FontStyle.Regular)
                    lf_X = lf_XForm + 61
                    lf_Y = lf_YForm + 832
                    .DrawString("12.  IF YOU HAVE SOLD OR TRANSFERRED YOUR BUSINESS, enter date of sale or transfer:", lo_Font, lo_Brush, lf_X, lf_Y)
                    lf_X = lf_XForm + 650
                    lf_Y = lf_YForm + 835
                    ' The slashes, the 110-wide line and the "Month Day Year" caption under it
                    ' form a date blank. Neither data block prints anything into items 11 to 13,
                    ' so these fields stay empty for hand entry.
                    .DrawString("/         /", lo_Font, lo_Brush, lf_X, lf_Y)
                    lf_X = lf_XForm + 619
                    lf_Y = lf_YForm + 847
                    .DrawLine(lo_Pen, lf_X, lf_Y, lf_X + 110, lf_Y)
                    lo_Font.Dispose()
                    lo_Font = New Font("Arial", 7.3!, FontStyle.Regular)
                    lf_X = lf_XForm + 624
                    lf_Y = lf_YForm + 847
                    .DrawString("Month     Day    Year", lo_Font, lo_Brush, lf_X, lf_Y)

                    lo_Font.Dispose()
                    lo_Font = New Font("Arial", 8.7!, FontStyle.Regular)
                    lf_X = lf_XForm + 90
                    lf_Y = lf_YForm + 867
                    .DrawString("IF NO LONGER IN BUSINESS, enter date wages last paid in DC:", lo_Font, lo_Brush, lf_X, lf_Y)
                    lf_X = lf_XForm + 450
                    lf_Y = lf_YForm + 878
                    .DrawLine(lo_BorderPen, lf_X, lf_Y, lf_X + 140, lf_Y)
                    lf_X = lf_XForm + 650
                    lf_Y = lf_YForm + 870
                    .DrawString("/         /", lo_Font, lo_Brush, lf_X, lf_Y)
                    lf_X = lf_XForm + 619
                    lf_Y = lf_YForm + 882
                    .DrawLine(lo_Pen, lf_X, lf_Y, lf_X + 110, lf_Y)
                    lo_Font.Dispose()
                    lo_Font = New Font("Arial", 7.3!, FontStyle.Regular)
                    lf_X = lf_XForm + 622
                    lf_Y = lf_YForm + 882
                    .DrawString("Month     Day    Year", lo_Font, lo_Brush, lf_X, lf_Y)

                    lo_Font.Dispose()
                    lo_Font = New Font("Arial", 8.7!, FontStyle.Regular)
                    lf_X = lf_XForm + 61
                    lf_Y = lf_YForm + 895
                    .DrawString("13.  DESCRIBE ANY OTHER CHANGE IN STATUS:", lo_Font, lo_Brush, lf_X, lf_Y)
                    lf_X = lf_XForm + 370
                    lf_Y = lf_YForm + 911
                    .DrawLine(lo_Pen, lf_X, lf_Y, lf_X + 416, lf_Y)

                    lf_X = lf_XForm + 51
                    lf_Y = lf_YForm + 938
                    ' Certification banner, again filled first and then ruled on its top and
                    ' bottom edges.
                    .FillRectangle(lo_FillBrush, lf_X, lf_Y, 743, 23)
                    lf_X = lf_XForm + 50
                    lf_Y = lf_YForm + 938
                    .DrawLine(lo_Pen, lf_X, lf_Y, lf_X + 745, lf_Y)
                    lf_X = lf_XForm + 50
                    lf_Y = lf_YForm + 961
                    .DrawLine(lo_Pen, lf_X, lf_Y, lf_X + 745, lf_Y)
                    lo_Font.Dispose()
                    lo_Font = New Font("Arial", 8.5!, FontStyle.Bold)
                    lf_X = lf_XForm + 355
                    lf_Y = lf_YForm + 944
                    .DrawString("CERTIFICATION", lo_Font, lo_Brush, lf_X, lf_Y)

                    lf_X = lf_XForm + 60
                    lf_Y = lf_YForm + 969
                    .DrawString("I CERTIFY THAT THE INFORMATION CONTAINED IN THIS REPORT AND ANY WAGE REPORT(S) ATTACHED HERETO IS", lo_Font, lo_Brush, lf_X, lf_Y)
                    lf_X = lf_XForm + 60
                    lf_Y = lf_YForm + 983
                    .DrawString("TRUE AND CORRECT AND THAT NO PART OF THE TAX WAS OR IS TO BE DEDUCTED FROM THE WORKER'S WAGES.", lo_Font, lo_Brush, lf_X, lf_Y)

                    lf_X = lf_XForm + 50
                    lf_Y = lf_YForm + 999
                    ' Signature grid. The rules at 999 and 1027 make two rows. The divider at x
                    ' 395 runs 58 down to the frame bottom, splitting both rows. The divider at
                    ' 646 runs only 27, so only the top row gains a DATE cell. The body data block
                    ' prints telephone, name and title into these cells.
                    .DrawLine(lo_Pen, lf_X, lf_Y, lf_X + 745, lf_Y)
                    lf_X = lf_XForm + 50
                    lf_Y = lf_YForm + 1027
                    .DrawLine(lo_Pen, lf_X, lf_Y, lf_X + 745, lf_Y)
                    lf_X = lf_XForm + 395
                    lf_Y = lf_YForm + 999
                    .DrawLine(lo_Pen, lf_X, lf_Y, lf_X, lf_Y + 58)
                    lf_X = lf_XForm + 646
                    lf_Y = lf_YForm + 999
                    .DrawLine(lo_Pen, lf_X, lf_Y, lf_X, lf_Y + 27)

                    lo_Font.Dispose()
                    lo_Font = New Font("Arial", 7.5!, FontStyle.Regular)
                    lf_X = lf_XForm + 55
                    lf_Y = lf_YForm + 1003
                    .DrawString("SIGNATURE:", lo_Font, lo_Brush, lf_X, lf_Y)
                    lf_X = lf_XForm + 52
                    lf_Y = lf_YForm + 1029
                    .DrawString("PRINT NAME:", lo_Font, lo_Brush, lf_X, lf_Y)
                    lf_X = lf_XForm + 404
                    lf_Y = lf_YForm + 1003
                    .DrawString("TELEPHONE:", lo_Font, lo_Brush, lf_X, lf_Y)
                    lf_X = lf_XForm + 404
                    lf_Y = lf_YForm + 1029
                    .DrawString("TITLE:", lo_Font, lo_Brush, lf_X, lf_Y)
                    lf_X = lf_XForm + 651
                    lf_Y = lf_YForm + 1003
                    .DrawString("DATE:", lo_Font, lo_Brush, lf_X, lf_Y)

                    lo_Font.Dispose()
                    lo_Font = New Font("Arial", 10.5!, FontStyle.Regular)
                    lf_X = lf_XForm + 370
                    lf_Y = lf_YForm + 1065
                    .DrawString("Page 1", lo_Font, lo_Brush, lf_X, lf_Y)
                    lo_Font.Dispose()
                    lo_Font = New Font("Arial", 8.5!, FontStyle.Bold)
                    lf_X = lf_XForm + 670
                    lf_Y = lf_YForm + 1060
                    .DrawString("uc30p1.frm rev 02/06", lo_Font, lo_Brush, lf_X, lf_Y)
                    ' The last font and the logo bitmap are disposed here, inside the branch that
                    ' created them, because both are declared only within this Case.
                    lo_Font.Dispose()
                    lo_Image.Dispose()

            End Select

            ' Print DATA
            Select Case ao_Control.PrintOption

                ' Header identification values, printed for DataWithLabel and FormAndData.
                ' DataOnly skips this block, so with DataOnly the header cells and the item 5 rate
                ' stay blank and only the body figures print.
                Case PrintOption.DataWithLabel, PrintOption.FormAndData

                    Dim lsData As String
                    Dim lf_X, lf_Y As Single
                    Dim lo_Node As System.Xml.XmlNode

                    ' Each path starts with //, which finds the first matching element anywhere in
                    ' the document. If the element is missing, SelectSingleNode returns Nothing
                    ' and reading InnerText throws, so the XML must carry every path used here.
                    lo_Node = ao_Data.SelectSingleNode("//CompanyIdentification/StateAccountUI")
                    lsData = lo_Node.InnerText
                    lf_X = lf_XData + 75
                    lf_Y = lf_YData + 195
                    .DrawString(lsData, ao_BodyFont, lo_Brush, lf_X, lf_Y)

                    ' Name check value: the company name with spaces removed, cut to its first
                    ' four characters. "Blue Sky Ltd" becomes "BlueSkyLtd" and prints as "Blue"; a
                    ' name of four characters or fewer prints whole.
                    lo_Node = ao_Data.SelectSingleNode("//CompanyIdentification/Company")
                    lsData = lo_Node.InnerText
                    lsData = lsData.Replace(" ", "")
                    If lsData.Length > 4 Then lsData = lsData.Substring(0, 4)
                    lf_X = lf_XData + 190
                    lf_Y = lf_YData + 195
                    .DrawString(lsData, ao_BodyFont, lo_Brush, lf_X, lf_Y)

                    lo_Node = ao_Data.SelectSingleNode("//UIData/Rate")
                    ' CDec requires numeric text. The format keeps at least two and at most six
                    ' decimals, and the backslash makes % a literal character instead of a
                    ' multiply-by-100 instruction: 2.7 prints as 2.70%, and 0.1234567 as
                    ' 0.123457%.
                    lsData = Format(CDec(lo_Node.InnerText), "#0.00####\%")
                    Dim lf_A As Single
                    lf_A = lf_XData + 240
                    lo_TestSize = .MeasureString(lsData, ao_BodyFont)
                    ' Right alignment: MeasureString gives the rendered width, and subtracting it
                    ' from the column edge makes every value end at x 240 past the data origin. A
                    ' value 38 wide is drawn from 202.
                    lf_X = lf_A - lo_TestSize.Width
                    lf_Y = lf_YData + 225
                    .DrawString(lsData, ao_BodyFont, lo_Brush, lf_X, lf_Y)

                    lo_Node = ao_Data.SelectSingleNode("//UIData/Wagebase")
                    ' The wagebase is printed exactly as stored, with no numeric formatting,
                    ' right-aligned to the same edge as the rate above it.
                    lsData = lo_Node.InnerText
                    lf_A = lf_XData + 240
                    lo_TestSize = .MeasureString(lsData, ao_BodyFont)
                    lf_X = lf_A - lo_TestSize.Width
                    lf_Y = lf_YData + 260
                    .DrawString(lsData, ao_BodyFont, lo_Brush, lf_X, lf_Y)

                    lf_X = lf_XData + 262
                    lf_Y = lf_YData + 185
                    lo_Node = ao_Data.SelectSingleNode("//CompanyIdentification/Company")
                    lsData = lo_Node.InnerText.ToUpper
                    .DrawString(lsData, ao_BodyFont, lo_Brush, lf_X, lf_Y)

                    Dim lo_Address As New cAddress

                    ' cAddress receives the five address parts upper-cased. Each node, Street2
                    ' included, must exist even when empty, since InnerText is read without a
                    ' check.
                    lo_Address.Street1 = ao_Data.SelectSingleNode("//CompanyIdentification/Street1").InnerText.ToUpper
                    lo_Address.Street2 = ao_Data.SelectSingleNode("//CompanyIdentification/Street2").InnerText.ToUpper
                    lo_Address.City = ao_Data.SelectSingleNode("//CompanyIdentification/City").InnerText.ToUpper
                    lo_Address.State = ao_Data.SelectSingleNode("//CompanyIdentification/State").InnerText.ToUpper
                    lo_Address.PostalCode = ao_Data.SelectSingleNode("//CompanyIdentification/PostalCode").InnerText.ToUpper

                    For li_Counter As Integer = 0 To lo_Address.Lines.GetUpperBound(0)
                        lf_X = lf_XData + 262
                        ' The first address line sits one line spacing below the company name at
                        ' 185, and each line after it one more spacing lower. With a spacing of
                        ' 12, the lines fall at 197, 209, 221 and so on.
                        lf_Y = lf_YData + 185 + ln_LineSpacing + (li_Counter * ln_LineSpacing)
                        .DrawString(lo_Address.Lines(li_Counter), ao_BodyFont, lo_Brush, lf_X, lf_Y)
                    Next

                    ' FEIN, quarter-ending and due-date values all end at x 780, inside the right
                    ' header column, which ends at 795.
                    lo_Node = ao_Data.SelectSingleNode("//CompanyIdentification/FEIN")
                    lsData = lo_Node.InnerText
                    lf_A = lf_XData + 780
                    lo_TestSize = .MeasureString(lsData, ao_BodyFont)
                    lf_X = lf_A - lo_TestSize.Width
                    lf_Y = lf_YData + 194
                    .DrawString(lsData, ao_BodyFont, lo_Brush, lf_X, lf_Y)

                    Dim lo_Date As Date
                    lo_Node = ao_Data.SelectSingleNode("//ReportPeriod/EndDate")
                    ' CDate parses the text by the current culture's date rules, so the stored
                    ' value must be in a form that culture accepts. It is then re-printed as
                    ' two-digit month and day and four-digit year.
                    lo_Date = CDate(lo_Node.InnerText)
                    lsData = Format(lo_Date, "MM/dd/yyyy")
                    lf_A = lf_XData + 780
                    lo_TestSize = .MeasureString(lsData, ao_BodyFont)
                    lf_X = lf_A - lo_TestSize.Width
                    lf_Y = lf_YData + 225
                    .DrawString(lsData, ao_BodyFont, lo_Brush, lf_X, lf_Y)

                    lo_Node = ao_Data.SelectSingleNode("//ReportPeriod/DueDate")
                    lo_Date = CDate(lo_Node.InnerText)
                    lsData = Format(lo_Date, "MM/dd/yyyy")
                    lf_A = lf_XData + 780
                    lo_TestSize = .MeasureString(lsData, ao_BodyFont)
                    lf_X = lf_A - lo_TestSize.Width
                    lf_Y = lf_YData + 260
                    .DrawString(lsData, ao_BodyFont, lo_Brush, lf_X, lf_Y)

                    lo_Node = ao_Data.SelectSingleNode("//UIData/Rate")
                    ' Unlike the TAX RATE cell, the rate here is the raw stored text with no %
                    ' sign, because the form already prints "%)" just after this blank.
                    lsData = lo_Node.InnerText
                    lf_A = lf_XData + 420
                    lo_TestSize = .MeasureString(lsData, ao_BodyFont)
                    lf_X = lf_A - lo_TestSize.Width
                    lf_Y = lf_YData + 476
                    .DrawString(lsData, ao_BodyFont, lo_Brush, lf_X, lf_Y)

            End Select

            ' Print page
            Select Case ao_Control.PrintOption

                ' Body data, printed for every option except FormOnly. DataOnly relies on this
                ' block alone to fill a pre-printed page.
                Case PrintOption.DataOnly, PrintOption.DataWithLabel, _
                    PrintOption.FormAndData

                    Dim lsData As String
                    Dim lf_X, lf_Y As Single
                    Dim lf_Right As Single
                    Dim lo_Node As System.Xml.XmlNode

                    ' Monthly worker counts are printed as stored, each right-aligned to its own
                    ' month cell.
                    lo_Node = ao_Data.SelectSingleNode("//NumberOfEmployees/Month1")
                    lsData = lo_Node.InnerText
                    lf_Right = lf_XData + 568
                    lo_TestSize = .MeasureString(lsData, ao_BodyFont)
                    lf_X = lf_Right - lo_TestSize.Width
                    lf_Y = lf_YData + 339
                    .DrawString(lsData, ao_BodyFont, lo_Brush, lf_X, lf_Y)

                    lo_Node = ao_Data.SelectSingleNode("//NumberOfEmployees/Month2")
                    lsData = lo_Node.InnerText
                    lf_Right = lf_XData + 628
                    lo_TestSize = .MeasureString(lsData, ao_BodyFont)
                    lf_X = lf_Right - lo_TestSize.Width
                    lf_Y = lf_YData + 339
                    .DrawString(lsData, ao_BodyFont, lo_Brush, lf_X, lf_Y)

                    lo_Node = ao_Data.SelectSingleNode("//NumberOfEmployees/Month3")
                    lsData = lo_Node.InnerText
                    lf_Right = lf_XData + 686
                    lo_TestSize = .MeasureString(lsData, ao_BodyFont)
                    lf_X = lf_Right - lo_TestSize.Width
                    lf_Y = lf_YData + 339
                    .DrawString(lsData, ao_BodyFont, lo_Brush, lf_X, lf_Y)

                    ' SubjectWages fills item 2 (total wages) on the outer amount column.
                    lo_Node = ao_Data.SelectSingleNode("//UIData/SubjectWages")
                    lsData = lo_Node.InnerText
                    lf_Right = lf_XData + 775
                    lo_TestSize = .MeasureString(lsData, ao_BodyFont)
                    lf_X = lf_Right - lo_TestSize.Width
                    lf_Y = lf_YData + 362
                    .DrawString(lsData, ao_BodyFont, lo_Brush, lf_X, lf_Y)

                    lo_Node = ao_Data.SelectSingleNode("//Options/MagMedia")
                    ' CBool accepts True or False text or a number (0 is False, any other number
                    ' True); other text throws. True marks the YES box and anything else the NO
                    ' box, so one X is printed either way.
                    If CBool(lo_Node.InnerText) Then
                        lf_X = lf_XData + 565
                        lf_Y = lf_YData + 388
                        .DrawString("X", ao_BodyFont, lo_Brush, lf_X, lf_Y)
                    Else
                        lf_X = lf_XData + 645
                        lf_Y = lf_YData + 388
                        .DrawString("X", ao_BodyFont, lo_Brush, lf_X, lf_Y)
                    End If

                    lo_Node = ao_Data.SelectSingleNode("//Options/SelfInsured")
                    ' Items 3 to 10 print only when SelfInsured is false, matching the banner that
                    ' sends self-insured employers to item 11. For a self-insured employer these
                    ' amounts stay blank and none of their nodes is read, so they may be absent
                    ' from the XML.
                    If Not CBool(lo_Node.InnerText) Then

                        ' ExcessWages fills item 3 and TaxableWages item 4. The amounts are
                        ' printed as stored; this code does not check that item 4 equals item 2
                        ' minus item 3.
                        lo_Node = ao_Data.SelectSingleNode("//UIData/ExcessWages")
                        lsData = lo_Node.InnerText
                        lf_Right = lf_XData + 775
                        lo_TestSize = .MeasureString(lsData, ao_BodyFont)
                        lf_X = lf_Right - lo_TestSize.Width
                        lf_Y = lf_YData + 427
                        .DrawString(lsData, ao_BodyFont, lo_Brush, lf_X, lf_Y)

                        lo_Node = ao_Data.SelectSingleNode("//UIData/TaxableWages")
                        lsData = lo_Node.InnerText
                        lf_Right = lf_XData + 775
                        lo_TestSize = .MeasureString(lsData, ao_BodyFont)
                        lf_X = lf_Right - lo_TestSize.Width
                        lf_Y = lf_YData + 453
                        .DrawString(lsData, ao_BodyFont, lo_Brush, lf_X, lf_Y)

                        ' TaxDue, AATaxDue, Interest, Penalty and Credit fill items 5 to 9 on the
                        ' inner column, each right-aligned to 635 and dropped about 21 per row to
                        ' sit on its answer line.
                        lo_Node = ao_Data.SelectSingleNode("//UIData/TaxDue")
                        lsData = lo_Node.InnerText
                        lf_Right = lf_XData + 635
                        lo_TestSize = .MeasureString(lsData, ao_BodyFont)
                        lf_X = lf_Right - lo_TestSize.Width
                        lf_Y = lf_YData + 476
                        .DrawString(lsData, ao_BodyFont, lo_Brush, lf_X, lf_Y)

                        lo_Node = ao_Data.SelectSingleNode("//UIData/AATaxDue")
                        lsData = lo_Node.InnerText
                        lf_Right = lf_XData + 635
                        lo_TestSize = .MeasureString(lsData, ao_BodyFont)
                        lf_X = lf_Right - lo_TestSize.Width
                        lf_Y = lf_YData + 498
                        .DrawString(lsData, ao_BodyFont, lo_Brush, lf_X, lf_Y)

                        lo_Node = ao_Data.SelectSingleNode("//UIData/Interest")
                        lsData = lo_Node.InnerText
                        lf_Right = lf_XData + 635
                        lo_TestSize = .MeasureString(lsData, ao_BodyFont)
                        lf_X = lf_Right - lo_TestSize.Width
                        lf_Y = lf_YData + 519
                        .DrawString(lsData, ao_BodyFont, lo_Brush, lf_X, lf_Y)

                        lo_Node = ao_Data.SelectSingleNode("//UIData/Penalty")
                        lsData = lo_Node.InnerText
                        lf_Right = lf_XData + 635
                        lo_TestSize = .MeasureString(lsData, ao_BodyFont)
                        lf_X = lf_Right - lo_TestSize.Width
                        lf_Y = lf_YData + 540
                        .DrawString(lsData, ao_BodyFont, lo_Brush, lf_X, lf_Y)

                        lo_Node = ao_Data.SelectSingleNode("//UIData/Credit")
                        lsData = lo_Node.InnerText
                        lf_Right = lf_XData + 635
                        lo_TestSize = .MeasureString(lsData, ao_BodyFont)
                        lf_X = lf_Right - lo_TestSize.Width
                        lf_Y = lf_YData + 561
                        .DrawString(lsData, ao_BodyFont, lo_Brush, lf_X, lf_Y)

                        ' Remittance fills item 10 on the outer column, right-aligned to 775 like
                        ' items 2 to 4.
                        lo_Node = ao_Data.SelectSingleNode("//UIData/Remittance")
                        lsData = lo_Node.InnerText
                        lf_Right = lf_XData + 775
                        lo_TestSize = .MeasureString(lsData, ao_BodyFont)
                        lf_X = lf_Right - lo_TestSize.Width
                        lf_Y = lf_YData + 582
                        .DrawString(lsData, ao_BodyFont, lo_Brush, lf_X, lf_Y)
                    End If

                    ' Signatory fields are printed for every data option and are not affected by
                    ' SelfInsured. They are left-aligned at fixed points inside the signature grid
                    ' cells.
                    lo_Node = ao_Data.SelectSingleNode("//Signatory/Telephone")
                    lsData = lo_Node.InnerText
                    lf_X = lf_XData + 480
                    lf_Y = lf_YData + 1008
                    .DrawString(lsData, ao_BodyFont, lo_Brush, lf_X, lf_Y)

                    lo_Node = ao_Data.SelectSingleNode("//Signatory/Name")
                    lsData = lo_Node.InnerText
                    lf_X = lf_XData + 130
                    lf_Y = lf_YData + 1037
                    .DrawString(lsData, ao_BodyFont, lo_Brush, lf_X, lf_Y)

                    lo_Node = ao_Data.SelectSingleNode("//Signatory/Title")
                    lsData = lo_Node.InnerText
                    lf_X = lf_XData + 450
                    lf_Y = lf_YData + 1037
                    .DrawString(lsData, ao_BodyFont, lo_Brush, lf_X, lf_Y)
            End Select
        End With
        ' Pens and brushes are created once per call and released here after the With block. The
        ' surface itself is not disposed here.
        lo_Pen.Dispose()
        lo_BorderPen.Dispose()
        lo_Brush.Dispose()
        lo_FillBrush.Dispose()
    End Sub
    ''' <summary>
    ''' Draws an employee wage listing page. The form layer repeats the page 1 header with a shorter
    ''' frame and adds an 18-plus-8 line wage grid. The header data layer prints the same
    ''' identification values as page 1 without the item 5 rate. The body layer lists employees from
    ''' the Page node numbered one below ai_Page and then the page total.
    ''' </summary>
    Public Shared Sub PrintPageX(ByVal ao_Control As FormControlType, _
        ByVal ao_Data As System.Xml.XmlDocument, _
        ByVal ai_Page As Integer, _
        ByVal ao_BodyFont As System.Drawing.Font)
        ' XY coordinates (used for absolute placement on the page)
        Dim lf_XForm, lf_YForm As Single
        Dim lf_XData, lf_YData As Single

        lf_XForm = 0.0! : lf_YForm = 0.0!
        lf_XForm += ao_Control.FormOffset.X
        lf_YForm += ao_Control.FormOffset.Y - 15       'to account for vertical spacing of pre-printed labels
        lf_XData = 0.0! : lf_YData = 0.0!
        lf_XData += ao_Control.DataOffset.X
        lf_YData += ao_Control.DataOffset.Y - 15       'to account for vertical spacing of pre-printed labels

        ' Colors
        Dim li_Background As Integer = &HED + (100 - ao_Control.RelativeShade)
        ' Same shade rule as PrintPage1 (237 plus 100 minus RelativeShade, capped at 255), so the
        ' shaded title cell matches from page to page.
        If li_Background > 255 Then
            li_Background = 255
            If li_Background < 0 Then li_Background = 0
        End If

        ' Graphic instruments
        Dim lo_Brush As Brush
        Dim lo_FillBrush As Brush
        Dim lo_Pen As Pen
        Dim lo_BorderPen As Pen

        ' Declarations
        Dim ln_LineSpacing As Single   '  actual line spacing based on the selected Font
        Dim lo_Color As System.Drawing.Color
        lo_Color = System.Drawing.Color.FromArgb(255, li_Background, li_Background, li_Background)
        lo_Pen = New Pen(Color.Black)
        lo_BorderPen = New Pen(Color.Black)
        lo_BorderPen.DashStyle = System.Drawing.Drawing2D.DashStyle.Dot
        lo_Brush = New SolidBrush(Color.Black)
        lo_FillBrush = New SolidBrush(lo_Color)

        ' Objects
        With ao_Control.Surface

            ' font for measuring line spacing
            Dim lo_TestSize As SizeF = .MeasureString("X", ao_BodyFont)
            ' Computed as on page 1. Here the only use is the address loop in the header data
            ' block.
            ln_LineSpacing = lo_TestSize.Height * 0.8!

            ' depending on the option, print the constant borders & lines & boxes
            Select Case ao_Control.PrintOption

                ' Form layer for the listing page. Its header section reuses page 1's coordinates,
                ' so both pages line up on the same paper.
                Case PrintOption.FormOnly, PrintOption.FormAndData

                    Dim lo_FormImages As New frmImages
                    Dim lo_Image As System.Drawing.Bitmap = _
                        New System.Drawing.Bitmap(lo_FormImages.picDC_UC30.Image)
                    lo_FormImages.Dispose()
                    lo_Image.MakeTransparent(Color.White)
                    Dim lf_X, lf_Y As Single

                    'DOES LOGO
                    lf_X = lf_XForm + 393
                    lf_Y = lf_YForm + 48
                    .DrawImage(lo_Image, lf_X, lf_Y, 65, 55)

                    'HEADLINES
                    Dim lo_Font As New Font("Arial", 12.2!, FontStyle.Bold)
                    lf_X = lf_XForm + 50
                    lf_Y = lf_YForm + 79
                    .DrawString("Government of the District of Columbia", lo_Font, lo_Brush, lf_X, lf_Y)
                    lf_X = lf_XForm + 487
                    lf_Y = lf_YForm + 79
                    .DrawString("Department of Employment Services", lo_Font, lo_Brush, lf_X, lf_Y)

                    'BEGINNING ADDRESS BOX
                    lf_X = lf_XForm + 50
                    lf_Y = lf_YForm + 104
                    .DrawLine(lo_Pen, lf_X, lf_Y, lf_X + 745, lf_Y)
                    lf_X = lf_XForm + 50
                    lf_Y = lf_YForm + 123
                    ' Here the frame covers only the header: 156 tall, ending at 279. The title
                    ' dividers run the same 156 to meet it. On page 1 the frame encloses the whole
                    ' page, and a separate rule closes the header at 280.
                    .DrawRectangle(lo_Pen, lf_X, lf_Y, 745, 156)
                    lo_Font.Dispose()
                    lo_Font = New Font("Arial", 7.0!, FontStyle.Regular)
                    lf_X = lf_XForm + 50
                    lf_Y = lf_YForm + 109
                    .DrawString("Office of Unemployment Compensation", lo_Font, lo_Brush, lf_X, lf_Y)
                    lf_X = lf_XForm + 233
                    lf_Y = lf_YForm + 109
                    .DrawString("P.O. Box 96664", lo_Font, lo_Brush, lf_X, lf_Y)
                    lf_X = lf_XForm + 319
                    lf_Y = lf_YForm + 109
                    .DrawString("Washington, DC", lo_Font, lo_Brush, lf_X, lf_Y)
                    lf_X = lf_XForm + 405
                    lf_Y = lf_YForm + 109
                    .DrawString("20090-6664", lo_Font, lo_Brush, lf_X, lf_Y)
                    lf_X = lf_XForm + 480
                    lf_Y = lf_YForm + 109
                    .DrawString("Telephone:", lo_Font, lo_Brush, lf_X, lf_Y)
                    lf_X = lf_XForm + 536
                    lf_Y = lf_YForm + 109
                    .DrawString("Local: (202) 698-7550", lo_Font, lo_Brush, lf_X, lf_Y)
                    lf_X = lf_XForm + 668
                    lf_Y = lf_YForm + 109
                    .DrawString("Toll Free: (877) 319-7346", lo_Font, lo_Brush, lf_X, lf_Y)
                    lf_X = lf_XForm + 255
                    lf_Y = lf_YForm + 123
                    .FillRectangle(lo_FillBrush, lf_X, lf_Y, 315, 55)
                    lf_X = lf_XForm + 255
                    lf_Y = lf_YForm + 123
                    .DrawLine(lo_Pen, lf_X, lf_Y, lf_X, lf_Y + 156)
                    lf_X = lf_XForm + 570
                    lf_Y = lf_YForm + 123
                    .DrawLine(lo_Pen, lf_X, lf_Y, lf_X, lf_Y + 156)

                    lf_X = lf_XForm + 50
                    lf_Y = lf_YForm + 178
                    .DrawLine(lo_Pen, lf_X, lf_Y, lf_X + 745, lf_Y)
                    lf_X = lf_XForm + 50
                    lf_Y = lf_YForm + 215
                    .DrawLine(lo_Pen, lf_X, lf_Y, lf_X + 205, lf_Y)
                    lf_X = lf_XForm + 176
                    lf_Y = lf_YForm + 178
                    .DrawLine(lo_Pen, lf_X, lf_Y, lf_X, lf_Y + 37)
                    lf_X = lf_XForm + 50
                    lf_Y = lf_YForm + 246
                    .DrawLine(lo_Pen, lf_X, lf_Y, lf_X + 205, lf_Y)
                    lf_X = lf_XForm + 570
                    lf_Y = lf_YForm + 213
                    .DrawLine(lo_Pen, lf_X, lf_Y, lf_X + 225, lf_Y)
                    lf_X = lf_XForm + 570
                    lf_Y = lf_YForm + 246
                    .DrawLine(lo_Pen, lf_X, lf_Y, lf_X + 225, lf_Y)
                    lo_Font.Dispose()
                    lo_Font = New Font("Arial", 7.5!, FontStyle.Regular)
                    lf_X = lf_XForm + 55
                    lf_Y = lf_YForm + 124
                    .DrawString("FORM ID:", lo_Font, lo_Brush, lf_X, lf_Y)
                    lo_Font.Dispose()
                    lo_Font = New Font("Arial", 8.0!, FontStyle.Bold)
                    lf_X = lf_XForm + 104
                    lf_Y = lf_YForm + 147
                    .DrawString("DOES-UC30", lo_Font, lo_Brush, lf_X, lf_Y)

                    lo_Font.Dispose()
                    lo_Font = New Font("Arial", 10.7!, FontStyle.Regular)
                    lf_X = lf_XForm + 257
                    lf_Y = lf_YForm + 128
                    .DrawString("EMPLOYER'S QUARTERLY CONTRIBUTION", lo_Font, lo_Brush, lf_X, lf_Y)
                    lf_X = lf_XForm + 336
                    lf_Y = lf_YForm + 147
                    .DrawString("AND WAGE REPORT", lo_Font, lo_Brush, lf_X, lf_Y)
                    lo_Font.Dispose()
                    lo_Font = New Font("Arial", 8.0!, FontStyle.Bold)
                    lf_X = lf_XForm + 630
                    lf_Y = lf_YForm + 128
                    .DrawString("POSTMARK DATE", lo_Font, lo_Brush, lf_X, lf_Y)
                    lo_Font.Dispose()
                    lo_Font = New Font("Arial", 7.4!, FontStyle.Regular)
                    lf_X = lf_XForm + 615
                    lf_Y = lf_YForm + 163
                    .DrawString("(DO NOT USE THIS SPACE)", lo_Font, lo_Brush, lf_X, lf_Y)

                    lo_Font.Dispose()
                    lo_Font = New Font("Arial", 7.5!, FontStyle.Regular)
                    lf_X = lf_XForm + 55
                    lf_Y = lf_YForm + 180
                    .DrawString("EMPLOYER NUMBER:", lo_Font, lo_Brush, lf_X, lf_Y)
                    lf_X = lf_XForm + 182
                    lf_Y = lf_YForm + 180
                    .DrawString("NAME CHK:", lo_Font, lo_Brush, lf_X, lf_Y)
                    lf_X = lf_XForm + 55
                    lf_Y = lf_YForm + 218
                    .DrawString("TAX RATE:", lo_Font, lo_Brush, lf_X, lf_Y)
                    lf_X = lf_XForm + 55
                    lf_Y = lf_YForm + 249
                    .DrawString("TAXABLE WAGEBASE:", lo_Font, lo_Brush, lf_X, lf_Y)
                    lf_X = lf_XForm + 572
                    lf_Y = lf_YForm + 180
                    .DrawString("FEDERAL IDENTIFICATION NUMBER:", lo_Font, lo_Brush, lf_X, lf_Y)
                    lf_X = lf_XForm + 572
                    lf_Y = lf_YForm + 214
                    .DrawString("QUARTER ENDING:", lo_Font, lo_Brush, lf_X, lf_Y)
                    lf_X = lf_XForm + 572
                    lf_Y = lf_YForm + 248
                    .DrawString("THIS REPORT DUE:", lo_Font, lo_Brush, lf_X, lf_Y)

                    lo_Font.Dispose()
                    lo_Font = New Font("Arial", 10.0!, FontStyle.Bold)
                    lf_X = lf_XForm + 47
                    lf_Y = lf_YForm + 284
                    .DrawString("14. EMPLOYEE WAGE INFORMATION FOR THIS QUARTER", lo_Font, lo_Brush, lf_X, lf_Y)

                    lf_X = lf_XForm + 50
                    lf_Y = lf_YForm + 303
                    ' Wage grid box: 748 wide from x 50 to 798 and 636 tall from y 303 to 939. The
                    ' rule at 334 closes the heading row, and the sub-heading strip runs down to
                    ' the first row line at 352.
                    .DrawRectangle(lo_Pen, lf_X, lf_Y, 748, 636)

                    lf_X = lf_XForm + 50
                    lf_Y = lf_YForm + 334
                    .DrawLine(lo_Pen, lf_X, lf_Y, lf_X + 748, lf_Y)

                    ' Upper block of 18 rules at 352 plus 21.78 per step, the last at about 722.3.
                    ' The product is a Double, narrowed to Single by CSng. The body layer draws
                    ' each employee 5 below the matching rule (357 plus 21.78 times its index), so
                    ' changing one spacing means changing the other.
                    For li_Counter As Integer = 0 To 17
                        lf_X = lf_XForm + 50
                        lf_Y = lf_YForm + 352 + CSng(li_Counter * 21.78)
                        .DrawLine(lo_Pen, lf_X, lf_Y, lf_X + 748, lf_Y)
                    Next

                    ' Lower block of 8 rules from 749.5 with the wider 23.5 step, ending at 914.
                    ' Employees from index 18 on use this spacing in the body layer, drawn 5.5
                    ' below each rule at 755 plus 23.5 per step.
                    For li_Counter As Integer = 0 To 7
                        lf_X = lf_XForm + 50
                        lf_Y = lf_YForm + 749.5! + CSng(li_Counter * 23.5)
                        .DrawLine(lo_Pen, lf_X, lf_Y, lf_X + 748, lf_Y)
                    Next

                    ' Column dividers. x 180 separates the number column from the names and stops
                    ' at the frame bottom. x 640 separates names from wages and runs 673, past the
                    ' frame to 976, to wall in the total cell. x 750 separates dollars from cents
                    ' and starts under the heading row at 334.
                    lf_X = lf_XForm + 180
                    lf_Y = lf_YForm + 303
                    .DrawLine(lo_Pen, lf_X, lf_Y, lf_X, lf_Y + 635)
                    lf_X = lf_XForm + 640
                    lf_Y = lf_YForm + 303
                    .DrawLine(lo_Pen, lf_X, lf_Y, lf_X, lf_Y + 673)
                    lf_X = lf_XForm + 750
                    lf_Y = lf_YForm + 334
                    .DrawLine(lo_Pen, lf_X, lf_Y, lf_X, lf_Y + 642)

                    lo_Font.Dispose()
                    lo_Font = New Font("Arial", 8.0!, FontStyle.Bold)
                    lf_X = lf_XForm + 73
                    lf_Y = lf_YForm + 311
                    .DrawString("EMPLOYEE", lo_Font, lo_Brush, lf_X, lf_Y)
                    lf_X = lf_XForm + 269
                    lf_Y = lf_YForm + 311
                    .DrawString("EMPLOYEE NAME (PLEASE TYPE OR PRINT)", lo_Font, lo_Brush, lf_X, lf_Y)
                    lf_X = lf_XForm + 650
                    lf_Y = lf_YForm + 306
                    .DrawString("TOTAL GROSS WAGES", lo_Font, lo_Brush, lf_X, lf_Y)
                    lf_X = lf_XForm + 662
                    lf_Y = lf_YForm + 319
                    .DrawString("PAID THIS QUARTER", lo_Font, lo_Brush, lf_X, lf_Y)

                    lo_Font.Dispose()
                    lo_Font = New Font("Arial", 8.0!, FontStyle.Regular)
                    lf_X = lf_XForm + 70
                    lf_Y = lf_YForm + 337
                    .DrawString("SOC. SEC. NO.", lo_Font, lo_Brush, lf_X, lf_Y)
                    lf_X = lf_XForm + 220
                    lf_Y = lf_YForm + 337
                    .DrawString("LAST", lo_Font, lo_Brush, lf_X, lf_Y)
                    ' Sub-heading positions mark where the body layer places each field: last name
                    ' from 195, first name from 400, middle initial at 595, dollars ending at 740
                    ' and cents from 765.
                    lf_X = lf_XForm + 418
                    lf_Y = lf_YForm + 337
                    .DrawString("FIRST", lo_Font, lo_Brush, lf_X, lf_Y)
                    lf_X = lf_XForm + 590
                    lf_Y = lf_YForm + 337
                    .DrawString("MI", lo_Font, lo_Brush, lf_X, lf_Y)
                    lf_X = lf_XForm + 665
                    lf_Y = lf_YForm + 337
                    .DrawString("DOLLARS", lo_Font, lo_Brush, lf_X, lf_Y)
                    lf_X = lf_XForm + 754
                    lf_Y = lf_YForm + 337
                    .DrawString("CENTS", lo_Font, lo_Brush, lf_X, lf_Y)

                    ' Total cell below the grid: sides at x 352 and 798 from 939 to 977 and a
                    ' bottom rule at 977. The dividers at 640 and 750 pass through it, so the page
                    ' total's dollars and cents fall in the same columns as the rows above.
                    lf_X = lf_XForm + 352
                    lf_Y = lf_YForm + 939
                    .DrawLine(lo_Pen, lf_X, lf_Y, lf_X, lf_Y + 38)
                    lf_X = lf_XForm + 798
                    lf_Y = lf_YForm + 939
                    .DrawLine(lo_Pen, lf_X, lf_Y, lf_X, lf_Y + 38)

                    lf_X = lf_XForm + 352
                    lf_Y = lf_YForm + 977
                    .DrawLine(lo_Pen, lf_X, lf_Y, lf_X + 446, lf_Y)

                    lo_Font.Dispose()
                    lo_Font = New Font("Arial", 10.0!, FontStyle.Regular)
                    lf_X = lf_XForm + 387
                    lf_Y = lf_YForm + 951
                    .DrawString("TOTAL WAGES THIS PAGE", lo_Font, lo_Brush, lf_X, lf_Y)


                    lo_Font.Dispose()
                    lo_Font = New Font("Arial", 8.5!, FontStyle.Regular)
                    ' Note text is drawn as several pieces with alternating regular and bold
                    ' fonts. Each piece sits at a literal x, so rewording one piece means
                    ' re-spacing the rest of that line.
                    lf_X = lf_XForm + 50
                    lf_Y = lf_YForm + 999
                    .DrawString("NOTE:", lo_Font, lo_Brush, lf_X, lf_Y)

                    lo_Font.Dispose()
                    lo_Font = New Font("Arial", 8.5!, FontStyle.Bold)
                    lf_X = lf_XForm + 91
                    lf_Y = lf_YForm + 999
                    .DrawString("All employers with more then 25 employees are encouraged to file wage reports electronically. However,", lo_Font, lo_Brush, lf_X, lf_Y)

                    lo_Font.Dispose()
                    lo_Font = New Font("Arial", 8.5!, FontStyle.Regular)
                    lf_X = lf_XForm + 695
                    lf_Y = lf_YForm + 999
                    .DrawString("employers with:", lo_Font, lo_Brush, lf_X, lf_Y)

                    lo_Font.Dispose()
                    lo_Font = New Font("Arial", 8.5!, FontStyle.Bold)
                    lf_X = lf_XForm + 91
                    lf_Y = lf_YForm + 1015
                    .DrawString("250", lo_Font, lo_Brush, lf_X, lf_Y)

                    lo_Font.Dispose()
                    lo_Font = New Font("Arial", 8.5!, FontStyle.Regular)
                    lf_X = lf_XForm + 116
                    lf_Y = lf_YForm + 1015
                    .DrawString("or more employees", lo_Font, lo_Brush, lf_X, lf_Y)

                    lo_Font.Dispose()
                    lo_Font = New Font("Arial", 8.5!, FontStyle.Bold)
                    lf_X = lf_XForm + 222
                    lf_Y = lf_YForm + 1015
                    .DrawString("MUST FILE", lo_Font, lo_Brush, lf_X, lf_Y)

                    lo_Font.Dispose()
                    lo_Font = New Font("Arial", 8.5!, FontStyle.Regular)
                    lf_X = lf_XForm + 292
                    lf_Y = lf_YForm + 1015
                    .DrawString("wage reports electronically. For further information about electronic filing, please refer to", lo_Font, lo_Brush, lf_X, lf_Y)

                    lf_X = lf_XForm + 91
                    lf_Y = lf_YForm + 1031
                    .DrawString("PART 2 on Page 4.", lo_Font, lo_Brush, lf_X, lf_Y)

                    lf_X = lf_XForm + 50
                    lf_Y = lf_YForm + 1045
                    .DrawLine(lo_Pen, lf_X, lf_Y, lf_X + 748, lf_Y)

                    lo_Font.Dispose()
                    lo_Font = New Font("Arial", 10.5!, FontStyle.Regular)
                    lf_X = lf_XForm + 390
                    lf_Y = lf_YForm + 1047
                    .DrawString("Page 2", lo_Font, lo_Brush, lf_X, lf_Y)
                    lo_Font.Dispose()
                    lo_Font = New Font("Arial", 8.5!, FontStyle.Bold)
                    lf_X = lf_XForm + 670
                    lf_Y = lf_YForm + 1047
                    .DrawString("uc30p1.frm rev 02/06", lo_Font, lo_Brush, lf_X, lf_Y)
                    lo_Font.Dispose()
                    lo_Image.Dispose()

            End Select

            ' Print DATA
            Select Case ao_Control.PrintOption

                ' Same header identification values and positions as on page 1, so the header
                ' reads alike on every page. The raw rate for item 5 is not printed because this
                ' layout has no item 5.
                Case PrintOption.DataWithLabel, PrintOption.FormAndData

                    Dim lsData As String
                    Dim lf_X, lf_Y As Single
                    Dim lo_Node As System.Xml.XmlNode

                    lo_Node = ao_Data.SelectSingleNode("//CompanyIdentification/StateAccountUI")
                    lsData = lo_Node.InnerText
                    lf_X = lf_XData + 75
                    lf_Y = lf_YData + 195
                    .DrawString(lsData, ao_BodyFont, lo_Brush, lf_X, lf_Y)

                    lo_Node = ao_Data.SelectSingleNode("//CompanyIdentification/Company")
                    lsData = lo_Node.InnerText
                    lsData = lsData.Replace(" ", "")
                    ' Name check, built as on page 1: spaces removed, then at most the first four
                    ' characters kept.
                    If lsData.Length > 4 Then lsData = lsData.Substring(0, 4)
                    lf_X = lf_XData + 190
                    lf_Y = lf_YData + 195
                    .DrawString(lsData, ao_BodyFont, lo_Brush, lf_X, lf_Y)

                    lo_Node = ao_Data.SelectSingleNode("//UIData/Rate")
                    ' Same percent formatting as page 1: two to six decimals followed by a literal
                    ' % sign.
                    lsData = Format(CDec(lo_Node.InnerText), "#0.00####\%")
                    Dim lf_A As Single
                    lf_A = lf_XData + 240
                    lo_TestSize = .MeasureString(lsData, ao_BodyFont)
                    lf_X = lf_A - lo_TestSize.Width
                    lf_Y = lf_YData + 225
                    .DrawString(lsData, ao_BodyFont, lo_Brush, lf_X, lf_Y)

                    lo_Node = ao_Data.SelectSingleNode("//UIData/Wagebase")
                    lsData = lo_Node.InnerText
                    lf_A = lf_XData + 240
                    lo_TestSize = .MeasureString(lsData, ao_BodyFont)
                    lf_X = lf_A - lo_TestSize.Width
                    lf_Y = lf_YData + 260
                    .DrawString(lsData, ao_BodyFont, lo_Brush, lf_X, lf_Y)

                    lf_X = lf_XData + 262
                    lf_Y = lf_YData + 185
                    lo_Node = ao_Data.SelectSingleNode("//CompanyIdentification/Company")
                    lsData = lo_Node.InnerText.ToUpper
                    .DrawString(lsData, ao_BodyFont, lo_Brush, lf_X, lf_Y)

                    Dim lo_Address As New cAddress

                    lo_Address.Street1 = ao_Data.SelectSingleNode("//CompanyIdentification/Street1").InnerText.ToUpper
                    lo_Address.Street2 = ao_Data.SelectSingleNode("//CompanyIdentification/Street2").InnerText.ToUpper
                    lo_Address.City = ao_Data.SelectSingleNode("//CompanyIdentification/City").InnerText.ToUpper
                    lo_Address.State = ao_Data.SelectSingleNode("//CompanyIdentification/State").InnerText.ToUpper
                    lo_Address.PostalCode = ao_Data.SelectSingleNode("//CompanyIdentification/PostalCode").InnerText.ToUpper

                    ' Address lines step down from the company name by ln_LineSpacing, exactly as
                    ' on page 1.
                    For li_Counter As Integer = 0 To lo_Address.Lines.GetUpperBound(0)
                        lf_X = lf_XData + 262
                        lf_Y = lf_YData + 185 + ln_LineSpacing + (li_Counter * ln_LineSpacing)
                        .DrawString(lo_Address.Lines(li_Counter), ao_BodyFont, lo_Brush, lf_X, lf_Y)
                    Next

                    lo_Node = ao_Data.SelectSingleNode("//CompanyIdentification/FEIN")
                    lsData = lo_Node.InnerText
                    lf_A = lf_XData + 780
                    lo_TestSize = .MeasureString(lsData, ao_BodyFont)
                    lf_X = lf_A - lo_TestSize.Width
                    lf_Y = lf_YData + 194
                    .DrawString(lsData, ao_BodyFont, lo_Brush, lf_X, lf_Y)

                    Dim lo_Date As Date
                    lo_Node = ao_Data.SelectSingleNode("//ReportPeriod/EndDate")
                    lo_Date = CDate(lo_Node.InnerText)
                    lsData = Format(lo_Date, "MM/dd/yyyy")
                    lf_A = lf_XData + 780
                    lo_TestSize = .MeasureString(lsData, ao_BodyFont)
                    lf_X = lf_A - lo_TestSize.Width
                    lf_Y = lf_YData + 225
                    .DrawString(lsData, ao_BodyFont, lo_Brush, lf_X, lf_Y)

                    lo_Node = ao_Data.SelectSingleNode("//ReportPeriod/DueDate")
                    lo_Date = CDate(lo_Node.InnerText)
                    lsData = Format(lo_Date, "MM/dd/yyyy")
                    lf_A = lf_XData + 780
                    lo_TestSize = .MeasureString(lsData, ao_BodyFont)
                    lf_X = lf_A - lo_TestSize.Width
                    lf_Y = lf_YData + 260
                    .DrawString(lsData, ao_BodyFont, lo_Brush, lf_X, lf_Y)

            End Select

            ' Print page
            Select Case ao_Control.PrintOption

                ' Body layer for the listing, printed for every option except FormOnly.
                Case PrintOption.DataOnly, PrintOption.DataWithLabel, _
                    PrintOption.FormAndData

                    Dim lsData As String
                    Dim lf_X, lf_Y As Single

                    Dim lo_EEData As System.Xml.XmlNode
                    ' Page N reads the node named Page followed by N minus 1, so page 2 reads
                    ' //Page1 and page 3 reads //Page2. The node must exist, because SelectNodes
                    ' and SelectSingleNode are called on the result without a check.
                    lo_EEData = ao_Data.SelectSingleNode("//Page" & (ai_Page - 1).ToString)

                    Dim li_Employee As Integer = 0
                    Dim lo_Employees As System.Xml.XmlNodeList
                    Dim lo_Employee As Xml.XmlNode
                    ' The relative path "Employee" matches only the direct Employee children of
                    ' this page node, in document order. li_Employee counts them from 0 to pick
                    ' each row.
                    lo_Employees = lo_EEData.SelectNodes("Employee")
                    For Each lo_Employee In lo_Employees
                        ' Indexes 0 to 17 fill the upper block: index 3 lands at 357 + 65.34 =
                        ' 422.34 past the data origin. From index 18 the lower block's spacing
                        ' applies: index 20 lands at 755 + 2 × 23.5 = 802.
                        If li_Employee <= 17 Then
                            lf_Y = lf_YData + 357 + CSng(li_Employee * 21.78)
                        Else
                            lf_Y = lf_YData + 755 + CSng((li_Employee - 18) * 23.5)
                        End If

                        ' SSAN, LastName and FirstName are printed left-aligned as stored. Each
                        ' Employee must carry all of these child elements, and MiddleName too,
                        ' since InnerText is read without a check.
                        lsData = lo_Employee.SelectSingleNode("SSAN").InnerText
                        lf_X = lf_XData + 70
                        .DrawString(lsData, ao_BodyFont, lo_Brush, lf_X, lf_Y)
                        lsData = lo_Employee.SelectSingleNode("LastName").InnerText
                        lf_X = lf_XData + 195
                        .DrawString(lsData, ao_BodyFont, lo_Brush, lf_X, lf_Y)
                        lsData = lo_Employee.SelectSingleNode("FirstName").InnerText
                        lf_X = lf_XData + 400
                        .DrawString(lsData, ao_BodyFont, lo_Brush, lf_X, lf_Y)
                        ' Only the first character of a non-empty middle name is printed. An empty
                        ' MiddleName prints an empty string, so the column stays blank.
                        If lo_Employee.SelectSingleNode("MiddleName").InnerText.Length > 0 Then
                            lsData = lo_Employee.SelectSingleNode("MiddleName").InnerText.Substring(0, 1)
                        Else
                            lsData = ""
                        End If
                        lf_X = lf_XData + 595
                        .DrawString(lsData, ao_BodyFont, lo_Brush, lf_X, lf_Y)

                        Dim lsTempData, lsTempData1 As String
                        lsData = lo_Employee.SelectSingleNode("UIWages").InnerText
                        ' UIWages must contain a period followed by at least two characters. The
                        ' text before the first period is the dollars, right-aligned to 740 just
                        ' left of the cents divider at 750. Exactly the two characters after the
                        ' period are the cents, drawn at 765. For 1234.56 the period is at index
                        ' 4, giving 1234 and 56. With no period IndexOf returns -1 and Substring
                        ' throws.
                        Dim liSeperator As Integer = lsData.IndexOf(".")
                        lsTempData = lsData.Substring(0, liSeperator)
                        lf_X = lf_XData + 740
                        lo_TestSize = .MeasureString(lsTempData, ao_BodyFont)
                        Dim lf_A As Single = lf_X - lo_TestSize.Width
                        .DrawString(lsTempData, ao_BodyFont, lo_Brush, lf_A, lf_Y)
                        lsTempData1 = lsData.Substring(liSeperator + 1, 2)
                        lf_X = lf_XData + 765
                        .DrawString(lsTempData1, ao_BodyFont, lo_Brush, lf_X, lf_Y)

                        ' The counter advances after each row is drawn, so the next employee takes
                        ' the next row position.
                        li_Employee = li_Employee + 1
                    Next

                    lf_Y = lf_YData + 953
                    ' The page total is read ready-made from the page node's own UIWages child
                    ' rather than summed from the rows above. It is split and placed the same way
                    ' as each row, at y 953 inside the total cell, and needs the same
                    ' period-and-two-digits format.
                    lsData = lo_EEData.SelectSingleNode("UIWages").InnerText
                    Dim liSeperator2 As Integer = lsData.IndexOf(".")
                    Dim lsTempData2 As String = lsData.Substring(0, liSeperator2)
                    lf_X = lf_XData + 740
                    Dim loTestSize2 As SizeF = .MeasureString(lsTempData2, ao_BodyFont)
                    Dim lfA2 As Single = lf_X - loTestSize2.Width
                    .DrawString(lsTempData2, ao_BodyFont, lo_Brush, lfA2, lf_Y)
                    Dim lsTempData3 As String = lsData.Substring(liSeperator2 + 1, 2)
                    lf_X = lf_XData + 765
                    .DrawString(lsTempData3, ao_BodyFont, lo_Brush, lf_X, lf_Y)
            End Select
        End With
        ' Releases the pens and brushes created at the start of the call, as PrintPage1 does.
        lo_Pen.Dispose()
        lo_BorderPen.Dispose()
        lo_Brush.Dispose()
        lo_FillBrush.Dispose()
    End Sub
End Class
