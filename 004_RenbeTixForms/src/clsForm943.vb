' Draws Form 943, its optional 943-V payment voucher, and both pages of Form 943-A as lines and
' text on a Graphics supplied by the caller, placed from a Point offset. Each public method stands
' alone: it creates its own pens, black brush and fonts, sets an origin x1, y1 from the offset,
' makes every drawing call inside one With block, and then disposes what it created, so the pages
' can be drawn alone or in any order. Most vertical positions are multiples of a 16.67-unit half
' line. Fonts are swapped through SetFont, which disposes the font it replaces. Helpers in
' clsFormSupport draw the triangles, dotted leaders and hatched cells. Option Strict Off lets
' Single coordinates be passed where Point expects Integer.
Option Strict Off
Option Explicit On

Imports System

''' <summary>
''' Holds only Shared members and no fields, so no instance is needed and nothing carries over from
''' one call to the next.
''' </summary>
Public Class clsForm943

    ''' <summary>
    ''' Draws Form 943 and, when ab_PrintVoucher is True, the detachable 943-V voucher below it.
    ''' as_Year is printed exactly as passed in several places and is parsed only once, for the
    ''' previous-year text. The layout is 760 units wide, starting 23 units right of ao_Offset.X.
    ''' </summary>
    Public Shared Sub DrawForm943(ByVal ao_Graphics As Graphics, ByVal ao_Offset As Point, ByVal as_Year As String, ByVal ab_PrintVoucher As Boolean)

        ' One counter serves every For loop in the method. Each loop sets its own range, so no
        ' value carries from one loop into the next.
        Dim li_i As Integer
        ' This is about 50/3, so three half lines make one 50-unit band. Six half lines make the
        ' 100-unit code column below.
        Dim lf_HalfLine As Single = 16.66667
        ' This value is used both as the 12.5-unit length of the corner ticks and as text line
        ' spacing. The 943-A methods use 13.6 instead, so a text block copied between methods
        ' changes its spacing.
        Dim lf_QuartLine As Single = 12.5

        ' Starting at Nothing matters because SetFont disposes whatever the variable holds, and
        ' the first call for each variable must find nothing to dispose.
        Dim lo_Font As Font = Nothing
        ' The second font carries the contrasting weight wherever one row mixes bold and regular
        ' text. It is assigned unconditionally before its first use, so it always holds a font
        ' when the method ends.
        Dim lo_Font2 As Font = Nothing
        Dim lo_pen As Pen
        Dim lo_Pen2 As Pen
        Dim lo_BlackPen As Pen
        ' An upper bound of 2 gives three elements, one per vertex of the filled arrow.
        Dim lo_triangle() As Point = New Point(2) {}


        ' The three pens are all black: a plain one-unit pen for rules, a dotted pen for the state
        ' code divider, the cut line and the voucher's EIN divider, and a 2-wide pen for the thick
        ' boxes. The brush fills all text, the bullets and the address arrow.
        lo_pen = New Pen(Color.Black)
        lo_Pen2 = New Pen(Color.Black)
        lo_Pen2.DashStyle = Drawing2D.DashStyle.Dot
        lo_BlackPen = New Pen(Color.Black)
        lo_BlackPen.Width = 2
        Dim lo_Brush As Brush = New SolidBrush(Color.Black)

        Dim ls_PrevYear As String = CStr(CInt(as_Year) - 1)


        ' The whole 943 page is laid out from these two origins. y1 is offset + 16 (41 - 25).
        ' Changing either one shifts every element together.
        Dim x1 As Single = ao_Offset.X + 23
        Dim y1 As Single = ao_Offset.Y + 41 - 25


        ' Every call below goes to the caller's Graphics without changing its transform or page
        ' unit, so all the numbers here are in whatever units the caller set up.
        With ao_Graphics

            ' The header band runs from y1 to y1 + 50. Verticals at 120 and 640 split it into a
            ' title block, a title area and a right cell. The right cell is divided one half line
            ' down, with the OMB number above and the year below.
            .DrawLine(lo_pen, x1, (y1 + 50), (x1 + 760), (y1 + 50))
            .DrawLine(lo_pen, x1 + (120), y1, x1 + (120), (y1 + 50))
            .DrawLine(lo_pen, x1 + (640), y1, x1 + (640), (y1 + 50))
            .DrawLine(lo_pen, x1 + (640), (y1 + lf_HalfLine), (x1 + 760), (y1 + lf_HalfLine))

            ' Each SetFont call creates a new Font and disposes the previous one, so lo_Font
            ' always holds just the font used by the DrawString calls that follow it.
            SetFont(lo_Font, New Font("Arial", 7, FontStyle.Regular))
            .DrawString("Form", lo_Font, lo_Brush, x1, y1 + 13)
            SetFont(lo_Font, New Font("Arial", 22, FontStyle.Bold))
            ' DrawString places the top-left corner of the text's layout box, which includes space
            ' above the glyphs, so large type gets a negative offset. The 22-point number starts 5
            ' units above the band's top.
            .DrawString("943", lo_Font, lo_Brush, x1 + 31, y1 - 5)
            SetFont(lo_Font, New Font("Arial", 6, FontStyle.Regular))
            .DrawString("Department of the Treasury", lo_Font, lo_Brush, x1, y1 + 27)
            .DrawString("Internal Revenue Service", lo_Font, lo_Brush, x1, y1 + 37)
            SetFont(lo_Font, New Font("Arial", 11, FontStyle.Bold))
            ' The title starts at x 135, 15 units right of the 120 divider. The instruction line
            ' below starts at 170, after the marker at 150.
            .DrawString("Employer's Annual Federal Tax Return for Agricultural Employees", lo_Font, lo_Brush, x1 + (135), y1)
            clsFormSupport.DrawTriangle(ao_Graphics, x1 + (150), (y1 + 31), 9)
            SetFont(lo_Font, New Font("Arial", 8, FontStyle.Bold))
            .DrawString("See the separate Instructions for Form 943 for information on completing this return.", lo_Font, lo_Brush, x1 + (170), y1 + (31))
            SetFont(lo_Font, New Font("Arial", 7, FontStyle.Regular))
            .DrawString("OMB No. 1545-0035", lo_Font, lo_Brush, x1 + (655), y1 + (4))
            SetFont(lo_Font, New Font("Arial", 20, FontStyle.Bold))
            ' The year is drawn from the string as given, with no width limit. DrawString with a
            ' point neither wraps nor clips, so a longer string runs past the 120-wide right cell.
            .DrawString(as_Year, lo_Font, lo_Brush, x1 + (665), (y1 + lf_HalfLine) + (2))
            SetFont(lo_Font, New Font("Arial", 7, FontStyle.Regular))
            SetFont(lo_Font2, New Font("Arial", 7, FontStyle.Bold))
            ' The note is stacked in 7-point lines about 11 units apart, from y 55 to 144, at the
            ' left margin under the title block.
            .DrawString("Enter state code", lo_Font, lo_Brush, x1, y1 + (55))
            .DrawString("for state in which", lo_Font, lo_Brush, x1, y1 + (66))
            .DrawString("deposits were", lo_Font, lo_Brush, x1, y1 + (77))
            .DrawString("made", lo_Font, lo_Brush, x1, y1 + (88))
            ' The bold "only" and the following "if" share row 88 with "made", at x 27 and 49.
            ' These positions were measured by hand for 7-point Arial, so new wording or sizes
            ' mean moving them.
            .DrawString("only", lo_Font2, lo_Brush, x1 + 27, y1 + (88))
            .DrawString("if", lo_Font, lo_Brush, x1 + 49, y1 + (88))
            .DrawString("different from", lo_Font, lo_Brush, x1, y1 + (99))
            .DrawString("state in address", lo_Font, lo_Brush, x1, y1 + (111))
            .DrawString("to the right.", lo_Font, lo_Brush, x1, y1 + (122))
            .DrawString("(see the separate", lo_Font, lo_Brush, x1, y1 + (133))
            .DrawString("instructions).", lo_Font, lo_Brush, x1, y1 + (144))

            ' This marker at x 70 sits on the "to the right." row at y 122 and points at the state
            ' code box, which starts 11 units further right.
            clsFormSupport.DrawTriangle(ao_Graphics, x1 + (70), y1 + (122), 8)
            ' The state code box is 30 wide. The dotted line at x 96 splits it into two 15-wide
            ' cells, one per character.
            .DrawRectangle(lo_pen, x1 + (81), y1 + (121), 30, 15)
            ' The dotted divider stops at y 135, one unit short of the box bottom at 136.
            .DrawLine(lo_Pen2, x1 + (96), y1 + (121), x1 + (96), y1 + (135))

            ' The vertices span x 117–129 and y 116–146, making an arrow 12 wide and 30 tall with
            ' its apex at y 131, pointing toward the address block. Point takes Integer, and
            ' Option Strict Off lets the Single sums convert implicitly. ao_Offset and every
            ' constant here are whole numbers, so nothing is rounded.
            lo_triangle(0) = New Point(x1 + (117), y1 + (116))
            lo_triangle(1) = New Point(x1 + (117), y1 + (146))
            lo_triangle(2) = New Point(x1 + (129), y1 + (131))

            ' FillPolygon joins the last vertex back to the first, so three points are enough for
            ' a closed, filled arrow.
            .FillPolygon(lo_Brush, lo_triangle)

            SetFont(lo_Font, New Font("Arial", 7, FontStyle.Regular))
            .DrawString("If you do not have", lo_Font, lo_Brush, x1, y1 + (157))
            .DrawString("to file returns in the", lo_Font, lo_Brush, x1, y1 + (168))
            .DrawString("future, check", lo_Font, lo_Brush, x1, y1 + (179))
            .DrawString("here", lo_Font, lo_Brush, x1, y1 + (189))
            ' y is 133 + 4 × 12.5 = 183, just above the check box at 184. This keeps the leader
            ' level with the "here" text.
            clsFormSupport.DrawDottedLine(ao_Graphics, x1 + (30), x1 + (70), y1 + (133 + (lf_QuartLine * 4)))

            ' The check box runs from x 99 to 111, ending at the same x as the state code box
            ' above (81 + 30 = 111), so the two entry boxes share a right edge.
            clsFormSupport.DrawTriangle(ao_Graphics, x1 + (80), y1 + (186), 9)
            .DrawRectangle(lo_pen, x1 + (99), y1 + (184), 12, 12)

            ' Four L-shaped ticks, each 12.5 long, mark the corners of the name/address area, from
            ' x 135 to 577.5 and y 82 to 182. The top ticks point down and the bottom ticks point
            ' up.
            .DrawLine(lo_pen, x1 + (135), y1 + (82), x1 + (135) + (lf_QuartLine), y1 + (82))
            .DrawLine(lo_pen, x1 + (135), y1 + (82), x1 + (135), y1 + (82) + (lf_QuartLine))
            .DrawLine(lo_pen, x1 + (565), y1 + (82), x1 + (565) + (lf_QuartLine), y1 + (82))
            ' The right-hand corners are at x 577.5 (565 + 12.5). Their horizontal ticks run left
            ' from there to 565.
            .DrawLine(lo_pen, x1 + (565) + (lf_QuartLine), y1 + (82), x1 + (565) + (lf_QuartLine), y1 + (82) + lf_QuartLine)

            .DrawLine(lo_pen, x1 + (135), y1 + (182), (x1 + 135) + (lf_QuartLine), y1 + (182))
            ' The bottom ticks subtract the quarter line, so their vertical part runs up from 182
            ' to 169.5.
            .DrawLine(lo_pen, x1 + (135), y1 + (182), (x1 + 135), (y1 + 182) - (lf_QuartLine))
            .DrawLine(lo_pen, x1 + (565), y1 + (182), (x1 + 565) + (lf_QuartLine), y1 + (182))
            .DrawLine(lo_pen, x1 + (565) + (lf_QuartLine), y1 + (182), (x1 + 565) + (lf_QuartLine), (y1 + 182) - (lf_QuartLine))

            ' The 6.5-point captions are small enough to sit at the top of each 33-unit field and
            ' leave room below for an entry.
            SetFont(lo_Font, New Font("Arial", 6.5, FontStyle.Regular))
            ' The labels sit two half lines (about 33.3) apart, at 84, 117.3 and 150.7. The left
            ' column starts at x 137 and the right at x 418.
            .DrawString("Name (as distinguished from trade name)", lo_Font, lo_Brush, x1 + (137), y1 + (84))
            .DrawString("Calendar year", lo_Font, lo_Brush, x1 + (418), y1 + (84))
            .DrawString("Trade name, if any", lo_Font, lo_Brush, x1 + (137), y1 + (84) + (lf_HalfLine * 2))
            .DrawString("Employer Identification number (EIN)", lo_Font, lo_Brush, x1 + (418), y1 + (84) + (lf_HalfLine * 2))
            .DrawString("Address (number and street)", lo_Font, lo_Brush, x1 + (137), y1 + (84) + (lf_HalfLine * 4))
            .DrawString("City, state, and ZIP code", lo_Font, lo_Brush, x1 + (418), y1 + (84) + (lf_HalfLine * 4))


            ' The verticals at 640 and 730 run six half lines, from y 50 to 150, forming the code
            ' column.
            .DrawLine(lo_pen, x1 + (640), y1 + (50), x1 + (640), y1 + (50) + (lf_HalfLine * 6))
            .DrawLine(lo_pen, x1 + (730), y1 + (50), x1 + (730), y1 + (50) + (lf_HalfLine * 6))
            ' li_i from 0 to 5 draws the bottom edges of six 16.67-tall rows, at y 66.7 through
            ' 150. There is one row per code drawn below, and the rule at y1 + 50 is the top edge.
            For li_i = 0 To 5
                .DrawLine(lo_pen, x1 + (640), (y1 + 50) + (lf_HalfLine) + ((lf_HalfLine * li_i)), x1 + (760), (y1 + 50) + (lf_HalfLine) + ((lf_HalfLine * li_i)))
            Next
            SetFont(lo_Font, New Font("Arial", 8, FontStyle.Bold))
            ' Codes are drawn at x 660, inside the 640–730 cell. Each sits 2 units below its row's
            ' top edge (52 against 50), and 730–760 of every row is left free for an entry.
            .DrawString("T", lo_Font, lo_Brush, x1 + (660), y1 + (52))
            .DrawString("FF", lo_Font, lo_Brush, x1 + (660), y1 + (52) + (lf_HalfLine))
            .DrawString("FD", lo_Font, lo_Brush, x1 + (660), y1 + (52) + (lf_HalfLine * 2))
            .DrawString("FP", lo_Font, lo_Brush, x1 + (660), y1 + (52) + (lf_HalfLine * 3))
            .DrawString("I", lo_Font, lo_Brush, x1 + (660), y1 + (52) + (lf_HalfLine * 4))
            .DrawString("T", lo_Font, lo_Brush, x1 + (660), y1 + (52) + (lf_HalfLine * 5))

            SetFont(lo_Font, New Font("Arial", 9, FontStyle.Bold))
            ' The three 9-point caption lines use the 12.5 spacing, at y 160, 172.5 and 185.
            .DrawString("If address is different", lo_Font, lo_Brush, x1 + (592), y1 + (160))
            .DrawString("from prior return,", lo_Font, lo_Brush, x1 + (592), y1 + (160) + (lf_QuartLine))
            .DrawString("check here.", lo_Font, lo_Brush, x1 + (592), y1 + (160) + (lf_QuartLine * 2))
            ' The leader at y 185 is level with the third caption line, "check here.", and stops
            ' at 700, before the marker at 712 and the box at 730.
            clsFormSupport.DrawDottedLine(ao_Graphics, x1 + (670), x1 + (700), y1 + (185))

            clsFormSupport.DrawTriangle(ao_Graphics, x1 + (712), y1 + (186), 9)
            ' This is a 31 × 31 thick box at x 730, y 164–195. Its left edge lines up with the
            ' code column's 730 divider.
            .DrawRectangle(lo_BlackPen, x1 + (730), y1 + (164), 31, 31)

            ' This full-width rule at y 200 closes the header and the address area. Every later y
            ' is written as y1 + 200 plus a count of half lines, and the half-line counts in these
            ' comments are measured from this rule.
            .DrawLine(lo_pen, x1, y1 + (200), x1 + (760), y1 + (200))

            .DrawLine(lo_pen, x1 + (600), (y1 + 200), (x1 + 600), y1 + (200) + (lf_HalfLine * 13))
            .DrawLine(lo_pen, x1 + (630), (y1 + 200), (x1 + 630), y1 + (200) + (lf_HalfLine * 13))
            .DrawLine(lo_pen, x1 + (730), (y1 + 200) + (lf_HalfLine), (x1 + 730), y1 + (200) + (lf_HalfLine * 13))

            SetFont(lo_Font, New Font("Arial", 9, FontStyle.Bold))
            SetFont(lo_Font2, New Font("Arial", 9, FontStyle.Regular))

            .DrawString("1", lo_Font, lo_Brush, x1 + (10), (y1 + 200) + (2))
            ' Both operands are strings, so + joins them. The year is appended unchanged after the
            ' fixed wording.
            .DrawString("Number of agricultural employees employed in the pay period that includes March 12, " + as_Year, lo_Font2, lo_Brush, x1 + (30), (y1 + 200) + (2))

            clsFormSupport.DrawTriangle(ao_Graphics, x1 + (570), (y1 + 200) + (2), 9)
            .DrawString("1", lo_Font, lo_Brush, x1 + (610), (y1 + 200) + (2))

            ' This rule spans the full width at one half line. Below it, the right-column row
            ' rules start at 600 and the inner-box rules run only 440–600, so the wording area has
            ' no rules between rows.
            .DrawLine(lo_pen, x1, y1 + 200 + (lf_HalfLine), (x1 + 760), (y1 + 200) + (lf_HalfLine))

            .DrawString("2", lo_Font, lo_Brush, x1 + (10), (y1 + 200) + (lf_HalfLine) + (3))
            ' Line numbers on the left use the bold font and descriptions the regular one,
            ' starting at x 10 and 30.
            .DrawString("Total wages subject to social security tax (see separate instructions)", lo_Font2, lo_Brush, x1 + (30), (y1 + 200) + (lf_HalfLine) + (3))

            .DrawLine(lo_pen, x1 + (440), (y1 + 200) + (lf_HalfLine), (x1 + 440), (y1 + 200) + (lf_HalfLine * 2))
            .DrawLine(lo_pen, x1 + (470), (y1 + 200) + (lf_HalfLine), (x1 + 470), (y1 + 200) + (lf_HalfLine * 2))
            .DrawLine(lo_pen, x1 + (570), (y1 + 200) + (lf_HalfLine), (x1 + 570), (y1 + 200) + (lf_HalfLine * 2))

            .DrawString("2", lo_Font, lo_Brush, x1 + (450), (y1 + 200) + (lf_HalfLine) + (3))

            clsFormSupport.DrawHashedRectangle(ao_Graphics, x1 + (600), (y1 + 200) + (lf_HalfLine), x1 + (630), (y1 + 200) + (lf_HalfLine * 2))

            .DrawLine(lo_pen, x1 + (440), (y1 + 200) + (lf_HalfLine * 2), x1 + (600), (y1 + 200) + (lf_HalfLine * 2))

            .DrawString("3", lo_Font, lo_Brush, x1 + (10), (y1 + 200) + (lf_HalfLine * 2) + (3))
            .DrawString("Social security tax (multiply line 2 by 12.4% (.124))", lo_Font2, lo_Brush, x1 + (30), (y1 + 200) + (lf_HalfLine * 2) + (3))

            ' DrawDottedLine takes the start x, the end x and then y. Each leader starts where its
            ' wording ends, so longer wording needs a larger start x.
            clsFormSupport.DrawDottedLine(ao_Graphics, x1 + (325), x1 + (600), (y1 + 200) + (lf_HalfLine * 2) + (3))

            ' Right-column line numbers are drawn at 610, 10 units into the 600–630 cell. This is
            ' the same inset used at 450 in the inner box.
            .DrawString("3", lo_Font, lo_Brush, x1 + (610), (y1 + 200) + (lf_HalfLine * 2) + (3))

            .DrawLine(lo_pen, x1 + (600), y1 + 200 + (lf_HalfLine * 3), (x1 + 760), (y1 + 200) + (lf_HalfLine * 3))

            .DrawString("4", lo_Font, lo_Brush, x1 + (10), (y1 + 200) + (lf_HalfLine * 3) + (3))
            .DrawString("Total wages subject to Medicare tax (see separate instructions)", lo_Font2, lo_Brush, x1 + (30), (y1 + 200) + (lf_HalfLine * 3) + (3))

            clsFormSupport.DrawDottedLine(ao_Graphics, x1 + (390), x1 + (430), (y1 + 200) + (lf_HalfLine * 3) + (3))

            .DrawLine(lo_pen, x1 + (440), (y1 + 200) + (lf_HalfLine * 3), (x1 + 440), (y1 + 200) + (lf_HalfLine * 4))
            .DrawLine(lo_pen, x1 + (470), (y1 + 200) + (lf_HalfLine * 3), (x1 + 470), (y1 + 200) + (lf_HalfLine * 4))
            .DrawLine(lo_pen, x1 + (570), (y1 + 200) + (lf_HalfLine * 3), (x1 + 570), (y1 + 200) + (lf_HalfLine * 4))


            .DrawString("4", lo_Font, lo_Brush, x1 + (450), (y1 + 200) + (lf_HalfLine * 3) + (3))

            clsFormSupport.DrawHashedRectangle(ao_Graphics, x1 + (600), (y1 + 200) + (lf_HalfLine * 3), x1 + (630), (y1 + 200) + (lf_HalfLine * 4))

            .DrawLine(lo_pen, x1 + (440), y1 + 200 + (lf_HalfLine * 4), (x1 + 600), (y1 + 200) + (lf_HalfLine * 4))

            .DrawString("5", lo_Font, lo_Brush, x1 + (10), (y1 + 200) + (lf_HalfLine * 4) + (3))
            .DrawString("Medicare tax (multiply line 4 by 2.9% (.029))", lo_Font2, lo_Brush, x1 + (30), (y1 + 200) + (lf_HalfLine * 4) + (3))

            clsFormSupport.DrawDottedLine(ao_Graphics, x1 + (285), x1 + (600), (y1 + 200) + (lf_HalfLine * 4) + (5))
            .DrawString("5", lo_Font, lo_Brush, x1 + (610), (y1 + 200) + (lf_HalfLine * 4) + (3))

            .DrawLine(lo_pen, x1 + (600), y1 + 200 + (lf_HalfLine * 5), (x1 + 760), (y1 + 200) + (lf_HalfLine * 5))
            .DrawString("6", lo_Font, lo_Brush, x1 + (10), (y1 + 200) + (lf_HalfLine * 5) + (3))
            .DrawString("Federal income tax withheld (see separate instructions)", lo_Font2, lo_Brush, x1 + (30), (y1 + 200) + (lf_HalfLine * 5) + (3))

            clsFormSupport.DrawDottedLine(ao_Graphics, x1 + (360), x1 + (600), (y1 + 200) + (lf_HalfLine * 5) + (5))
            .DrawString("6", lo_Font, lo_Brush, x1 + (610), (y1 + 200) + (lf_HalfLine * 5) + (3))

            .DrawLine(lo_pen, x1 + (600), y1 + 200 + (lf_HalfLine * 6), (x1 + 760), (y1 + 200) + (lf_HalfLine * 6))
            .DrawString("7", lo_Font, lo_Brush, x1 + (10), (y1 + 200) + (lf_HalfLine * 6) + (3))
            .DrawString("Total taxes before adjustments (add lines 3, 5, and 6)", lo_Font2, lo_Brush, x1 + (30), (y1 + 200) + (lf_HalfLine * 6) + (3))

            clsFormSupport.DrawDottedLine(ao_Graphics, x1 + (335), x1 + (600), (y1 + 200) + (lf_HalfLine * 6) + (5))
            .DrawString("7", lo_Font, lo_Brush, x1 + (610), (y1 + 200) + (lf_HalfLine * 6) + (3))

            .DrawLine(lo_pen, x1 + (600), y1 + 200 + (lf_HalfLine * 7), (x1 + 760), (y1 + 200) + (lf_HalfLine * 7))
            .DrawString("8", lo_Font, lo_Brush, x1 + (10), (y1 + 200) + (lf_HalfLine * 7) + (3))
            .DrawString("Adjustment to taxes (see separate instructions)", lo_Font2, lo_Brush, x1 + (30), (y1 + 200) + (lf_HalfLine * 7) + (3))

            clsFormSupport.DrawDottedLine(ao_Graphics, x1 + (310), x1 + (600), (y1 + 200) + (lf_HalfLine * 7) + (5))
            .DrawString("8", lo_Font, lo_Brush, x1 + (610), (y1 + 200) + (lf_HalfLine * 7) + (3))

            .DrawLine(lo_pen, x1 + (600), y1 + 200 + (lf_HalfLine * 8), (x1 + 760), (y1 + 200) + (lf_HalfLine * 8))
            .DrawString("9", lo_Font, lo_Brush, x1 + (10), (y1 + 200) + (lf_HalfLine * 8) + (3))
            .DrawString("Total taxes (line 7 as adjusted by line 8)", lo_Font2, lo_Brush, x1 + (30), (y1 + 200) + (lf_HalfLine * 8) + (3))

            clsFormSupport.DrawDottedLine(ao_Graphics, x1 + (250), x1 + (600), (y1 + 200) + (lf_HalfLine * 8) + (5))
            .DrawString("9", lo_Font, lo_Brush, x1 + (610), (y1 + 200) + (lf_HalfLine * 8) + (3))

            .DrawLine(lo_pen, x1 + (600), y1 + 200 + (lf_HalfLine * 9), (x1 + 760), (y1 + 200) + (lf_HalfLine * 9))
            ' Two-digit line numbers start at x + 3 instead of + 10, so they end about where
            ' single digits do. The amount-column label moves from 610 to 607 for the same reason.
            .DrawString("10", lo_Font, lo_Brush, x1 + (3), (y1 + 200) + (lf_HalfLine * 9) + (3))
            .DrawString("Advance earned income credit (EIC) payments made to employees, if any (see separate instructions)", lo_Font2, lo_Brush, x1 + (30), (y1 + 200) + (lf_HalfLine * 9) + (3))
            .DrawString("10", lo_Font, lo_Brush, x1 + (607), (y1 + 200) + (lf_HalfLine * 9) + (3))

            .DrawLine(lo_pen, x1 + (600), y1 + 200 + (lf_HalfLine * 10), (x1 + 760), (y1 + 200) + (lf_HalfLine * 10))
            .DrawString("11", lo_Font, lo_Brush, x1 + (3), (y1 + 200) + (lf_HalfLine * 10) + (3))
            .DrawString("Net taxes (subtract line 10 from line 9)", lo_Font2, lo_Brush, x1 + (30), (y1 + 200) + (lf_HalfLine * 10) + (3))

            clsFormSupport.DrawDottedLine(ao_Graphics, x1 + (260), x1 + (600), (y1 + 200) + (lf_HalfLine * 10) + (5))
            .DrawString("11", lo_Font, lo_Brush, x1 + (607), (y1 + 200) + (lf_HalfLine * 10) + (3))

            .DrawLine(lo_pen, x1 + (600), (y1 + 200) + (lf_HalfLine * 11), (x1 + 760), (y1 + 200) + (lf_HalfLine * 11))
            .DrawString("12", lo_Font, lo_Brush, x1 + (3), (y1 + 200) + (lf_HalfLine * 11) + (3))
            ' This row mixes weights: "Total deposits" is bold, and the regular remainder starts
            ' at x 123, a hand-measured point just after the bold words.
            .DrawString("Total deposits", lo_Font, lo_Brush, x1 + (30), (y1 + 200) + (lf_HalfLine * 11) + (3))

            ' For a year N this reads "for N, including overpayment applied from N - 1 return".
            ' The previous year comes from ls_PrevYear, computed at the top of the method.
            .DrawString("for " + as_Year + ", including overpayment applied from " + ls_PrevYear + " return", lo_Font2, lo_Brush, x1 + (123), (y1 + 200) + (lf_HalfLine * 11) + (3))

            clsFormSupport.DrawDottedLine(ao_Graphics, x1 + (460), x1 + (600), (y1 + 200) + (lf_HalfLine * 11) + (5))
            .DrawString("12", lo_Font, lo_Brush, x1 + (607), (y1 + 200) + (lf_HalfLine * 11) + (3))

            .DrawLine(lo_pen, x1 + (600), (y1 + 200) + (lf_HalfLine * 12), (x1 + 760), (y1 + 200) + (lf_HalfLine * 12))
            .DrawString("13", lo_Font, lo_Brush, x1 + (3), (y1 + 200) + (lf_HalfLine * 12) + (3))
            .DrawString("Balance due", lo_Font, lo_Brush, x1 + (30), (y1 + 200) + (lf_HalfLine * 12) + (3))
            .DrawString("(subtract line 12 from line 11). (see separate instructions)", lo_Font2, lo_Brush, x1 + (110), (y1 + 200) + (lf_HalfLine * 12) + (3))

            clsFormSupport.DrawDottedLine(ao_Graphics, x1 + (450), x1 + (600), (y1 + 200) + (lf_HalfLine * 12) + (5))
            .DrawString("13", lo_Font, lo_Brush, x1 + (607), (y1 + 200) + (lf_HalfLine * 12) + (3))

            .DrawLine(lo_pen, x1 + (600), (y1 + 200) + (lf_HalfLine * 13), (x1 + 760), (y1 + 200) + (lf_HalfLine * 13))
            .DrawString("14", lo_Font, lo_Brush, x1 + (3), (y1 + 200) + (lf_HalfLine * 13) + (2))
            .DrawString("Overpayment.", lo_Font, lo_Brush, x1 + (30), (y1 + 200) + (lf_HalfLine * 13) + (2))
            .DrawString("If line 12 is more than line 11, enter here", lo_Font2, lo_Brush, x1 + (116), (y1 + 200) + (lf_HalfLine * 13) + (2))

            ' This row has no entry cell. The amount is written after the "$" at 355, and the
            ' choice that follows is marked in the check boxes further right.
            clsFormSupport.DrawTriangle(ao_Graphics, x1 + (345), (y1 + 200) + (lf_HalfLine * 13) + (3), 9)
            .DrawString("$", lo_Font2, lo_Brush, x1 + (355), (y1 + 200) + (lf_HalfLine * 13) + (2))

            .DrawString("and check if to be:", lo_Font2, lo_Brush, x1 + (433), (y1 + 200) + (lf_HalfLine * 13) + (2))

            ' The two 12 × 12 check boxes are at 540 and 692. Each caption starts 13 units after
            ' its box, at 553 and 705.
            .DrawRectangle(lo_pen, x1 + (540), (y1 + 200) + (lf_HalfLine * 13) + (3), 12, 12)
            .DrawString("Applied to next return or", lo_Font2, lo_Brush, x1 + (553), (y1 + 200) + (lf_HalfLine * 13) + (2))

            .DrawRectangle(lo_pen, x1 + (692), (y1 + 200) + (lf_HalfLine * 13) + (3), 12, 12)
            .DrawString("Refunded", lo_Font2, lo_Brush, x1 + (705), (y1 + 200) + (lf_HalfLine * 13) + (2))

            ' This rule at 14 half lines ends the numbered lines. The two bullet rows at 14 and 15
            ' half lines have no rule between them.
            .DrawLine(lo_pen, x1, y1 + 200 + (lf_HalfLine * 14), (x1 + 760), (y1 + 200) + (lf_HalfLine * 14))

            ' The bullets are filled circles drawn with FillEllipse. This first one is 7 × 7 and
            ' starts 5 units into the row, while the two on the next row are 6 × 6.
            .FillEllipse(lo_Brush, x1 + (2), (y1 + 200) + (lf_HalfLine * 14) + (5), 7, 7)
            .DrawString("All filers:", lo_Font, lo_Brush, x1 + (10), (y1 + 200) + (lf_HalfLine * 14) + (3))
            .DrawString("If line 11 is less than $2500,", lo_Font2, lo_Brush, x1 + (70), (y1 + 200) + (lf_HalfLine * 14) + (3))
            ' The sentence alternates weights, so each piece is placed separately, at x 70, 235,
            ' 280, 376 and 392. These positions fit only 9-point Arial and this exact wording.
            .DrawString("do not", lo_Font, lo_Brush, x1 + (235), (y1 + 200) + (lf_HalfLine * 14) + (3))
            .DrawString("complete line 15", lo_Font2, lo_Brush, x1 + (280), (y1 + 200) + (lf_HalfLine * 14) + (3))
            .DrawString("or", lo_Font, lo_Brush, x1 + (376), (y1 + 200) + (lf_HalfLine * 14) + (3))
            .DrawString("Form 943-A.", lo_Font2, lo_Brush, x1 + (392), (y1 + 200) + (lf_HalfLine * 14) + (3))

            .FillEllipse(lo_Brush, x1 + (2), (y1 + 200) + (lf_HalfLine * 15) + 5, 6, 6)
            ' Both fonts drop to 7 points so the two depositor entries fit in one 760-wide row.
            ' Each SetFont disposes the 9-point font it replaces.
            SetFont(lo_Font, New Font("Arial", 7, FontStyle.Bold))
            SetFont(lo_Font2, New Font("Arial", 7, FontStyle.Regular))
            .DrawString("Semiweekly schedule depositors:", lo_Font, lo_Brush, x1 + (10), (y1 + 200) + (lf_HalfLine * 15) + (3))
            .DrawString("Complete Form 943-A and check here", lo_Font2, lo_Brush, x1 + (168), (y1 + 200) + (lf_HalfLine * 15) + (3))
            clsFormSupport.DrawTriangle(ao_Graphics, x1 + (342), (y1 + 200) + (lf_HalfLine * 15) + (2), 9)
            ' Each depositor option ends in a marker and a 12 × 12 check box, at 342 and 363 for
            ' semiweekly and at 730 and 748 for monthly. Since 748 + 12 = 760, the last box
            ' reaches the right edge.
            .DrawRectangle(lo_pen, x1 + (363), (y1 + 200) + (lf_HalfLine * 15) + (2), 12, 12)

            .FillEllipse(lo_Brush, x1 + (395), (y1 + 200) + (lf_HalfLine * 15) + 5, 6, 6)
            .DrawString("Monthly schedule depositors:", lo_Font, lo_Brush, x1 + (405), (y1 + 200) + (lf_HalfLine * 15) + (3))
            .DrawString("Complete Line 15 and check here", lo_Font2, lo_Brush, x1 + (545), (y1 + 200) + (lf_HalfLine * 15) + (3))
            clsFormSupport.DrawTriangle(ao_Graphics, x1 + (730), (y1 + 200) + (lf_HalfLine * 15) + (2), 9)
            .DrawRectangle(lo_pen, x1 + (748), (y1 + 200) + (lf_HalfLine * 15) + (2), 12, 12)

            SetFont(lo_Font, New Font("Arial", 9, FontStyle.Bold))
            SetFont(lo_Font2, New Font("Arial", 9, FontStyle.Regular))
            ' The thick box spans 16 to 23 half lines, about 266.7 to 383.3, and holds the whole
            ' monthly summary. Its height argument is the Single 116.67.
            .DrawRectangle(lo_BlackPen, x1, (y1 + 200) + (lf_HalfLine * 16), 760, (lf_HalfLine * 7))
            ' The rule at 17 half lines separates the heading row from the month grid below.
            .DrawLine(lo_pen, x1, (y1 + 200) + (lf_HalfLine * 17), (x1 + 760), (y1 + 200) + (lf_HalfLine * 17))
            ' The heading takes two draw calls: the bold part at x 5 and the regular part at 322,
            ' where the bold text ends.
            .DrawString("15 Monthly Summary of Federal Tax Liability. (Do not", lo_Font, lo_Brush, x1 + (5), (y1 + 200) + (lf_HalfLine * 16) + (2))
            .DrawString("complete if you were a semiweekly schedule depositor.)", lo_Font2, lo_Brush, x1 + (322), (y1 + 200) + (lf_HalfLine * 16) + (2))

            ' There are three month groups: labels 0–120 with boxes 120–240 (cents at 210), labels
            ' 240–380 with boxes 380–500 (cents at 470), and labels 500–640 with boxes 640–760
            ' (cents at 730). The outer verticals start at 17 half lines to cross the "Tax
            ' liability for month" row, and the cents dividers start at 18.
            .DrawLine(lo_pen, x1 + (120), (y1 + 200) + (lf_HalfLine * 17), (x1 + 120), (y1 + 200) + (lf_HalfLine * 23))
            .DrawLine(lo_pen, x1 + (210), (y1 + 200) + (lf_HalfLine * 18), (x1 + 210), (y1 + 200) + (lf_HalfLine * 23))
            .DrawLine(lo_pen, x1 + (240), (y1 + 200) + (lf_HalfLine * 17), (x1 + 240), (y1 + 200) + (lf_HalfLine * 23))

            ' 0 to 4 draws rules at 18–22 half lines. This gives five month rows (A–E, then F–J),
            ' closed by the box bottom at 23.
            For li_i = 0 To 4
                .DrawLine(lo_pen, x1 + (120), y1 + 200 + (lf_HalfLine * 18) + (lf_HalfLine * li_i), (x1 + 240), (y1 + 200) + (lf_HalfLine * 18) + (lf_HalfLine * li_i))
            Next

            ' The second group repeats the first with 260 added to each amount-area x: 120 becomes
            ' 380, 210 becomes 470 and 240 becomes 500.
            .DrawLine(lo_pen, x1 + (380), (y1 + 200) + (lf_HalfLine * 17), (x1 + 380), (y1 + 200) + (lf_HalfLine * 23))
            .DrawLine(lo_pen, x1 + (470), (y1 + 200) + (lf_HalfLine * 18), (x1 + 470), (y1 + 200) + (lf_HalfLine * 23))
            .DrawLine(lo_pen, x1 + (500), (y1 + 200) + (lf_HalfLine * 17), (x1 + 500), (y1 + 200) + (lf_HalfLine * 23))

            For li_i = 0 To 4
                .DrawLine(lo_pen, x1 + (380), y1 + 200 + (lf_HalfLine * 18) + (lf_HalfLine * li_i), (x1 + 500), (y1 + 200) + (lf_HalfLine * 18) + (lf_HalfLine * li_i))
            Next

            ' The third group adds 520 to the first, giving 640 and 730. Its right edge is the box
            ' side at 760.
            .DrawLine(lo_pen, x1 + (640), (y1 + 200) + (lf_HalfLine * 17), (x1 + 640), (y1 + 200) + (lf_HalfLine * 23))
            .DrawLine(lo_pen, x1 + (730), (y1 + 200) + (lf_HalfLine * 18), (x1 + 730), (y1 + 200) + (lf_HalfLine * 23))

            ' The loop runs only 0 to 2, giving rules at 18, 19 and 20 half lines. K and L get one
            ' row each, and 20–23 is left as one tall cell for line M.
            For li_i = 0 To 2
                .DrawLine(lo_pen, x1 + (640), y1 + 200 + (lf_HalfLine * 18) + (lf_HalfLine * li_i), (x1 + 760), (y1 + 200) + (lf_HalfLine * 18) + (lf_HalfLine * li_i))
            Next

            SetFont(lo_Font, New Font("Arial", 7, FontStyle.Bold))
            ' Each 7-point bold caption fills the top row of its amount area, at x 130, 390 and
            ' 648.
            .DrawString("Tax liability for month", lo_Font, lo_Brush, x1 + (130), (y1 + 200) + (lf_HalfLine * 17) + (3))
            .DrawString("Tax liability for month", lo_Font, lo_Brush, x1 + (390), (y1 + 200) + (lf_HalfLine * 17) + (3))
            .DrawString("Tax liability for month", lo_Font, lo_Brush, x1 + (648), (y1 + 200) + (lf_HalfLine * 17) + (3))

            SetFont(lo_Font, New Font("Arial", 8, FontStyle.Bold))
            SetFont(lo_Font2, New Font("Arial", 8, FontStyle.Regular))
            ' Each month row puts its bold letter at x 5, the regular name at 20, and a dotted
            ' leader running right to the amount area at 120. Leaders sit at +2, one unit above
            ' the text's +3.
            .DrawString("A", lo_Font, lo_Brush, x1 + (5), (y1 + 200) + (lf_HalfLine * 18) + (3))
            .DrawString("January", lo_Font2, lo_Brush, x1 + (20), (y1 + 200) + (lf_HalfLine * 18) + (3))
            clsFormSupport.DrawDottedLine(ao_Graphics, x1 + (80), x1 + (120), (y1 + 200) + (lf_HalfLine * 18) + (2))

            .DrawString("B", lo_Font, lo_Brush, x1 + (5), (y1 + 200) + (lf_HalfLine * 19) + (3))
            .DrawString("February", lo_Font2, lo_Brush, x1 + (20), (y1 + 200) + (lf_HalfLine * 19) + (3))
            ' Leader starts depend on the width of the month name: 80 for January and March, 100
            ' for February, and 70 for April and May.
            clsFormSupport.DrawDottedLine(ao_Graphics, x1 + (100), x1 + (120), (y1 + 200) + (lf_HalfLine * 19) + (2))

            .DrawString("C", lo_Font, lo_Brush, x1 + (5), (y1 + 200) + (lf_HalfLine * 20) + (3))
            .DrawString("March", lo_Font2, lo_Brush, x1 + (20), (y1 + 200) + (lf_HalfLine * 20) + (3))
            clsFormSupport.DrawDottedLine(ao_Graphics, x1 + (80), x1 + (120), (y1 + 200) + (lf_HalfLine * 20) + (2))

            .DrawString("D", lo_Font, lo_Brush, x1 + (5), (y1 + 200) + (lf_HalfLine * 21) + (3))
            .DrawString("April", lo_Font2, lo_Brush, x1 + (20), (y1 + 200) + (lf_HalfLine * 21) + (3))
            clsFormSupport.DrawDottedLine(ao_Graphics, x1 + (70), x1 + (120), (y1 + 200) + (lf_HalfLine * 21) + (2))

            .DrawString("E", lo_Font, lo_Brush, x1 + (5), (y1 + 200) + (lf_HalfLine * 22) + (3))
            .DrawString("May", lo_Font2, lo_Brush, x1 + (20), (y1 + 200) + (lf_HalfLine * 22) + (3))
            clsFormSupport.DrawDottedLine(ao_Graphics, x1 + (70), x1 + (120), (y1 + 200) + (lf_HalfLine * 22) + (2))

            ' The F–J group puts letters at 255 and names at 270. Its leaders end at 375, 5 units
            ' short of the amount area at 380.
            .DrawString("F", lo_Font, lo_Brush, x1 + 255, (y1 + 200) + (lf_HalfLine * 18) + (3))
            .DrawString("June", lo_Font2, lo_Brush, x1 + (270), (y1 + 200) + (lf_HalfLine * 18) + (3))
            clsFormSupport.DrawDottedLine(ao_Graphics, x1 + (320), x1 + (375), (y1 + 200) + (lf_HalfLine * 18) + (2))

            .DrawString("G", lo_Font, lo_Brush, x1 + (255), (y1 + 200) + (lf_HalfLine * 19) + (3))
            .DrawString("July", lo_Font2, lo_Brush, x1 + (270), (y1 + 200) + (lf_HalfLine * 19) + (3))
            clsFormSupport.DrawDottedLine(ao_Graphics, x1 + (320), x1 + (375), (y1 + 200) + (lf_HalfLine * 19) + (2))

            .DrawString("H", lo_Font, lo_Brush, x1 + (255), (y1 + 200) + (lf_HalfLine * 20) + (3))
            .DrawString("August", lo_Font2, lo_Brush, x1 + (270), (y1 + 200) + (lf_HalfLine * 20) + (3))
            ' The longer names from August on push the leader start from 320 to 340.
            clsFormSupport.DrawDottedLine(ao_Graphics, x1 + (340), x1 + (375), (y1 + 200) + (lf_HalfLine * 20) + (2))

            .DrawString("I", lo_Font, lo_Brush, x1 + (255), (y1 + 200) + (lf_HalfLine * 21) + (3))
            .DrawString("September", lo_Font2, lo_Brush, x1 + (270), (y1 + 200) + (lf_HalfLine * 21) + (3))
            clsFormSupport.DrawDottedLine(ao_Graphics, x1 + (340), x1 + (375), (y1 + 200) + (lf_HalfLine * 21) + (2))

            .DrawString("J", lo_Font, lo_Brush, x1 + (255), (y1 + 200) + (lf_HalfLine * 22) + (3))
            .DrawString("October", lo_Font2, lo_Brush, x1 + (270), (y1 + 200) + (lf_HalfLine * 22) + (3))
            clsFormSupport.DrawDottedLine(ao_Graphics, x1 + (340), x1 + (375), (y1 + 200) + (lf_HalfLine * 22) + (2))

            ' K and L put letters at 520 and names at 540, with leaders from 610 to the amount
            ' area at 640.
            .DrawString("K", lo_Font, lo_Brush, x1 + (520), (y1 + 200) + (lf_HalfLine * 18) + (3))
            .DrawString("November", lo_Font2, lo_Brush, x1 + (540), (y1 + 200) + (lf_HalfLine * 18) + (3))
            clsFormSupport.DrawDottedLine(ao_Graphics, x1 + (610), x1 + (640), (y1 + 200) + (lf_HalfLine * 18) + (2))

            .DrawString("L", lo_Font, lo_Brush, x1 + (520), (y1 + 200) + (lf_HalfLine * 19) + (3))
            .DrawString("December", lo_Font2, lo_Brush, x1 + (540), (y1 + 200) + (lf_HalfLine * 19) + (3))
            clsFormSupport.DrawDottedLine(ao_Graphics, x1 + (610), x1 + (640), (y1 + 200) + (lf_HalfLine * 19) + (2))

            ' The M caption takes three lines spaced 12.5 apart, ending on row 22. It therefore
            ' begins at 22 × 16.67 - 25, about 341.7, inside the tall M cell that starts at 333.3.
            .DrawString("M", lo_Font, lo_Brush, x1 + (520), (y1 + 200) + (lf_HalfLine * 22) - (lf_QuartLine * 2) + (3))
            .DrawString("Total liability for", lo_Font2, lo_Brush, x1 + (540), (y1 + 200) + (lf_HalfLine * 22) - (lf_QuartLine * 2) + (3))
            .DrawString("year (add lines", lo_Font2, lo_Brush, x1 + (540), (y1 + 200) + (lf_HalfLine * 22) - (lf_QuartLine) + (3))
            ' The bold "A" and "L" are placed by hand inside the regular caption: "A" at 620 on
            ' the middle line, and "L" at 582 with ")" at 590 on the last line.
            .DrawString("A", lo_Font, lo_Brush, x1 + (620), (y1 + 200) + (lf_HalfLine * 22) - (lf_QuartLine) + (3))
            .DrawString("through", lo_Font2, lo_Brush, x1 + (540), (y1 + 200) + (lf_HalfLine * 22) + (3))
            .DrawString("L", lo_Font, lo_Brush, x1 + (582), (y1 + 200) + (lf_HalfLine * 22) + (3))
            .DrawString(")", lo_Font2, lo_Brush, x1 + (590), (y1 + 200) + (lf_HalfLine * 22) + (3))

            ' This leader sits on the last caption line at +2, level with the leaders of the other
            ' month rows.
            clsFormSupport.DrawDottedLine(ao_Graphics, x1 + (610), x1 + (640), (y1 + 200) + (lf_HalfLine * 22) + (2))

            ' The rule at 26 half lines divides the designee band (23–26) from the signature band
            ' (26–29.5).
            .DrawLine(lo_pen, x1, (y1 + 200) + (lf_HalfLine * 26), (x1 + 760), (y1 + 200) + (lf_HalfLine * 26))

            ' The vertical at x 70 runs through both bands. It separates the "Third Party
            ' Designee" and "Sign Here" titles from their fields.
            .DrawLine(lo_pen, x1 + (70), (y1 + 200) + (lf_HalfLine * 23), (x1 + 70), (y1 + 200) + (lf_HalfLine * 29.5F))
            ' The designee band uses 9-point bold for its three stacked titles and 7-point regular
            ' for its question text.
            SetFont(lo_Font, New Font("Arial", 9, FontStyle.Bold))
            SetFont(lo_Font2, New Font("Arial", 7, FontStyle.Regular))
            ' The titles start 2 units left of the margin and step 15 units down (+2, +17, +32),
            ' which fits all three lines in the 50-unit band.
            .DrawString("Third", lo_Font, lo_Brush, (x1 - 2), (y1 + 200) + (lf_HalfLine * 23) + 2)
            .DrawString("Party", lo_Font, lo_Brush, (x1 - 2), (y1 + 200) + (lf_HalfLine * 23) + (17))
            .DrawString("Designee", lo_Font, lo_Brush, (x1 - 2), (y1 + 200) + (lf_HalfLine * 23) + (32))

            ' The question runs on the band's first row at +3. The Yes box at 536 and the No box
            ' at 728 are 11 × 11, one unit smaller than the check boxes higher up.
            .DrawString("Do you want to allow another person to discuss this return with the IRS (see separate instructions)?", lo_Font2, lo_Brush, x1 + (80), (y1 + 200) + (lf_HalfLine * 23) + (3))
            .DrawRectangle(lo_pen, x1 + (536), (y1 + 200) + (lf_HalfLine * 23) + (3), 11, 11)
            SetFont(lo_Font, New Font("Arial", 7, FontStyle.Bold))
            .DrawString("Yes.", lo_Font, lo_Brush, x1 + (555), (y1 + 200) + (lf_HalfLine * 23) + (3))
            SetFont(lo_Font2, New Font("Arial", 7, FontStyle.Regular))
            .DrawString("Complete the following.", lo_Font2, lo_Brush, x1 + (580), (y1 + 200) + (lf_HalfLine * 23) + (3))

            .DrawRectangle(lo_pen, x1 + (728), (y1 + 200) + (lf_HalfLine * 23) + (3), 11, 11)
            SetFont(lo_Font, New Font("Arial", 7, FontStyle.Bold))
            .DrawString("No.", lo_Font, lo_Brush, x1 + (743), (y1 + 200) + (lf_HalfLine * 23) + (3))

            SetFont(lo_Font, New Font("Arial", 7, FontStyle.Bold))
            ' Field labels take two lines, at +24 and +37. Each marker sits on the second line,
            ' next to its field.
            .DrawString("Designee's", lo_Font, lo_Brush, x1 + (80), (y1 + 200) + (lf_HalfLine * 23) + (24))
            .DrawString("Name", lo_Font, lo_Brush, x1 + (80), (y1 + 200) + (lf_HalfLine * 23) + (37))
            clsFormSupport.DrawTriangle(ao_Graphics, x1 + (125), (y1 + 200) + (lf_HalfLine * 23) + (37), 8)
            .DrawString("Phone", lo_Font, lo_Brush, x1 + (335), (y1 + 200) + (lf_HalfLine * 23) + (24))
            .DrawString("no.", lo_Font, lo_Brush, x1 + (335), (y1 + 200) + (lf_HalfLine * 23) + (37))

            ' The phone marker at 365 leads to the parentheses at 385. They are printed in regular
            ' weight, and the spaces inside leave a gap to write in.
            clsFormSupport.DrawTriangle(ao_Graphics, x1 + (365), (y1 + 200) + (lf_HalfLine * 23) + (37), 8)
            SetFont(lo_Font, New Font("Arial", 7, FontStyle.Regular))
            .DrawString("(           )", lo_Font, lo_Brush, x1 + (385), (y1 + 200) + (lf_HalfLine * 23) + (37))

            SetFont(lo_Font, New Font("Arial", 7, FontStyle.Bold))
            .DrawString("Personal identification", lo_Font, lo_Brush, x1 + (545), (y1 + 200) + (lf_HalfLine * 23) + (24))
            .DrawString("number (PIN)", lo_Font, lo_Brush, x1 + (545), (y1 + 200) + (lf_HalfLine * 23) + (37))
            ' This triangle is positioned from y1 + 100, unlike its neighbours. 100 + 31 × 16.67
            ' is about 616.7, while the name and phone triangles sit at 200 + 23 × 16.67 + 37,
            ' about 620.3. If the 200 base is changed, this triangle does not move with the rest
            ' of the designee band.
            clsFormSupport.DrawTriangle(ao_Graphics, x1 + 640, y1 + 100 + (lf_HalfLine * 31), 8)
            ' The PIN box is 100 wide and one half line tall. li_i from 1 to 4 draws four
            ' dividers, 20 apart, giving five cells.
            .DrawRectangle(lo_pen, x1 + (660), (y1 + 200) + (lf_HalfLine * 23) + (27), (100), (lf_HalfLine))
            For li_i = 1 To 4
                ' At li_i = 1 the divider is at x 680, and at li_i = 4 it is at 740. Each one runs
                ' exactly one half line, from the box top at 23 half lines + 27 to its bottom at
                ' 24 half lines + 27.
                .DrawLine(lo_pen, x1 + 660 + (li_i * 20), (y1 + 200) + (lf_HalfLine * 23) + (27), x1 + 660 + (li_i * 20), (y1 + 200) + (lf_HalfLine * 24) + (27))
            Next

            SetFont(lo_Font, New Font("Arial", 6.9, FontStyle.Regular))
            ' Both declaration lines are 6.9-point, 12 units apart, at the top of the signature
            ' band that starts at 26 half lines.
            .DrawString("Under penalties of perjury, I declare that I have examined this return, including accompanying schedules and statements, and to the best of my knowledge", lo_Font, lo_Brush, x1 + (80), (y1 + 200) + (lf_HalfLine * 26) + 2)
            .DrawString("and belief, it is true, correct, and complete.", lo_Font, lo_Brush, x1 + (80), (y1 + 200) + (lf_HalfLine * 26) + 14)
            SetFont(lo_Font, New Font("Arial", 14, FontStyle.Bold))
            ' The 14-point "Sign" and "Here" fill the title column left of the 70 divider, 23
            ' units apart.
            .DrawString("Sign", lo_Font, lo_Brush, x1 - 2, (y1 + 200) + (lf_HalfLine * 26) + 10)
            .DrawString("Here", lo_Font, lo_Brush, x1 - 2, (y1 + 200) + (lf_HalfLine * 26) + 33)

            SetFont(lo_Font, New Font("Arial", 7, FontStyle.Bold))
            ' The three signature labels share one row at 28 half lines + 10. Each is followed by
            ' a size-7 marker, at 132, 430 and 653.
            .DrawString("Signature", lo_Font, lo_Brush, x1 + (80), (y1 + 200) + (lf_HalfLine * 28) + (10))
            clsFormSupport.DrawTriangle(ao_Graphics, x1 + 132, y1 + 200 + (lf_HalfLine * 28) + (10), 7)
            ' The name label needs two lines, so "Print Your" starts 10 units above the shared
            ' row.
            .DrawString("Print Your", lo_Font, lo_Brush, x1 + (340), (y1 + 200) + (lf_HalfLine * 28))
            .DrawString("Name and Title", lo_Font, lo_Brush, x1 + (340), (y1 + 200) + (lf_HalfLine * 28) + (10))
            clsFormSupport.DrawTriangle(ao_Graphics, x1 + 430, y1 + 200 + (lf_HalfLine * 28) + (10), 7)
            .DrawString("Date", lo_Font, lo_Brush, x1 + (625), (y1 + 200) + (lf_HalfLine * 28) + (10))
            clsFormSupport.DrawTriangle(ao_Graphics, x1 + 653, y1 + 200 + (lf_HalfLine * 28) + (10), 7)

            ' The bottom rule is at 29.5 half lines (about 491.7). The footer text at 29 half
            ' lines + 15 (about 498.3) sits just below it.
            .DrawLine(lo_pen, x1, (y1 + 200) + (lf_HalfLine * 29.5F), x1 + (760), (y1 + 200) + (lf_HalfLine * 29.5F))
            SetFont(lo_Font, New Font("Arial", 7, FontStyle.Bold))
            ' The footer sits just below the 29.5 rule. When no voucher follows, it is the lowest
            ' element drawn.
            .DrawString("For Privacy Act and Paperwork Reduction Act Notice, see the separate instructions.", lo_Font, lo_Brush, x1, (y1 + 200) + (lf_HalfLine * 29) + (15))

            SetFont(lo_Font, New Font("Arial", 7, FontStyle.Regular))
            .DrawString("Cat. No. 11252K", lo_Font, lo_Brush, x1 + 585, (y1 + 200) + (lf_HalfLine * 29) + (15))
            .DrawString("Form", lo_Font, lo_Brush, x1 + 672, y1 + 200 + (lf_HalfLine * 29) + (15))
            SetFont(lo_Font, New Font("Arial", 10, FontStyle.Bold))
            ' The 10-point "943" is drawn at +11, 4 units above the 7-point text beside it, so the
            ' larger type stays in the same row.
            .DrawString("943", lo_Font, lo_Brush, x1 + (700), (y1 + 200) + (lf_HalfLine * 29) + (11))
            SetFont(lo_Font, New Font("Arial", 7, FontStyle.Regular))
            ' The year appears unchanged, in parentheses, at the right end of the footer.
            .DrawString("(" + as_Year + ")", lo_Font, lo_Brush, x1 + (730), (y1 + 200) + (lf_HalfLine * 29) + (15))

            ' When the flag is False, nothing is drawn below the footer. Nothing else on the page
            ' depends on this area.
            If (ab_PrintVoucher = True) Then


                ' The cut line is at 31.5 half lines (about 525). "DETACH HERE" and its down
                ' arrows sit in the row above, at 30 half lines + 5.
                .DrawLine(lo_Pen2, x1, (y1 + 200) + (lf_HalfLine * 31.5F), (x1 + 760), (y1 + 200) + (lf_HalfLine * 31.5F))

                SetFont(lo_Font, New Font("Arial", 10, FontStyle.Bold))
                ' The caption sits between the two down-pointing markers at 450 and 569, starting
                ' 12 units after the first one.
                .DrawString("DETACH HERE", lo_Font, lo_Brush, x1 + 462, y1 + 200 + (lf_HalfLine * 30) + 5)
                ' Both markers sit at 30 half lines + 6, one unit below the caption's +5.
                clsFormSupport.DrawTriangleDown(ao_Graphics, x1 + (450), (y1 + 200) + (lf_HalfLine * 30) + (6), 9)
                clsFormSupport.DrawTriangleDown(ao_Graphics, x1 + (569), (y1 + 200) + (lf_HalfLine * 30) + (6), 9)

                ' The voucher body is inset to x 15–745. Rules at 36, 38, 41 and 47 half lines
                ' bound the notice band (36–38), the EIN/amount row (38–41) and the name/address
                ' block (41–47). The header occupies 33–36.
                .DrawLine(lo_pen, x1 + (15), (y1 + 200) + (lf_HalfLine * 36), (x1 + 745), (y1 + 200) + (lf_HalfLine * 36))
                .DrawLine(lo_pen, x1 + (15), (y1 + 200) + (lf_HalfLine * 38), (x1 + 745), (y1 + 200) + (lf_HalfLine * 38))
                .DrawLine(lo_pen, x1 + (15), (y1 + 200) + (lf_HalfLine * 41), (x1 + 745), (y1 + 200) + (lf_HalfLine * 41))
                .DrawLine(lo_pen, x1 + (15), (y1 + 200) + (lf_HalfLine * 47), (x1 + 745), (y1 + 200) + (lf_HalfLine * 47))

                SetFont(lo_Font, New Font("Arial", 7, FontStyle.Regular))
                ' The voucher header follows the page header's layout but is inset: "Form" and the
                ' agency lines move from x 0 to 15, and the divider moves from 120 to 135.
                .DrawString("Form", lo_Font, lo_Brush, x1 + (15), (y1 + 200) + (lf_HalfLine * 34))
                SetFont(lo_Font, New Font("Arial", 22, FontStyle.Bold))
                ' As on the page title, the 22-point number is raised above its neighbours: 32
                ' half lines + 12 is about 545.3, while "Form" is at 34 half lines, about 566.7.
                .DrawString("943-V", lo_Font, lo_Brush, x1 + (42), (y1 + 200) + (lf_HalfLine * 32) + (12))
                SetFont(lo_Font, New Font("Arial", 6, FontStyle.Regular))
                .DrawString("Department of the Treasury", lo_Font, lo_Brush, x1 + (15), (y1 + 200) + (lf_HalfLine * 34) + (12))
                .DrawString("Internal Revenue Service", lo_Font, lo_Brush, x1 + (15), (y1 + 200) + (lf_HalfLine * 34) + (22))

                ' The verticals at 135 and 628 split the voucher header into a form-number block,
                ' a title area and a year cell.
                .DrawLine(lo_pen, x1 + (135), (y1 + 200) + (lf_HalfLine * 33), (x1 + 135), (y1 + 200) + (lf_HalfLine * 36))
                SetFont(lo_Font, New Font("Arial", 13, FontStyle.Bold))
                ' The title shares the form number's row. The instruction below, at 35 half lines
                ' + 2, sits in the last row of the 33–36 header.
                .DrawString("Payment Voucher", lo_Font, lo_Brush, x1 + (310), (y1 + 200) + (lf_HalfLine * 32) + (12))

                SetFont(lo_Font, New Font("Arial", 8, FontStyle.Bold))
                clsFormSupport.DrawTriangle(ao_Graphics, x1 + (220), y1 + 200 + (lf_HalfLine * 35) + (2), 9)
                .DrawString("Use this voucher when making a payment with your return.", lo_Font, lo_Brush, x1 + (235), (y1 + 200) + (lf_HalfLine * 35) + (2))

                ' The 628 divider is the left edge of the year cell, which runs to the inset right
                ' edge at 745.
                .DrawLine(lo_pen, x1 + (628), (y1 + 200) + (lf_HalfLine * 33), (x1 + 628), (y1 + 200) + (lf_HalfLine * 36))
                SetFont(lo_Font, New Font("Arial", 22, FontStyle.Bold))
                ' The year is printed again from the raw string, here at 22 points, two points
                ' larger than on the page header.
                .DrawString(as_Year, lo_Font, lo_Brush, x1 + (655), (y1 + 200) + (lf_HalfLine * 33) + (7))

                SetFont(lo_Font, New Font("Arial", 7.5, FontStyle.Bold))
                ' The notice band holds two text rows. The bold warning and the start of the
                ' payment instructions share the first row, at +2 and +3, and the rest follows at
                ' +15.
                .DrawString("Do not send cash and do not staple your payment to this voucher.", lo_Font, lo_Brush, x1 + 15, y1 + 200 + (lf_HalfLine * 36) + 2)
                SetFont(lo_Font, New Font("Arial", 7.5, FontStyle.Regular))
                ' The first row is split by weight, and the regular text starts at x 360, where
                ' the bold warning ends.
                .DrawString("Make your check or money order payable to the ''United States Treasury.'' Be sure", lo_Font, lo_Brush, x1 + 360, y1 + 200 + (lf_HalfLine * 36) + 3)
                ' Visual Basic escapes a double quote only as "". Each '' here prints as two
                ' apostrophes, which serve as quote marks. as_Year is inserted unparsed.
                .DrawString("to enter your employer identification number (EIN), ''Form 943,'' and ''" + as_Year + "'' on your payment.", lo_Font, lo_Brush, x1 + 15, y1 + 200 + (lf_HalfLine * 36) + 15)

                SetFont(lo_Font, New Font("Arial", 8, FontStyle.Bold))
                ' Field numbers are bold and captions regular, so each number gets its own call,
                ' with its caption 13 units to the right (15 and then 28).
                .DrawString("1", lo_Font, lo_Brush, x1 + (15), (y1 + 200) + (lf_HalfLine * 38) + (3))
                SetFont(lo_Font, New Font("Arial", 8, FontStyle.Regular))
                .DrawString("Enter your employer identification number (EIN).", lo_Font, lo_Brush, x1 + (28), (y1 + 200) + (lf_HalfLine * 38) + (3))

                ' This dotted vertical at x 90 fills only the lowest row of the EIN area, from 40
                ' to 41 half lines.
                .DrawLine(lo_Pen2, x1 + (90), (y1 + 200) + (lf_HalfLine * 40), (x1 + 90), (y1 + 200) + (lf_HalfLine * 41))
                ' This hatches x 15–310 across 41–47 half lines, below the EIN entry and beside
                ' the name/address fields.
                clsFormSupport.DrawHashedRectangle(ao_Graphics, x1 + (15), (y1 + 200) + (lf_HalfLine * 41), x1 + (310), (y1 + 200) + (lf_HalfLine * 47))

                ' The amount box runs from 310 to 745 and is three half lines tall. A thick
                ' divider at 560 separates the caption from the money entry. The 695 line splits
                ' dollars (560–695) from cents (695–745), under the "Dollars" and "Cents"
                ' captions.
                .DrawRectangle(lo_BlackPen, x1 + (310), (y1 + 200) + (lf_HalfLine * 38), 435, (lf_HalfLine * 3))
                .DrawLine(lo_BlackPen, x1 + (560), (y1 + 200) + (lf_HalfLine * 38), (x1 + 560), (y1 + 200) + (lf_HalfLine * 41))
                .DrawLine(lo_pen, x1 + (695), (y1 + 200) + (lf_HalfLine * 38), (x1 + 695), (y1 + 200) + (lf_HalfLine * 41))


                SetFont(lo_Font, New Font("Arial", 8, FontStyle.Bold))
                ' The field number sits at the top of the box (38 half lines + 3) and the caption
                ' one half line lower. Both are inside the 310–560 part of the box.
                .DrawString("2", lo_Font, lo_Brush, x1 + (320), (y1 + 200) + (lf_HalfLine * 38) + (3))
                SetFont(lo_Font, New Font("Arial", 9, FontStyle.Bold))
                .DrawString("Enter the amount of your payment", lo_Font, lo_Brush, x1 + (320), (y1 + 200) + (lf_HalfLine * 39) + (2))
                ' The marker at 540 points across the thick 560 divider toward the money entry.
                clsFormSupport.DrawTriangle(ao_Graphics, x1 + (540), (y1 + 200) + (lf_HalfLine * 39) + (2), 9)
                SetFont(lo_Font, New Font("Arial", 7, FontStyle.Regular))
                ' The captions are placed by hand: "Dollars" at 613 over 560–695, and "Cents" at
                ' 705 over 695–745.
                .DrawString("Dollars", lo_Font, lo_Brush, x1 + (613), (y1 + 200) + (lf_HalfLine * 38) + (3))
                .DrawString("Cents", lo_Font, lo_Brush, x1 + (705), (y1 + 200) + (lf_HalfLine * 38) + (3))

                ' This 310 vertical, from 41 to 47 half lines, is the shared edge of the hatched
                ' block and the name and address fields, since both use x 310.
                .DrawLine(lo_pen, x1 + (310), (y1 + 200) + (lf_HalfLine * 41), (x1 + 310), (y1 + 200) + (lf_HalfLine * 47))
                SetFont(lo_Font, New Font("Arial", 7, FontStyle.Bold))
                ' Captions start at 325, 10 units right of the bold number at 315, and every field
                ' rule begins at 325 too.
                .DrawString("3", lo_Font, lo_Brush, x1 + (315), (y1 + 200) + (lf_HalfLine * 41) + (3))
                SetFont(lo_Font, New Font("Arial", 7, FontStyle.Regular))
                .DrawString("Enter your business name (individual name for sole proprietors).", lo_Font, lo_Brush, x1 + (325), (y1 + 200) + (lf_HalfLine * 41) + (3))
                ' The name and address rules are two half lines apart, at 43 and 45. Each caption
                ' sits 3 units below the top of its field.
                .DrawLine(lo_pen, x1 + (325), (y1 + 200) + (lf_HalfLine * 43), (x1 + 745), (y1 + 200) + (lf_HalfLine * 43))

                .DrawString("Enter your address.", lo_Font, lo_Brush, x1 + (325), (y1 + 200) + (lf_HalfLine * 43) + (3))
                .DrawLine(lo_pen, x1 + (325), (y1 + 200) + (lf_HalfLine * 45), (x1 + 745), (y1 + 200) + (lf_HalfLine * 45))

                ' This is the last caption. Its field is closed by the 47 half line rule, the
                ' voucher's bottom edge at about 783.3.
                .DrawString("Enter your city, state, and ZIP code.", lo_Font, lo_Brush, x1 + (325), (y1 + 200) + (lf_HalfLine * 45) + (3))

            End If
        End With

        ' Only the last font in each variable is still undisposed here, because SetFont disposed
        ' every earlier one. lo_Font2 was set before the voucher branch, so both variables hold a
        ' font at this point.
        lo_Font.Dispose()
        lo_Font2.Dispose()
        lo_pen.Dispose()
        lo_Pen2.Dispose()
        lo_BlackPen.Dispose()
        lo_Brush.Dispose()

    End Sub

    ''' <summary>
    ''' Draws page 1 of Form 943-A: the January–June daily liability grid and the general
    ''' instructions. It takes no year, so it has no input that can fail to parse. The left margin
    ''' is 33, not 23.
    ''' </summary>
    Public Shared Sub DrawForm943A_Page1(ByVal ao_Graphics As Graphics, ByVal ao_Offset As Point)

        ' One counter serves every loop, and each loop sets its own range.
        Dim li_i As Integer
        ' This is the same half line as Form 943, so rows here are also 50/3 tall.
        Dim lf_HalfLine As Single = 16.66667
        ' This sets the line spacing of the 9-point instruction paragraphs.
        Dim lf_QuartLine As Single = 13.6

        ' It starts at Nothing so the first SetFont call has nothing to dispose. This page uses a
        ' single font variable and changes weight by calling SetFont again.
        Dim lo_Font As Font = Nothing
        Dim lo_pen As Pen
        Dim lo_BlackPen As Pen

        ' There is no dotted pen on this page, since the dotted leaders come from the helper. The
        ' 2-wide pen draws the thick month dividers.
        lo_pen = New Pen(Color.Black)
        lo_BlackPen = New Pen(Color.Black)
        lo_BlackPen.Width = 2
        Dim lo_Brush As Brush = New SolidBrush(Color.Black)

        ' A 33 margin with a 730-wide layout ends 763 units from the offset, 20 short of Form
        ' 943's right edge at 23 + 760 = 783.
        Dim x1 As Single = ao_Offset.X + 33
        ' This is the same top origin as Form 943: the offset plus 16.
        Dim y1 As Single = ao_Offset.Y + 41 - 25


        With ao_Graphics

            ' The header spans y1 to 4 half lines (66.7), taller than Form 943's 50-unit band.
            ' Verticals at 120 and 620 split it into the form block, the title and a right cell.
            .DrawLine(lo_pen, x1 + 120, y1, x1 + 120, y1 + (lf_HalfLine * 4))
            .DrawLine(lo_pen, x1, y1 + (lf_HalfLine * 4), x1 + 730, (y1 + (lf_HalfLine * 4)))
            .DrawLine(lo_pen, x1 + (620), y1, x1 + (620), (y1) + (lf_HalfLine * 4))
            SetFont(lo_Font, New Font("Arial", 7, FontStyle.Regular))
            .DrawString("Form", lo_Font, lo_Brush, x1, y1 + (10))

            SetFont(lo_Font, New Font("Arial", 20, FontStyle.Bold))
            ' As on Form 943, the large number is raised 5 units above the band top.
            .DrawString("943-A", lo_Font, lo_Brush, x1 + (25), y1 - 5)

            SetFont(lo_Font, New Font("Arial", 7, FontStyle.Regular))
            .DrawString("(Rev. June 2006)", lo_Font, lo_Brush, x1, (y1 + (28)))

            SetFont(lo_Font, New Font("Arial", 6, FontStyle.Regular))
            .DrawString("Department of the Treasury", lo_Font, lo_Brush, x1, (y1 + (45)))
            .DrawString("Internal Revenue Service", lo_Font, lo_Brush, x1, (y1 + (55)))

            SetFont(lo_Font, New Font("Arial", 12, FontStyle.Bold))
            ' The two title lines are placed by hand, starting at 222 and 282, 22 units apart
            ' vertically.
            .DrawString("Agricultural Employer's Record of", lo_Font, lo_Brush, x1 + (222), (y1 - 2))
            .DrawString("Fedeal Tax Liability", lo_Font, lo_Brush, x1 + (282), (y1 + (20)))

            ' The marker at 315 and the text at 328 share the row at y 52, below the title.
            clsFormSupport.DrawTriangle(ao_Graphics, x1 + (315), y1 + (52), 8)
            SetFont(lo_Font, New Font("Arial", 8, FontStyle.Bold))
            .DrawString("File with Form 943.", lo_Font, lo_Brush, x1 + (328), (y1 + (52)))
            SetFont(lo_Font, New Font("Arial", 7, FontStyle.Regular))
            ' The right cell is not divided on this page. The OMB text sits at y 25, about midway
            ' down the 66.7 band.
            .DrawString("OMB No. 1545-0035", lo_Font, lo_Brush, x1 + (630), (y1 + (25)))

            SetFont(lo_Font, New Font("Arial", 8, FontStyle.Regular))
            ' The name row runs from 4 to 7 half lines (66.7–116.7), with captions 3 units below
            ' its top. The divider at 490 separates the name field from the EIN field, whose
            ' caption starts at 500.
            .DrawString("Name (as shown on Form 943)", lo_Font, lo_Brush, x1, (y1 + (lf_HalfLine * 4) + 3))
            SetFont(lo_Font, New Font("Arial", 8, FontStyle.Regular))
            .DrawString("Employer identification number (EIN)", lo_Font, lo_Brush, x1 + (500), (y1 + (lf_HalfLine * 4) + 3))

            .DrawLine(lo_pen, x1, y1 + (lf_HalfLine * 7), x1 + 730, y1 + (lf_HalfLine * 7))
            .DrawLine(lo_pen, x1 + 490, y1 + (lf_HalfLine * 4), x1 + 490, y1 + (lf_HalfLine * 7))
            SetFont(lo_Font, New Font("Arial", 9, FontStyle.Regular))
            ' The intro fills the space between 7 and 9 half lines with two 9-point lines, at +3
            ' and +19, 16 apart.
            .DrawString("You must complete this form if you are required to deposit on a semiweekly schedule, or if your tax liability during any month", lo_Font, lo_Brush, x1, (y1 + (lf_HalfLine * 7) + 3))
            .DrawString("is $100,000 or more. Show tax liability here, not deposits. (The IRS gets deposit data from FTD coupons or EFTPS.)", lo_Font, lo_Brush, x1, (y1 + (lf_HalfLine * 7) + 3 + 16))

            ' The loop runs 0 to 37 and draws 38 rules, from 9 to 46 half lines. The rows are:
            ' heading 9, days 10–25, totals 26, gap 27, heading 28, days 29–44, totals 45, with
            ' the grid closed at 46.
            For li_i = 0 To 37
                .DrawLine(lo_pen, x1, (y1 + (lf_HalfLine * 9)) + (li_i * lf_HalfLine), x1 + 730, ((y1 + lf_HalfLine * 9)) + (li_i * lf_HalfLine))
            Next

            ' The thick month dividers at 230 and 470 run 18 half lines each, from 9 to 27 and
            ' from 28 to 46. Skipping the 27–28 gap row keeps the two blocks visibly separate.
            .DrawLine(lo_BlackPen, x1 + 230, (y1 + (lf_HalfLine * 9)), (x1 + 230), (y1 + (lf_HalfLine * 9)) + (lf_HalfLine * 18))
            .DrawLine(lo_BlackPen, x1 + 470, (y1 + (lf_HalfLine * 9)), (x1 + 470), (y1 + (lf_HalfLine * 9)) + (lf_HalfLine * 18))

            .DrawLine(lo_BlackPen, x1 + 230, (y1 + (lf_HalfLine * 28)), (x1 + 230), (y1 + (lf_HalfLine * 28)) + (lf_HalfLine * 18))
            .DrawLine(lo_BlackPen, x1 + 470, (y1 + (lf_HalfLine * 28)), (x1 + 470), (y1 + (lf_HalfLine * 28)) + (lf_HalfLine * 18))

            SetFont(lo_Font, New Font("Arial", 9, FontStyle.Bold))
            ' Month headings are placed by hand within their columns (0–230, 230–470, 470–730),
            ' each 3 units into the heading row.
            .DrawString("January  Tax Liability", lo_Font, lo_Brush, x1 + 50, (y1 + (lf_HalfLine * 9)) + 3)
            .DrawString("February Tax Liability", lo_Font, lo_Brush, x1 + 280, (y1 + (lf_HalfLine * 9)) + 3)
            .DrawString("March Tax Liability", lo_Font, lo_Brush, x1 + 550, (y1 + (lf_HalfLine * 9)) + 3)

            .DrawString("April Tax Liability", lo_Font, lo_Brush, x1 + 60, (y1 + (lf_HalfLine * 28)) + 3)
            .DrawString("May Tax Liability", lo_Font, lo_Brush, x1 + (297), (y1 + (lf_HalfLine * 28)) + 3)
            .DrawString("June Tax Liability", lo_Font, lo_Brush, x1 + (545), (y1 + (lf_HalfLine * 28)) + 3)

            SetFont(lo_Font, New Font("Arial", 7, FontStyle.Bold))

            ' The total rows use 7-point bold, with labels at the column's left edge (0, 233,
            ' 473). Each marker is 132 units right of its label (132, 365, 605) and points at the
            ' amount area.
            .DrawString("A Total Liability for month", lo_Font, lo_Brush, x1, y1 + (lf_HalfLine * 26) + 3)
            clsFormSupport.DrawTriangle(ao_Graphics, x1 + 132, y1 + (lf_HalfLine * 26) + 3, 8)
            .DrawString("B Total Liability for month", lo_Font, lo_Brush, x1 + 233, y1 + (lf_HalfLine * 26) + 3)
            clsFormSupport.DrawTriangle(ao_Graphics, x1 + 365, y1 + (lf_HalfLine * 26) + 3, 8)
            .DrawString("C Total Liability for month", lo_Font, lo_Brush, x1 + 473, y1 + (lf_HalfLine * 26) + 3)
            clsFormSupport.DrawTriangle(ao_Graphics, x1 + 605, y1 + (lf_HalfLine * 26) + 3, 8)

            ' D–F repeat the same layout at 45 half lines, the totals row of the lower block.
            .DrawString("D Total Liability for month", lo_Font, lo_Brush, x1, y1 + (lf_HalfLine * 45) + 3)
            clsFormSupport.DrawTriangle(ao_Graphics, x1 + 132, y1 + (lf_HalfLine * 45) + 3, 8)
            .DrawString("E Total Liability for month", lo_Font, lo_Brush, x1 + 233, y1 + (lf_HalfLine * 45) + 3)
            clsFormSupport.DrawTriangle(ao_Graphics, x1 + 365, y1 + (lf_HalfLine * 45) + 3, 8)
            .DrawString("F Total Liability for month", lo_Font, lo_Brush, x1 + 473, y1 + (lf_HalfLine * 45) + 3)
            clsFormSupport.DrawTriangle(ao_Graphics, x1 + 605, y1 + (lf_HalfLine * 45) + 3, 8)

            ' The day numbers are drawn in 9-point regular.
            SetFont(lo_Font, New Font("Arial", 9, FontStyle.Regular))
            ' Each month column has two day/amount pairs: a day cell at 0–20 with amounts at
            ' 20–120, then a day cell at 120–140 with amounts at 140–230. The same offsets apply
            ' from 230 and 470. Days 1–15 fill the left pair and days 16–31 the right.
            .DrawLine(lo_pen, x1 + 20, y1 + (lf_HalfLine * 10), x1 + 20, y1 + (lf_HalfLine * 26))
            .DrawLine(lo_pen, x1 + 120, y1 + (lf_HalfLine * 10), x1 + 120, y1 + (lf_HalfLine * 26))
            .DrawLine(lo_pen, x1 + 140, y1 + (lf_HalfLine * 10), x1 + 140, y1 + (lf_HalfLine * 26))
            ' The left pair needs only 15 rows, so its 16th row (at 25 half lines) is hatched.
            clsFormSupport.DrawHashedRectangle(ao_Graphics, x1, y1 + (lf_HalfLine * 25), x1 + 120, y1 + (lf_HalfLine * 26))
            ' Day d in the left pair goes on row 10 + (d - 1), so day 1 is at 10 and day 15 at 24.
            ' Single digits sit at +7. The two-digit loop below starts 7 units further left so the
            ' numbers stay inside the 20-wide cell.
            For li_i = 1 To 9
                .DrawString(CStr(li_i), lo_Font, lo_Brush, x1 + 7, (y1 + (lf_HalfLine * 10)) + ((lf_HalfLine * (li_i - 1))) + 3)
            Next
            For li_i = 10 To 15
                .DrawString(CStr(li_i), lo_Font, lo_Brush, x1, (y1 + (lf_HalfLine * 10)) + ((lf_HalfLine * (li_i - 1))) + 3)
            Next
            ' Day d in the right pair goes on row 10 + (d - 16), so day 16 is at 10 and day 31 at
            ' 25.
            For li_i = 16 To 31
                ' x 122 is 2 units into the right-hand day cell, which runs from 120 to 140.
                .DrawString(CStr(li_i), lo_Font, lo_Brush, x1 + (122), (y1 + (lf_HalfLine * 10)) + ((lf_HalfLine * (li_i - 16))) + 3)
            Next

            ' February's lines are January's moved right by 230: 250, 350 and 370.
            .DrawLine(lo_pen, x1 + 250, y1 + (lf_HalfLine * 10), x1 + 250, y1 + (lf_HalfLine * 26))
            .DrawLine(lo_pen, x1 + 350, y1 + (lf_HalfLine * 10), x1 + 350, y1 + (lf_HalfLine * 26))
            .DrawLine(lo_pen, x1 + 370, y1 + (lf_HalfLine * 10), x1 + 370, y1 + (lf_HalfLine * 26))

            ' Row 25 is hatched from 230 to 600. This covers February's left pair, February's
            ' day-31 slot and March's left pair. March's day-31 cell at 600–730 stays open.
            clsFormSupport.DrawHashedRectangle(ao_Graphics, x1 + 230, y1 + (lf_HalfLine * 25), x1 + 600, y1 + (lf_HalfLine * 26))
            ' This hatches February's day-30 slot (row 24, x 350–470). Day 29 is drawn and left
            ' open, so a leap year still has a cell.
            clsFormSupport.DrawHashedRectangle(ao_Graphics, x1 + 350, y1 + (lf_HalfLine * 24), x1 + 470, y1 + (lf_HalfLine * 25))

            For li_i = 1 To 9
                ' February's digits for days 1–15 sit at 238 and 231, which is 8 and 1 past the
                ' 230 boundary. Its right pair uses 352, which is 350 + 2.
                .DrawString(CStr(li_i), lo_Font, lo_Brush, x1 + 238, (y1 + (lf_HalfLine * 10)) + ((lf_HalfLine * (li_i - 1))) + 3)
            Next
            For li_i = 10 To 15
                .DrawString(CStr(li_i), lo_Font, lo_Brush, x1 + 231, (y1 + (lf_HalfLine * 10)) + ((lf_HalfLine * (li_i - 1))) + 3)
            Next
            ' February stops at day 29, on rows 10–23.
            For li_i = 16 To 29
                .DrawString(CStr(li_i), lo_Font, lo_Brush, x1 + 352, (y1 + (lf_HalfLine * 10)) + ((lf_HalfLine * (li_i - 16))) + 3)
            Next

            ' March repeats the pattern from 470, with lines at 490, 600 and 620.
            .DrawLine(lo_pen, x1 + 490, y1 + (lf_HalfLine * 10), x1 + 490, y1 + (lf_HalfLine * 26))
            .DrawLine(lo_pen, x1 + 600, y1 + (lf_HalfLine * 10), x1 + 600, y1 + (lf_HalfLine * 26))
            .DrawLine(lo_pen, x1 + 620, y1 + (lf_HalfLine * 10), x1 + 620, y1 + (lf_HalfLine * 26))

            For li_i = 1 To 9
                ' March's digits use 478 and 471 for days 1–15 and 602 for days 16–31, the same
                ' offsets from 470 and 600 that February uses from 230 and 350.
                .DrawString(CStr(li_i), lo_Font, lo_Brush, x1 + 478, (y1 + (lf_HalfLine * 10)) + ((lf_HalfLine * (li_i - 1))) + 3)
            Next
            For li_i = 10 To 15
                .DrawString(CStr(li_i), lo_Font, lo_Brush, x1 + 471, (y1 + (lf_HalfLine * 10)) + ((lf_HalfLine * (li_i - 1))) + 3)
            Next
            For li_i = 16 To 31
                ' March has day 31, drawn on row 25 in the cell that the row 25 hatch leaves open.
                .DrawString(CStr(li_i), lo_Font, lo_Brush, x1 + 602, (y1 + (lf_HalfLine * 10)) + ((lf_HalfLine * (li_i - 16))) + 3)
            Next

            ' The April–June block repeats the upper block 19 half lines lower, with day rows
            ' 29–44 and totals at 45.
            .DrawLine(lo_pen, x1 + 20, y1 + (lf_HalfLine * 29), x1 + 20, y1 + (lf_HalfLine * 45))
            .DrawLine(lo_pen, x1 + 120, y1 + (lf_HalfLine * 29), x1 + 120, y1 + (lf_HalfLine * 45))
            .DrawLine(lo_pen, x1 + 140, y1 + (lf_HalfLine * 29), x1 + 140, y1 + (lf_HalfLine * 45))
            ' Row 44 is hatched from 0 to 350, covering April's left pair, April's day-31 slot and
            ' May's left pair. May's day 31 at 350–470 stays open.
            clsFormSupport.DrawHashedRectangle(ao_Graphics, x1, y1 + (lf_HalfLine * 44), x1 + 350, y1 + (lf_HalfLine * 45))

            For li_i = 1 To 9
                ' April's day d sits on row 29 + (d - 1), so day 1 is on row 29 and day 15 on row
                ' 43.
                .DrawString(CStr(li_i), lo_Font, lo_Brush, x1 + 7, (y1 + (lf_HalfLine * 29)) + ((lf_HalfLine * (li_i - 1))) + 3)
            Next

            For li_i = 10 To 15
                .DrawString(CStr(li_i), lo_Font, lo_Brush, x1, (y1 + (lf_HalfLine * 29)) + ((lf_HalfLine * (li_i - 1))) + 3)
            Next

            ' April has 30 days, on rows 29–43.
            For li_i = 16 To 30
                .DrawString(CStr(li_i), lo_Font, lo_Brush, x1 + 122, (y1 + (lf_HalfLine * 29)) + ((lf_HalfLine * (li_i - 16))) + 3)
            Next

            ' 29 * lf_HalfLine is the same product written the other way round. These lines run
            ' from the first day row to the totals row.
            .DrawLine(lo_pen, x1 + 250, y1 + 29 * lf_HalfLine, x1 + 250, y1 + (lf_HalfLine * 45))
            .DrawLine(lo_pen, x1 + 350, y1 + 29 * lf_HalfLine, x1 + 350, y1 + (lf_HalfLine * 45))
            .DrawLine(lo_pen, x1 + 370, y1 + 29 * lf_HalfLine, x1 + 370, y1 + (lf_HalfLine * 45))

            For li_i = 1 To 9
                .DrawString(CStr(li_i), lo_Font, lo_Brush, x1 + 238, (y1 + (lf_HalfLine * 29)) + ((lf_HalfLine * (li_i - 1))) + 3)
            Next

            For li_i = 10 To 15
                .DrawString(CStr(li_i), lo_Font, lo_Brush, x1 + 231, (y1 + (lf_HalfLine * 29)) + ((lf_HalfLine * (li_i - 1))) + 3)
            Next

            For li_i = 16 To 31
                ' May's day 31 lands on row 29 + (31 - 16) = 44, the cell the April hatch leaves
                ' open.
                .DrawString(CStr(li_i), lo_Font, lo_Brush, x1 + 352, (y1 + (lf_HalfLine * 29)) + ((lf_HalfLine * (li_i - 16))) + 3)
            Next
            .DrawLine(lo_pen, x1 + 490, y1 + 29 * lf_HalfLine, x1 + 490, y1 + (lf_HalfLine * 45))
            .DrawLine(lo_pen, x1 + 600, y1 + 29 * lf_HalfLine, x1 + 600, y1 + (lf_HalfLine * 45))
            .DrawLine(lo_pen, x1 + 620, y1 + 29 * lf_HalfLine, x1 + 620, y1 + (lf_HalfLine * 45))

            ' This hatches all of June's row 44 (470–730), including its day-31 slot.
            clsFormSupport.DrawHashedRectangle(ao_Graphics, x1 + 470, y1 + (lf_HalfLine * 44), x1 + 730, y1 + (lf_HalfLine * 45))
            For li_i = 1 To 9
                .DrawString(CStr(li_i), lo_Font, lo_Brush, x1 + (478), (y1 + (lf_HalfLine * 29)) + ((lf_HalfLine * (li_i - 1))) + 3)
            Next
            For li_i = 10 To 15
                .DrawString(CStr(li_i), lo_Font, lo_Brush, x1 + (471), (y1 + (lf_HalfLine * 29)) + ((lf_HalfLine * (li_i - 1))) + 3)
            Next
            ' June stops at day 30, on rows 29–43. Its day-31 slot on row 44 is already hatched.
            For li_i = 16 To 30
                .DrawString(CStr(li_i), lo_Font, lo_Brush, x1 + 602, (y1 + (lf_HalfLine * 29)) + ((lf_HalfLine * (li_i - 16))) + 3)
            Next

            SetFont(lo_Font, New Font("Arial", 14, FontStyle.Bold))
            ' The 14-point heading starts 3 units below the grid's closing rule at 46 half lines
            ' (766.7).
            .DrawString("General Instructions", lo_Font, lo_Brush, x1, ((y1 + (lf_HalfLine * 46)) + 3))

            SetFont(lo_Font, New Font("Arial", 9, FontStyle.Bold))
            ' The left column's body starts at 48 half lines - 2, about 798, and each later line
            ' adds 13.6. Line k sits at about 798 + 13.6k, so the tenth line is at about 934.
            .DrawString("Purpose of form.", lo_Font, lo_Brush, x1, (y1 + ((lf_HalfLine * 48)) - 2))
            SetFont(lo_Font, New Font("Arial", 9, FontStyle.Regular))
            ' The regular continuation starts at 105, just past the bold run-in heading, on the
            ' same line.
            .DrawString("Use this form to report your tax liablity", lo_Font, lo_Brush, x1 + 105, (y1 + ((lf_HalfLine * 48)) - 2))
            .DrawString("(federal income tax withheld plus both employee and", lo_Font, lo_Brush, x1, (y1 + ((lf_HalfLine * 48) + (lf_QuartLine)) - 2))
            .DrawString("employer social security and Medicare taxes minus any", lo_Font, lo_Brush, x1, (y1 + ((lf_HalfLine * 48) + (lf_QuartLine * 2)) - 2))
            .DrawString("advance earned income credit payments) on a daily basis.", lo_Font, lo_Brush, x1, (y1 + ((lf_HalfLine * 48) + (lf_QuartLine * 3)) - 2))
            .DrawString("Do not show Federal tax deposits here. The IRS gets deposit", lo_Font, lo_Brush, x1, (y1 + ((lf_HalfLine * 48) + (lf_QuartLine * 4)) - 2))
            .DrawString("data from the deposit coupons (Forms 8109) or from the", lo_Font, lo_Brush, x1, (y1 + ((lf_HalfLine * 48) + (lf_QuartLine * 5)) - 2))
            .DrawString("Electronic Federal Tax Payment System (EFTPS). Do not", lo_Font, lo_Brush, x1, (y1 + ((lf_HalfLine * 48) + (lf_QuartLine * 6)) - 2))
            .DrawString("report taxes on wages paid to nonfarm workes on this form.", lo_Font, lo_Brush, x1, (y1 + ((lf_HalfLine * 48) + (lf_QuartLine * 7)) - 2))
            .DrawString("Taxes on wages paid to nonfarm workers are reported on", lo_Font, lo_Brush, x1, (y1 + ((lf_HalfLine * 48) + (lf_QuartLine * 8)) - 2))
            .DrawString("Form 941, Employer's QUARTERLY Federal Tax Return or", lo_Font, lo_Brush, x1, (y1 + ((lf_HalfLine * 48) + (lf_QuartLine * 9)) - 2))
            .DrawString("Form 944, Employer's ANNUAL Federal Tax Return.", lo_Font, lo_Brush, x1, (y1 + ((lf_HalfLine * 48) + (lf_QuartLine * 10)) - 2))
            SetFont(lo_Font, New Font("Arial", 9, FontStyle.Bold))
            ' Caution switches from -2 to +2, a 4-unit paragraph gap. Its line, the eleventh, is
            ' at about 800 + 149.6 + 2 = 951.6.
            .DrawString("Caution.", lo_Font, lo_Brush, x1, (y1 + ((lf_HalfLine * 48) + (lf_QuartLine * 11)) + 2))
            SetFont(lo_Font, New Font("Arial", 9, FontStyle.Regular))
            .DrawString("Form 943-A is used by the IRS to determine if you", lo_Font, lo_Brush, x1 + 60, (y1 + ((lf_HalfLine * 48) + (lf_QuartLine * 11)) + 2))
            .DrawString("have timely deposited your Form 943 tax liabilities. If you are", lo_Font, lo_Brush, x1, (y1 + ((lf_HalfLine * 48) + (lf_QuartLine * 12)) + 2))
            ' This is the left column's last line, at about 800 + 176.8 + 2 = 978.8, above the
            ' footer rule at 992.3.
            .DrawString("a semiweekly schedule depositor and fail to properly", lo_Font, lo_Brush, x1, (y1 + ((lf_HalfLine * 48) + (lf_QuartLine * 13)) + 2))
            ' These lines continue the Caution paragraph at the top of the right-hand column (x +
            ' 372). That column starts at 47 half lines - 12, about 27 units higher than the left
            ' column's body text.
            .DrawString("complete and file Form 943-A with Form 943, the IRS will not", lo_Font, lo_Brush, x1 + 372, (y1 + ((lf_HalfLine * 47)) - 12))
            .DrawString("be able to process your return and will have to contact you", lo_Font, lo_Brush, x1 + 372, (y1 + ((lf_HalfLine * 47) + lf_QuartLine) - 12))
            .DrawString("for the missing information", lo_Font, lo_Brush, x1 + 372, (y1 + ((lf_HalfLine * 47) + (lf_QuartLine * 2)) - 12))

            SetFont(lo_Font, New Font("Arial", 9, FontStyle.Bold))
            ' The offset moves from -12 to -7, adding a 5-unit gap before "Who must file.". The
            ' regular text resumes at 465 after the bold heading.
            .DrawString("Who must file.", lo_Font, lo_Brush, x1 + 372, (y1 + ((lf_HalfLine * 47) + (lf_QuartLine * 3)) - 7))
            SetFont(lo_Font, New Font("Arial", 9, FontStyle.Regular))
            .DrawString("Semiweekly schedule depositors are required", lo_Font, lo_Brush, x1 + 465, (y1 + ((lf_HalfLine * 47) + (lf_QuartLine * 3)) - 7))
            .DrawString("to complete and file Form 943-A with Form 943, Employer's", lo_Font, lo_Brush, x1 + 372, (y1 + ((lf_HalfLine * 47) + (lf_QuartLine * 4)) - 7))
            .DrawString("Annual Tax Return for Agricultural Employees. Monthly", lo_Font, lo_Brush, x1 + 372, (y1 + ((lf_HalfLine * 47) + (lf_QuartLine * 5)) - 7))
            .DrawString("schedule depositors who accumulate $100,000 or more", lo_Font, lo_Brush, x1 + 372, (y1 + ((lf_HalfLine * 47) + (lf_QuartLine * 6)) - 7))
            .DrawString("during any month (after which they become semiweekly", lo_Font, lo_Brush, x1 + 372, (y1 + ((lf_HalfLine * 47) + (lf_QuartLine * 7)) - 7))
            .DrawString("schedule depositors) must also complete and file Form", lo_Font, lo_Brush, x1 + 372, (y1 + ((lf_HalfLine * 47) + (lf_QuartLine * 8)) - 7))
            .DrawString("943-A. Do not file this form if uyou are a monthly schedule", lo_Font, lo_Brush, x1 + 372, (y1 + ((lf_HalfLine * 47) + (lf_QuartLine * 9)) - 7))
            .DrawString("depositor for the entire year or if your net taxes for the year", lo_Font, lo_Brush, x1 + 372, (y1 + ((lf_HalfLine * 47) + (lf_QuartLine * 10)) - 7))
            .DrawString("(line 11, Form 943) are less than $2,500.", lo_Font, lo_Brush, x1 + 372, (y1 + ((lf_HalfLine * 47) + (lf_QuartLine * 11)) - 7))
            SetFont(lo_Font, New Font("Arial", 9, FontStyle.Bold))
            ' -7 becomes -2, adding another 5-unit gap. The regular text after the bold "Note."
            ' starts at 410.
            .DrawString("Note.", lo_Font, lo_Brush, x1 + 372, (y1 + ((lf_HalfLine * 47) + (lf_QuartLine * 12)) - 2))
            SetFont(lo_Font, New Font("Arial", 9, FontStyle.Regular))
            .DrawString("If you use this form, do not complete line 15 on Form", lo_Font, lo_Brush, x1 + 410, (y1 + ((lf_HalfLine * 47) + (lf_QuartLine * 12)) - 2))
            ' The right column ends on its thirteenth line, at about 783.3 + 176.8 - 2 = 958.1.
            .DrawString("943.", lo_Font, lo_Brush, x1 + 372, (y1 + ((lf_HalfLine * 47) + (lf_QuartLine * 13)) - 2))

            ' The footer rule is at 59 half lines + 9 (about 992.3). The footer text at + 13 sits
            ' 4 units below it.
            .DrawLine(lo_pen, x1, (y1 + ((lf_HalfLine * 59)) + 9), x1 + 730, (y1 + ((lf_HalfLine * 59)) + 9))

            SetFont(lo_Font, New Font("Arial", 7, FontStyle.Bold))
            ' The footer text starts 4 units below the rule. The catalogue number, "Form" and the
            ' revision text follow at 510, 600 and 670.
            .DrawString("For Privacy Act and Paperwork REduction Act Notice, see the separate Instructions for Form 943.", lo_Font, lo_Brush, x1, ((y1 + (lf_HalfLine * 59)) + 13))

            SetFont(lo_Font, New Font("Arial", 7, FontStyle.Regular))
            .DrawString("Cat. No. 17030C", lo_Font, lo_Brush, x1 + 510, ((y1 + (lf_HalfLine * 59)) + 13))
            .DrawString("Form", lo_Font, lo_Brush, x1 + 600, ((y1 + (lf_HalfLine * 59)) + 13))

            SetFont(lo_Font, New Font("Arial", 10, FontStyle.Bold))
            ' The 10-point form number is raised 4 units (+9 against +13), as in Form 943's
            ' footer.
            .DrawString("943-A", lo_Font, lo_Brush, x1 + 627, ((y1 + (lf_HalfLine * 59)) + 9))

            SetFont(lo_Font, New Font("Arial", 7, FontStyle.Regular))
            .DrawString("(Rev. 6-2006)", lo_Font, lo_Brush, x1 + 670, ((y1 + (lf_HalfLine * 59)) + 13))

        End With

        ' Only the last font is left to dispose, because SetFont disposed all the earlier ones.
        lo_Font.Dispose()
        lo_pen.Dispose()
        lo_BlackPen.Dispose()
        lo_Brush.Dispose()

    End Sub

    ''' <summary>
    ''' Draws page 2 of Form 943-A: the July–December grid, line M and the specific instructions.
    ''' The left margin is 38. The column geometry is the same as page 1, but the blocks start
    ''' higher: headings at 1 and 20 half lines, days at 2–17 and 21–36, and totals at 18 and 37.
    ''' </summary>
    Public Shared Sub DrawForm943A_Page2(ByVal ao_Graphics As Graphics, ByVal ao_Offset As Point)
        Dim li_i As Integer
        ' These are the same unit sizes as page 1, and 13.6 spaces the instruction lines.
        Dim lf_HalfLine As Single = 16.66667
        Dim lf_QuartLine As Single = 13.6

        Dim lo_Font As Font = Nothing
        Dim lo_pen As Pen
        Dim lo_BlackPen As Pen

        lo_pen = New Pen(Color.Black)
        lo_BlackPen = New Pen(Color.Black)
        lo_BlackPen.Width = 2
        Dim lo_Brush As Brush = New SolidBrush(Color.Black)

        ' The margin is 38, 5 more than page 1's 33, and the grid still spans 730 units.
        Dim x1 As Single = ao_Offset.X + 38
        Dim y1 As Single = ao_Offset.Y + 41 - 25


        With ao_Graphics

            ' A running header takes the place of the title block: the form name on the left,
            ' "Page" at 695, and a bold 9-point "2" at 720 raised 3 units.
            SetFont(lo_Font, New Font("Arial", 7, FontStyle.Regular))
            .DrawString("Form 943-A (Rev. 6-2006)", lo_Font, lo_Brush, x1, (y1 + 2))
            .DrawString("Page", lo_Font, lo_Brush, x1 + 695, (y1 + 2))
            SetFont(lo_Font, New Font("Arial", 9, FontStyle.Bold))
            .DrawString("2", lo_Font, lo_Brush, x1 + 720, (y1 - 1))

            ' The loop runs 0 to 38 and draws 39 rules, from 1 to 39 half lines. The last rule
            ' closes the line M row, which starts at 38.
            For li_i = 0 To 38
                .DrawLine(lo_pen, x1, (y1 + lf_HalfLine) + (li_i * lf_HalfLine), x1 + 730, (y1 + lf_HalfLine) + (li_i * lf_HalfLine))
            Next

            ' The thick dividers span 1–19 and 20–38 half lines, leaving the 19–20 row open
            ' between the two blocks.
            .DrawLine(lo_BlackPen, x1 + 230, (y1 + (lf_HalfLine)), (x1 + 230), (y1 + (lf_HalfLine)) + (lf_HalfLine * 18))
            .DrawLine(lo_BlackPen, x1 + 470, (y1 + (lf_HalfLine)), (x1 + 470), (y1 + (lf_HalfLine)) + (lf_HalfLine * 18))

            .DrawLine(lo_BlackPen, x1 + 230, (y1 + (lf_HalfLine * 20)), (x1 + 230), (y1 + (lf_HalfLine * 20)) + (lf_HalfLine * 18))
            .DrawLine(lo_BlackPen, x1 + 470, (y1 + (lf_HalfLine * 20)), (x1 + 470), (y1 + (lf_HalfLine * 20)) + (lf_HalfLine * 18))

            SetFont(lo_Font, New Font("Arial", 9, FontStyle.Bold))
            ' Headings sit 3 units into the heading rows at 1 and 20 half lines, with x starts
            ' chosen by hand for each month name.
            .DrawString("July Tax Liability", lo_Font, lo_Brush, x1 + 60, (y1 + (lf_HalfLine) + 3))
            .DrawString("August Tax Liability", lo_Font, lo_Brush, x1 + 285, (y1 + (lf_HalfLine) + 3))
            .DrawString("September Tax Liability", lo_Font, lo_Brush, x1 + 530, (y1 + (lf_HalfLine) + 3))

            .DrawString("October Tax Liability", lo_Font, lo_Brush, x1 + 50, (y1 + ((lf_HalfLine * 20)) + 3))
            .DrawString("November Tax Liability", lo_Font, lo_Brush, x1 + 277, (y1 + ((lf_HalfLine * 20)) + 3))
            .DrawString("December Tax Liability", lo_Font, lo_Brush, x1 + 525, (y1 + ((lf_HalfLine * 20)) + 3))

            SetFont(lo_Font, New Font("Arial", 7, FontStyle.Bold))
            .DrawString("G Total Liability for month", lo_Font, lo_Brush, x1, y1 + (lf_HalfLine * 18) + 3)
            clsFormSupport.DrawTriangle(ao_Graphics, x1 + 132, y1 + (lf_HalfLine * 18) + 3, 8)

            .DrawString("H Total Liability for month", lo_Font, lo_Brush, x1 + 233, y1 + (lf_HalfLine * 18) + 3)
            clsFormSupport.DrawTriangle(ao_Graphics, x1 + 365, y1 + (lf_HalfLine * 18) + 3, 8)

            .DrawString("I Total Liability for month", lo_Font, lo_Brush, x1 + 473, y1 + (lf_HalfLine * 18) + 3)
            clsFormSupport.DrawTriangle(ao_Graphics, x1 + 605, y1 + (lf_HalfLine * 18) + 3, 8)

            .DrawString("J Total Liability for month", lo_Font, lo_Brush, x1, y1 + (lf_HalfLine * 37) + 3)
            clsFormSupport.DrawTriangle(ao_Graphics, x1 + 132, y1 + (lf_HalfLine * 37) + 3, 8)

            .DrawString("K Total Liability for month", lo_Font, lo_Brush, x1 + 233, y1 + (lf_HalfLine * 37) + 3)
            clsFormSupport.DrawTriangle(ao_Graphics, x1 + 365, y1 + (lf_HalfLine * 37) + 3, 8)

            .DrawString("L Total Liability for month", lo_Font, lo_Brush, x1 + 473, y1 + (lf_HalfLine * 37) + 3)
            clsFormSupport.DrawTriangle(ao_Graphics, x1 + 605, y1 + (lf_HalfLine * 37) + 3, 8)

            SetFont(lo_Font, New Font("Arial", 9, FontStyle.Regular))

            ' July's verticals span the day rows from 2 to 18 half lines, where the totals row
            ' begins.
            .DrawLine(lo_pen, x1 + 20, y1 + (lf_HalfLine * 2), x1 + 20, y1 + (lf_HalfLine * 18))
            .DrawLine(lo_pen, x1 + 120, y1 + (lf_HalfLine * 2), x1 + 120, y1 + (lf_HalfLine * 18))
            .DrawLine(lo_pen, x1 + 140, y1 + (lf_HalfLine * 2), x1 + 140, y1 + (lf_HalfLine * 18))
            ' July has 31 days, so only the left pair's unused row (row 17, x 0–120) is hatched.
            clsFormSupport.DrawHashedRectangle(ao_Graphics, x1, y1 + (lf_HalfLine * 17), x1 + 120, y1 + (lf_HalfLine * 18))
            For li_i = 1 To 9
                ' Day d goes on row 2 + (d - 1), so day 1 is on row 2 and day 15 on row 16.
                .DrawString(CStr(li_i), lo_Font, lo_Brush, x1 + 7, (y1 + (lf_HalfLine * 2)) + ((lf_HalfLine * (li_i - 1))) + 3)
            Next
            For li_i = 10 To 15
                .DrawString(CStr(li_i), lo_Font, lo_Brush, x1, (y1 + (lf_HalfLine * 2)) + ((lf_HalfLine * (li_i - 1))) + 3)
            Next
            For li_i = 16 To 31
                ' Day 16 starts on row 2, so day 31 reaches row 17.
                .DrawString(CStr(li_i), lo_Font, lo_Brush, x1 + 122, (y1 + (lf_HalfLine * 2)) + ((lf_HalfLine * (li_i - 16))) + 3)
            Next

            ' August repeats July's lines shifted right by 230.
            .DrawLine(lo_pen, x1 + 250, y1 + (lf_HalfLine * 2), x1 + 250, y1 + (lf_HalfLine * 18))
            .DrawLine(lo_pen, x1 + 350, y1 + (lf_HalfLine * 2), x1 + 350, y1 + (lf_HalfLine * 18))
            .DrawLine(lo_pen, x1 + 370, y1 + (lf_HalfLine * 2), x1 + 370, y1 + (lf_HalfLine * 18))

            ' Only August's left-pair row 17 (230–350) is hatched. August's day-31 slot at 350–470
            ' stays open.
            clsFormSupport.DrawHashedRectangle(ao_Graphics, x1 + 230, y1 + (lf_HalfLine * 17), x1 + 350, y1 + (lf_HalfLine * 18))

            For li_i = 1 To 9
                ' August's digits use the same 238, 231 and 352 positions as February on page 1.
                .DrawString(CStr(li_i), lo_Font, lo_Brush, x1 + 238, (y1 + (lf_HalfLine * 2)) + ((lf_HalfLine * (li_i - 1))) + 3)
            Next
            For li_i = 10 To 15
                .DrawString(CStr(li_i), lo_Font, lo_Brush, x1 + 231, (y1 + (lf_HalfLine * 2)) + ((lf_HalfLine * (li_i - 1))) + 3)
            Next
            For li_i = 16 To 31
                ' August runs to day 31, so its day 31 uses the open row 17 cell.
                .DrawString(CStr(li_i), lo_Font, lo_Brush, x1 + 352, (y1 + (lf_HalfLine * 2)) + ((lf_HalfLine * (li_i - 16))) + 3)
            Next

            .DrawLine(lo_pen, x1 + 490, y1 + (lf_HalfLine * 2), x1 + 490, y1 + (lf_HalfLine * 18))
            ' September uses lines at 490, 600 and 620, the same as March.
            .DrawLine(lo_pen, x1 + 600, y1 + (lf_HalfLine * 2), x1 + 600, y1 + (lf_HalfLine * 18))
            .DrawLine(lo_pen, x1 + 620, y1 + (lf_HalfLine * 2), x1 + 620, y1 + (lf_HalfLine * 18))

            ' September has 30 days, so the hatch covers its left pair and its day-31 slot.
            clsFormSupport.DrawHashedRectangle(ao_Graphics, x1 + 470, y1 + (lf_HalfLine * 17), x1 + 730, y1 + (lf_HalfLine * 18))

            For li_i = 1 To 9
                .DrawString(CStr(li_i), lo_Font, lo_Brush, x1 + (478), (y1 + (lf_HalfLine * 2)) + ((lf_HalfLine * (li_i - 1))) + 3)
            Next
            For li_i = 10 To 15
                .DrawString(CStr(li_i), lo_Font, lo_Brush, x1 + (471), (y1 + (lf_HalfLine * 2)) + ((lf_HalfLine * (li_i - 1))) + 3)
            Next
            For li_i = 16 To 30
                ' September's days 16–30 fill rows 2–16, and row 17 is already hatched.
                .DrawString(CStr(li_i), lo_Font, lo_Brush, x1 + 602, (y1 + (lf_HalfLine * 2)) + ((lf_HalfLine * (li_i - 16))) + 3)
            Next

            ' The October–December block starts at 21 half lines, with the heading at 20, day rows
            ' 21–36 and totals at 37.
            .DrawLine(lo_pen, x1 + 20, y1 + (lf_HalfLine * 21), x1 + 20, y1 + (lf_HalfLine * 37))
            .DrawLine(lo_pen, x1 + 120, y1 + (lf_HalfLine * 21), x1 + 120, y1 + (lf_HalfLine * 37))
            .DrawLine(lo_pen, x1 + 140, y1 + (lf_HalfLine * 21), x1 + 140, y1 + (lf_HalfLine * 37))
            ' October's left pair has its unused row hatched at 36.
            clsFormSupport.DrawHashedRectangle(ao_Graphics, x1, y1 + (lf_HalfLine * 36), x1 + 120, y1 + (lf_HalfLine * 37))

            For li_i = 1 To 9
                ' October's day d goes on row 21 + (d - 1), so day 1 is on row 21 and day 15 on
                ' row 35.
                .DrawString(CStr(li_i), lo_Font, lo_Brush, x1 + 7, (y1 + (lf_HalfLine * 21)) + ((lf_HalfLine * (li_i - 1))) + 3)
            Next

            For li_i = 10 To 15
                .DrawString(CStr(li_i), lo_Font, lo_Brush, x1, (y1 + (lf_HalfLine * 21)) + ((lf_HalfLine * (li_i - 1))) + 3)
            Next

            For li_i = 16 To 31
                ' October's days 16–31 run from row 21 to row 36.
                .DrawString(CStr(li_i), lo_Font, lo_Brush, x1 + 122, (y1 + (lf_HalfLine * 21)) + ((lf_HalfLine * (li_i - 16))) + 3)
            Next

            .DrawLine(lo_pen, x1 + 250, y1 + 21 * lf_HalfLine, x1 + 250, y1 + (lf_HalfLine * 37))
            .DrawLine(lo_pen, x1 + 350, y1 + 21 * lf_HalfLine, x1 + 350, y1 + (lf_HalfLine * 37))
            .DrawLine(lo_pen, x1 + 370, y1 + 21 * lf_HalfLine, x1 + 370, y1 + (lf_HalfLine * 37))

            ' Row 36 is hatched from 230 to 600, covering November's left pair, November's day-31
            ' slot and December's left pair. December's day 31 at 600–730 stays open.
            clsFormSupport.DrawHashedRectangle(ao_Graphics, x1 + 230, y1 + (lf_HalfLine * 36), x1 + 600, y1 + (lf_HalfLine * 37))

            For li_i = 1 To 9
                .DrawString(CStr(li_i), lo_Font, lo_Brush, x1 + 238, (y1 + (lf_HalfLine * 21)) + ((lf_HalfLine * (li_i - 1))) + 3)
            Next

            For li_i = 10 To 15
                .DrawString(CStr(li_i), lo_Font, lo_Brush, x1 + 231, (y1 + (lf_HalfLine * 21)) + ((lf_HalfLine * (li_i - 1))) + 3)
            Next

            ' November stops at day 30, on rows 21–35.
            For li_i = 16 To 30
                .DrawString(CStr(li_i), lo_Font, lo_Brush, x1 + 352, (y1 + (lf_HalfLine * 21)) + ((lf_HalfLine * (li_i - 16))) + 3)
            Next

            .DrawLine(lo_pen, x1 + 490, y1 + 21 * lf_HalfLine, x1 + 490, y1 + (lf_HalfLine * 37))
            .DrawLine(lo_pen, x1 + 600, y1 + 21 * lf_HalfLine, x1 + 600, y1 + (lf_HalfLine * 37))
            .DrawLine(lo_pen, x1 + 620, y1 + 21 * lf_HalfLine, x1 + 620, y1 + (lf_HalfLine * 37))

            For li_i = 1 To 9
                .DrawString(CStr(li_i), lo_Font, lo_Brush, x1 + (478), (y1 + (lf_HalfLine * 21)) + ((lf_HalfLine * (li_i - 1))) + 3)
            Next

            For li_i = 10 To 15
                .DrawString(CStr(li_i), lo_Font, lo_Brush, x1 + (471), (y1 + (lf_HalfLine * 21)) + ((lf_HalfLine * (li_i - 1))) + 3)
            Next

            For li_i = 16 To 31
                ' December's days 16–31 fill rows 21–36. Day 31 sits in the 600–730 cell that the
                ' row 36 hatch leaves open.
                .DrawString(CStr(li_i), lo_Font, lo_Brush, x1 + 602, (y1 + (lf_HalfLine * 21)) + ((lf_HalfLine * (li_i - 16))) + 3)
            Next

            SetFont(lo_Font, New Font("Arial", 8.5, FontStyle.Bold))
            ' Line M takes the row from 38 to 39 half lines in 8.5-point bold, and the loop's last
            ' rule at 39 closes it.
            .DrawString("M Total tax liability for year (add lines A through L)", lo_Font, lo_Brush, x1, y1 + (lf_HalfLine * 38) + 3)
            ' This leader runs from 320 to 490 and ends at the arrow pointing into the 490–730
            ' entry area on row 38.
            clsFormSupport.DrawDottedLine(ao_Graphics, x1 + 320, x1 + 490, (y1 + (lf_HalfLine * 38)) + 3)
            ' The marker at 490 is where the leader ends, pointing into the entry area.
            clsFormSupport.DrawTriangle(ao_Graphics, x1 + 490, ((y1 + (lf_HalfLine * 38)) + 3), 8)
            SetFont(lo_Font, New Font("Arial", 14, FontStyle.Bold))
            ' The 14-point heading starts at 40 half lines - 7, about 659.7 below y1.
            .DrawString("Specific Instructions", lo_Font, lo_Brush, x1, (y1 + (lf_HalfLine * 40)) - 7)

            SetFont(lo_Font, New Font("Arial", 9, FontStyle.Regular))
            ' The left column opens at 42 half lines - 12, which is 688. Lines are 13.6 apart, so
            ' the second line is at about 701.6.
            .DrawString("The total tax liability for the year (line M) must equal net", lo_Font, lo_Brush, x1, (y1 + (lf_HalfLine * 42)) - 12)
            .DrawString("taxes on Form 943 (line 11).", lo_Font, lo_Brush, x1, (y1 + (lf_HalfLine * 42) + lf_QuartLine) - 12)
            ' The offset changes from -12 to -7 here. This adds a 5-unit gap that starts a new
            ' paragraph, and the same step is used at "Example." and "See".
            .DrawString("   Each numbered entry space corresponds to dates during", lo_Font, lo_Brush, x1, (y1 + ((lf_HalfLine * 42)) + (lf_QuartLine * 2)) - 7)
            .DrawString("the year. Report your tax liabilities on this form", lo_Font, lo_Brush, x1, (y1 + ((lf_HalfLine * 42)) + (lf_QuartLine * 3)) - 7)
            .DrawString("corresponding to the dates of each wage payment,", lo_Font, lo_Brush, x1, (y1 + ((lf_HalfLine * 42)) + (lf_QuartLine * 4)) - 7)

            SetFont(lo_Font, New Font("Arial", 9, FontStyle.Bold))
            ' The bold "not" and the following "to" are placed at hand-measured x positions just
            ' after the preceding regular text. Changing the font size or wording means
            ' re-measuring them, as with the other inline bold words below.
            .DrawString("not", lo_Font, lo_Brush, x1 + 290, (y1 + ((lf_HalfLine * 42)) + (lf_QuartLine * 4)) - 7)
            SetFont(lo_Font, New Font("Arial", 9, FontStyle.Regular))
            ' The regular "to" resumes at 313, after the bold "not" at 290.
            .DrawString("to", lo_Font, lo_Brush, x1 + 313, (y1 + ((lf_HalfLine * 42)) + (lf_QuartLine * 4)) - 7)
            .DrawString("when payroll liabilities are accrued. Enter the monthly totals", lo_Font, lo_Brush, x1, (y1 + ((lf_HalfLine * 42)) + (lf_QuartLine * 5)) - 7)
            .DrawString("on lines", lo_Font, lo_Brush, x1, (y1 + ((lf_HalfLine * 42)) + (lf_QuartLine * 6)) - 7)
            SetFont(lo_Font, New Font("Arial", 9, FontStyle.Bold))
            ' The list of line letters is bold. It is followed by a regular "and" at 213, a bold
            ' "L." at 238 and the regular tail at 253, all placed by hand on one line.
            .DrawString("A, B, C, D, E, F, G, H, I, J, K,", lo_Font, lo_Brush, x1 + 45, (y1 + ((lf_HalfLine * 42)) + (lf_QuartLine * 6)) - 7)
            SetFont(lo_Font, New Font("Arial", 9, FontStyle.Regular))
            .DrawString("and", lo_Font, lo_Brush, x1 + 213, (y1 + ((lf_HalfLine * 42)) + (lf_QuartLine * 6)) - 7)
            SetFont(lo_Font, New Font("Arial", 9, FontStyle.Bold))
            .DrawString("L.", lo_Font, lo_Brush, x1 + 238, (y1 + ((lf_HalfLine * 42)) + (lf_QuartLine * 6)) - 7)
            SetFont(lo_Font, New Font("Arial", 9, FontStyle.Regular))
            .DrawString("Enter the total", lo_Font, lo_Brush, x1 + 253, (y1 + ((lf_HalfLine * 42)) + (lf_QuartLine * 6)) - 7)
            .DrawString("for the year on line", lo_Font, lo_Brush, x1, (y1 + ((lf_HalfLine * 42)) + (lf_QuartLine * 7)) - 7)
            SetFont(lo_Font, New Font("Arial", 9, FontStyle.Bold))
            ' The bold "M." at 110 ends this paragraph. "Example." starts the next one after a
            ' 5-unit gap, at -2 instead of -7.
            .DrawString("M.", lo_Font, lo_Brush, x1 + 110, (y1 + ((lf_HalfLine * 42)) + (lf_QuartLine * 7)) - 7)
            .DrawString("Example.", lo_Font, lo_Brush, x1, (y1 + ((lf_HalfLine * 42)) + (lf_QuartLine * 8)) - 2)
            SetFont(lo_Font, New Font("Arial", 9, FontStyle.Regular))
            .DrawString("Employer F is a semiweekly schedule depositor.", lo_Font, lo_Brush, x1 + 60, (y1 + ((lf_HalfLine * 42)) + (lf_QuartLine * 8)) - 2)
            .DrawString("Employer F accumulated a tax liability of $3,000 on its", lo_Font, lo_Brush, x1, (y1 + ((lf_HalfLine * 42)) + (lf_QuartLine * 9)) - 2)
            .DrawString("January 11 and January 25 paydays. In the January column,", lo_Font, lo_Brush, x1, (y1 + ((lf_HalfLine * 42)) + (lf_QuartLine * 10)) - 2)
            .DrawString("Employer F must enter $3,000 on lines 11 and 25.", lo_Font, lo_Brush, x1, (y1 + ((lf_HalfLine * 42)) + (lf_QuartLine * 11)) - 2)
            ' +3 instead of -2 is the third 5-unit step and opens the last paragraph. The italic
            ' title at 38 and the regular text at 175 follow on the same line.
            .DrawString("   See", lo_Font, lo_Brush, x1, (y1 + ((lf_HalfLine * 42)) + (lf_QuartLine * 12)) + 3)
            SetFont(lo_Font, New Font("Arial", 9, FontStyle.Italic))
            .DrawString("Deposit Requirements", lo_Font, lo_Brush, x1 + 38, (y1 + ((lf_HalfLine * 42)) + (lf_QuartLine * 12)) + 3)
            SetFont(lo_Font, New Font("Arial", 9, FontStyle.Regular))
            .DrawString("in Pub. 51 (Circular A),", lo_Font, lo_Brush, x1 + 175, (y1 + ((lf_HalfLine * 42)) + (lf_QuartLine * 12)) + 3)
            ' This is the left column's last line, at 42 half lines + 13 × 13.6 + 3, about 879.8.
            .DrawString("Agricultural Employer's Tax Guide, for more information.", lo_Font, lo_Brush, x1, (y1 + ((lf_HalfLine * 42)) + (lf_QuartLine * 13)) + 3)


            SetFont(lo_Font, New Font("Arial", 9, FontStyle.Bold))
            ' This is the top of the right-hand column, level with "Specific Instructions" at 40
            ' half lines - 7. Its lines use the same 13.6 spacing as the left column.
            .DrawString("Adjustments.", lo_Font, lo_Brush, x1 + 372, (y1 + ((lf_HalfLine * 40)) - 7))
            SetFont(lo_Font, New Font("Arial", 9, FontStyle.Regular))
            ' The run-in text follows the bold heading at 455, on the column's first line.
            .DrawString("Semiweekly schedule depositors must take", lo_Font, lo_Brush, x1 + 455, (y1 + ((lf_HalfLine * 40)) - 7))
            .DrawString("into account on Form 943-A adjustments to correct prior", lo_Font, lo_Brush, x1 + 372, (y1 + ((lf_HalfLine * 40) + (lf_QuartLine)) - 7))
            .DrawString("year returns (reported on line 8 of Form 943). If the", lo_Font, lo_Brush, x1 + 372, (y1 + ((lf_HalfLine * 40) + (lf_QuartLine * 2)) - 7))
            .DrawString("adjustment was made to correct an underreported liability", lo_Font, lo_Brush, x1 + 372, (y1 + ((lf_HalfLine * 40) + (lf_QuartLine * 3)) - 7))
            .DrawString("in a prior year, report the adjustment on the entry space", lo_Font, lo_Brush, x1 + 372, (y1 + ((lf_HalfLine * 40) + (lf_QuartLine * 4)) - 7))
            .DrawString("corresponding to the date the error was discovered", lo_Font, lo_Brush, x1 + 372, (y1 + ((lf_HalfLine * 40) + (lf_QuartLine * 5)) - 7))

            ' The offset changes from -7 to -2, giving the 5-unit paragraph gap before the second
            ' paragraph.
            .DrawString("   If the adjustment corrects an overreported liability in a prior", lo_Font, lo_Brush, x1 + 372, (y1 + ((lf_HalfLine * 40) + (lf_QuartLine * 6)) - 2))
            .DrawString("year, use the adjustment amount as a credit to offset current", lo_Font, lo_Brush, x1 + 372, (y1 + ((lf_HalfLine * 40) + (lf_QuartLine * 7)) - 2))
            .DrawString("year tax liabilities until it is used up. For example, Employer A", lo_Font, lo_Brush, x1 + 372, (y1 + ((lf_HalfLine * 40) + (lf_QuartLine * 8)) - 2))
            .DrawString("discovered on January 12 that it overreported social security", lo_Font, lo_Brush, x1 + 372, (y1 + ((lf_HalfLine * 40) + (lf_QuartLine * 9)) - 2))
            .DrawString("tax on a prior year Form 943 by $10,000. It paid wages on", lo_Font, lo_Brush, x1 + 372, (y1 + ((lf_HalfLine * 40) + (lf_QuartLine * 10)) - 2))
            .DrawString("January 5, 12, 19, and 26, and had a $5,000 tax liability for", lo_Font, lo_Brush, x1 + 372, (y1 + ((lf_HalfLine * 40) + (lf_QuartLine * 11)) - 2))
            .DrawString("each of those pay dates. In column A (for January), Employer", lo_Font, lo_Brush, x1 + 372, (y1 + ((lf_HalfLine * 40) + (lf_QuartLine * 12)) - 2))
            .DrawString("A must report $5,000 on line 5. The adjustment for the", lo_Font, lo_Brush, x1 + 372, (y1 + ((lf_HalfLine * 40) + (lf_QuartLine * 13)) - 2))
            .DrawString("$10.000 overreported tax liability is used to offset the", lo_Font, lo_Brush, x1 + 372, (y1 + ((lf_HalfLine * 40) + (lf_QuartLine * 14)) - 2))
            .DrawString("January 12 and 19 tax liabilities, so these two $5,000 tax", lo_Font, lo_Brush, x1 + 372, (y1 + ((lf_HalfLine * 40) + (lf_QuartLine * 15)) - 2))
            .DrawString("liabilities are not reported on Form 943-A and are not", lo_Font, lo_Brush, x1 + 372, (y1 + ((lf_HalfLine * 40) + (lf_QuartLine * 16)) - 2))
            .DrawString("deposited. The $5,000 tax liability for January 26 must be", lo_Font, lo_Brush, x1 + 372, (y1 + ((lf_HalfLine * 40) + (lf_QuartLine * 17)) - 2))
            .DrawString("reported on line 26 of column A. See Pub. 51 (Circular A) for", lo_Font, lo_Brush, x1 + 372, (y1 + ((lf_HalfLine * 40) + (lf_QuartLine * 18)) - 2))
            .DrawString("more information on reporting adjustments to correct errors", lo_Font, lo_Brush, x1 + 372, (y1 + ((lf_HalfLine * 40) + (lf_QuartLine * 19)) - 2))
            ' This twenty-first line of the column is the lowest text on the page, at 40 half
            ' lines + 20 × 13.6 - 2, about 936.7 below y1.
            .DrawString("on prior year returns.", lo_Font, lo_Brush, x1 + 372, (y1 + ((lf_HalfLine * 40) + (lf_QuartLine * 20)) - 2))

        End With

        ' As on page 1, only the last font is left to dispose.
        lo_Font.Dispose()
        lo_pen.Dispose()
        lo_BlackPen.Dispose()
        lo_Brush.Dispose()

    End Sub

    ''' <summary>
    ''' Disposes the font currently held in ao_Font, if any, and stores ao_New in its place.
    ''' </summary>
    Private Shared Sub SetFont(ByRef ao_Font As Font, ByVal ao_New As Font)
        ' If the same font were passed as both arguments, it would be disposed and then stored, so
        ' callers always pass a new Font. After this line the old font must not be used for
        ' drawing.
        If ao_Font IsNot Nothing Then ao_Font.Dispose()
        ' ByRef makes this assignment replace the caller's variable. With ByVal, the caller would
        ' still hold the font that was just disposed.
        ao_Font = ao_New
    End Sub

End Class
