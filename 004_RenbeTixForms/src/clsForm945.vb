''' <summary>
''' Draws empty form layouts (rules, boxes and printed captions, no entered amounts) onto a
''' caller-supplied Graphics surface, one Shared method per page: the annual return (945), its
''' payment voucher (945-V) and the two pages of the 945-A monthly liability record. Each method
''' works only with locals. It derives a left/top origin from the Point offset and places every
''' element at a fixed x offset from that origin and at a multiple of a 16.66667 row unit below it.
''' It creates and disposes its own pens, brush and fonts, and calls clsFormSupport for triangles,
''' dotted leaders and hatched blocks. The methods share no state and may be called in any order;
''' the caller supplies the surface, the offset and, for 945 and 945-V, the year text.
''' </summary>
Public Class clsForm945
    Public Shared Sub DrawForm945(ByVal ao_Graphics As Drawing.Graphics, ByVal ao_Offset As Drawing.Point, ByVal as_Year As String)
        Dim li_Loop As Integer
        ' Row unit for the whole page: each vertical position is lf_Top plus a multiple of this
        ' value, so row 4 lies 66.67 below lf_Top and row 54, the footer rule, lies 900 below it.
        ' Changing it rescales every row at once, but it does not change the fixed x offsets or
        ' the small +2/+3 text nudges added to each row.
        Dim li_LineSpace As Single = 16.66667
        ' Finer step for text lines stacked inside one band, such as the eight-line state-code
        ' note. Line n sits n × 12.5 below row 5, so the last line (n = 8) is 100 below it, which
        ' is six row units further down.
        Dim li_Spacing As Single = 12.5
        Dim lo_Brush As Drawing.Brush
        Dim lo_Font As Drawing.Font
        Dim lo_Font1 As Drawing.Font
        Dim lo_Pen As New Drawing.Pen(Drawing.Color.Black)
        Dim lo_DashedPen As New Drawing.Pen(Drawing.Color.Black)
        lo_DashedPen.DashStyle = Drawing.Drawing2D.DashStyle.Dash
        Dim lo_SolidBorderPen As New Drawing.Pen(Drawing.Color.Black)
        lo_SolidBorderPen.Width = 2
        ' One black brush serves every DrawString and every filled bullet on the page.
        lo_Brush = New Drawing.SolidBrush(Drawing.Color.Black)

        'YEAR
        Dim lo_Path As New Drawing.Drawing2D.GraphicsPath

        ' Variables used to increase code readability
        Dim lf_Left As Single = ao_Offset.X + 34
        ' The origin sits 34 right of the supplied offset and a net 16 below it (41 - 25). With an
        ' offset of (0, 0), the row 4 rule lands at y 82.67. Every later coordinate is relative to
        ' lf_Left/lf_Top, so moving the whole page only needs a different offset.
        Dim lf_Top As Single = ao_Offset.Y + 41 - 25
        ' ========================================================================================
        With ao_Graphics

            ' Draw horizontal lines
            .DrawLine(lo_Pen, lf_Left, lf_Top + (li_LineSpace * 4), lf_Left + 730, lf_Top + (li_LineSpace * 4))

            ' Draw vertical lines
            .DrawLine(lo_Pen, lf_Left + 110, lf_Top, lf_Left + 110, lf_Top + (li_LineSpace * 4))
            ' Together with the vertical at x 110 just above it, this splits the header band
            ' (lf_Top down to the row 4 rule) into three columns: a form-number column, a title
            ' column from 110 to 610, and a 120-wide year column at the right.
            .DrawLine(lo_Pen, lf_Left + 610, lf_Top, lf_Left + 610, lf_Top + (li_LineSpace * 4))

            ' Draw strings within the file
            lo_Font = New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular)
            ' A DrawString given an x/y pair places the top-left corner of the text there. That is
            ' why each caption gets a small hand-set nudge, such as +15 here or +3 on ruled rows,
            ' to sit inside its cell.
            .DrawString("Form", lo_Font, lo_Brush, lf_Left, lf_Top + 15)

            ' Fonts are switched by disposing the current instance and then assigning a new one, a
            ' pattern repeated throughout. Keeping each Dispose before its New releases the old
            ' GDI handle. The final Dispose after End With releases whichever font the variable
            ' holds last.
            lo_Font.Dispose()
            lo_Font = New Drawing.Font("Arial", 24, Drawing.FontStyle.Bold)
            ' The 24-point number starts 7 above lf_Top and 25 to the right of the small "Form"
            ' label, so the pair fits inside the 110-wide left column.
            .DrawString("945", lo_Font, lo_Brush, lf_Left + 25, lf_Top - 7)

            lo_Font.Dispose()
            lo_Font = New Drawing.Font("Arial", 6, Drawing.FontStyle.Regular)
            ' The two 6-point agency lines are 10 apart, below the form number and still left of
            ' the x 110 divider.
            .DrawString("Department of the Treasury", lo_Font, lo_Brush, lf_Left, lf_Top + 45)
            .DrawString("Internal Revenue Service", lo_Font, lo_Brush, lf_Left, lf_Top + 55)

            lo_Font.Dispose()
            lo_Font = New Drawing.Font("Arial", 13, Drawing.FontStyle.Bold)
            ' The 13-point title starts at x 155, inside the middle column between the dividers at
            ' 110 and 610.
            .DrawString("Annual Return of Withheld Federal Income Tax", lo_Font, lo_Brush, lf_Left + 155, lf_Top)

            ' clsFormSupport.DrawTriangle takes the surface, an x/y position and a size. Here it
            ' sits 15 left of the subtitle, which starts at x 240 on the same y (23).
            clsFormSupport.DrawTriangle(ao_Graphics, lf_Left + 225, lf_Top + 23, 8)

            lo_Font.Dispose()
            lo_Font = New Drawing.Font("Arial", 8, Drawing.FontStyle.Bold)
            .DrawString("For withholding reported on Forms 1099 and W-2G", lo_Font, lo_Brush, lf_Left + 240, lf_Top + 23)

            ' This call uses size 7 at y 36, one unit above the 6.3-point instruction line that
            ' starts 8 to its right.
            clsFormSupport.DrawTriangle(ao_Graphics, lf_Left + 117, lf_Top + 36, 7)

            lo_Font.Dispose()
            lo_Font = New Drawing.Font("Arial", 6.3, Drawing.FontStyle.Bold)
            ' The 6.3-point size is set by hand. Nothing measures or wraps this sentence, so its
            ' drawn width depends only on the wording and this size.
            .DrawString("See separate instructions. For more information on income tax withholding, See Pub 15 (Circ E) and Pub. 15-A.", lo_Font, lo_Brush, lf_Left + 125, lf_Top + 37)

            lo_Font.Dispose()
            lo_Font = New Drawing.Font("Arial", 8, Drawing.FontStyle.Bold)
            ' The bold prompt sits at y 52, the lowest text line of the title column, above the
            ' row 4 rule at 66.67.
            .DrawString("Please type or print", lo_Font, lo_Brush, lf_Left + 315, lf_Top + 52)

            lo_Font.Dispose()
            lo_Font = New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular)
            ' The OMB text is drawn at lf_Top inside the year column, 15 right of the divider at
            ' 610.
            .DrawString("OMB No. 1545-1430", lo_Font, lo_Brush, lf_Left + 625, lf_Top)
            ' A short rule one row below lf_Top spans the 120-wide year column and separates the
            ' OMB caption from the year numerals drawn beneath it.
            .DrawLine(lo_Pen, lf_Left + 610, lf_Top + li_LineSpace, lf_Left + 730, lf_Top + li_LineSpace)

            ' Draw text in a graphics path
            Using lo_FontFamily As New Drawing.FontFamily("Arial")
                ' The century digits are added to a GraphicsPath as glyph outlines at 29 units and
                ' stroked with DrawPath, so they appear hollow; the two year digits drawn next are
                ' filled bold text. The FontFamily is needed only while AddString builds the path,
                ' hence the Using block. The path itself lives until the end of the method. CInt
                ' rounds the Single origin to the Integer Point that AddString takes.
                lo_Path.AddString("20", lo_FontFamily, Drawing.FontStyle.Regular, 29, New Drawing.Point(CInt(lf_Left + 631), CInt(lf_Top + 26)), Drawing.StringFormat.GenericDefault)
            End Using
            .DrawPath(lo_Pen, lo_Path)

            lo_Font.Dispose()
            lo_Font = New Drawing.Font("Arial", 22, Drawing.FontStyle.Bold)
            ' Substring(2, 2) takes the characters at indexes 2 and 3, so "2004" yields "04". It
            ' is drawn at x 665, just right of the outlined digits that start at 631, and 25 down
            ' like them.
            .DrawString(as_Year.Substring(2, 2), lo_Font, lo_Brush, lf_Left + 665, lf_Top + 25)
            ' ========================================================================================

            ' LABELS / EMPLOYER INFORMATION
            ' ========================================================================================

            ' Draw labels
            ' ****************************************************************************************

            ' Draw horizontal lines
            .DrawLine(lo_Pen, lf_Left + 120, lf_Top + (li_LineSpace * 5), lf_Left + 120 + li_LineSpace, lf_Top + (li_LineSpace * 5))
            ' Short corner strokes, not a full box, frame the name and address block. This pair
            ' draws the top-left corner at x 120 on row 5: a horizontal one row unit long (16.67)
            ' and a vertical down to row 6.
            .DrawLine(lo_Pen, lf_Left + 120, lf_Top + (li_LineSpace * 5), lf_Left + 120, lf_Top + (li_LineSpace * 6))

            ' Top-right corner of the same frame: the horizontal starts at x 542, and the vertical
            ' drops from its right end at 542 + 16.67 down to row 6.
            .DrawLine(lo_Pen, lf_Left + 542, lf_Top + (li_LineSpace * 5), lf_Left + 542 + li_LineSpace, lf_Top + (li_LineSpace * 5))
            .DrawLine(lo_Pen, lf_Left + 542 + li_LineSpace, lf_Top + (li_LineSpace * 5), lf_Left + 542 + li_LineSpace, lf_Top + (li_LineSpace * 6))

            ' The bottom corners use row 12.5 (208.33 below lf_Top) and draw their verticals
            ' upward to row 11.5. The F suffix makes the factor a Single, keeping the product in
            ' Single arithmetic like the other coordinates.
            .DrawLine(lo_Pen, lf_Left + 120, lf_Top + (li_LineSpace * 12.5F), lf_Left + 120 + li_LineSpace, lf_Top + (li_LineSpace * 12.5F))
            .DrawLine(lo_Pen, lf_Left + 120, lf_Top + (li_LineSpace * 12.5F), lf_Left + 120, lf_Top + (li_LineSpace * 11.5F))

            .DrawLine(lo_Pen, lf_Left + 542, lf_Top + (li_LineSpace * 12.5F), lf_Left + 542 + li_LineSpace, lf_Top + (li_LineSpace * 12.5F))
            .DrawLine(lo_Pen, lf_Left + 542 + li_LineSpace, lf_Top + (li_LineSpace * 12.5F), lf_Left + 542 + li_LineSpace, lf_Top + (li_LineSpace * 11.5F))

            ' Draw strings within the file
            lo_Font.Dispose()
            lo_Font = New Drawing.Font("Arial", 6.5, Drawing.FontStyle.Regular)
            ' Captions sit in two columns, x 140 and x 410, on rows 5, 7 and 9, each 3 below its
            ' row line. This leaves the row between captions free for the written entry inside the
            ' corner frame.
            .DrawString("Name (as distinguished from trade name)", lo_Font, lo_Brush, lf_Left + 140, lf_Top + (li_LineSpace * 5) + 3)
            .DrawString("Calendar year", lo_Font, lo_Brush, lf_Left + 410, lf_Top + (li_LineSpace * 5) + 3)
            .DrawString("Trade name, if any", lo_Font, lo_Brush, lf_Left + 140, lf_Top + (li_LineSpace * 7) + 3)
            .DrawString("Employer Identification number (EIN)", lo_Font, lo_Brush, lf_Left + 410, lf_Top + (li_LineSpace * 7) + 3)
            .DrawString("Address (number and street)", lo_Font, lo_Brush, lf_Left + 140, lf_Top + (li_LineSpace * 9) + 3)
            .DrawString("City, State, and ZIP code", lo_Font, lo_Brush, lf_Left + 410, lf_Top + (li_LineSpace * 9) + 3)

            lo_Font.Dispose()
            lo_Font = New Drawing.Font("Arial", 8, Drawing.FontStyle.Regular)
            ' The state-code note is stacked line by line from row 5 with li_Spacing, because a
            ' DrawString placed at a point does not wrap. Its nine lines run from 0 to 8 × 12.5 =
            ' 100 below row 5.
            .DrawString("Enter state code", lo_Font, lo_Brush, lf_Left, lf_Top + (li_LineSpace * 5))
            .DrawString("for state in", lo_Font, lo_Brush, lf_Left, lf_Top + (li_LineSpace * 5) + li_Spacing)
            .DrawString("which deposits", lo_Font, lo_Brush, lf_Left, lf_Top + (li_LineSpace * 5) + (li_Spacing * 2))
            .DrawString("were made", lo_Font, lo_Brush, lf_Left, lf_Top + (li_LineSpace * 5) + (li_Spacing * 3))

            lo_Font.Dispose()
            lo_Font = New Drawing.Font("Arial", 8, Drawing.FontStyle.Bold)
            ' One word is drawn in bold on the same line as "were made". The bold font is swapped
            ' in only for this call and the regular font is restored right after. The x of 60 is
            ' set by hand to follow the preceding regular text.
            .DrawString("only", lo_Font, lo_Brush, lf_Left + 60, lf_Top + (li_LineSpace * 5) + (li_Spacing * 3))

            lo_Font.Dispose()
            lo_Font = New Drawing.Font("Arial", 8, Drawing.FontStyle.Regular)
            .DrawString("if different from", lo_Font, lo_Brush, lf_Left, lf_Top + (li_LineSpace * 5) + (li_Spacing * 4))
            .DrawString("state in address", lo_Font, lo_Brush, lf_Left, lf_Top + (li_LineSpace * 5) + (li_Spacing * 5))
            .DrawString("to the right", lo_Font, lo_Brush, lf_Left, lf_Top + (li_LineSpace * 5) + (li_Spacing * 6))

            ' The triangle sits 2 below the sixth note line ("to the right"), level with the
            ' two-cell box drawn next.
            clsFormSupport.DrawTriangle(ao_Graphics, lf_Left + 62, lf_Top + (li_LineSpace * 5) + (li_Spacing * 6) + 2, 8)

            .DrawString("(see the", lo_Font, lo_Brush, lf_Left, lf_Top + (li_LineSpace * 5) + (li_Spacing * 7))
            .DrawString("instructions).", lo_Font, lo_Brush, lf_Left, lf_Top + (li_LineSpace * 5) + (li_Spacing * 8))

            ' "Box 2 - Paid to different state"
            ' ****************************************************************************************

            ' Draw Boxes
            .DrawRectangle(lo_Pen, lf_Left + 85, lf_Top + (li_LineSpace * 9) + 5, 30, li_LineSpace)
            ' The 30-wide box at x 85 is halved by a dashed vertical at x 100, giving two 15-wide
            ' cells one row high. Its top, row 9 + 5 (155), falls beside the sixth note line (row
            ' 5 + 75 = 158.33) and the triangle, to the right of the note text.
            .DrawLine(lo_DashedPen, lf_Left + 85 + 15, lf_Top + (li_LineSpace * 9) + 5, lf_Left + 85 + 15, lf_Top + (li_LineSpace * 10) + 5)


            ' Draw strings within the file
            .DrawString("If address is", lo_Font, lo_Brush, lf_Left + 640, lf_Top + (li_LineSpace * 5))
            ' The right-edge note repeats the stacking pattern at x 640, 12.5 apart, from row 5;
            ' its fifth line "here" is followed by a triangle and a check box.
            .DrawString("different", lo_Font, lo_Brush, lf_Left + 640, lf_Top + (li_LineSpace * 5) + (li_Spacing))
            .DrawString("from prior", lo_Font, lo_Brush, lf_Left + 640, lf_Top + (li_LineSpace * 5) + (li_Spacing * 2))
            .DrawString("return, check", lo_Font, lo_Brush, lf_Left + 640, lf_Top + (li_LineSpace * 5) + (li_Spacing * 3))
            .DrawString("here", lo_Font, lo_Brush, lf_Left + 640, lf_Top + (li_LineSpace * 5) + (li_Spacing * 4))

            ' The triangle sits at x 675, between "here" and the check box at x 715.
            clsFormSupport.DrawTriangle(ao_Graphics, lf_Left + 675, lf_Top + (li_LineSpace * 5) + (li_Spacing * 4), 8)

            ' Draw Boxes
            .DrawRectangle(lo_Pen, lf_Left + 715, lf_Top + (li_LineSpace * 8) - 7, li_LineSpace, li_LineSpace)
            ' ========================================================================================

            ' "Line A: Nonvoluntary payment requiring annual return "
            ' ========================================================================================

            ' Draw horizontal line
            .DrawLine(lo_Pen, lf_Left, lf_Top + (li_LineSpace * 15), lf_Left + 730, lf_Top + (li_LineSpace * 15))

            ' Line A alternates regular and bold fragments on one baseline (row 16 + 3). The x
            ' positions 25, 60 and 172 are hand-set to follow each preceding fragment, so changing
            ' wording or size means moving every later fragment too.
            lo_Font.Dispose()
            lo_Font = New Drawing.Font("Arial", 9, Drawing.FontStyle.Bold)
            .DrawString("A", lo_Font, lo_Brush, lf_Left + 5, lf_Top + (li_LineSpace * 16) + 3)

            lo_Font.Dispose()
            lo_Font = New Drawing.Font("Arial", 9, Drawing.FontStyle.Regular)
            .DrawString("If you", lo_Font, lo_Brush, lf_Left + 25, lf_Top + (li_LineSpace * 16) + 3)

            lo_Font.Dispose()
            lo_Font = New Drawing.Font("Arial", 9, Drawing.FontStyle.Bold)
            .DrawString("do not have to file", lo_Font, lo_Brush, lf_Left + 60, lf_Top + (li_LineSpace * 16) + 3)

            lo_Font.Dispose()
            lo_Font = New Drawing.Font("Arial", 9, Drawing.FontStyle.Regular)
            .DrawString("returns in the future, check here", lo_Font, lo_Brush, lf_Left + 172, lf_Top + (li_LineSpace * 16) + 3)

            ' Triangle at x 365 after the regular text; the 15-unit check box follows at x 390, 2
            ' lower than the text top.
            clsFormSupport.DrawTriangle(ao_Graphics, lf_Left + 365, lf_Top + (li_LineSpace * 16) + 3, 8)

            ' Draw boxes
            .DrawRectangle(lo_Pen, lf_Left + 390, lf_Top + (li_LineSpace * 16) + 5, 15, 15)

            ' Draw strings within the file
            .DrawString("and enter date final payments made", lo_Font, lo_Brush, lf_Left + 410, lf_Top + (li_LineSpace * 16) + 3)
            ' A second triangle at x 620 leads to the dashed entry line drawn on row 17 from x 635
            ' to the 730 page edge.
            clsFormSupport.DrawTriangle(ao_Graphics, lf_Left + 620, lf_Top + (li_LineSpace * 16) + 3, 8)


            ' Draw horizontal lines
            .DrawLine(lo_DashedPen, lf_Left + 635, lf_Top + (li_LineSpace * 17), lf_Left + 730, lf_Top + (li_LineSpace * 17))
            ' ========================================================================================

            ' DATE BOXES
            ' ========================================================================================
            .DrawLine(lo_Pen, lf_Left, lf_Top + (li_LineSpace * 18), lf_Left + 730, lf_Top + (li_LineSpace * 18))


            For li_Loop = 0 To 5
                .DrawLine(lo_Pen, lf_Left + 580, lf_Top + (li_LineSpace * 20) + (li_LineSpace * (li_Loop * 2)), lf_Left + 730, lf_Top + (li_LineSpace * 20) + (li_LineSpace * (li_Loop * 2)))
            Next
            ' Draw vertical lines
            .DrawLine(lo_Pen, lf_Left + 580, lf_Top + (li_LineSpace * 18), lf_Left + 580, lf_Top + (li_LineSpace * 30))
            ' Verticals at 580, 610 and 700 make three grid columns 30, 90 and 30 wide. The
            ' repeated line numbers drawn at x 590 fall inside the 30-wide first column.
            .DrawLine(lo_Pen, lf_Left + 610, lf_Top + (li_LineSpace * 18), lf_Left + 610, lf_Top + (li_LineSpace * 30))
            .DrawLine(lo_Pen, lf_Left + 700, lf_Top + (li_LineSpace * 18), lf_Left + 700, lf_Top + (li_LineSpace * 30))

            ' Draw strings within the file
            lo_Font.Dispose()
            ' Regular and bold 9-point fonts are kept together from here because each numbered
            ' line mixes them: the number in bold at x 10 and again at x 590 in the grid, and the
            ' caption in regular at x 30.
            lo_Font = New Drawing.Font("Arial", 9, Drawing.FontStyle.Regular)
            lo_Font1 = New Drawing.Font("Arial", 9, Drawing.FontStyle.Bold)

            ' 1
            .DrawString("1", lo_Font1, lo_Brush, lf_Left + 10, lf_Top + (li_LineSpace * 19) + 2)
            .DrawString("Federal income tax withheld from pensions, annuities, IRAs, gambling winnings, etc.", lo_Font, lo_Brush, lf_Left + 30, lf_Top + (li_LineSpace * 19) + 2)
            .DrawString("1", lo_Font1, lo_Brush, lf_Left + 590, lf_Top + (li_LineSpace * 19) + 2)
            clsFormSupport.DrawDottedLine(ao_Graphics, lf_Left + 510, lf_Left + 570, lf_Top + (li_LineSpace * 19) + 2)

            ' 2
            .DrawString("2", lo_Font1, lo_Brush, lf_Left + 10, lf_Top + (li_LineSpace * 21) + 2)
            .DrawString("Backup withholding", lo_Font, lo_Brush, lf_Left + 30, lf_Top + (li_LineSpace * 21) + 2)
            .DrawString("2", lo_Font1, lo_Brush, lf_Left + 590, lf_Top + (li_LineSpace * 21) + 2)
            clsFormSupport.DrawDottedLine(ao_Graphics, lf_Left + 160, lf_Left + 570, lf_Top + (li_LineSpace * 21) + 2)

            ' 3
            .DrawString("3", lo_Font1, lo_Brush, lf_Left + 10, lf_Top + (li_LineSpace * 23) + 2)
            .DrawString("Adjustment to correct administrative errors (see separate instructions)", lo_Font, lo_Brush, lf_Left + 30, lf_Top + (li_LineSpace * 23) + 2)
            .DrawString("3", lo_Font1, lo_Brush, lf_Left + 590, lf_Top + (li_LineSpace * 23) + 2)
            clsFormSupport.DrawDottedLine(ao_Graphics, lf_Left + 430, lf_Left + 570, lf_Top + (li_LineSpace * 23) + 2)

            ' 4
            .DrawString("4", lo_Font1, lo_Brush, lf_Left + 10, lf_Top + (li_LineSpace * 25) + 2)
            .DrawString("Total taxes.", lo_Font1, lo_Brush, lf_Left + 30, lf_Top + (li_LineSpace * 25) + 2)
            ' A bold lead phrase and a regular remainder share one line; x 105 is where the
            ' regular text begins after "Total taxes.".
            .DrawString("If $2,500 or more, this must equal line 8M below or line M of Form 945-A", lo_Font, lo_Brush, lf_Left + 105, lf_Top + (li_LineSpace * 25) + 2)
            .DrawString("4", lo_Font1, lo_Brush, lf_Left + 590, lf_Top + (li_LineSpace * 25) + 2)
            clsFormSupport.DrawDottedLine(ao_Graphics, lf_Left + 530, lf_Left + 570, lf_Top + (li_LineSpace * 25) + 2)

            ' 5
            .DrawString("5", lo_Font1, lo_Brush, lf_Left + 10, lf_Top + (li_LineSpace * 27) + 2)
            ' The caption is built from as_Year twice: once as given, and once as CInt(as_Year) -
            ' 1 turned back into text. So "2004" reads "Total deposits for 2004 ... from 2003
            ' return". The long caption leaves room for only a 10-unit leader, from 560 to 570.
            .DrawString("Total deposits for " & as_Year & " from your records, including overpayment applied from " & CStr(CInt(as_Year) - 1) & " return", lo_Font, lo_Brush, lf_Left + 30, lf_Top + (li_LineSpace * 27) + 2)
            .DrawString("5", lo_Font1, lo_Brush, lf_Left + 590, lf_Top + (li_LineSpace * 27) + 2)
            clsFormSupport.DrawDottedLine(ao_Graphics, lf_Left + 560, lf_Left + 570, lf_Top + (li_LineSpace * 27) + 2)

            ' 6
            .DrawString("6", lo_Font1, lo_Brush, lf_Left + 10, lf_Top + (li_LineSpace * 29) + 2)
            .DrawString("Balance due", lo_Font1, lo_Brush, lf_Left + 30, lf_Top + (li_LineSpace * 29) + 2)
            ' The regular remainder starts at x 110, after the bold "Balance due"; its leader runs
            ' from 440 to the common end at 570.
            .DrawString("(subtract line 5 from line 4) (see the instructions)", lo_Font, lo_Brush, lf_Left + 110, lf_Top + (li_LineSpace * 29) + 2)
            .DrawString("6", lo_Font1, lo_Brush, lf_Left + 590, lf_Top + (li_LineSpace * 29) + 2)
            clsFormSupport.DrawDottedLine(ao_Graphics, lf_Left + 440, lf_Left + 570, lf_Top + (li_LineSpace * 29) + 2)

            ' 7
            .DrawString("7", lo_Font1, lo_Brush, lf_Left + 10, lf_Top + (li_LineSpace * 31) + 2)
            .DrawString("Overpayment.", lo_Font1, lo_Brush, lf_Left + 30, lf_Top + (li_LineSpace * 31) + 2)
            .DrawString("If line 4 is less than line 5, enter overpayment here", lo_Font, lo_Brush, lf_Left + 120, lf_Top + (li_LineSpace * 31) + 2)
            clsFormSupport.DrawTriangle(ao_Graphics, lf_Left + 412, lf_Top + (li_LineSpace * 31) + 3, 8)
            .DrawString("$", lo_Font, lo_Brush, lf_Left + 425, lf_Top + (li_LineSpace * 31) + 2)
            .DrawLine(lo_Pen, lf_Left + 440, lf_Top + (li_LineSpace * 32), lf_Left + 590, lf_Top + (li_LineSpace * 32))
            .DrawString("and check if to be:", lo_Font, lo_Brush, lf_Left + 600, lf_Top + (li_LineSpace * 31) + 2)

            ' check boxes
            .DrawRectangle(lo_Pen, lf_Left + 220, lf_Top + (li_LineSpace * 33), li_LineSpace, li_LineSpace)
            .DrawString("Applied to next return", lo_Font, lo_Brush, lf_Left + 245, lf_Top + (li_LineSpace * 33) + 2)
            .DrawString("OR", lo_Font1, lo_Brush, lf_Left + 380, lf_Top + (li_LineSpace * 33) + 2)
            .DrawRectangle(lo_Pen, lf_Left + 420, lf_Top + (li_LineSpace * 33), li_LineSpace, li_LineSpace)
            .DrawString("Refunded", lo_Font, lo_Brush, lf_Left + 445, lf_Top + (li_LineSpace * 33) + 2)

            ' Filer notes
            .FillEllipse(lo_Brush, lf_Left, lf_Top + (li_LineSpace * 34) + 8, 7, 7)
            .DrawString("All filers:", lo_Font1, lo_Brush, lf_Left + 12, lf_Top + (li_LineSpace * 34) + 5)
            .DrawString("If line 4 is less than $2,500,", lo_Font, lo_Brush, lf_Left + 73, lf_Top + (li_LineSpace * 34) + 5)
            ' Bold and regular fragments alternate at hand-set x positions (73, 230, 275, 365,
            ' 385), as in line A.
            .DrawString("do not", lo_Font1, lo_Brush, lf_Left + 230, lf_Top + (li_LineSpace * 34) + 5)
            .DrawString("complete line 8", lo_Font, lo_Brush, lf_Left + 275, lf_Top + (li_LineSpace * 34) + 5)
            .DrawString("or", lo_Font1, lo_Brush, lf_Left + 365, lf_Top + (li_LineSpace * 34) + 5)
            .DrawString("Form 945-A.", lo_Font, lo_Brush, lf_Left + 385, lf_Top + (li_LineSpace * 34) + 5)

            .FillEllipse(lo_Brush, lf_Left, lf_Top + (li_LineSpace * 35) + 7, 7, 7)
            .DrawString("Semiweekly schedule depositors:", lo_Font1, lo_Brush, lf_Left + 12, lf_Top + (li_LineSpace * 35) + 4)
            .DrawString("Complete", lo_Font, lo_Brush, lf_Left + 218, lf_Top + (li_LineSpace * 35) + 4)
            .DrawString("Form 945-A", lo_Font1, lo_Brush, lf_Left + 275, lf_Top + (li_LineSpace * 35) + 4)
            .DrawString("and check here if line 4 is $2,500 or more", lo_Font, lo_Brush, lf_Left + 350, lf_Top + (li_LineSpace * 35) + 4)
            ' Leader from 610 to 670, then a size-9 triangle at 682, then a 14-unit check box at
            ' 710 whose right edge (724) stays inside the 730 width.
            clsFormSupport.DrawDottedLine(ao_Graphics, lf_Left + 610, lf_Left + 670, lf_Top + (li_LineSpace * 35) + 4)
            clsFormSupport.DrawTriangle(ao_Graphics, lf_Left + 682, lf_Top + (li_LineSpace * 35) + 4, 9)
            .DrawRectangle(lo_Pen, lf_Left + 710, lf_Top + (li_LineSpace * 35) - 1, 14, 14)

            .FillEllipse(lo_Brush, lf_Left, lf_Top + (li_LineSpace * 36) + 4, 7, 7)
            .DrawString("Monthly schedule depositors:", lo_Font1, lo_Brush, lf_Left + 12, lf_Top + (li_LineSpace * 36) + 1)
            .DrawString("Complete", lo_Font, lo_Brush, lf_Left + 195, lf_Top + (li_LineSpace * 36) + 1)
            .DrawString("line 8, entries A through M,", lo_Font1, lo_Brush, lf_Left + 253, lf_Top + (li_LineSpace * 36) + 1)
            .DrawString("and check here if line 4 is $2,500 or more", lo_Font, lo_Brush, lf_Left + 420, lf_Top + (li_LineSpace * 36) + 1)
            clsFormSupport.DrawDottedLine(ao_Graphics, lf_Left + 660, lf_Left + 670, lf_Top + (li_LineSpace * 36) + 1)
            clsFormSupport.DrawTriangle(ao_Graphics, lf_Left + 682, lf_Top + (li_LineSpace * 36) + 1, 9)
            ' The monthly depositors' box matches the semiweekly one in size and x, drawn 1 below
            ' row 36 instead of 1 above row 35.
            .DrawRectangle(lo_Pen, lf_Left + 710, lf_Top + (li_LineSpace * 36) + 1, 14, 14)
            ' ========================================================================================

            ' 8 MONTHLY SUMMARY
            ' ========================================================================================
            lo_Font1.Dispose()
            lo_Font.Dispose()
            lo_Font1 = New Drawing.Font("Arial", 9, Drawing.FontStyle.Bold)
            lo_Font = New Drawing.Font("Arial", 9, Drawing.FontStyle.Regular)

            .DrawRectangle(lo_SolidBorderPen, lf_Left, lf_Top + (li_LineSpace * 38), 730, li_LineSpace * 7)
            .DrawLine(lo_Pen, lf_Left, lf_Top + (li_LineSpace * 39), lf_Left + 730, lf_Top + (li_LineSpace * 39))
            ' Bold heading and regular note on row 38 + 2; the note starts at the hand-set x 282.
            .DrawString("8 Monthly Summary of Federal Tax Liability.", lo_Font1, lo_Brush, lf_Left + 5, lf_Top + (li_LineSpace * 38) + 2)
            .DrawString("(complete Form 945-A, instead, if you are a semiweekly schedule depositor.)", lo_Font, lo_Brush, lf_Left + 282, lf_Top + (li_LineSpace * 38) + 2)

            ' Draw first column of boxes
            .DrawLine(lo_Pen, lf_Left + 120, lf_Top + (li_LineSpace * 39), lf_Left + 120, lf_Top + (li_LineSpace * 45))
            .DrawLine(lo_Pen, lf_Left + 200, lf_Top + (li_LineSpace * 40), lf_Left + 200, lf_Top + (li_LineSpace * 45))
            .DrawLine(lo_Pen, lf_Left + 230, lf_Top + (li_LineSpace * 39), lf_Left + 230, lf_Top + (li_LineSpace * 45))
            ' Five rules at rows 40 to 44, together with the frame's row 45 edge, give five
            ' one-row entries, A to E (January to May). li_Loop = 4 puts the last rule on row 44.
            For li_Loop = 0 To 4
                .DrawLine(lo_Pen, lf_Left + 120, lf_Top + (li_LineSpace * 40) + (li_LineSpace * li_Loop), lf_Left + 230, lf_Top + (li_LineSpace * 40) + (li_LineSpace * li_Loop))
            Next

            ' Draw second column of boxes
            .DrawLine(lo_Pen, lf_Left + 370, lf_Top + (li_LineSpace * 39), lf_Left + 370, lf_Top + (li_LineSpace * 45))
            ' The second column repeats the first 250 units to the right (370, 450, 480) for
            ' entries F to J.
            .DrawLine(lo_Pen, lf_Left + 450, lf_Top + (li_LineSpace * 40), lf_Left + 450, lf_Top + (li_LineSpace * 45))
            .DrawLine(lo_Pen, lf_Left + 480, lf_Top + (li_LineSpace * 39), lf_Left + 480, lf_Top + (li_LineSpace * 45))
            For li_Loop = 0 To 4
                .DrawLine(lo_Pen, lf_Left + 370, lf_Top + (li_LineSpace * 40) + (li_LineSpace * li_Loop), lf_Left + 480, lf_Top + (li_LineSpace * 40) + (li_LineSpace * li_Loop))
            Next

            ' Draw third column of boxes
            .DrawLine(lo_Pen, lf_Left + 620, lf_Top + (li_LineSpace * 39), lf_Left + 620, lf_Top + (li_LineSpace * 45))
            ' The third column has no right edge of its own; the heavy frame at 730 closes it.
            .DrawLine(lo_Pen, lf_Left + 700, lf_Top + (li_LineSpace * 40), lf_Left + 700, lf_Top + (li_LineSpace * 45))
            ' Only three rules here (rows 40, 41, 42), so K and L get one row each. The space from
            ' row 42 down to the frame's row 45 forms one three-row box for total M.
            For li_Loop = 0 To 2
                .DrawLine(lo_Pen, lf_Left + 620, lf_Top + (li_LineSpace * 40) + (li_LineSpace * li_Loop), lf_Left + 730, lf_Top + (li_LineSpace * 40) + (li_LineSpace * li_Loop))
            Next

            lo_Font1.Dispose()
            lo_Font1 = New Drawing.Font("Arial", 7, Drawing.FontStyle.Bold)
            ' Each column header starts 4 right of its column's left edge (120, 370, 620), in the
            ' row 39 band.
            .DrawString("Tax liability for month", lo_Font1, lo_Brush, lf_Left + 124, lf_Top + (li_LineSpace * 39) + 3)
            .DrawString("Tax liability for month", lo_Font1, lo_Brush, lf_Left + 374, lf_Top + (li_LineSpace * 39) + 3)
            .DrawString("Tax liability for month", lo_Font1, lo_Brush, lf_Left + 624, lf_Top + (li_LineSpace * 39) + 3)

            lo_Font1.Dispose()
            lo_Font.Dispose()
            lo_Font1 = New Drawing.Font("Arial", 8, Drawing.FontStyle.Bold)
            lo_Font = New Drawing.Font("Arial", 8, Drawing.FontStyle.Regular)

            ' Month entries: a bold letter at x 5 and the month name at x 20 on rows 40 to 44,
            ' each followed by a dotted leader that ends at 110, 10 short of the box. Each
            ' leader's start is set for its name's width, e.g. 80 for "January", 100 for
            ' "February" and 60 for "April".
            .DrawString("A", lo_Font1, lo_Brush, lf_Left + 5, lf_Top + (li_LineSpace * 40) + 3)
            .DrawString("January", lo_Font, lo_Brush, lf_Left + 20, lf_Top + (li_LineSpace * 40) + 3)
            clsFormSupport.DrawDottedLine(ao_Graphics, lf_Left + 80, lf_Left + 110, lf_Top + (li_LineSpace * 40) + 2)

            .DrawString("B", lo_Font1, lo_Brush, lf_Left + 5, lf_Top + (li_LineSpace * 41) + 3)
            .DrawString("February", lo_Font, lo_Brush, lf_Left + 20, lf_Top + (li_LineSpace * 41) + 3)
            clsFormSupport.DrawDottedLine(ao_Graphics, lf_Left + 100, lf_Left + 110, lf_Top + (li_LineSpace * 41) + 2)

            .DrawString("C", lo_Font1, lo_Brush, lf_Left + 5, lf_Top + (li_LineSpace * 42) + 3)
            .DrawString("March", lo_Font, lo_Brush, lf_Left + 20, lf_Top + (li_LineSpace * 42) + 3)
            clsFormSupport.DrawDottedLine(ao_Graphics, lf_Left + 70, lf_Left + 110, lf_Top + (li_LineSpace * 42) + 2)

            .DrawString("D", lo_Font1, lo_Brush, lf_Left + 5, lf_Top + (li_LineSpace * 43) + 3)
            .DrawString("April", lo_Font, lo_Brush, lf_Left + 20, lf_Top + (li_LineSpace * 43) + 3)
            clsFormSupport.DrawDottedLine(ao_Graphics, lf_Left + 60, lf_Left + 110, lf_Top + (li_LineSpace * 43) + 2)

            .DrawString("E", lo_Font1, lo_Brush, lf_Left + 5, lf_Top + (li_LineSpace * 44) + 3)
            .DrawString("May", lo_Font, lo_Brush, lf_Left + 20, lf_Top + (li_LineSpace * 44) + 3)
            clsFormSupport.DrawDottedLine(ao_Graphics, lf_Left + 60, lf_Left + 110, lf_Top + (li_LineSpace * 44) + 2)

            ' F to J use letters at 245 and names at 260, with leaders ending at 365, 5 short of
            ' the box at 370.
            .DrawString("F", lo_Font1, lo_Brush, lf_Left + 245, lf_Top + (li_LineSpace * 40) + 3)
            .DrawString("June", lo_Font, lo_Brush, lf_Left + 260, lf_Top + (li_LineSpace * 40) + 3)
            clsFormSupport.DrawDottedLine(ao_Graphics, lf_Left + 300, lf_Left + 365, lf_Top + (li_LineSpace * 40) + 2)

            .DrawString("G", lo_Font1, lo_Brush, lf_Left + 245, lf_Top + (li_LineSpace * 41) + 3)
            .DrawString("July", lo_Font, lo_Brush, lf_Left + 260, lf_Top + (li_LineSpace * 41) + 3)
            clsFormSupport.DrawDottedLine(ao_Graphics, lf_Left + 300, lf_Left + 365, lf_Top + (li_LineSpace * 41) + 2)

            .DrawString("H", lo_Font1, lo_Brush, lf_Left + 245, lf_Top + (li_LineSpace * 42) + 3)
            .DrawString("August", lo_Font, lo_Brush, lf_Left + 260, lf_Top + (li_LineSpace * 42) + 3)
            clsFormSupport.DrawDottedLine(ao_Graphics, lf_Left + 330, lf_Left + 365, lf_Top + (li_LineSpace * 42) + 2)

            .DrawString("I", lo_Font1, lo_Brush, lf_Left + 245, lf_Top + (li_LineSpace * 43) + 3)
            .DrawString("September", lo_Font, lo_Brush, lf_Left + 260, lf_Top + (li_LineSpace * 43) + 3)
            clsFormSupport.DrawDottedLine(ao_Graphics, lf_Left + 340, lf_Left + 365, lf_Top + (li_LineSpace * 43) + 2)

            .DrawString("J", lo_Font1, lo_Brush, lf_Left + 245, lf_Top + (li_LineSpace * 44) + 3)
            .DrawString("October", lo_Font, lo_Brush, lf_Left + 260, lf_Top + (li_LineSpace * 44) + 3)
            clsFormSupport.DrawDottedLine(ao_Graphics, lf_Left + 320, lf_Left + 365, lf_Top + (li_LineSpace * 44) + 2)

            ' K and L use letters at 490 and names at 510, with leaders from 580 running right up
            ' to the box edge at 620.
            .DrawString("K", lo_Font1, lo_Brush, lf_Left + 490, lf_Top + (li_LineSpace * 40) + 3)
            .DrawString("November", lo_Font, lo_Brush, lf_Left + 510, lf_Top + (li_LineSpace * 40) + 3)
            clsFormSupport.DrawDottedLine(ao_Graphics, lf_Left + 580, lf_Left + 620, lf_Top + (li_LineSpace * 40) + 2)

            .DrawString("L", lo_Font1, lo_Brush, lf_Left + 490, lf_Top + (li_LineSpace * 41) + 3)
            .DrawString("December", lo_Font, lo_Brush, lf_Left + 510, lf_Top + (li_LineSpace * 41) + 3)
            clsFormSupport.DrawDottedLine(ao_Graphics, lf_Left + 580, lf_Left + 620, lf_Top + (li_LineSpace * 41) + 2)

            ' M's caption takes three lines stacked upward from row 44: row 44 minus 2 × 12.5, row
            ' 44 minus 12.5, and row 44 itself. Its last line therefore shares a y with E and J.
            ' The first line starts at 711.33 below lf_Top (733.33 - 25 + 3), inside the M box
            ' that begins at row 42 (700).
            .DrawString("M", lo_Font1, lo_Brush, lf_Left + 490, lf_Top + (li_LineSpace * 44) - (li_Spacing * 2) + 3)
            .DrawString("Total liability for", lo_Font, lo_Brush, lf_Left + 510, lf_Top + (li_LineSpace * 44) - (li_Spacing * 2) + 3)
            .DrawString("year (add lines A", lo_Font, lo_Brush, lf_Left + 510, lf_Top + (li_LineSpace * 44) - li_Spacing + 3)
            .DrawString("through L)", lo_Font, lo_Brush, lf_Left + 510, lf_Top + (li_LineSpace * 44) + 3)
            ' The leader sits on row 44, beside the last of M's three caption lines.
            clsFormSupport.DrawDottedLine(ao_Graphics, lf_Left + 580, lf_Left + 620, lf_Top + (li_LineSpace * 44) + 2)
            ' ========================================================================================

            ' THIRD PARTY DESIGNEE
            ' ========================================================================================
            .DrawLine(lo_Pen, lf_Left + 60, lf_Top + (li_LineSpace * 45), lf_Left + 60, lf_Top + (li_LineSpace * 54))

            lo_Font.Dispose()
            lo_Font = New Drawing.Font("Arial", 9, Drawing.FontStyle.Bold)
            .DrawString("Third", lo_Font, lo_Brush, lf_Left - 2, lf_Top + (li_LineSpace * 45) + 7)
            .DrawString("Party", lo_Font, lo_Brush, lf_Left - 2, lf_Top + (li_LineSpace * 45) + 27)
            .DrawString("Designee", lo_Font, lo_Brush, lf_Left - 2, lf_Top + (li_LineSpace * 45) + 47)

            lo_Font.Dispose()
            lo_Font = New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular)
            .DrawString("Do you want to allow another person to discuss this return with the IRS (see separate instructions)?", lo_Font, lo_Brush, lf_Left + 65, lf_Top + (li_LineSpace * 45) + 3)
            ' 11-unit check boxes at 536 and 698, each followed by its bold word (Yes. at 555, No.
            ' at 713).
            .DrawRectangle(lo_Pen, lf_Left + 536, lf_Top + (li_LineSpace * 45) + 3, 11, 11)

            lo_Font.Dispose()
            lo_Font = New Drawing.Font("Arial", 7, Drawing.FontStyle.Bold)
            .DrawString("Yes.", lo_Font, lo_Brush, lf_Left + 555, lf_Top + (li_LineSpace * 45) + 3)

            lo_Font.Dispose()
            lo_Font = New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular)
            .DrawString("Complete the following.", lo_Font, lo_Brush, lf_Left + 580, lf_Top + (li_LineSpace * 45) + 3)
            .DrawRectangle(lo_Pen, lf_Left + 698, lf_Top + (li_LineSpace * 45) + 3, 11, 11)

            lo_Font.Dispose()
            lo_Font = New Drawing.Font("Arial", 7, Drawing.FontStyle.Bold)
            .DrawString("No.", lo_Font, lo_Brush, lf_Left + 713, lf_Top + (li_LineSpace * 45) + 3)

            lo_Font.Dispose()
            lo_Font = New Drawing.Font("Arial", 7, Drawing.FontStyle.Bold)
            .DrawString("Designee's", lo_Font, lo_Brush, lf_Left + 65, lf_Top + (li_LineSpace * 46) + 24)
            .DrawString("Name", lo_Font, lo_Brush, lf_Left + 64, lf_Top + (li_LineSpace * 46) + 37)
            clsFormSupport.DrawTriangle(ao_Graphics, lf_Left + 115, lf_Top + (li_LineSpace * 46) + 37, 8)

            .DrawString("Phone", lo_Font, lo_Brush, lf_Left + 335, lf_Top + (li_LineSpace * 46) + 24)
            .DrawString("no.", lo_Font, lo_Brush, lf_Left + 335, lf_Top + (li_LineSpace * 46) + 37)
            clsFormSupport.DrawTriangle(ao_Graphics, lf_Left + 365, lf_Top + (li_LineSpace * 46) + 37, 8)

            lo_Font.Dispose()
            lo_Font = New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular)
            ' Parentheses padded with spaces are drawn after the phone triangle; the spaces alone
            ' set the gap between them.
            .DrawString("(           )", lo_Font, lo_Brush, lf_Left + 385, lf_Top + (li_LineSpace * 46) + 37)

            lo_Font.Dispose()
            lo_Font = New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular)
            .DrawString("Personal identification", lo_Font, lo_Brush, lf_Left + 515, lf_Top + (li_LineSpace * 46) + 24)
            .DrawString("number (PIN)", lo_Font, lo_Brush, lf_Left + 515, lf_Top + (li_LineSpace * 46) + 37)
            clsFormSupport.DrawTriangle(ao_Graphics, lf_Left + 610, lf_Top + (li_LineSpace * 46) + 37, 8)

            ' PIN boxes
            .DrawRectangle(lo_Pen, lf_Left + 630, lf_Top + (li_LineSpace * 46) + 27, 100, li_LineSpace)
            ' The PIN box is 100 wide from x 630. Dividers at 630 + 20 × li_Loop for li_Loop 1 to
            ' 4 (650, 670, 690, 710) split it into five 20-wide cells, each one row tall from row
            ' 46 + 27.
            For li_Loop = 1 To 4
                .DrawLine(lo_Pen, lf_Left + 630 + li_Loop * 20, lf_Top + (li_LineSpace * 46) + 27, lf_Left + 630 + li_Loop * 20, lf_Top + (li_LineSpace * 47) + 27)
            Next
            ' ========================================================================================

            ' SIGNATURE
            ' ========================================================================================
            .DrawLine(lo_Pen, lf_Left, lf_Top + (li_LineSpace * 49), lf_Left + 730, lf_Top + (li_LineSpace * 49))

            lo_Font.Dispose()
            lo_Font = New Drawing.Font("Arial", 6.9, Drawing.FontStyle.Regular)
            .DrawString("Under penalties of perjury, I declare that I have examined this return, Including accompanying schedules and statements, and to the best of my knowledge", lo_Font, lo_Brush, lf_Left + 65, lf_Top + (li_LineSpace * 49) + 2)
            .DrawString("and belief, it is true, correct, and complete.", lo_Font, lo_Brush, lf_Left + 65, lf_Top + (li_LineSpace * 49) + 14)

            lo_Font.Dispose()
            lo_Font = New Drawing.Font("Arial", 14, Drawing.FontStyle.Bold)
            ' The two-word side caption uses 14-point bold, 23 apart, left of the x 60 divider,
            ' like the designee caption above it.
            .DrawString("Sign", lo_Font, lo_Brush, lf_Left - 2, lf_Top + (li_LineSpace * 50) + 2)
            .DrawString("Here", lo_Font, lo_Brush, lf_Left - 2, lf_Top + (li_LineSpace * 50) + 25)

            lo_Font.Dispose()
            lo_Font = New Drawing.Font("Arial", 7, Drawing.FontStyle.Bold)
            ' The signature, name/title and date captions end on row 52 + 19, each with a size-7
            ' triangle. "Print Your" sits 10 higher so the two-line caption ends on the same y as
            ' the others.
            .DrawString("Signature", lo_Font, lo_Brush, lf_Left + 65, lf_Top + (li_LineSpace * 52) + 19)
            clsFormSupport.DrawTriangle(ao_Graphics, lf_Left + 122, lf_Top + (li_LineSpace * 52) + 19, 7)
            .DrawString("Print Your", lo_Font, lo_Brush, lf_Left + 345, lf_Top + (li_LineSpace * 52) + 9)
            .DrawString("Name and Title", lo_Font, lo_Brush, lf_Left + 345, lf_Top + (li_LineSpace * 52) + 19)
            clsFormSupport.DrawTriangle(ao_Graphics, lf_Left + 435, lf_Top + (li_LineSpace * 52) + 19, 7)
            .DrawString("Date", lo_Font, lo_Brush, lf_Left + 605, lf_Top + (li_LineSpace * 52) + 19)
            clsFormSupport.DrawTriangle(ao_Graphics, lf_Left + 633, lf_Top + (li_LineSpace * 52) + 19, 7)

            ' Bottom rule of the signature section on row 54, 900 below lf_Top; the footer text is
            ' placed 5 below it.
            .DrawLine(lo_Pen, lf_Left, lf_Top + (li_LineSpace * 54), lf_Left + 730, lf_Top + (li_LineSpace * 54))
            ' ========================================================================================

            ' FOOTER
            ' ========================================================================================
            lo_Font.Dispose()
            lo_Font = New Drawing.Font("Arial", 7, Drawing.FontStyle.Bold)
            .DrawString("For Privacy Act and Paperwork Reduction Act Notice, see separate instructions.", lo_Font, lo_Brush, lf_Left, lf_Top + (li_LineSpace * 54) + 5)

            lo_Font.Dispose()
            lo_Font = New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular)
            .DrawString("Cat. No. 14584B", lo_Font, lo_Brush, lf_Left + 470, lf_Top + (li_LineSpace * 54) + 5)
            .DrawString("Form", lo_Font, lo_Brush, lf_Left + 649, lf_Top + (li_LineSpace * 54) + 5)

            lo_Font1.Dispose()
            lo_Font1 = New Drawing.Font("Arial", 9, Drawing.FontStyle.Bold)
            ' The 9-point bold form number is drawn 2 below the rule, not 5, offsetting its larger
            ' size against the 7-point text on either side.
            .DrawString("945", lo_Font1, lo_Brush, lf_Left + 674, lf_Top + (li_LineSpace * 54) + 2)
            ' The footer shows the full as_Year text in parentheses, e.g. "(2004)", unlike the
            ' two-digit form in the header.
            .DrawString("(" & as_Year & ")", lo_Font, lo_Brush, lf_Left + 700, lf_Top + (li_LineSpace * 54) + 5)

        End With
        ' Releases every GDI object the method created, including the fonts last assigned in the
        ' footer and the path holding the outlined digits.
        lo_Font.Dispose()
        lo_Font1.Dispose()
        lo_Path.Dispose()
        lo_Brush.Dispose()
        lo_SolidBorderPen.Dispose()
        lo_DashedPen.Dispose()
        lo_Pen.Dispose()
    End Sub

    ''' <summary>
    ''' Draws the voucher page. The upper part holds two columns of instruction text (x 0 and x
    ''' 380), followed by a cut line near row 43 and the voucher itself, with boxes 1 to 3 between
    ''' rows 45 and 57. as_Year appears in full in three sentences and as its last two characters
    ''' beside the outlined "20". It must therefore have at least four characters ("2004" gives
    ''' "04"), or Substring throws. Unlike DrawForm945, this method never converts the year to a
    ''' number.
    ''' </summary>
    Public Shared Sub DrawForm945V(ByVal ao_Graphics As Drawing.Graphics, ByVal ao_Offset As Drawing.Point, ByVal as_Year As String)
        ' Same row unit as the other pages, so row n lies n × 16.67 below lf_Top.
        Dim lf_LineSpace As Single = 16.66667
        Dim lo_Brush As Drawing.Brush
        Dim lo_Font As Drawing.Font
        Dim lo_BoldFont As Drawing.Font
        ' Italic font used only for the "Accuracy of Deposits Rule." phrase in the second bullet.
        Dim lo_It_Font As Drawing.Font
        Dim lo_BoldIt_Font As Drawing.Font
        Dim lo_Pen As New Drawing.Pen(Drawing.Color.Black)
        Dim lo_DashedPen As New Drawing.Pen(Drawing.Color.Black)
        lo_DashedPen.DashStyle = Drawing.Drawing2D.DashStyle.Dash
        Dim lo_SolidBorderPen As New Drawing.Pen(Drawing.Color.Black)
        lo_SolidBorderPen.Width = 2
        lo_Brush = New Drawing.SolidBrush(Drawing.Color.Black)

        'YEAR
        Dim lo_Path As New Drawing.Drawing2D.GraphicsPath

        ' Variables used to increase code readability
        Dim lf_Left As Single = ao_Offset.X + 36
        ' The origin is 36 right of the offset and a net 11 below it (36 - 25), so it is 2 further
        ' right and 5 higher than the return page's origin. Shared-looking offsets such as the
        ' year at 631/665 therefore land at slightly different absolute spots on the two pages.
        Dim lf_Top As Single = ao_Offset.Y + 36 - 25
        ' ========================================================================================
        With ao_Graphics

            ' Draw horizontal lines
            .DrawLine(lo_SolidBorderPen, lf_Left, lf_Top, lf_Left + 730, lf_Top)

            lo_BoldFont = New Drawing.Font("Arial", 14, Drawing.FontStyle.Bold)
            ' Title lines at row 1 - 5 and row 1 + 17, between the heavy rules at lf_Top and row
            ' 4.
            .DrawString("Form 945-V", lo_BoldFont, lo_Brush, lf_Left, lf_Top + lf_LineSpace - 5)
            .DrawString("Payment Voucher", lo_BoldFont, lo_Brush, lf_Left, lf_Top + lf_LineSpace + 17)

            ' Draw horizontal line
            .DrawLine(lo_SolidBorderPen, lf_Left, lf_Top + (lf_LineSpace * 4), lf_Left + 730, lf_Top + (lf_LineSpace * 4))


            ' =================================================================================
            lo_BoldFont.Dispose()
            ' The 12-point bold heading at row 4 + 8 starts the left column; the right column's
            ' heading later uses the same y.
            lo_BoldFont = New Drawing.Font("Arial", 12, Drawing.FontStyle.Bold)
            .DrawString("Purpose of Form", lo_BoldFont, lo_Brush, lf_Left, lf_Top + (lf_LineSpace * 4) + 8)

            lo_Font = New Drawing.Font("Arial", 10, Drawing.FontStyle.Regular)
            lo_BoldFont.Dispose()
            lo_BoldFont = New Drawing.Font("Arial", 10, Drawing.FontStyle.Bold)
            ' lf_Y is the top of the current paragraph, and lf_Spacing (15) is the line step for
            ' 10-point text. Each later paragraph sets lf_Y to a fresh absolute row position
            ' instead of adding to the previous one. Adding or removing a line therefore means
            ' moving the next lf_Y by hand.
            Dim lf_Y As Single = lf_Top + (lf_LineSpace * 4) + 27
            Dim lf_Spacing As Single = 15

            ' Each DrawString is one pre-broken line of the paragraph; nothing wraps or measures,
            ' so line breaks live in the string literals.
            .DrawString("Complete Form 945-V if you are making a payment", lo_Font, lo_Brush, lf_Left, lf_Y)
            .DrawString("with Form 945, Annual Return of Withheld Federal", lo_Font, lo_Brush, lf_Left, lf_Y + lf_Spacing)
            .DrawString("Income Tax. We will use the completed voucher to", lo_Font, lo_Brush, lf_Left, lf_Y + (lf_Spacing * 2))
            .DrawString("credit your payment more promptly and accurately,", lo_Font, lo_Brush, lf_Left, lf_Y + (lf_Spacing * 3))
            .DrawString("and to improve our service to you.", lo_Font, lo_Brush, lf_Left, lf_Y + (lf_Spacing * 4))

            ' The second paragraph starts 4 lower than the plain line step would give, and its
            ' first line is indented by 10.
            .DrawString("If you have your return prepared by a third party and", lo_Font, lo_Brush, lf_Left + 10, lf_Y + (lf_Spacing * 5) + 4)
            .DrawString("make a payment with that return, please provide Form", lo_Font, lo_Brush, lf_Left, lf_Y + (lf_Spacing * 6) + 4)
            .DrawString("945-V to the return preparer.", lo_Font, lo_Brush, lf_Left, lf_Y + (lf_Spacing * 7) + 4)

            lo_BoldFont.Dispose()
            lo_BoldFont = New Drawing.Font("Arial", 12, Drawing.FontStyle.Bold)
            ' The heading sits at row 14 - 5, 228.33 below lf_Top. That is about 26 below the last
            ' line of the previous paragraph (row 4 + 27 + 7 × 15 + 4 = 202.67).
            .DrawString("Making Payments With Form 945", lo_BoldFont, lo_Brush, lf_Left, lf_Top + (lf_LineSpace * 14) - 5)

            lf_Y = lf_Top + (lf_LineSpace * 14) + 20
            lo_Font.Dispose()
            lo_BoldFont.Dispose()
            lo_Font = New Drawing.Font("Arial", 10, Drawing.FontStyle.Regular)
            lo_BoldFont = New Drawing.Font("Arial", 10, Drawing.FontStyle.Bold)
            lo_BoldIt_Font = New Drawing.Font("Arial", 10, Drawing.FontStyle.Bold Or Drawing.FontStyle.Italic)
            lo_It_Font = New Drawing.Font("Arial", 10, Drawing.FontStyle.Italic)

            ' The bold "only if:" is placed at a fixed x 263 after regular text that includes the
            ' whole as_Year string. The gap is sized for the usual four-character year, since
            ' nothing measures the text before it.
            .DrawString("Make a payment with your " & as_Year & " Form 945", lo_Font, lo_Brush, lf_Left, lf_Y)
            .DrawString("only if:", lo_BoldFont, lo_Brush, lf_Left + 263, lf_Y)

            lf_Y = lf_Top + (lf_LineSpace * 15) + 20
            ' Bulleted item: a filled 7×7 circle at x 10, 5 below the text top. The first line is
            ' indented to x 20 and later lines return to the margin.
            .FillEllipse(lo_Brush, lf_Left + 10, lf_Y + 5, 7, 7)
            .DrawString("Your total taxes for the year (line 4 on Form 945) are", lo_Font, lo_Brush, lf_Left + 20, lf_Y)
            .DrawString("less than $2,500 and you are paying in full with a", lo_Font, lo_Brush, lf_Left, lf_Y + lf_Spacing)
            .DrawString("timely-filed return or", lo_Font, lo_Brush, lf_Left, lf_Y + (lf_Spacing * 2))

            lf_Y = lf_Top + (lf_LineSpace * 19) + 3
            .FillEllipse(lo_Brush, lf_Left + 10, lf_Y + 5, 7, 7)
            .DrawString("You are a monthly schedule depositor making a", lo_Font, lo_Brush, lf_Left + 20, lf_Y)
            .DrawString("payment in accordance with the", lo_Font, lo_Brush, lf_Left, lf_Y + lf_Spacing)
            ' The italic phrase continues the same sentence. It starts at x 200 on the second
            ' line, its last word moves by hand to the next line, and regular text resumes at x
            ' 40.
            .DrawString("Accuracy of Deposits", lo_It_Font, lo_Brush, lf_Left + 200, lf_Y + lf_Spacing)
            .DrawString("Rule.", lo_It_Font, lo_Brush, lf_Left, lf_Y + (lf_Spacing * 2))

            .DrawString("See section 11 of Pub. 15 (Circular E),", lo_Font, lo_Brush, lf_Left + 40, lf_Y + (lf_Spacing * 2))
            .DrawString("Employer's Tax Guide, for details. This amount may be", lo_Font, lo_Brush, lf_Left, lf_Y + (lf_Spacing * 3))
            .DrawString("$2,500 or more.", lo_Font, lo_Brush, lf_Left, lf_Y + (lf_Spacing * 4))

            lf_Y = lf_Top + (lf_LineSpace * 24) + 2

            ' Leading spaces in the string give this paragraph's first line its indent, instead of
            ' an x offset.
            .DrawString("   Otherwise, you are required to deposit the amount at", lo_Font, lo_Brush, lf_Left, lf_Y)
            .DrawString("an authorized financial institution or by electronic funds", lo_Font, lo_Brush, lf_Left, lf_Y + lf_Spacing)
            .DrawString("transfer. See section 11 of Pub. 15 (Circular E) for", lo_Font, lo_Brush, lf_Left, lf_Y + (lf_Spacing * 2))
            .DrawString("deposit instructions. Do not use the Form 945-V", lo_Font, lo_Brush, lf_Left, lf_Y + (lf_Spacing * 3))
            .DrawString("payment voucher to make federal tax deposits.", lo_Font, lo_Brush, lf_Left, lf_Y + (lf_Spacing * 4))

            lf_Y = lf_Top + (lf_LineSpace * 29)
            lo_Font.Dispose()
            ' The Caution paragraph is italic: lo_Font is replaced with an italic 10-point font
            ' here, while the "Caution:" label keeps the bold font.
            lo_Font = New Drawing.Font("Arial", 10, Drawing.FontStyle.Italic)

            .DrawString("Caution:", lo_BoldFont, lo_Brush, lf_Left, lf_Y)
            .DrawString("If you pay amounts with Form 945 that", lo_Font, lo_Brush, lf_Left + 65, lf_Y)
            .DrawString("should have been deposited, you may be subject to a", lo_Font, lo_Brush, lf_Left, lf_Y + lf_Spacing)
            .DrawString("penalty. See Deposit Penalties in Section 11 of", lo_Font, lo_Brush, lf_Left, lf_Y + (lf_Spacing * 2))
            .DrawString("Pub. 15 (Circular E).", lo_Font, lo_Brush, lf_Left, lf_Y + (lf_Spacing * 3))

            lo_BoldFont.Dispose()
            lo_BoldFont = New Drawing.Font("Arial", 12, Drawing.FontStyle.Bold)
            ' The right column starts here, at x 380 and at the same y as the left heading (row 4
            ' + 8).
            .DrawString("Specific Instructions", lo_BoldFont, lo_Brush, lf_Left + 380, lf_Top + (lf_LineSpace * 4) + 8)

            ' lf_Y is reset to the left column's first-line position so both columns start level.
            lf_Y = lf_Top + (lf_LineSpace * 4) + 27
            lo_BoldFont.Dispose()
            lo_Font.Dispose()
            lo_BoldFont = New Drawing.Font("Arial", 10, Drawing.FontStyle.Bold)
            lo_Font = New Drawing.Font("Arial", 10, Drawing.FontStyle.Regular)
            ' The bold box label and its regular continuation share the first line; "If you" is
            ' placed by hand at x 685.
            .DrawString("Box 1 - Employer identification number (EIN).", lo_BoldFont, lo_Brush, lf_Left + 380, lf_Y)
            .DrawString("If you", lo_Font, lo_Brush, lf_Left + 685, lf_Y)
            .DrawString("do not have an EIN, apply for one on Form SS-4,", lo_Font, lo_Brush, lf_Left + 380, lf_Y + lf_Spacing)
            .DrawString("Application for Employer Identification Number, and", lo_Font, lo_Brush, lf_Left + 380, lf_Y + (lf_Spacing * 2))
            ' Doubled apostrophes are two ordinary characters in a Visual Basic string literal, so
            ' they are drawn as two single quotes and are not turned into a double quote.
            .DrawString("write ''Applied For'' and the date you applied in this", lo_Font, lo_Brush, lf_Left + 380, lf_Y + (lf_Spacing * 3))
            .DrawString("entry space.", lo_Font, lo_Brush, lf_Left + 380, lf_Y + (lf_Spacing * 4))

            ' Each box paragraph restarts lf_Y from a row position: box 2 at row 10 + 10, box 3 at
            ' row 13 - 5, then the bullets at row 13 + 30 and row 20 - 4.
            lf_Y = lf_Top + (lf_LineSpace * 10) + 10
            .DrawString("Box 2 - Amount paid.", lo_BoldFont, lo_Brush, lf_Left + 380, lf_Y)
            .DrawString("Enter the amount paid with", lo_Font, lo_Brush, lf_Left + 530, lf_Y)
            .DrawString("Form 945.", lo_Font, lo_Brush, lf_Left + 380, lf_Y + lf_Spacing)

            lf_Y = lf_Top + (lf_LineSpace * 13) - 5
            .DrawString("Box 3 - Name and address.", lo_BoldFont, lo_Brush, lf_Left + 380, lf_Y)
            .DrawString("Enter your business", lo_Font, lo_Brush, lf_Left + 565, lf_Y)
            .DrawString("name and address as shown on Form 945.", lo_Font, lo_Brush, lf_Left + 380, lf_Y + lf_Spacing)

            lf_Y = lf_Top + (lf_LineSpace * 13) + 30

            ' The right-column bullets sit at x 380 with their first line at 390, a smaller indent
            ' than the left column's 10/20.
            .FillEllipse(lo_Brush, lf_Left + 380, lf_Y + 5, 7, 7)
            .DrawString("Enclose your check or money order made payable to", lo_Font, lo_Brush, lf_Left + 390, lf_Y)
            .DrawString("the ''United States Treasury.'' Be sure to enter your", lo_Font, lo_Brush, lf_Left + 380, lf_Y + lf_Spacing)
            ' The full as_Year text is embedded in this instruction line, between doubled
            ' apostrophes.
            .DrawString("EIN, ''Form 945,'' and ''" & as_Year & "'' on your check or money", lo_Font, lo_Brush, lf_Left + 380, lf_Y + (lf_Spacing * 2))
            .DrawString("order. Do not send cash. Please do not staple this voucher or", lo_Font, lo_Brush, lf_Left + 380, lf_Y + (lf_Spacing * 3))
            .DrawString("your payment to the return (or to each other).", lo_Font, lo_Brush, lf_Left + 380, lf_Y + (lf_Spacing * 4))

            lf_Y = lf_Top + (lf_LineSpace * 20) - 4

            .FillEllipse(lo_Brush, lf_Left + 380, lf_Y + 5, 7, 7)
            .DrawString("Detach the completed voucher and send it with your", lo_Font, lo_Brush, lf_Left + 390, lf_Y)
            .DrawString("payment and Form 945 to the address provided in the", lo_Font, lo_Brush, lf_Left + 380, lf_Y + lf_Spacing)
            .DrawString("instructions for Form 945.", lo_Font, lo_Brush, lf_Left + 380, lf_Y + (lf_Spacing * 2))

            lf_Y = lf_Top + (lf_LineSpace * 24) - 15
            ' The note mixes bold and regular words at hand-set x positions (380, 420, 450, 490),
            ' as on the return page.
            .DrawString("Note:", lo_BoldFont, lo_Brush, lf_Left + 380, lf_Y)
            .DrawString("You", lo_Font, lo_Brush, lf_Left + 420, lf_Y)
            .DrawString("must", lo_BoldFont, lo_Brush, lf_Left + 450, lf_Y)
            .DrawString("also complete the entity information", lo_Font, lo_Brush, lf_Left + 490, lf_Y)
            .DrawString("above line A on Form 945.", lo_Font, lo_Brush, lf_Left + 380, lf_Y + lf_Spacing)
            ' =================================================================================

            ' =================================================================================
            lo_BoldFont.Dispose()
            lo_BoldFont = New Drawing.Font("Arial", 8, Drawing.FontStyle.Bold)
            ' clsFormSupport.DrawTriangleDown is called at x 210 and x 515, on either side of the
            ' detach caption. The dashed cut line drawn 16 below row 43 spans the full 730 width.
            clsFormSupport.DrawTriangleDown(ao_Graphics, lf_Left + 210, lf_Top + (lf_LineSpace * 43), 9)
            .DrawString("Detach Here And Mail With Your Payment and Return", lo_BoldFont, lo_Brush, lf_Left + 225, lf_Top + (lf_LineSpace * 43) + 1)

            clsFormSupport.DrawTriangleDown(ao_Graphics, lf_Left + 515, lf_Top + (lf_LineSpace * 43), 9)

            ' Dashed line
            .DrawLine(lo_DashedPen, lf_Left, lf_Top + (lf_LineSpace * 43) + 16, lf_Left + 730, lf_Top + (lf_LineSpace * 43) + 16)

            ' Draw bottom horizontal line
            .DrawLine(lo_Pen, lf_Left, lf_Top + (lf_LineSpace * 48), lf_Left + 730, lf_Top + (lf_LineSpace * 48))

            ' Draw vertical lines
            .DrawLine(lo_Pen, lf_Left + 120, lf_Top + (lf_LineSpace * 45), lf_Left + 120, lf_Top + (lf_LineSpace * 48))

            ' Draw vertical line
            .DrawLine(lo_Pen, lf_Left + 610, lf_Top + (lf_LineSpace * 45), lf_Left + 610, lf_Top + (lf_LineSpace * 48))

            ' Draw horizontal lines
            .DrawLine(lo_Pen, lf_Left + 610, lf_Top + (lf_LineSpace * 46), lf_Left + 730, lf_Top + (lf_LineSpace * 46))


            lo_BoldFont.Dispose()
            lo_BoldFont = New Drawing.Font("Arial", 14, Drawing.FontStyle.Bold)
            ' Voucher header: title at row 45, agency lines near row 47, and a year column from
            ' 610 to 730. The column is split at row 46, like the return page's header.
            .DrawString("Form 945-V", lo_BoldFont, lo_Brush, lf_Left, lf_Top + (lf_LineSpace * 45))

            lo_Font.Dispose()
            lo_Font = New Drawing.Font("Arial", 6, Drawing.FontStyle.Regular)
            .DrawString("Department of the Treasury", lo_Font, lo_Brush, lf_Left, lf_Top + (lf_LineSpace * 47) - 5)
            .DrawString("Internal Revenue Service", lo_Font, lo_Brush, lf_Left, lf_Top + (lf_LineSpace * 47) + 5)
            ' This still uses the 14-point bold font from the title, because lo_BoldFont is
            ' replaced only after this call. Moving that replacement above it would shrink this
            ' caption to 8 points.
            .DrawString("Payment Voucher", lo_BoldFont, lo_Brush, lf_Left + 290, lf_Top + (lf_LineSpace * 45) + 5)

            clsFormSupport.DrawTriangle(ao_Graphics, lf_Left + 200, lf_Top + (lf_LineSpace * 47), 8)


            lo_BoldFont.Dispose()
            lo_BoldFont = New Drawing.Font("Arial", 8, Drawing.FontStyle.Bold)
            .DrawString("Use This voucher when making a payment with Form 945.", lo_BoldFont, lo_Brush, lf_Left + 215, lf_Top + (lf_LineSpace * 47))

            ' OMB # 1545-1430
            lo_Font.Dispose()
            lo_Font = New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular)
            ' OMB text at x 620 on row 45, in the cell above the row 46 split of the year column.
            .DrawString("OMB No. 1545-1430", lo_Font, lo_Brush, lf_Left + 620, lf_Top + (lf_LineSpace * 45))


            ' Draw text in a graphics path
            Using lo_FontFamily As New Drawing.FontFamily("Arial")
                ' Same outlined "20" and filled two digits as the return page, but placed at row
                ' 46 (766.67 below lf_Top) in the voucher's year column.
                lo_Path.AddString("20", lo_FontFamily, Drawing.FontStyle.Regular, 29, New Drawing.Point(CInt(lf_Left + 631), CInt(lf_Top + (lf_LineSpace * 46))), Drawing.StringFormat.GenericDefault)
            End Using
            .DrawPath(lo_Pen, lo_Path)


            lo_Font.Dispose()
            lo_Font = New Drawing.Font("Arial", 22, Drawing.FontStyle.Bold)
            ' Needs at least four characters in as_Year; "2004" gives "04".
            .DrawString(as_Year.Substring(2, 2), lo_Font, lo_Brush, lf_Left + 665, lf_Top + (lf_LineSpace * 46))
            ' =================================================================================

            ' =================================================================================
            lo_BoldFont.Dispose()
            lo_BoldFont = New Drawing.Font("Arial", 7, Drawing.FontStyle.Bold)
            ' Box numbers and the EIN caption sit 3 below row 48, in 7-point bold and 6.5-point
            ' regular.
            .DrawString("1", lo_BoldFont, lo_Brush, lf_Left, lf_Top + (lf_LineSpace * 48) + 3)
            lo_Font.Dispose()
            lo_Font = New Drawing.Font("Arial", 6.5, Drawing.FontStyle.Regular)
            .DrawString("Enter your employer identification number (EIN)", lo_Font, lo_Brush, lf_Left + 15, lf_Top + (lf_LineSpace * 48) + 3)
            .DrawString("2", lo_BoldFont, lo_Brush, lf_Left + 225, lf_Top + (lf_LineSpace * 48) + 3)

            lo_BoldFont.Dispose()
            lo_BoldFont = New Drawing.Font("Arial", 10, Drawing.FontStyle.Bold)
            ' The amount prompt uses a 10-point bold font 10 below row 48, inside the heavy box
            ' between x 210 and 540.
            .DrawString("Enter the amount of your payment.", lo_BoldFont, lo_Brush, lf_Left + 240, lf_Top + (lf_LineSpace * 48) + 10)

            clsFormSupport.DrawTriangle(ao_Graphics, lf_Left + 500, lf_Top + (lf_LineSpace * 48) + 11, 10)

            ' The Dollars and Cents captions use the 6.5-point regular font. They are placed in
            ' the two cells that the vertical at 680 creates below.
            .DrawString("Dollars", lo_Font, lo_Brush, lf_Left + 595, lf_Top + (lf_LineSpace * 48) + 3)
            .DrawString("Cents", lo_Font, lo_Brush, lf_Left + 690, lf_Top + (lf_LineSpace * 48) + 3)

            ' Draw vertical line
            .DrawLine(lo_DashedPen, lf_Left + 60, lf_Top + (lf_LineSpace * 50), lf_Left + 60, lf_Top + (lf_LineSpace * 51))

            ' Draw box
            .DrawRectangle(lo_SolidBorderPen, lf_Left + 210, lf_Top + (lf_LineSpace * 48), 520, lf_LineSpace * 3)

            ' Draw horizontal line
            .DrawLine(lo_Pen, lf_Left, lf_Top + (lf_LineSpace * 51), lf_Left + 210, lf_Top + (lf_LineSpace * 51))

            ' Draw vertical lines
            .DrawLine(lo_SolidBorderPen, lf_Left + 540, lf_Top + (lf_LineSpace * 48), lf_Left + 540, lf_Top + (lf_LineSpace * 51))
            ' The heavy vertical at 540 separates the prompt from the amount area. This thin one
            ' at 680 splits the amount into the Dollars (540–680) and Cents (680–730) cells; both
            ' span the box from row 48 to 51.
            .DrawLine(lo_Pen, lf_Left + 680, lf_Top + (lf_LineSpace * 48), lf_Left + 680, lf_Top + (lf_LineSpace * 51))

            ' Draw hashed background
            clsFormSupport.DrawHashedRectangle(ao_Graphics, lf_Left, lf_Top + (lf_LineSpace * 51), lf_Left + 210, lf_Top + (lf_LineSpace * 57))

            ' Draw vertical lines within the borders
            .DrawLine(lo_Pen, lf_Left + 210, lf_Top + (lf_LineSpace * 51), lf_Left + 210, lf_Top + (lf_LineSpace * 57))

            ' Draw horizontal lines within the borders
            .DrawLine(lo_Pen, lf_Left + 240, lf_Top + (lf_LineSpace * 53), lf_Left + 730, lf_Top + (lf_LineSpace * 53))
            ' Rules at rows 53 and 55 from x 240 divide box 3 (rows 51 to 57) into three two-row
            ' entries. Their captions sit 3 below rows 51, 53 and 55.
            .DrawLine(lo_Pen, lf_Left + 240, lf_Top + (lf_LineSpace * 55), lf_Left + 730, lf_Top + (lf_LineSpace * 55))

            ' Draw horizontal lines
            .DrawLine(lo_Pen, lf_Left, lf_Top + (lf_LineSpace * 57), lf_Left + 730, lf_Top + (lf_LineSpace * 57))

            lo_BoldFont.Dispose()
            lo_BoldFont = New Drawing.Font("Arial", 7, Drawing.FontStyle.Bold)
            .DrawString("3", lo_BoldFont, lo_Brush, lf_Left + 225, lf_Top + (lf_LineSpace * 51) + 3)

            ' These captions reuse the 6.5-point regular font set for box 1, since lo_Font has not
            ' been replaced since then.
            .DrawString("Enter your business name (individual name if sole proprietor)", lo_Font, lo_Brush, lf_Left + 240, lf_Top + (lf_LineSpace * 51) + 3)
            .DrawString("Enter your address", lo_Font, lo_Brush, lf_Left + 240, lf_Top + (lf_LineSpace * 53) + 3)
            .DrawString("Enter your city, state, and ZIP code", lo_Font, lo_Brush, lf_Left + 240, lf_Top + (lf_LineSpace * 55) + 3)

        End With
        ' Releases every font, pen, brush and path the method created, once drawing is complete.
        lo_Font.Dispose()
        lo_BoldFont.Dispose()
        lo_It_Font.Dispose()
        lo_BoldIt_Font.Dispose()
        lo_Path.Dispose()
        lo_Brush.Dispose()
        lo_SolidBorderPen.Dispose()
        lo_DashedPen.Dispose()
        lo_Pen.Dispose()
    End Sub

    ''' <summary>
    ''' Draws the first page of the monthly liability record: header, a name/EIN row, and a grid of
    ''' one-row bands holding six month panels (January to March on top, April to June below). Each
    ''' panel has day numbers 1 to 31 split over two sub-columns, plus a lettered total line. The
    ''' page takes no year; its revision text is fixed. Day counts are set per month in the loops,
    ''' and cells past a month's last day are covered by clsFormSupport.DrawHashedRectangle.
    ''' </summary>
    Public Shared Sub DrawForm945A_Page1(ByVal ao_Graphics As Drawing.Graphics, ByVal ao_Offset As Drawing.Point)
        ' Form 945-A (Rev. 8-2003)
        ' ========================================================================================
        Dim li_Loop As Integer
        Dim li_LineSpace As Single = 16.66667
        Dim li_Spacing As Single = 12.5
        Dim lo_Brush As Drawing.Brush
        Dim lo_Font As Drawing.Font
        Dim lo_Font1 As Drawing.Font
        Dim lo_Font2 As Drawing.Font
        Dim lo_Pen As New Drawing.Pen(Drawing.Color.Black)
        Dim lo_DashedPen As New Drawing.Pen(Drawing.Color.Black)
        lo_DashedPen.DashStyle = Drawing.Drawing2D.DashStyle.Dash
        Dim lo_SolidBorderPen As New Drawing.Pen(Drawing.Color.Black)
        lo_SolidBorderPen.Width = 2
        lo_Brush = New Drawing.SolidBrush(Drawing.Color.Black)


        ' Variables used to increase code readability
        Dim lf_Left As Single = ao_Offset.X + 34
        ' The origin is 34 right of the offset and a net 56 below it (81 - 25), 40 lower than the
        ' return page's origin.
        Dim lf_Top As Single = ao_Offset.Y + 81 - 25
        ' ========================================================================================
        With ao_Graphics

            ' Printed in left corner
            lo_Font = New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular)
            .DrawString("Form", lo_Font, lo_Brush, lf_Left, lf_Top + 12)
            lo_Font1 = New Drawing.Font("Arial", 18, Drawing.FontStyle.Bold)
            .DrawString("945-A", lo_Font1, lo_Brush, lf_Left + 24, lf_Top - 5)
            ' The vertical at x 120 from lf_Top to row 4 closes the form-number column of the
            ' header; a second one at 620 bounds the OMB column.
            .DrawLine(lo_Pen, lf_Left + 120, lf_Top, lf_Left + 120, lf_Top + (li_LineSpace * 4))

            .DrawString("(Rev. August 2003)", lo_Font, lo_Brush, lf_Left, lf_Top + 27)

            lo_Font.Dispose()
            lo_Font = New Drawing.Font("Arial", 6, Drawing.FontStyle.Regular)
            .DrawString("Department of the Treasury", lo_Font, lo_Brush, lf_Left, lf_Top + 46)
            .DrawString("Internal Revenue Service", lo_Font, lo_Brush, lf_Left, lf_Top + 56)

            lo_Font1.Dispose()
            lo_Font1 = New Drawing.Font("Arial", 13, Drawing.FontStyle.Bold)
            ' The title sits at row 1 - 5 in the middle header column; the subtitle and its
            ' triangle follow on row 2 + 5.
            .DrawString("Annual Record of Federal Tax Liability", lo_Font1, lo_Brush, lf_Left + 205, lf_Top + li_LineSpace - 5)


            clsFormSupport.DrawTriangle(ao_Graphics, lf_Left + 292, lf_Top + (li_LineSpace * 2) + 5, 8)

            lo_Font1.Dispose()
            lo_Font1 = New Drawing.Font("Arial", 8, Drawing.FontStyle.Bold)
            .DrawString("File with Form 945 or CT-1.", lo_Font1, lo_Brush, lf_Left + 310, lf_Top + (li_LineSpace * 2) + 5)

            .DrawLine(lo_Pen, lf_Left + 620, lf_Top, lf_Left + 620, lf_Top + (li_LineSpace * 4))

            lo_Font.Dispose()
            lo_Font = New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular)
            .DrawString("OMB No. 1545-1430", lo_Font, lo_Brush, lf_Left + 630, lf_Top + li_LineSpace + 10)

            ' Draw a horizontal line
            .DrawLine(lo_Pen, lf_Left, lf_Top + (li_LineSpace * 4), lf_Left + 730, lf_Top + (li_LineSpace * 4))

            lo_Font.Dispose()
            lo_Font = New Drawing.Font("Arial", 9, Drawing.FontStyle.Regular)
            ' The name/EIN band runs from row 4 to row 7 with a vertical at 490. The EIN caption
            ' uses lo_Font1, which at this point is still the 8-point bold font from the header,
            ' while the name caption uses the 9-point regular font just created.
            .DrawString("Name as shown on Form 945 or CT-1", lo_Font, lo_Brush, lf_Left, lf_Top + (li_LineSpace * 4) + 3)
            .DrawLine(lo_Pen, lf_Left + 490, lf_Top + (li_LineSpace * 4), lf_Left + 490, lf_Top + (li_LineSpace * 7))
            .DrawString("Employer identification number", lo_Font1, lo_Brush, lf_Left + 500, lf_Top + (li_LineSpace * 4) + 3)

            ' A dashed divider inside the EIN cell runs from 10 below row 5 down to row 7.
            .DrawLine(lo_DashedPen, lf_Left + 543, lf_Top + (li_LineSpace * 5) + 10, lf_Left + 543, lf_Top + (li_LineSpace * 7))
            ' ========================================================================================

            ' TAX LIABILITY INFORMATION
            ' ========================================================================================

            For li_Loop = 0 To 36
                ' Thirty-seven rules at rows 7 through 43 (li_Loop 0 to 36, 600 units in all) give
                ' every month header, day entry and total its own one-row band. Row 25 is both the
                ' bottom of the first totals row and the top of the second month block.
                .DrawLine(lo_Pen, lf_Left, lf_Top + (li_LineSpace * 7) + (li_LineSpace * li_Loop), lf_Left + 730, lf_Top + (li_LineSpace * 7) + (li_LineSpace * li_Loop))
            Next

            ' Heavy verticals at 230 and 470 split the whole grid height into three month panels:
            ' 0–230, 230–470 and 470–730.
            .DrawLine(lo_SolidBorderPen, lf_Left + 230, lf_Top + (li_LineSpace * 7), lf_Left + 230, lf_Top + (li_LineSpace * 43))
            .DrawLine(lo_SolidBorderPen, lf_Left + 470, lf_Top + (li_LineSpace * 7), lf_Left + 470, lf_Top + (li_LineSpace * 43))

            lo_Font1.Dispose()
            lo_Font.Dispose()
            lo_Font1 = New Drawing.Font("Arial", 9, Drawing.FontStyle.Bold)
            ' The 8-point bold font is used only for the "Total for month" labels.
            lo_Font2 = New Drawing.Font("Arial", 8, Drawing.FontStyle.Bold)
            lo_Font = New Drawing.Font("Arial", 9, Drawing.FontStyle.Regular)


            .DrawString("January tax liability", lo_Font1, lo_Brush, lf_Left + 58, lf_Top + (li_LineSpace * 7) + 3)

            ' January's panel has a day column from 0 to 20, an entry from 20 to 120 split at 90,
            ' a second day column from 120 to 140, and an entry from 140 to 230 split at 200. The
            ' lines at 20, 90, 120 and 140 run to row 24; the divider at 200 stops at row 23,
            ' where the hatched block begins.
            .DrawLine(lo_Pen, lf_Left + 20, lf_Top + (li_LineSpace * 8), lf_Left + 20, lf_Top + (li_LineSpace * 24))
            .DrawLine(lo_DashedPen, lf_Left + 90, lf_Top + (li_LineSpace * 8), lf_Left + 90, lf_Top + (li_LineSpace * 24))
            .DrawLine(lo_Pen, lf_Left + 120, lf_Top + (li_LineSpace * 8), lf_Left + 120, lf_Top + (li_LineSpace * 24))
            .DrawLine(lo_Pen, lf_Left + 140, lf_Top + (li_LineSpace * 8), lf_Left + 140, lf_Top + (li_LineSpace * 24))
            .DrawLine(lo_DashedPen, lf_Left + 200, lf_Top + (li_LineSpace * 8), lf_Left + 200, lf_Top + (li_LineSpace * 23))

            ' Days 1–9 are drawn at x 6, and days 10–16 at x 1, 5 further left, so one- and
            ' two-digit numbers end near the same point in the 20-wide day column. Day n sits in
            ' the band starting n rows below row 7, so day 1 is on row 8 and day 16 on row 23.
            For li_Loop = 1 To 9
                .DrawString(CStr(li_Loop), lo_Font1, lo_Brush, lf_Left + 6, lf_Top + (li_LineSpace * 7) + (li_LineSpace * li_Loop) + 3)
            Next

            For li_Loop = 10 To 16
                .DrawString(CStr(li_Loop), lo_Font1, lo_Brush, lf_Left + 1, lf_Top + (li_LineSpace * 7) + (li_LineSpace * li_Loop) + 3)
            Next

            ' Days 17–31 restart at the top of the second sub-column at row 7 + (n − 16). Day 17
            ' shares row 8 with day 1, and day 31 lands on row 22, leaving row 23 unused.
            For li_Loop = 17 To 31
                .DrawString(CStr(li_Loop), lo_Font1, lo_Brush, lf_Left + 122, lf_Top + (li_LineSpace * 7) + (li_LineSpace * (li_Loop - 16)) + 3)
            Next

            ' Draw hashed backgound
            clsFormSupport.DrawHashedRectangle(ao_Graphics, lf_Left + 120, lf_Top + (li_LineSpace * 23), lf_Left + 230, lf_Top + (li_LineSpace * 24))

            ' Row 23 from x 120 to 230 is hatched because January has no 32nd day.
            ' clsFormSupport.DrawHashedRectangle receives two corner points (left, top, right,
            ' bottom). The total line A then sits on row 24, with a triangle at 107.
            .DrawString("A Total for month", lo_Font2, lo_Brush, lf_Left, lf_Top + (li_LineSpace * 24) + 3)
            clsFormSupport.DrawTriangle(ao_Graphics, lf_Left + 107, lf_Top + (li_LineSpace * 24) + 3, 8)

            ' =================================================================================
            ' Feb
            .DrawString("February tax liability", lo_Font1, lo_Brush, lf_Left + 290, lf_Top + (li_LineSpace * 7) + 3)

            ' February repeats January's layout 230 to the right (250, 320, 350, 370, 440). Its
            ' second-column divider stops at row 21, because its days end at 29.
            .DrawLine(lo_Pen, lf_Left + 250, lf_Top + (li_LineSpace * 8), lf_Left + 250, lf_Top + (li_LineSpace * 24))
            .DrawLine(lo_DashedPen, lf_Left + 320, lf_Top + (li_LineSpace * 8), lf_Left + 320, lf_Top + (li_LineSpace * 24))
            .DrawLine(lo_Pen, lf_Left + 350, lf_Top + (li_LineSpace * 8), lf_Left + 350, lf_Top + (li_LineSpace * 24))
            .DrawLine(lo_Pen, lf_Left + 370, lf_Top + (li_LineSpace * 8), lf_Left + 370, lf_Top + (li_LineSpace * 24))
            .DrawLine(lo_DashedPen, lf_Left + 440, lf_Top + (li_LineSpace * 8), lf_Left + 440, lf_Top + (li_LineSpace * 21))

            For li_Loop = 1 To 9
                .DrawString(CStr(li_Loop), lo_Font1, lo_Brush, lf_Left + 237, lf_Top + (li_LineSpace * 7) + (li_LineSpace * li_Loop) + 3)
            Next

            For li_Loop = 10 To 16
                .DrawString(CStr(li_Loop), lo_Font1, lo_Brush, lf_Left + 232, lf_Top + (li_LineSpace * 7) + (li_LineSpace * li_Loop) + 3)
            Next

            ' The loop stops at 29, so February always shows a 29th day, on row 20. Its hatched
            ' block then covers x 350 to 470 from row 21 down to the total on row 24.
            For li_Loop = 17 To 29
                .DrawString(CStr(li_Loop), lo_Font1, lo_Brush, lf_Left + 352, lf_Top + (li_LineSpace * 7) + (li_LineSpace * (li_Loop - 16)) + 3)
            Next

            clsFormSupport.DrawHashedRectangle(ao_Graphics, lf_Left + 350, lf_Top + (li_LineSpace * 21), lf_Left + 470, lf_Top + (li_LineSpace * 24))

            .DrawString("B Total for month", lo_Font2, lo_Brush, lf_Left + 235, lf_Top + (li_LineSpace * 24) + 3)
            clsFormSupport.DrawTriangle(ao_Graphics, lf_Left + 335, lf_Top + (li_LineSpace * 24) + 3, 8)

            ' =================================================================================

            ' MAR
            .DrawString("March tax liability", lo_Font1, lo_Brush, lf_Left + 548, lf_Top + (li_LineSpace * 7) + 3)

            ' March uses the third panel (490, 570, 600, 620, 700) and 31 days, like January, so
            ' only row 23 is hatched.
            .DrawLine(lo_Pen, lf_Left + 490, lf_Top + (li_LineSpace * 8), lf_Left + 490, lf_Top + (li_LineSpace * 24))
            .DrawLine(lo_DashedPen, lf_Left + 570, lf_Top + (li_LineSpace * 8), lf_Left + 570, lf_Top + (li_LineSpace * 24))
            .DrawLine(lo_Pen, lf_Left + 600, lf_Top + (li_LineSpace * 8), lf_Left + 600, lf_Top + (li_LineSpace * 24))
            .DrawLine(lo_Pen, lf_Left + 620, lf_Top + (li_LineSpace * 8), lf_Left + 620, lf_Top + (li_LineSpace * 24))
            .DrawLine(lo_DashedPen, lf_Left + 700, lf_Top + (li_LineSpace * 8), lf_Left + 700, lf_Top + (li_LineSpace * 23))

            For li_Loop = 1 To 9
                .DrawString(CStr(li_Loop), lo_Font1, lo_Brush, lf_Left + 477, lf_Top + (li_LineSpace * 7) + (li_LineSpace * li_Loop) + 3)
            Next

            For li_Loop = 10 To 16
                .DrawString(CStr(li_Loop), lo_Font1, lo_Brush, lf_Left + 472, lf_Top + (li_LineSpace * 7) + (li_LineSpace * li_Loop) + 3)
            Next

            ' Second-column day numbers for March start at x 602, 2 inside the day column that
            ' begins at 600.
            For li_Loop = 17 To 31
                .DrawString(CStr(li_Loop), lo_Font1, lo_Brush, lf_Left + 602, lf_Top + (li_LineSpace * 7) + (li_LineSpace * (li_Loop - 16)) + 3)
            Next

            clsFormSupport.DrawHashedRectangle(ao_Graphics, lf_Left + 600, lf_Top + (li_LineSpace * 23), lf_Left + 730, lf_Top + (li_LineSpace * 24))

            .DrawString("C Total for month", lo_Font2, lo_Brush, lf_Left + 475, lf_Top + (li_LineSpace * 24) + 3)
            clsFormSupport.DrawTriangle(ao_Graphics, lf_Left + 582, lf_Top + (li_LineSpace * 24) + 3, 8)

            ' =================================================================================

            ' APRIL
            .DrawString("April tax liability", lo_Font1, lo_Brush, lf_Left + 68, lf_Top + (li_LineSpace * 25) + 3)

            ' April starts the lower block: its header is on row 25 and its days use the same
            ' formula with row 25 in place of row 7, so day 1 is on row 26.
            .DrawLine(lo_Pen, lf_Left + 20, lf_Top + (li_LineSpace * 26), lf_Left + 20, lf_Top + (li_LineSpace * 42))
            .DrawLine(lo_Pen, lf_Left + 90, lf_Top + (li_LineSpace * 26), lf_Left + 90, lf_Top + (li_LineSpace * 42))
            .DrawLine(lo_Pen, lf_Left + 120, lf_Top + (li_LineSpace * 26), lf_Left + 120, lf_Top + (li_LineSpace * 42))
            .DrawLine(lo_Pen, lf_Left + 140, lf_Top + (li_LineSpace * 26), lf_Left + 140, lf_Top + (li_LineSpace * 42))
            .DrawLine(lo_Pen, lf_Left + 200, lf_Top + (li_LineSpace * 26), lf_Left + 200, lf_Top + (li_LineSpace * 40))

            For li_Loop = 1 To 9
                .DrawString(CStr(li_Loop), lo_Font1, lo_Brush, lf_Left + 6, lf_Top + (li_LineSpace * 25) + (li_LineSpace * li_Loop) + 3)
            Next

            For li_Loop = 10 To 16
                .DrawString(CStr(li_Loop), lo_Font1, lo_Brush, lf_Left + 1, lf_Top + (li_LineSpace * 25) + (li_LineSpace * li_Loop) + 3)
            Next

            ' April has 30 days: day 30 lands on row 39 (25 + 14), so rows 40 and 41 of the second
            ' sub-column are hatched, down to the D total on row 42.
            For li_Loop = 17 To 30
                .DrawString(CStr(li_Loop), lo_Font1, lo_Brush, lf_Left + 122, lf_Top + (li_LineSpace * 25) + (li_LineSpace * (li_Loop - 16)) + 3)
            Next

            clsFormSupport.DrawHashedRectangle(ao_Graphics, lf_Left + 120, lf_Top + (li_LineSpace * 40), lf_Left + 230, lf_Top + (li_LineSpace * 42))

            .DrawString("D Total for month", lo_Font2, lo_Brush, lf_Left, lf_Top + (li_LineSpace * 42) + 3)
            clsFormSupport.DrawTriangle(ao_Graphics, lf_Left + 107, lf_Top + (li_LineSpace * 42) + 3, 8)

            ' =================================================================================

            ' MAY
            .DrawString("May tax liability", lo_Font1, lo_Brush, lf_Left + 304, lf_Top + (li_LineSpace * 25) + 3)

            .DrawLine(lo_Pen, lf_Left + 250, lf_Top + (li_LineSpace * 26), lf_Left + 250, lf_Top + (li_LineSpace * 42))
            .DrawLine(lo_Pen, lf_Left + 320, lf_Top + (li_LineSpace * 26), lf_Left + 320, lf_Top + (li_LineSpace * 42))
            .DrawLine(lo_Pen, lf_Left + 350, lf_Top + (li_LineSpace * 26), lf_Left + 350, lf_Top + (li_LineSpace * 42))
            .DrawLine(lo_Pen, lf_Left + 370, lf_Top + (li_LineSpace * 26), lf_Left + 370, lf_Top + (li_LineSpace * 42))
            .DrawLine(lo_DashedPen, lf_Left + 440, lf_Top + (li_LineSpace * 26), lf_Left + 440, lf_Top + (li_LineSpace * 41))

            For li_Loop = 1 To 9
                .DrawString(CStr(li_Loop), lo_Font1, lo_Brush, lf_Left + 237, lf_Top + (li_LineSpace * 25) + (li_LineSpace * li_Loop) + 3)
            Next

            For li_Loop = 10 To 16
                .DrawString(CStr(li_Loop), lo_Font1, lo_Brush, lf_Left + 232, lf_Top + (li_LineSpace * 25) + (li_LineSpace * li_Loop) + 3)
            Next

            ' May has 31 days: day 31 is on row 40, leaving only row 41 hatched between x 350 and
            ' 470.
            For li_Loop = 17 To 31
                .DrawString(CStr(li_Loop), lo_Font1, lo_Brush, lf_Left + 352, lf_Top + (li_LineSpace * 25) + (li_LineSpace * (li_Loop - 16)) + 3)
            Next

            clsFormSupport.DrawHashedRectangle(ao_Graphics, lf_Left + 350, lf_Top + (li_LineSpace * 41), lf_Left + 470, lf_Top + (li_LineSpace * 42))

            .DrawString("E Total for month", lo_Font2, lo_Brush, lf_Left + 235, lf_Top + (li_LineSpace * 42) + 3)
            clsFormSupport.DrawTriangle(ao_Graphics, lf_Left + 335, lf_Top + (li_LineSpace * 42) + 3, 8)

            ' =================================================================================

            ' JUNE
            .DrawString("June tax liability", lo_Font1, lo_Brush, lf_Left + 555, lf_Top + (li_LineSpace * 25) + 3)

            .DrawLine(lo_Pen, lf_Left + 490, lf_Top + (li_LineSpace * 26), lf_Left + 490, lf_Top + (li_LineSpace * 42))
            .DrawLine(lo_DashedPen, lf_Left + 570, lf_Top + (li_LineSpace * 26), lf_Left + 570, lf_Top + (li_LineSpace * 42))
            .DrawLine(lo_Pen, lf_Left + 600, lf_Top + (li_LineSpace * 26), lf_Left + 600, lf_Top + (li_LineSpace * 42))
            .DrawLine(lo_Pen, lf_Left + 620, lf_Top + (li_LineSpace * 26), lf_Left + 620, lf_Top + (li_LineSpace * 42))
            .DrawLine(lo_DashedPen, lf_Left + 700, lf_Top + (li_LineSpace * 26), lf_Left + 700, lf_Top + (li_LineSpace * 40))

            For li_Loop = 1 To 9
                .DrawString(CStr(li_Loop), lo_Font1, lo_Brush, lf_Left + 477, lf_Top + (li_LineSpace * 25) + (li_LineSpace * li_Loop) + 3)
            Next

            For li_Loop = 10 To 16
                .DrawString(CStr(li_Loop), lo_Font1, lo_Brush, lf_Left + 472, lf_Top + (li_LineSpace * 25) + (li_LineSpace * li_Loop) + 3)
            Next

            ' June has 30 days, so, like April, rows 40 and 41 are hatched from x 600 to the 730
            ' edge.
            For li_Loop = 17 To 30
                .DrawString(CStr(li_Loop), lo_Font1, lo_Brush, lf_Left + 602, lf_Top + (li_LineSpace * 25) + (li_LineSpace * (li_Loop - 16)) + 3)
            Next

            clsFormSupport.DrawHashedRectangle(ao_Graphics, lf_Left + 600, lf_Top + (li_LineSpace * 40), lf_Left + 730, lf_Top + (li_LineSpace * 42))

            .DrawString("F Total for month", lo_Font2, lo_Brush, lf_Left + 475, lf_Top + (li_LineSpace * 42) + 3)
            clsFormSupport.DrawTriangle(ao_Graphics, lf_Left + 582, lf_Top + (li_LineSpace * 42) + 3, 8)

            ' =================================================================================

            lo_Font1.Dispose()
            lo_Font.Dispose()
            lo_Font1 = New Drawing.Font("Arial", 10, Drawing.FontStyle.Bold)
            lo_Font = New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular)

            ' The footer text sits 4–5 below the grid's last rule at row 43, and the bold form
            ' number 2 below it.
            .DrawString("Cat. No. 14733M", lo_Font, lo_Brush, lf_Left + 330, lf_Top + (li_LineSpace * 43) + 4)
            .DrawString("Form", lo_Font, lo_Brush, lf_Left + 600, lf_Top + (li_LineSpace * 43) + 5)
            .DrawString("945-A", lo_Font1, lo_Brush, lf_Left + 625, lf_Top + (li_LineSpace * 43) + 2)
            .DrawString("(Rev. 8-2003)", lo_Font, lo_Brush, lf_Left + 670, lf_Top + (li_LineSpace * 43) + 5)
        End With
        ' Releases the three fonts, brush and three pens created for this page.
        lo_Font.Dispose()
        lo_Font1.Dispose()
        lo_Font2.Dispose()
        lo_Brush.Dispose()
        lo_SolidBorderPen.Dispose()
        lo_DashedPen.Dispose()
        lo_Pen.Dispose()

    End Sub

    ''' <summary>
    ''' Draws the second page of the record: a running header with the page number, the same panel
    ''' grid as page one for July to December with totals G to L, and the yearly total M below it.
    ''' The grid starts at row 4 instead of row 7 because this page has no title block. Every month
    ''' block therefore sits 3 rows higher than its page-one counterpart.
    ''' </summary>
    Public Shared Sub DrawForm945A_Page2(ByVal ao_Graphics As Drawing.Graphics, ByVal ao_Offset As Drawing.Point)
        ' Form 945-A (Rev. 8-2003)
        ' ========================================================================================
        Dim li_Loop As Integer
        Dim li_LineSpace As Single = 16.66667
        Dim li_Spacing As Single = 12.5
        Dim lo_Brush As Drawing.Brush
        Dim lo_Font As Drawing.Font
        Dim lo_Font1 As Drawing.Font
        Dim lo_Font2 As Drawing.Font
        Dim lo_Pen As New Drawing.Pen(Drawing.Color.Black)
        Dim lo_DashedPen As New Drawing.Pen(Drawing.Color.Black)
        lo_DashedPen.DashStyle = Drawing.Drawing2D.DashStyle.Dash
        Dim lo_SolidBorderPen As New Drawing.Pen(Drawing.Color.Black)
        lo_SolidBorderPen.Width = 2
        lo_Brush = New Drawing.SolidBrush(Drawing.Color.Black)


        ' Variables used to increase code readability
        Dim lf_Left As Single = ao_Offset.X + 34
        ' The origin is 34 right of the offset and a net 8 below it (33 - 25).
        Dim lf_Top As Single = ao_Offset.Y + 33 - 25
        ' ========================================================================================
        With ao_Graphics

            ' Printed in left corner
            lo_Font = New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular)
            ' Running header on row 3 + 3, with "Page" near the right edge and the number in
            ' 9-point bold drawn 2 higher.
            .DrawString("Form 945-A (Rev. 8-2003)", lo_Font, lo_Brush, lf_Left, lf_Top + (li_LineSpace * 3) + 3)

            lo_Font.Dispose()
            lo_Font = New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular)
            .DrawString("Page", lo_Font, lo_Brush, lf_Left + 695, lf_Top + (li_LineSpace * 3) + 2)

            lo_Font1 = New Drawing.Font("Arial", 9, Drawing.FontStyle.Bold)
            .DrawString("2", lo_Font1, lo_Brush, lf_Left + 722, lf_Top + (li_LineSpace * 3))

            ' TAX LIABILITY INFORMATION
            ' ========================================================================================

            For li_Loop = 0 To 36
                ' Thirty-seven rules from row 4 to row 40 (li_Loop 0 to 36); row 22 is the
                ' boundary between the July–September and October–December blocks.
                .DrawLine(lo_Pen, lf_Left, lf_Top + (li_LineSpace * 4) + (li_LineSpace * li_Loop), lf_Left + 730, lf_Top + (li_LineSpace * 4) + (li_LineSpace * li_Loop))
            Next

            ' The heavy panel dividers at 230 and 470 span the grid, from row 4 to row 40.
            .DrawLine(lo_SolidBorderPen, lf_Left + 230, lf_Top + (li_LineSpace * 4), lf_Left + 230, lf_Top + (li_LineSpace * 40))
            .DrawLine(lo_SolidBorderPen, lf_Left + 470, lf_Top + (li_LineSpace * 4), lf_Left + 470, lf_Top + (li_LineSpace * 40))

            lo_Font1.Dispose()
            lo_Font.Dispose()
            lo_Font1 = New Drawing.Font("Arial", 9, Drawing.FontStyle.Bold)
            lo_Font2 = New Drawing.Font("Arial", 8, Drawing.FontStyle.Bold)
            lo_Font = New Drawing.Font("Arial", 9, Drawing.FontStyle.Regular)

            .DrawString("July tax liability", lo_Font1, lo_Brush, lf_Left + 70, lf_Top + (li_LineSpace * 4) + 3)

            ' July's panel uses January's x positions, shifted up to rows 5–21, with the divider
            ' at 200 stopping at row 20.
            .DrawLine(lo_Pen, lf_Left + 20, lf_Top + (li_LineSpace * 5), lf_Left + 20, lf_Top + (li_LineSpace * 21))
            .DrawLine(lo_DashedPen, lf_Left + 90, lf_Top + (li_LineSpace * 5), lf_Left + 90, lf_Top + (li_LineSpace * 21))
            .DrawLine(lo_Pen, lf_Left + 120, lf_Top + (li_LineSpace * 5), lf_Left + 120, lf_Top + (li_LineSpace * 21))
            .DrawLine(lo_Pen, lf_Left + 140, lf_Top + (li_LineSpace * 5), lf_Left + 140, lf_Top + (li_LineSpace * 21))
            .DrawLine(lo_DashedPen, lf_Left + 200, lf_Top + (li_LineSpace * 5), lf_Left + 200, lf_Top + (li_LineSpace * 20))

            For li_Loop = 1 To 9
                .DrawString(CStr(li_Loop), lo_Font1, lo_Brush, lf_Left + 6, lf_Top + (li_LineSpace * 4) + (li_LineSpace * li_Loop) + 3)
            Next

            For li_Loop = 10 To 16
                .DrawString(CStr(li_Loop), lo_Font1, lo_Brush, lf_Left + 1, lf_Top + (li_LineSpace * 4) + (li_LineSpace * li_Loop) + 3)
            Next

            ' Days 17–31 occupy rows 5 to 19, so only row 20 is hatched before the G total on row
            ' 21.
            For li_Loop = 17 To 31
                .DrawString(CStr(li_Loop), lo_Font1, lo_Brush, lf_Left + 122, lf_Top + (li_LineSpace * 4) + (li_LineSpace * (li_Loop - 16)) + 3)
            Next

            clsFormSupport.DrawHashedRectangle(ao_Graphics, lf_Left + 120, lf_Top + (li_LineSpace * 20), lf_Left + 230, lf_Top + (li_LineSpace * 21))

            .DrawString("G Total for month", lo_Font2, lo_Brush, lf_Left, lf_Top + (li_LineSpace * 21) + 3)
            clsFormSupport.DrawTriangle(ao_Graphics, lf_Left + 100, lf_Top + (li_LineSpace * 21) + 3, 8)

            ' =================================================================================
            ' August
            .DrawString("August tax liability", lo_Font1, lo_Brush, lf_Left + 295, lf_Top + (li_LineSpace * 4) + 3)

            .DrawLine(lo_Pen, lf_Left + 250, lf_Top + (li_LineSpace * 5), lf_Left + 250, lf_Top + (li_LineSpace * 21))
            .DrawLine(lo_DashedPen, lf_Left + 320, lf_Top + (li_LineSpace * 5), lf_Left + 320, lf_Top + (li_LineSpace * 21))
            .DrawLine(lo_Pen, lf_Left + 350, lf_Top + (li_LineSpace * 5), lf_Left + 350, lf_Top + (li_LineSpace * 21))
            .DrawLine(lo_Pen, lf_Left + 370, lf_Top + (li_LineSpace * 5), lf_Left + 370, lf_Top + (li_LineSpace * 21))
            .DrawLine(lo_DashedPen, lf_Left + 440, lf_Top + (li_LineSpace * 5), lf_Left + 440, lf_Top + (li_LineSpace * 20))

            For li_Loop = 1 To 9
                .DrawString(CStr(li_Loop), lo_Font1, lo_Brush, lf_Left + 237, lf_Top + (li_LineSpace * 4) + (li_LineSpace * li_Loop) + 3)
            Next

            For li_Loop = 10 To 16
                .DrawString(CStr(li_Loop), lo_Font1, lo_Brush, lf_Left + 232, lf_Top + (li_LineSpace * 4) + (li_LineSpace * li_Loop) + 3)
            Next

            For li_Loop = 17 To 31
                ' August also runs to 31 days, ending on row 19, with row 20 hatched.
                .DrawString(CStr(li_Loop), lo_Font1, lo_Brush, lf_Left + 352, lf_Top + (li_LineSpace * 4) + (li_LineSpace * (li_Loop - 16)) + 3)
            Next

            clsFormSupport.DrawHashedRectangle(ao_Graphics, lf_Left + 350, lf_Top + (li_LineSpace * 20), lf_Left + 470, lf_Top + (li_LineSpace * 21))

            .DrawString("H Total for month", lo_Font2, lo_Brush, lf_Left + 235, lf_Top + (li_LineSpace * 21) + 3)
            clsFormSupport.DrawTriangle(ao_Graphics, lf_Left + 335, lf_Top + (li_LineSpace * 21) + 3, 8)

            ' =================================================================================
            ' September
            .DrawString("September tax liability", lo_Font1, lo_Brush, lf_Left + 548, lf_Top + (li_LineSpace * 4) + 3)

            .DrawLine(lo_Pen, lf_Left + 490, lf_Top + (li_LineSpace * 5), lf_Left + 490, lf_Top + (li_LineSpace * 21))
            .DrawLine(lo_DashedPen, lf_Left + 570, lf_Top + (li_LineSpace * 5), lf_Left + 570, lf_Top + (li_LineSpace * 21))
            .DrawLine(lo_Pen, lf_Left + 600, lf_Top + (li_LineSpace * 5), lf_Left + 600, lf_Top + (li_LineSpace * 21))
            .DrawLine(lo_Pen, lf_Left + 620, lf_Top + (li_LineSpace * 5), lf_Left + 620, lf_Top + (li_LineSpace * 21))
            .DrawLine(lo_DashedPen, lf_Left + 700, lf_Top + (li_LineSpace * 5), lf_Left + 700, lf_Top + (li_LineSpace * 19))

            For li_Loop = 1 To 9
                .DrawString(CStr(li_Loop), lo_Font1, lo_Brush, lf_Left + 477, lf_Top + (li_LineSpace * 4) + (li_LineSpace * li_Loop) + 3)
            Next

            For li_Loop = 10 To 16
                .DrawString(CStr(li_Loop), lo_Font1, lo_Brush, lf_Left + 472, lf_Top + (li_LineSpace * 4) + (li_LineSpace * li_Loop) + 3)
            Next

            For li_Loop = 17 To 30
                .DrawString(CStr(li_Loop), lo_Font1, lo_Brush, lf_Left + 602, lf_Top + (li_LineSpace * 4) + (li_LineSpace * (li_Loop - 16)) + 3)
            Next

            clsFormSupport.DrawHashedRectangle(ao_Graphics, lf_Left + 600, lf_Top + (li_LineSpace * 19), lf_Left + 730, lf_Top + (li_LineSpace * 21))

            .DrawString("I Total for month", lo_Font2, lo_Brush, lf_Left + 475, lf_Top + (li_LineSpace * 21) + 3)
            clsFormSupport.DrawTriangle(ao_Graphics, lf_Left + 582, lf_Top + (li_LineSpace * 21) + 3, 8)

            ' =================================================================================
            ' October
            .DrawString("October tax liability", lo_Font1, lo_Brush, lf_Left + 58, lf_Top + (li_LineSpace * 22) + 3)

            ' October starts the lower block, with its header on row 22 and day 1 on row 23.
            .DrawLine(lo_Pen, lf_Left + 20, lf_Top + (li_LineSpace * 23), lf_Left + 20, lf_Top + (li_LineSpace * 39))
            .DrawLine(lo_Pen, lf_Left + 90, lf_Top + (li_LineSpace * 23), lf_Left + 90, lf_Top + (li_LineSpace * 39))
            .DrawLine(lo_Pen, lf_Left + 120, lf_Top + (li_LineSpace * 23), lf_Left + 120, lf_Top + (li_LineSpace * 39))
            .DrawLine(lo_Pen, lf_Left + 140, lf_Top + (li_LineSpace * 23), lf_Left + 140, lf_Top + (li_LineSpace * 39))
            .DrawLine(lo_DashedPen, lf_Left + 200, lf_Top + (li_LineSpace * 23), lf_Left + 200, lf_Top + (li_LineSpace * 38))

            For li_Loop = 1 To 9
                .DrawString(CStr(li_Loop), lo_Font1, lo_Brush, lf_Left + 6, lf_Top + (li_LineSpace * 22) + (li_LineSpace * li_Loop) + 3)
            Next

            For li_Loop = 10 To 16
                .DrawString(CStr(li_Loop), lo_Font1, lo_Brush, lf_Left + 1, lf_Top + (li_LineSpace * 22) + (li_LineSpace * li_Loop) + 3)
            Next

            For li_Loop = 17 To 31
                .DrawString(CStr(li_Loop), lo_Font1, lo_Brush, lf_Left + 122, lf_Top + (li_LineSpace * 22) + (li_LineSpace * (li_Loop - 16)) + 3)
            Next

            clsFormSupport.DrawHashedRectangle(ao_Graphics, lf_Left + 120, lf_Top + (li_LineSpace * 38), lf_Left + 230, lf_Top + (li_LineSpace * 39))

            .DrawString("J Total for month", lo_Font2, lo_Brush, lf_Left, lf_Top + (li_LineSpace * 39) + 3)
            clsFormSupport.DrawTriangle(ao_Graphics, lf_Left + 100, lf_Top + (li_LineSpace * 39) + 3, 8)

            ' =================================================================================
            ' November
            .DrawString("November tax liability", lo_Font1, lo_Brush, lf_Left + 304, lf_Top + (li_LineSpace * 22) + 3)

            .DrawLine(lo_Pen, lf_Left + 250, lf_Top + (li_LineSpace * 23), lf_Left + 250, lf_Top + (li_LineSpace * 39))
            .DrawLine(lo_DashedPen, lf_Left + 320, lf_Top + (li_LineSpace * 23), lf_Left + 320, lf_Top + (li_LineSpace * 39))
            .DrawLine(lo_Pen, lf_Left + 350, lf_Top + (li_LineSpace * 23), lf_Left + 350, lf_Top + (li_LineSpace * 39))
            .DrawLine(lo_Pen, lf_Left + 370, lf_Top + (li_LineSpace * 23), lf_Left + 370, lf_Top + (li_LineSpace * 39))
            .DrawLine(lo_DashedPen, lf_Left + 440, lf_Top + (li_LineSpace * 23), lf_Left + 440, lf_Top + (li_LineSpace * 37))

            For li_Loop = 1 To 9
                .DrawString(CStr(li_Loop), lo_Font1, lo_Brush, lf_Left + 237, lf_Top + (li_LineSpace * 22) + (li_LineSpace * li_Loop) + 3)
            Next

            For li_Loop = 10 To 16
                .DrawString(CStr(li_Loop), lo_Font1, lo_Brush, lf_Left + 232, lf_Top + (li_LineSpace * 22) + (li_LineSpace * li_Loop) + 3)
            Next

            ' November has 30 days: day 30 lands on row 36 (22 + 14), so rows 37 and 38 are
            ' hatched before the K total on row 39.
            For li_Loop = 17 To 30
                .DrawString(CStr(li_Loop), lo_Font1, lo_Brush, lf_Left + 352, lf_Top + (li_LineSpace * 22) + (li_LineSpace * (li_Loop - 16)) + 3)
            Next

            clsFormSupport.DrawHashedRectangle(ao_Graphics, lf_Left + 350, lf_Top + (li_LineSpace * 37), lf_Left + 470, lf_Top + (li_LineSpace * 39))

            .DrawString("K Total for month", lo_Font2, lo_Brush, lf_Left + 235, lf_Top + (li_LineSpace * 39) + 3)
            clsFormSupport.DrawTriangle(ao_Graphics, lf_Left + 335, lf_Top + (li_LineSpace * 39) + 3, 8)

            ' =================================================================================
            ' December

            .DrawString("December tax liability", lo_Font1, lo_Brush, lf_Left + 540, lf_Top + (li_LineSpace * 22) + 3)

            .DrawLine(lo_Pen, lf_Left + 490, lf_Top + (li_LineSpace * 23), lf_Left + 490, lf_Top + (li_LineSpace * 39))
            .DrawLine(lo_DashedPen, lf_Left + 570, lf_Top + (li_LineSpace * 23), lf_Left + 570, lf_Top + (li_LineSpace * 39))
            .DrawLine(lo_Pen, lf_Left + 600, lf_Top + (li_LineSpace * 23), lf_Left + 600, lf_Top + (li_LineSpace * 39))
            .DrawLine(lo_Pen, lf_Left + 620, lf_Top + (li_LineSpace * 23), lf_Left + 620, lf_Top + (li_LineSpace * 39))
            .DrawLine(lo_DashedPen, lf_Left + 700, lf_Top + (li_LineSpace * 23), lf_Left + 700, lf_Top + (li_LineSpace * 38))

            For li_Loop = 1 To 9
                .DrawString(CStr(li_Loop), lo_Font1, lo_Brush, lf_Left + 477, lf_Top + (li_LineSpace * 22) + (li_LineSpace * li_Loop) + 3)
            Next

            For li_Loop = 10 To 16
                .DrawString(CStr(li_Loop), lo_Font1, lo_Brush, lf_Left + 472, lf_Top + (li_LineSpace * 22) + (li_LineSpace * li_Loop) + 3)
            Next

            ' December runs to 31 days, on row 37, leaving row 38 hatched.
            For li_Loop = 17 To 31
                .DrawString(CStr(li_Loop), lo_Font1, lo_Brush, lf_Left + 602, lf_Top + (li_LineSpace * 22) + (li_LineSpace * (li_Loop - 16)) + 3)
            Next

            clsFormSupport.DrawHashedRectangle(ao_Graphics, lf_Left + 600, lf_Top + (li_LineSpace * 38), lf_Left + 730, lf_Top + (li_LineSpace * 39))

            .DrawString("L Total for month", lo_Font2, lo_Brush, lf_Left + 475, lf_Top + (li_LineSpace * 39) + 3)
            clsFormSupport.DrawTriangle(ao_Graphics, lf_Left + 582, lf_Top + (li_LineSpace * 39) + 3, 8)

            ' =================================================================================

            lo_Font1.Dispose()
            lo_Font.Dispose()
            lo_Font1 = New Drawing.Font("Arial", 9, Drawing.FontStyle.Bold)
            lo_Font = New Drawing.Font("Arial", 9, Drawing.FontStyle.Regular)
            ' Total M is below the grid, whose last rule is row 40. Its sentence is pieced
            ' together from regular text and bold letters at hand-set x positions (25, 227, 240,
            ' 290, 300), and it continues on row 41 at the margin.
            .DrawString("(M)", lo_Font1, lo_Brush, lf_Left, lf_Top + (li_LineSpace * 40) + 3)

            .DrawString("Total tax liability for year (add lines", lo_Font, lo_Brush, lf_Left + 25, lf_Top + (li_LineSpace * 40) + 3)
            .DrawString("A", lo_Font1, lo_Brush, lf_Left + 227, lf_Top + (li_LineSpace * 40) + 3)
            .DrawString("through", lo_Font, lo_Brush, lf_Left + 240, lf_Top + (li_LineSpace * 40) + 3)
            .DrawString("L", lo_Font1, lo_Brush, lf_Left + 290, lf_Top + (li_LineSpace * 40) + 3)
            .DrawString("). This should equal line 4 on Form 945 (or line 13", lo_Font, lo_Brush, lf_Left + 300, lf_Top + (li_LineSpace * 40) + 3)
            .DrawString("on Form CT-1)", lo_Font, lo_Brush, lf_Left, lf_Top + (li_LineSpace * 41) + 3)
            ' The dotted leader on the second line runs from 110 to 580, followed by a triangle at
            ' 582; the rule on row 42 below closes the section.
            clsFormSupport.DrawDottedLine(ao_Graphics, lf_Left + 110, lf_Left + 580, lf_Top + (li_LineSpace * 41) + 3)
            clsFormSupport.DrawTriangle(ao_Graphics, lf_Left + 582, lf_Top + (li_LineSpace * 41) + 3, 8)

            ' =================================================================================

            ' Draw horizontal lines
            .DrawLine(lo_Pen, lf_Left, lf_Top + (li_LineSpace * 42), lf_Left + 730, lf_Top + (li_LineSpace * 42))

            lo_Font1.Dispose()
            lo_Font.Dispose()
            lo_Font1 = New Drawing.Font("Arial", 10, Drawing.FontStyle.Bold)
            lo_Font = New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular)

            ' Footer on row 42 + 5, at the same x positions as page one's footer but without the
            ' catalog number.
            .DrawString("Form", lo_Font, lo_Brush, lf_Left + 600, lf_Top + (li_LineSpace * 42) + 5)
            .DrawString("945-A", lo_Font1, lo_Brush, lf_Left + 625, lf_Top + (li_LineSpace * 42) + 2)
            .DrawString("(Rev. 8-2003)", lo_Font, lo_Brush, lf_Left + 670, lf_Top + (li_LineSpace * 42) + 5)
        End With
        ' Releases the fonts, brush and pens created for this page.
        lo_Font.Dispose()
        lo_Font1.Dispose()
        lo_Font2.Dispose()
        lo_Brush.Dispose()
        lo_SolidBorderPen.Dispose()
        lo_DashedPen.Dispose()
        lo_Pen.Dispose()

    End Sub

End Class
