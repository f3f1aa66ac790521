' Draws the Massachusetts Form 1700-HI health insurance contribution report onto a caller-supplied
' Graphics surface and fills it from an XML data document. Description returns the form's
' identifying metadata, and Print does all the drawing. Print runs three Select Case blocks in
' turn, each keyed on the same PrintOption. The first draws the blank form, the second draws the
' header values, rate and company address, and the third draws the employee counts, the YES/NO
' mark and, when the average is at least six, the dollar amounts. ReplaceFont disposes each
' outgoing font as the next one replaces it.
Imports System.Drawing.Printing
Imports System.Xml
Imports System.Xml.XPath
Imports N06_TaxSupport2005
Imports RenbeTix.Support

''' <summary>
''' Every member is Shared, so the class holds no state between calls and all drawing resources live
''' only for the length of one Print call.
''' </summary>
Public Class MA_1700HI

   ''' <summary>
   ''' Builds a fresh FormInfoType on each call, so callers may change the returned object without
   ''' affecting later calls.
   ''' </summary>
   Public Shared Function Description() As FormSupport.FormInfoType
      Dim lo_FormInfo As New FormSupport.FormInfoType
      lo_FormInfo.Government = "Massachusetts"
      lo_FormInfo.Abbreviation = "MA"
      lo_FormInfo.Agency = "Division of Unemployment Assistance"
      lo_FormInfo.Number = "Form 1700-HI"
      lo_FormInfo.Title = "Health Insurance Contribution Report"
      lo_FormInfo.Revision = "Rev 08/05"
      ' RevisionAlt simply mirrors Revision here, and Sequence and Approval are set to empty text.
      lo_FormInfo.RevisionAlt = lo_FormInfo.Revision
      lo_FormInfo.Sequence = ""
      lo_FormInfo.Approval = ""
      Return lo_FormInfo
   End Function         'Description


   ''' <summary>
   ''' Renders one page. ao_Control supplies the surface, the two offsets and the print option,
   ''' ao_Data supplies the values by XPath, and ao_BodyFont is used for every data value. The body
   ''' font is only read and is never disposed here, so it stays the caller's to release.
   ''' </summary>
   Public Shared Sub Print(ByVal ao_Control As FormSupport.FormControlType, _
                           ByVal ao_Data As XmlDocument, ByVal ao_BodyFont As Font)
      ' lf_X/lf_Y position data values and lf_XX/lf_YY position form artwork, keeping the two
      ' coordinate systems apart.
      Dim lf_X, lf_Y As Single
      ' PointF is a value type, so this local copy can be shifted below without changing
      ' ao_Control's own offset.
      Dim lo_FormOffset As PointF = ao_Control.FormOffset
      Dim lf_XX, lf_YY As Single
      Dim lo_DataOffset As PointF = ao_Control.DataOffset

      ' Both offsets move up by the same 8 units, so data stays aligned with the printed boxes.
      ' Changing only one of them would push values off their fields.
      lo_FormOffset.Y -= 8  '<-- calibrate form print position
      lo_DataOffset.Y -= 8

      ' These pens and the brush are created here and disposed at the end of Print. Any early exit
      ' through an exception skips that disposal.
      Dim lo_Pen As New Pen(Color.Black)
      Dim lo_DotPen As New Pen(Color.Black)
      lo_DotPen.DashStyle = Drawing2D.DashStyle.Dot
      Dim lo_BoldPen As New Pen(Color.Black, 2)
      Dim lo_TextBrush As Brush = New SolidBrush(Color.Black)
      ' Starts as Nothing. ReplaceFont tolerates that on its first call and disposes the previous
      ' font on every later call.
      Dim lo_Font As System.Drawing.Font

      Dim lo_Date As DateTime
      Dim ls_Data As String
      Dim lo_Number As Decimal

      'constant font dimensions.
      Dim lo_Surface As Graphics = ao_Control.Surface
      ' The height of one "X" in the body font gives the line step used to stack the address lines
      ' under the company name.
      Dim lo_StringSize As SizeF = lo_Surface.MeasureString("X", ao_BodyFont)
      Dim lf_LineHeight As Single = lo_StringSize.Height
      '-------------------------------------------------
      '###################################################

      'Print Form
      'Draw form elements and knockout all variable field data
      Select Case ao_Control.PrintOption

         ' Only FormOnly and FormAndData draw the blank form. The data-only options assume it is
         ' already on the paper.
         Case FormSupport.PrintOption.FormOnly, FormSupport.PrintOption.FormAndData

            ' Each ReplaceFont call disposes the font being replaced, so only the last font
            ' created is still live when Print finishes.
            lo_Font = ReplaceFont(lo_Font, New Font("Arial", 12, FontStyle.Bold))
            lf_XX = lo_FormOffset.X + 50
            lf_YY = lo_FormOffset.Y + 50
            lo_Surface.DrawString("Massachusetts Form 1700-HI", lo_Font, lo_TextBrush, lf_XX, lf_YY)
            lf_XX = lo_FormOffset.X + 50
            lf_YY = lo_FormOffset.Y + 70
            lo_Surface.DrawString("Health Insurance Quarterly Contribution Report", lo_Font, lo_TextBrush, lf_XX, lf_YY)

            lo_Font = ReplaceFont(lo_Font, New Font("Arial", 10))
            lf_XX = lo_FormOffset.X + 100
            lf_YY = lo_FormOffset.Y + 130
            lo_Surface.DrawString("The form (in the bottom 1/3 of the page) must be", lo_Font, lo_TextBrush, lf_XX, lf_YY)

            lf_XX = lo_FormOffset.X + 100
            lf_YY = lo_FormOffset.Y + 145
            lo_Surface.DrawString("separated from the rest of the first page by cutting", lo_Font, lo_TextBrush, lf_XX, lf_YY)
            lf_XX = lo_FormOffset.X + 100
            lf_YY = lo_FormOffset.Y + 160
            lo_Surface.DrawString("along the dotted line before mailing.", lo_Font, lo_TextBrush, lf_XX, lf_YY)

            ' A vertical line runs from y 200 to 400, and the marker drawn by FormSupport sits at
            ' its foot, pointing down toward the detachable bottom section.
            lf_XX = lo_FormOffset.X + 406
            lf_YY = lo_FormOffset.Y + 200
            lo_Surface.DrawLine(lo_Pen, lf_XX, lf_YY, lf_XX, lf_YY + 200)
            lf_XX = lo_FormOffset.X + 400
            lf_YY = lo_FormOffset.Y + 400
            FormSupport.DrawTriangleDown(ao_Control.Surface, lf_XX, lf_YY, 12, 0)

            lo_Font = ReplaceFont(lo_Font, New Font("Arial", 8))
            lf_XX = lo_FormOffset.X + 283
            lf_YY = lo_FormOffset.Y + 717
            lo_Surface.DrawString("(Please detach here and return bottom portion)", lo_Font, lo_TextBrush, lf_XX, lf_YY)


            ' This dotted line spans the full 850-unit width at y 731, just under the detach note,
            ' and marks the cut that the instructions above describe.
            lf_XX = lo_FormOffset.X + 0
            lf_YY = lo_FormOffset.Y + 731
            lo_Surface.DrawLine(lo_DotPen, lf_XX, lf_YY, lf_XX + 850, lf_YY)

            ' The two horizontal rules at y 756 and 785, together with the verticals at x 43, 196,
            ' 366, 555, 711 and 803, form the five header cells. The data pass prints into them at
            ' x 121, 285, 440, 610 and 755.
            lf_XX = lo_FormOffset.X + 43
            lf_YY = lo_FormOffset.Y + 756
            lo_Surface.DrawLine(lo_Pen, lf_XX, lf_YY, lf_XX + 760, lf_YY)
            lf_XX = lo_FormOffset.X + 43
            lf_YY = lo_FormOffset.Y + 785
            lo_Surface.DrawLine(lo_Pen, lf_XX, lf_YY, lf_XX + 760, lf_YY)

            lf_XX = lo_FormOffset.X + 43
            lf_YY = lo_FormOffset.Y + 756
            lo_Surface.DrawLine(lo_Pen, lf_XX, lf_YY, lf_XX, lf_YY + 187)

            lf_XX = lo_FormOffset.X + 196
            lf_YY = lo_FormOffset.Y + 756
            lo_Surface.DrawLine(lo_Pen, lf_XX, lf_YY, lf_XX, lf_YY + 29)

            lf_XX = lo_FormOffset.X + 366
            lf_YY = lo_FormOffset.Y + 756
            lo_Surface.DrawLine(lo_Pen, lf_XX, lf_YY, lf_XX, lf_YY + 29)

            lf_XX = lo_FormOffset.X + 555
            lf_YY = lo_FormOffset.Y + 756
            lo_Surface.DrawLine(lo_Pen, lf_XX, lf_YY, lf_XX, lf_YY + 29)

            lf_XX = lo_FormOffset.X + 711
            lf_YY = lo_FormOffset.Y + 756
            lo_Surface.DrawLine(lo_Pen, lf_XX, lf_YY, lf_XX, lf_YY + 29)

            lf_XX = lo_FormOffset.X + 803
            lf_YY = lo_FormOffset.Y + 756
            lo_Surface.DrawLine(lo_Pen, lf_XX, lf_YY, lf_XX, lf_YY + 260)

            ' These captions sit 7 units right of each cell's left border so they clear the rule.
            lo_Font = ReplaceFont(lo_Font, New Font("Arial", 8))
            lf_XX = lo_FormOffset.X + 50
            lf_YY = lo_FormOffset.Y + 764
            lo_Surface.DrawString("QTR END:", lo_Font, lo_TextBrush, lf_XX, lf_YY)
            lf_XX = lo_FormOffset.X + 203
            lf_YY = lo_FormOffset.Y + 764
            lo_Surface.DrawString("DUE DATE:", lo_Font, lo_TextBrush, lf_XX, lf_YY)
            lf_XX = lo_FormOffset.X + 373
            lf_YY = lo_FormOffset.Y + 764
            lo_Surface.DrawString("DUA #:", lo_Font, lo_TextBrush, lf_XX, lf_YY)
            lf_XX = lo_FormOffset.X + 562
            lf_YY = lo_FormOffset.Y + 764
            lo_Surface.DrawString("IRS #:", lo_Font, lo_TextBrush, lf_XX, lf_YY)
            lf_XX = lo_FormOffset.X + 718
            lf_YY = lo_FormOffset.Y + 764
            lo_Surface.DrawString("QTR:", lo_Font, lo_TextBrush, lf_XX, lf_YY)

            ' The left half below the header holds item 1's four cells, divided at x 133, 223 and
            ' 313, with the base rule at y 835.
            lf_XX = lo_FormOffset.X + 43
            lf_YY = lo_FormOffset.Y + 835
            lo_Surface.DrawLine(lo_Pen, lf_XX, lf_YY, lf_XX + 386, lf_YY)

            lf_XX = lo_FormOffset.X + 133
            lf_YY = lo_FormOffset.Y + 800
            lo_Surface.DrawLine(lo_Pen, lf_XX, lf_YY, lf_XX, lf_YY + 35)
            lf_XX = lo_FormOffset.X + 223
            lf_YY = lo_FormOffset.Y + 800
            lo_Surface.DrawLine(lo_Pen, lf_XX, lf_YY, lf_XX, lf_YY + 35)
            lf_XX = lo_FormOffset.X + 313
            lf_YY = lo_FormOffset.Y + 800
            lo_Surface.DrawLine(lo_Pen, lf_XX, lf_YY, lf_XX, lf_YY + 35)

            ' The vertical line at x 430 splits the left column (items 1 to 2A) from the right
            ' column (items 3 to 7) down to y 943.
            lf_XX = lo_FormOffset.X + 430
            lf_YY = lo_FormOffset.Y + 785
            lo_Surface.DrawLine(lo_Pen, lf_XX, lf_YY, lf_XX, lf_YY + 158)

            ' Item 1's heading uses a 6.7-point underlined font so the long sentence fits inside
            ' the 387-unit-wide left cell.
            lo_Font = ReplaceFont(lo_Font, New Font("Arial", 6.7, FontStyle.Underline))
            lf_XX = lo_FormOffset.X + 46
            lf_YY = lo_FormOffset.Y + 788
            lo_Surface.DrawString("1.Indicate # of employees who worked each month of the quarter and calculate average.", lo_Font, lo_TextBrush, lf_XX, lf_YY)
            lo_Font = ReplaceFont(lo_Font, New Font("Arial", 6.7, FontStyle.Regular))
            lf_XX = lo_FormOffset.X + 50
            lf_YY = lo_FormOffset.Y + 800
            lo_Surface.DrawString("1st MO:", lo_Font, lo_TextBrush, lf_XX, lf_YY)
            lf_XX = lo_FormOffset.X + 139
            lf_YY = lo_FormOffset.Y + 800
            lo_Surface.DrawString("2nd MO:", lo_Font, lo_TextBrush, lf_XX, lf_YY)
            lf_XX = lo_FormOffset.X + 230
            lf_YY = lo_FormOffset.Y + 800
            lo_Surface.DrawString("3rd MO:", lo_Font, lo_TextBrush, lf_XX, lf_YY)
            lf_XX = lo_FormOffset.X + 320
            lf_YY = lo_FormOffset.Y + 800
            lo_Surface.DrawString("AVERAGE:", lo_Font, lo_TextBrush, lf_XX, lf_YY)

            lo_Font = ReplaceFont(lo_Font, New Font("Arial", 8))
            lf_XX = lo_FormOffset.X + 46
            lf_YY = lo_FormOffset.Y + 845
            lo_Surface.DrawString("2. If the average is less than 6,", lo_Font, lo_TextBrush, lf_XX, lf_YY)
            lo_Font = ReplaceFont(lo_Font, New Font("Arial", 8, FontStyle.Underline))
            lf_XX = lo_FormOffset.X + 210
            lf_YY = lo_FormOffset.Y + 845
            lo_Surface.DrawString("DO NOT PAY THIS CONTRIBUTION.", lo_Font, lo_TextBrush, lf_XX, lf_YY)

            lo_Font = ReplaceFont(lo_Font, New Font("Arial", 8))
            lf_XX = lo_FormOffset.X + 59
            lf_YY = lo_FormOffset.Y + 857
            lo_Surface.DrawString("Complete items 2A and 9 and return this report.", lo_Font, lo_TextBrush, lf_XX, lf_YY)

            lo_Font = ReplaceFont(lo_Font, New Font("Arial", 8))
            lf_XX = lo_FormOffset.X + 46
            lf_YY = lo_FormOffset.Y + 886
            lo_Surface.DrawString("2A.Do you plan to employ six or more in", lo_Font, lo_TextBrush, lf_XX, lf_YY)
            lf_XX = lo_FormOffset.X + 59
            lf_YY = lo_FormOffset.Y + 898
            lo_Surface.DrawString("future quarters ?", lo_Font, lo_TextBrush, lf_XX, lf_YY)
            lf_XX = lo_FormOffset.X + 198
            lf_YY = lo_FormOffset.Y + 905
            ' A 100-unit bold shaft at y 905 leads to the YES box. The two short strokes below
            ' meet at (300, 905) to form its arrowhead.
            lo_Surface.DrawLine(lo_BoldPen, lf_XX, lf_YY, lf_XX + 100, lf_YY)
            lf_XX = lo_FormOffset.X + 293
            lf_YY = lo_FormOffset.Y + 905 - 3
            lo_Surface.DrawLine(lo_BoldPen, lf_XX, lf_YY, lf_XX + 7, lf_YY + 3)
            lf_XX = lo_FormOffset.X + 293
            lf_YY = lo_FormOffset.Y + 905 + 3
            lo_Surface.DrawLine(lo_BoldPen, lf_XX, lf_YY, lf_XX + 7, lf_YY - 3)

            lo_Font = ReplaceFont(lo_Font, New Font("Arial", 8))
            lf_XX = lo_FormOffset.X + 314
            lf_YY = lo_FormOffset.Y + 887
            ' The YES box starts at x 314 and the NO box at x 379, each 40 by 31. The data pass
            ' places its "X" at x 327 or x 393 to land inside one of them.
            lo_Surface.DrawRectangle(lo_Pen, lf_XX, lf_YY, 40, 31)
            lf_XX = lo_FormOffset.X + 320
            lf_YY = lo_FormOffset.Y + 890
            lo_Surface.DrawString("YES", lo_Font, lo_TextBrush, lf_XX, lf_YY)
            lf_XX = lo_FormOffset.X + 379
            lf_YY = lo_FormOffset.Y + 887
            lo_Surface.DrawRectangle(lo_Pen, lf_XX, lf_YY, 40, 31)
            lf_XX = lo_FormOffset.X + 387
            lf_YY = lo_FormOffset.Y + 890
            lo_Surface.DrawString("NO", lo_Font, lo_TextBrush, lf_XX, lf_YY)


            ' These rules at y 810, 836, 868 and 916 separate the right-column items 3 through 7.
            ' Each amount is printed just above its rule.
            lf_XX = lo_FormOffset.X + 430
            lf_YY = lo_FormOffset.Y + 810
            lo_Surface.DrawLine(lo_Pen, lf_XX, lf_YY, lf_XX + 373, lf_YY)
            lf_XX = lo_FormOffset.X + 430
            lf_YY = lo_FormOffset.Y + 836
            lo_Surface.DrawLine(lo_Pen, lf_XX, lf_YY, lf_XX + 373, lf_YY)
            lf_XX = lo_FormOffset.X + 430
            lf_YY = lo_FormOffset.Y + 868
            lo_Surface.DrawLine(lo_Pen, lf_XX, lf_YY, lf_XX + 373, lf_YY)
            lf_XX = lo_FormOffset.X + 430
            lf_YY = lo_FormOffset.Y + 916
            lo_Surface.DrawLine(lo_Pen, lf_XX, lf_YY, lf_XX + 373, lf_YY)

            ' The rule at y 943 closes the item area. The lines that follow box in item 8 and the
            ' signature/date cell on the right from x 534.
            lf_XX = lo_FormOffset.X + 43       'sign
            lf_YY = lo_FormOffset.Y + 943
            lo_Surface.DrawLine(lo_Pen, lf_XX, lf_YY, lf_XX + 760, lf_YY)
            lf_XX = lo_FormOffset.X + 534      'sign
            lf_YY = lo_FormOffset.Y + 943
            lo_Surface.DrawLine(lo_Pen, lf_XX, lf_YY, lf_XX, lf_YY + 73)
            lf_XX = lo_FormOffset.X + 534      'sign
            lf_YY = lo_FormOffset.Y + 967
            lo_Surface.DrawLine(lo_Pen, lf_XX, lf_YY, lf_XX + 268, lf_YY)
            lf_XX = lo_FormOffset.X + 554      'sign
            lf_YY = lo_FormOffset.Y + 995
            lo_Surface.DrawLine(lo_Pen, lf_XX, lf_YY, lf_XX + 248, lf_YY)
            lf_XX = lo_FormOffset.X + 534      'sign
            lf_YY = lo_FormOffset.Y + 1016
            lo_Surface.DrawLine(lo_Pen, lf_XX, lf_YY, lf_XX + 268, lf_YY)


            ' Each amount row prints a "$" at x 613 and ".00" at x 777. The data pass right-aligns
            ' whole dollars to end at x 775, so the printed ".00" supplies the cents.
            lo_Font = ReplaceFont(lo_Font, New Font("Arial", 8))
            lf_XX = lo_FormOffset.X + 435
            lf_YY = lo_FormOffset.Y + 793
            lo_Surface.DrawString("3.Gross wages.", lo_Font, lo_TextBrush, lf_XX, lf_YY)
            lf_XX = lo_FormOffset.X + 613
            lf_YY = lo_FormOffset.Y + 793
            lo_Surface.DrawString("$", lo_Font, lo_TextBrush, lf_XX, lf_YY)
            lf_XX = lo_FormOffset.X + 777
            lf_YY = lo_FormOffset.Y + 793
            lo_Surface.DrawString(".00", lo_Font, lo_TextBrush, lf_XX, lf_YY)

            lo_Font = ReplaceFont(lo_Font, New Font("Arial", 8))
            lf_XX = lo_FormOffset.X + 435
            lf_YY = lo_FormOffset.Y + 818
            lo_Surface.DrawString("4.Excess wages.", lo_Font, lo_TextBrush, lf_XX, lf_YY)
            lf_XX = lo_FormOffset.X + 613
            lf_YY = lo_FormOffset.Y + 818
            lo_Surface.DrawString("$", lo_Font, lo_TextBrush, lf_XX, lf_YY)
            lf_XX = lo_FormOffset.X + 777
            lf_YY = lo_FormOffset.Y + 818
            lo_Surface.DrawString(".00", lo_Font, lo_TextBrush, lf_XX, lf_YY)

            lo_Font = ReplaceFont(lo_Font, New Font("Arial", 8))
            lf_XX = lo_FormOffset.X + 435
            lf_YY = lo_FormOffset.Y + 842
            lo_Surface.DrawString("5.Wages subject to contribution", lo_Font, lo_TextBrush, lf_XX, lf_YY)
            lf_XX = lo_FormOffset.X + 445
            lf_YY = lo_FormOffset.Y + 854
            lo_Surface.DrawString("(Subtract item 4 from item 3.)", lo_Font, lo_TextBrush, lf_XX, lf_YY)
            lf_XX = lo_FormOffset.X + 613
            lf_YY = lo_FormOffset.Y + 854
            lo_Surface.DrawString("$", lo_Font, lo_TextBrush, lf_XX, lf_YY)
            lf_XX = lo_FormOffset.X + 777
            lf_YY = lo_FormOffset.Y + 854
            lo_Surface.DrawString(".00", lo_Font, lo_TextBrush, lf_XX, lf_YY)

            lo_Font = ReplaceFont(lo_Font, New Font("Arial", 8))
            lf_XX = lo_FormOffset.X + 435
            lf_YY = lo_FormOffset.Y + 875
            lo_Surface.DrawString("6.Multiply Item 5 by", lo_Font, lo_TextBrush, lf_XX, lf_YY)
            lf_XX = lo_FormOffset.X + 540
            lf_YY = lo_FormOffset.Y + 886
            ' This 3-unit filled circle is the decimal point for item 6's rate. The data pass
            ' prints the rate digits starting at x 545, just to its right.
            lo_Surface.FillEllipse(lo_TextBrush, lf_XX, lf_YY, 3, 3)
            lf_XX = lo_FormOffset.X + 445
            lf_YY = lo_FormOffset.Y + 895
            lo_Surface.DrawString("Enter Contribution Due.", lo_Font, lo_TextBrush, lf_XX, lf_YY)
            lf_XX = lo_FormOffset.X + 613
            lf_YY = lo_FormOffset.Y + 895
            lo_Surface.DrawString("$", lo_Font, lo_TextBrush, lf_XX, lf_YY)
            lf_XX = lo_FormOffset.X + 777
            lf_YY = lo_FormOffset.Y + 895
            lo_Surface.DrawString(".00", lo_Font, lo_TextBrush, lf_XX, lf_YY)

            lo_Font = ReplaceFont(lo_Font, New Font("Arial", 8))
            lf_XX = lo_FormOffset.X + 435
            lf_YY = lo_FormOffset.Y + 923
            ' Item 7 has no pre-printed ".00", unlike the other amount rows.
            lo_Surface.DrawString("7.Credit Amount.", lo_Font, lo_TextBrush, lf_XX, lf_YY)
            lf_XX = lo_FormOffset.X + 613
            lf_YY = lo_FormOffset.Y + 923
            lo_Surface.DrawString("$", lo_Font, lo_TextBrush, lf_XX, lf_YY)

            lo_Font = ReplaceFont(lo_Font, New Font("Arial", 8))
            lf_XX = lo_FormOffset.X + 538
            lf_YY = lo_FormOffset.Y + 949
            lo_Surface.DrawString("8. Payment Due.", lo_Font, lo_TextBrush, lf_XX, lf_YY)
            lf_XX = lo_FormOffset.X + 638
            lf_YY = lo_FormOffset.Y + 949
            lo_Surface.DrawString("$", lo_Font, lo_TextBrush, lf_XX, lf_YY)
            lf_XX = lo_FormOffset.X + 777
            lf_YY = lo_FormOffset.Y + 949
            lo_Surface.DrawString(".00", lo_Font, lo_TextBrush, lf_XX, lf_YY)

            lo_Font = ReplaceFont(lo_Font, New Font("Arial", 8))
            lf_XX = lo_FormOffset.X + 538
            lf_YY = lo_FormOffset.Y + 982
            lo_Surface.DrawString("9.", lo_Font, lo_TextBrush, lf_XX, lf_YY)
            lf_XX = lo_FormOffset.X + 547
            lf_YY = lo_FormOffset.Y + 997
            lo_Surface.DrawString("Signature", lo_Font, lo_TextBrush, lf_XX, lf_YY)
            lf_XX = lo_FormOffset.X + 727
            lf_YY = lo_FormOffset.Y + 997
            lo_Surface.DrawString("Date", lo_Font, lo_TextBrush, lf_XX, lf_YY)

            ' The mailing block is printed in 8.5 point, slightly larger than the surrounding
            ' 8-point labels.
            lo_Font = ReplaceFont(lo_Font, New Font("Arial", 8.5, FontStyle.Regular))
            lf_XX = lo_FormOffset.X + 530
            lf_YY = lo_FormOffset.Y + 1024
            lo_Surface.DrawString("Mail to :", lo_Font, lo_TextBrush, lf_XX, lf_YY)
            lf_XX = lo_FormOffset.X + 580
            lf_YY = lo_FormOffset.Y + 1024
            lo_Surface.DrawString("Division of Unemployment Assistance", lo_Font, lo_TextBrush, lf_XX, lf_YY)
            lf_XX = lo_FormOffset.X + 580
            lf_YY = lo_FormOffset.Y + 1038
            lo_Surface.DrawString("P.O. Box 3438", lo_Font, lo_TextBrush, lf_XX, lf_YY)
            lf_XX = lo_FormOffset.X + 580
            lf_YY = lo_FormOffset.Y + 1052
            lo_Surface.DrawString("Boston MA 02241-3438", lo_Font, lo_TextBrush, lf_XX, lf_YY)

            ' The revision text is drawn as a literal here rather than taken from Description.
            lo_Font = ReplaceFont(lo_Font, New Font("Arial", 8))
            lf_XX = lo_FormOffset.X + 40
            lf_YY = lo_FormOffset.Y + 1060
            lo_Surface.DrawString("Form 1700-HI  Rev 08/05", lo_Font, lo_TextBrush, lf_XX, lf_YY)

      End Select          'print option: Form, or Form and Data documents


      'Print Data
      'DataOnly - assumes the form is already printed on the page
      'DataWithLabel - prints data plus titles, bounding boxes, lines etc. along with the data
      Select Case ao_Control.PrintOption

         ' Header values, the rate and the address print only for DataWithLabel and FormAndData,
         ' so DataOnly leaves these fields blank. Each SelectSingleNode that finds no node returns
         ' Nothing, and reading InnerText on it throws. CDate throws on text it cannot parse as a
         ' date.
         Case FormSupport.PrintOption.DataWithLabel, FormSupport.PrintOption.FormAndData
            '------------------------------------------------

            '<ReportPeriod>
            lo_Date = CDate(ao_Data.SelectSingleNode("//ReportPeriod/EndDate").InnerText)
            ls_Data = Format(lo_Date, "MM/dd/yy")
            lf_X = lo_DataOffset.X + 121
            lf_Y = lo_DataOffset.Y + 763
            lo_Surface.DrawString(ls_Data, ao_BodyFont, lo_TextBrush, lf_X, lf_Y)

            ' Dates print as two-digit month, day and year. For example, an end date in the third
            ' quarter of a year ending ...05 would print as 09/30/05.
            lo_Date = CDate(ao_Data.SelectSingleNode("//ReportPeriod/DueDate").InnerText)
            ls_Data = Format(lo_Date, "MM/dd/yy")
            lf_X = lo_DataOffset.X + 285
            lf_Y = lo_DataOffset.Y + 763
            lo_Surface.DrawString(ls_Data, ao_BodyFont, lo_TextBrush, lf_X, lf_Y)

            '<CompanyIdentification>
            ls_Data = ao_Data.SelectSingleNode("//CompanyIdentification/StateAccountUI").InnerText
            ' The account number and FEIN are drawn exactly as stored, with no reformatting.
            lf_X = lo_DataOffset.X + 440
            lf_Y = lo_DataOffset.Y + 763
            lo_Surface.DrawString(ls_Data, ao_BodyFont, lo_TextBrush, lf_X, lf_Y)

            ls_Data = ao_Data.SelectSingleNode("//CompanyIdentification/FEIN").InnerText
            lf_X = lo_DataOffset.X + 610
            lf_Y = lo_DataOffset.Y + 763
            lo_Surface.DrawString(ls_Data, ao_BodyFont, lo_TextBrush, lf_X, lf_Y)
            ' The QTR cell joins the last two characters of a four-digit year to the quarter, so
            ' Year "2005" and Quarter "3" print "053". A Year shorter than 4 characters makes
            ' Substring throw.
            ls_Data = ao_Data.SelectSingleNode("//ReportPeriod/Year").InnerText.Substring(2, 2)
            ls_Data &= ao_Data.SelectSingleNode("//ReportPeriod/Quarter").InnerText
            lf_X = lo_DataOffset.X + 755
            lf_Y = lo_DataOffset.Y + 763
            lo_Surface.DrawString(ls_Data, ao_BodyFont, lo_TextBrush, lf_X, lf_Y)

            '<HIData>
            lo_Number = CDec(ao_Data.SelectSingleNode("//HIData/Rate").InnerText)
            ' Rate is treated as a percentage and divided by 100, then formatted to four decimals.
            ' The leading character is dropped so only digits follow the drawn decimal point. For
            ' example, 0.12 becomes 0.0012, which formats to ".0012" and prints as "0012".
            ls_Data = Format(lo_Number / 100D, ".0000").Substring(1)
            lf_X = lo_DataOffset.X + 545
            lf_Y = lo_DataOffset.Y + 877
            lo_Surface.DrawString(ls_Data, ao_BodyFont, lo_TextBrush, lf_X, lf_Y)


            'company name and address
            lf_X = lo_DataOffset.X + 80
            ' The company name sets the starting y of 960, and each address line below is placed
            ' relative to it.
            lf_Y = lo_DataOffset.Y + 960
            ls_Data = ao_Data.SelectSingleNode("//CompanyIdentification/Company").InnerText
            lo_Surface.DrawString(ls_Data, ao_BodyFont, lo_TextBrush, lf_X, lf_Y)

            ' Empty node text still yields an address field, and it is up to cAddress.Lines which
            ' fields turn into printed lines.
            Dim lo_Address As New RenbeTix.Support.cAddress
            lo_Address.Street1 = ao_Data.SelectSingleNode("//CompanyIdentification/Street1").InnerText
            lo_Address.Street2 = ao_Data.SelectSingleNode("//CompanyIdentification/Street2").InnerText
            lo_Address.City = ao_Data.SelectSingleNode("//CompanyIdentification/City").InnerText
            lo_Address.State = ao_Data.SelectSingleNode("//CompanyIdentification/State").InnerText
            lo_Address.PostalCode = ao_Data.SelectSingleNode("//CompanyIdentification/PostalCode").InnerText

            lf_X = lo_DataOffset.X + 80
            ' The loop adds the line height before drawing, so the first address line falls one
            ' line below the name. With a 15-unit line height the lines land at 975, 990 and so
            ' on.
            For li_Line As Integer = 0 To lo_Address.Lines.GetUpperBound(0)
               lf_Y += lf_LineHeight
               lo_Surface.DrawString(lo_Address.Lines(li_Line), ao_BodyFont, lo_TextBrush, lf_X, lf_Y)
            Next

      End Select
      '------------------------------------------------

      Select Case ao_Control.PrintOption

         ' All three data options run this block, so DataOnly still prints the counts, the YES/NO
         ' mark and the amounts onto a pre-printed form.
         Case FormSupport.PrintOption.DataOnly, FormSupport.PrintOption.DataWithLabel, FormSupport.PrintOption.FormAndData
            '------------------------------------------------

            '<NumberOfEmployees>
            ls_Data = ao_Data.SelectSingleNode("//NumberOfEmployees/Month1").InnerText
            ' Each month count is right-aligned by subtracting its measured width from the cell's
            ' right edge. For example, a count measuring 12 units wide at edge 120 starts at x
            ' 108.
            lf_X = lo_DataOffset.X + 120
            lo_StringSize = lo_Surface.MeasureString(ls_Data, ao_BodyFont)
            lf_X -= lo_StringSize.Width
            lf_Y = lo_DataOffset.Y + 812
            lo_Surface.DrawString(ls_Data, ao_BodyFont, lo_TextBrush, lf_X, lf_Y)
            '------------------------------------------------
            ls_Data = ao_Data.SelectSingleNode("//NumberOfEmployees/Month2").InnerText
            lf_X = lo_DataOffset.X + 210
            lo_StringSize = lo_Surface.MeasureString(ls_Data, ao_BodyFont)
            lf_X -= lo_StringSize.Width
            lf_Y = lo_DataOffset.Y + 812
            lo_Surface.DrawString(ls_Data, ao_BodyFont, lo_TextBrush, lf_X, lf_Y)
            '------------------------------------------------
            ls_Data = ao_Data.SelectSingleNode("//NumberOfEmployees/Month3").InnerText
            lf_X = lo_DataOffset.X + 300
            lo_StringSize = lo_Surface.MeasureString(ls_Data, ao_BodyFont)
            lf_X -= lo_StringSize.Width
            lf_Y = lo_DataOffset.Y + 812
            lo_Surface.DrawString(ls_Data, ao_BodyFont, lo_TextBrush, lf_X, lf_Y)
            '------------------------------------------------
            ls_Data = ao_Data.SelectSingleNode("//NumberOfEmployees/Total").InnerText

            ' The average is Total divided by 3, not the sum of the Month nodes shown above. A
            ' Total of 17 gives 5.666…, which prints as "5.67". lo_Number keeps this unrounded
            ' average for the test below.
            lo_Number = CDec(ls_Data) / 3D
            ls_Data = Format(lo_Number, "0.00")
            lf_X = lo_DataOffset.X + 410
            lo_StringSize = lo_Surface.MeasureString(ls_Data, ao_BodyFont)
            lf_X -= lo_StringSize.Width
            lf_Y = lo_DataOffset.Y + 812
            lo_Surface.DrawString(ls_Data, ao_BodyFont, lo_TextBrush, lf_X, lf_Y)

            '------------------------------------------------
            '<FutureEmployees>
            If ao_Data.SelectSingleNode("//Adjustments/FutureEmployees").InnerText = "Yes" Then
               ' Only the exact text "Yes" marks the YES box. Any other value, including "yes" or
               ' empty text, marks NO.
               lf_X = lo_DataOffset.X + 327
            Else
               lf_X = lo_DataOffset.X + 393
            End If
            lf_Y = lo_DataOffset.Y + 901
            lo_Surface.DrawString("X", ao_BodyFont, lo_TextBrush, lf_X, lf_Y)

            ' This test relies on lo_Number still holding the average from above. Amounts print
            ' only when the average is at least 6, matching the form's item 2 instruction. For
            ' example, a Total of 17 (5.67) skips them all, while a Total of 18 (6.00) prints
            ' them.
            If lo_Number >= 6 Then
               '<HIData>
               lo_Number = cGen.Round(CDec(ao_Data.SelectSingleNode("//HIData/SubjectWages").InnerText), cEnum.Round.Dollar)
               ' Values are rounded to dollars by cGen.Round, then formatted with "#####0". That
               ' format has no thousands separator and prints zero as "0", and the result is
               ' right-aligned to x 775 before the pre-printed ".00".
               ls_Data = Format(lo_Number, "#####0")
               lf_X = lo_DataOffset.X + 775
               lo_StringSize = lo_Surface.MeasureString(ls_Data, ao_BodyFont)
               lf_X -= lo_StringSize.Width
               lf_Y = lo_DataOffset.Y + 791
               lo_Surface.DrawString(ls_Data, ao_BodyFont, lo_TextBrush, lf_X, lf_Y)
               '------------------------------------------------
               lo_Number = cGen.Round(CDec(ao_Data.SelectSingleNode("//HIData/ExcessWages").InnerText), cEnum.Round.Dollar)
               ls_Data = Format(lo_Number, "#####0")
               lf_X = lo_DataOffset.X + 775
               lo_StringSize = lo_Surface.MeasureString(ls_Data, ao_BodyFont)
               lf_X -= lo_StringSize.Width
               lf_Y = lo_DataOffset.Y + 816
               lo_Surface.DrawString(ls_Data, ao_BodyFont, lo_TextBrush, lf_X, lf_Y)
               '------------------------------------------------
               lo_Number = cGen.Round(CDec(ao_Data.SelectSingleNode("//HIData/TaxableWages").InnerText), cEnum.Round.Dollar)
               ls_Data = Format(lo_Number, "#####0")
               lf_X = lo_DataOffset.X + 775
               lo_StringSize = lo_Surface.MeasureString(ls_Data, ao_BodyFont)
               lf_X -= lo_StringSize.Width
               lf_Y = lo_DataOffset.Y + 851
               lo_Surface.DrawString(ls_Data, ao_BodyFont, lo_TextBrush, lf_X, lf_Y)
               '------------------------------------------------
               lo_Number = cGen.Round(CDec(ao_Data.SelectSingleNode("//HIData/TaxDue").InnerText), cEnum.Round.Dollar)
               ls_Data = Format(lo_Number, "#####0")
               lf_X = lo_DataOffset.X + 775
               lo_StringSize = lo_Surface.MeasureString(ls_Data, ao_BodyFont)
               lf_X -= lo_StringSize.Width
               lf_Y = lo_DataOffset.Y + 893
               lo_Surface.DrawString(ls_Data, ao_BodyFont, lo_TextBrush, lf_X, lf_Y)
               '------------------------------------------------
               lo_Number = CDec(ao_Data.SelectSingleNode("//HIData/Credit").InnerText)
               ls_Data = Format(cGen.Round(lo_Number, cEnum.Round.Dollar), "#####0")
               lf_X = lo_DataOffset.X + 775
               lo_StringSize = lo_Surface.MeasureString(ls_Data, ao_BodyFont)
               lf_X -= lo_StringSize.Width
               lf_Y = lo_DataOffset.Y + 921
               lo_Surface.DrawString(Format(lo_Number, "0.00"), ao_BodyFont, lo_TextBrush, lf_X, lf_Y)
               '------------------------------------------------
               lo_Number = cGen.Round(CDec(ao_Data.SelectSingleNode("//HIData/Payment").InnerText), cEnum.Round.Dollar)
               ls_Data = Format(lo_Number, "#####0")
               lf_X = lo_DataOffset.X + 775
               lo_StringSize = lo_Surface.MeasureString(ls_Data, ao_BodyFont)
               lf_X -= lo_StringSize.Width
               lf_Y = lo_DataOffset.Y + 947
               lo_Surface.DrawString(ls_Data, ao_BodyFont, lo_TextBrush, lf_X, lf_Y)

            End If

      End Select          'print option: Data, Data with labels, Form and Data documents

      ' The surface belongs to ao_Control, so it is only released from the local variable and is
      ' not disposed here.
      lo_Surface = Nothing
      ' Only the most recent font is still live, because ReplaceFont has disposed all the earlier
      ' ones. It is Nothing only when no form was drawn.
      If lo_Font IsNot Nothing Then lo_Font.Dispose()
      lo_TextBrush.Dispose()
      lo_BoldPen.Dispose()
      lo_DotPen.Dispose()
      lo_Pen.Dispose()
   End Sub     'Print

   ''' <summary>
   ''' Disposes the old font, when there is one, and returns the new font so the caller can reassign
   ''' it in one statement. Passing the same object as both arguments would return a disposed font.
   ''' </summary>
   Private Shared Function ReplaceFont(ByVal ao_Old As Font, ByVal ao_New As Font) As Font
      If ao_Old IsNot Nothing Then ao_Old.Dispose()
      Return ao_New
   End Function
End Class        'MA_1700HI
