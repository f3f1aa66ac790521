' Paints the fixed, empty layout of the federal unemployment tax return onto a GDI+ Graphics
' surface using hard-coded coordinates. It covers Form 940 pages one and two, a continuation sheet
' for the state credit table, the 940-EZ page and an explanation heading. The five Shared Subs
' keep no state between calls. Each builds its own pens, brushes and fonts, shifts every
' coordinate by the caller's offset plus (15, 6), and stacks rows as multiples of the PCT_7 row
' pitch. The two voucher-capable Subs add a detachable payment voucher only when asked. No entered
' values are drawn; callers pass only the target, an offset and a year string or line count.
Imports System.Drawing
Imports System.Drawing.Drawing2D

''' <summary>
''' Has no fields and only Shared Subs, so callers draw a page without creating an instance. None of
''' the Subs reads anything another leaves behind, so they can be called in any order and any number
''' of times against any Graphics target.
''' </summary>
Public Class clsForm940

  ''' <summary>
  ''' Draw first page of form 940
  ''' </summary>
  Public Shared Sub DrawForm940_Page1(ByVal ao_Graphics As Graphics, _
                                      ByVal ao_Offset As Point, _
                                      ByVal as_Year As String, _
                                      ByVal ab_PrintVoucher As Boolean)

    Const PCT_7 As Single = 16.66667
    Const PCT_2_5 As Single = 12.5
    Dim Brush1 As Brush
    Dim BrushF As Brush
    ' liV2 does two jobs: it first carries the gray level 200 used to build BrushF, then it
    ' becomes the counter of the grid loops. Reusing it as a counter does not change the shade,
    ' because BrushF has already captured the color by then.
    Dim liV2 As Integer
    Dim Font1, FontB As Font
    Dim Pen1, Pen1D, Pen2 As Pen
    ' Three-element array (indices 0 to 2) holding the vertices of the filled arrow drawn beside
    ' the 'You must complete this section' text.
    Dim la_Points(2) As Point

    liV2 = 200

    ' Opaque light gray (alpha 255, each channel 200) used to shade blocks of the form. GDI+
    ' paints in call order, so any rule that must stay visible over a shaded block has to be drawn
    ' after the FillRectangle that uses this brush.
    BrushF = New SolidBrush(Color.FromArgb(255, liV2, liV2, liV2))

    ' Pen1 is the default one-unit black rule. Pen1D is its dotted variant, used for write-in
    ' lines and the voucher cut line. Pen2 is the two-unit pen used only for the voucher's amount
    ' box.
    Pen1 = New Pen(Color.Black)
    Pen1D = New Pen(Color.Black)
    Pen1D.DashStyle = DashStyle.Dot
    Pen2 = New Pen(Color.Black)
    Pen2.Width = 2

    Brush1 = New SolidBrush(Color.Black)

    ' Holds the outlined '20' of the year box. Graphics.DrawPath strokes only the glyph outlines,
    ' so '20' appears hollow next to the solid two-digit suffix drawn with DrawString.
    Dim lo_TextPath As New System.Drawing.Drawing2D.GraphicsPath
    Dim ls_Year As String

    ' All coordinates below are relative to this origin: the caller's offset shifted 15 right and
    ' 6 down (31 - 25 = 6). To move the whole page, change ao_Offset rather than the constants in
    ' the drawing calls.
    Dim lf_X As Single = ao_Offset.X + 15
    Dim lf_Y As Single = ao_Offset.Y + 31 - 25
    With ao_Graphics
      ' Header band: a full-width rule at lf_Y + 65 closes it, and a vertical at x + 123 fences
      ' off the form-number block on the left. The page width of 765 recurs in every full-width
      ' rule that follows.
      .DrawLine(Pen1, lf_X, lf_Y + 65, lf_X + 765, lf_Y + 65)
      .DrawLine(Pen1, lf_X + 123, lf_Y, lf_X + 123, lf_Y + 65)

      ' Font1 is reassigned before each size or style change, and each DrawString uses whatever
      ' Font1 holds at that moment. Moving a DrawString across one of these assignments therefore
      ' changes the size it prints in.
      Font1 = New Font("Arial", 7, FontStyle.Regular)
      .DrawString("Form", Font1, Brush1, lf_X, lf_Y + 17)
      Font1 = New Font("Arial", 24, FontStyle.Bold)
      .DrawString("940", Font1, Brush1, lf_X + 23, lf_Y - 5)
      Font1 = New Font("Arial", 6, FontStyle.Regular)
      .DrawString("Department of the Treasury", Font1, Brush1, lf_X, lf_Y + 40)
      .DrawString("Internal Revenue Service    (99)", Font1, Brush1, lf_X, lf_Y + 52)

      Font1 = New Font("Arial", 13, FontStyle.Bold)
      .DrawString("Employer's Annual Federal", Font1, Brush1, lf_X + 265, lf_Y - 3)
      .DrawString("Unemployment (FUTA) Tax Return", Font1, Brush1, lf_X + 235, lf_Y + 17)


      ' The arrow is drawn at x + 158 and the instruction text starts 14 units further right at x
      ' + 172, both on the row at lf_Y + 51. The two offsets must move together.
      clsFormSupport.DrawTriangle(ao_Graphics, lf_X + 158, lf_Y + 51, 8)
      Font1 = New Font("Arial", 8, FontStyle.Bold)
      .DrawString("See the separate Instructions for Form 940 for information on completing this form.", Font1, Brush1, lf_X + 172, lf_Y + 51)

      ' Right-hand column divider running from the top down to lf_Y + 165, which is 65 + PCT_7 *
      ' 6: the bottom of the six-row code box built further down. The short rule one PCT_7 below
      ' the top separates the OMB number from the year box.
      .DrawLine(Pen1, lf_X + 644, lf_Y, lf_X + 644, lf_Y + 165)
      .DrawLine(Pen1, lf_X + 644, lf_Y + PCT_7, lf_X + 765, lf_Y + PCT_7)
      Font1 = New Font("Arial", 7, FontStyle.Regular)
      .DrawString("OMB No. 1545-0028", Font1, Brush1, lf_X + 655, lf_Y)

      'Draw outlined text path
      lo_TextPath.AddString("20", New FontFamily("Arial"), _
              FontStyle.Regular, 29, _
              New Point(lf_X + 666, _
                        lf_Y + 26), _
              StringFormat.GenericDefault)
      ' Strokes the '20' outline with Pen1 at (x + 666, y + 26). The origin is an integer Point;
      ' lf_X and lf_Y here come from integer offsets plus integer constants, so nothing is
      ' rounded.
      ao_Graphics.DrawPath(Pen1, lo_TextPath)
      Font1 = New Font("Arial", 22, FontStyle.Bold)
      ' Draws the last two characters of the year to the right of the hollow '20': '2005' gives
      ' '05'. Substring(2, 2) throws ArgumentOutOfRangeException for a string shorter than four
      ' characters, so callers must pass at least four characters.
      .DrawString(as_Year.Substring(2, 2), Font1, Brush1, lf_X + 700, lf_Y + 25)

      'First Part
      'Draw corners
      .DrawLine(Pen1, lf_X + 140, lf_Y + 67 + PCT_7, lf_X + 140 + PCT_2_5, lf_Y + 67 + PCT_7)
      ' Together with the line above, forms the top-left corner mark: a horizontal and a vertical
      ' arm of PCT_2_5 meeting at (x + 140, y + 67 + PCT_7 ≈ y + 83.7). The mark at x + 617
      ' mirrors it, with its horizontal arm reaching left.
      .DrawLine(Pen1, lf_X + 140, lf_Y + 67 + PCT_7, lf_X + 140, lf_Y + 67 + PCT_7 + PCT_2_5)
      'Draw corners
      .DrawLine(Pen1, lf_X + 617 - PCT_2_5, lf_Y + 67 + PCT_7, lf_X + 617, lf_Y + 67 + PCT_7)
      .DrawLine(Pen1, lf_X + 617, lf_Y + 67 + PCT_7, lf_X + 617, lf_Y + 67 + PCT_7 + PCT_2_5)

      'Draw corners
      .DrawLine(Pen1, lf_X + 140, lf_Y + 68 + PCT_7 * 7, lf_X + 140 + PCT_2_5, lf_Y + 68 + PCT_7 * 7)
      ' The bottom corner marks sit at y + 68 + PCT_7 * 7 ≈ y + 184.7. Subtracting PCT_2_5 makes
      ' the vertical arm point upward, so the four marks bracket the name, trade name and address
      ' labels between them.
      .DrawLine(Pen1, lf_X + 140, lf_Y + 68 + PCT_7 * 7, lf_X + 140, lf_Y + 68 - PCT_2_5 + PCT_7 * 7)
      'Draw corners
      .DrawLine(Pen1, lf_X + 617 - PCT_2_5, lf_Y + 68 + PCT_7 * 7, lf_X + 617, lf_Y + 68 + PCT_7 * 7)
      .DrawLine(Pen1, lf_X + 617, lf_Y + 68 + PCT_7 * 7, lf_X + 617, lf_Y + 68 - PCT_2_5 + PCT_7 * 7)


      Font1 = New Font("Arial", 8, FontStyle.Bold)
      .DrawString("You must", Font1, Brush1, lf_X, lf_Y + 113)
      .DrawString("complete", Font1, Brush1, lf_X, lf_Y + 128)
      .DrawString("this section.", Font1, Brush1, lf_X, lf_Y + 143)

      ' The vertices (x+80, y+120), (x+80, y+148) and (x+89, y+134) make a right-pointing triangle
      ' whose tip sits at the vertical midpoint, 134 = (120 + 148) / 2. Each Point takes integers,
      ' converted from the Single arithmetic.
      la_Points(0) = New Point(lf_X + 80, lf_Y + 120)
      la_Points(1) = New Point(lf_X + 80, lf_Y + 148)
      la_Points(2) = New Point(lf_X + 89, lf_Y + 134)
      Brush1 = New SolidBrush(Color.Black)
      .FillPolygon(Brush1, la_Points)
      Font1 = New Font("Arial", 7, FontStyle.Regular)
      ' Labels sit in two columns, x + 150 and x + 442, and advance by PCT_7 * 2 ≈ 33.3 per row.
      ' This leaves one blank row under each label for the written entry.
      .DrawString("Name (as distinguished from trade name)", Font1, Brush1, lf_X + 150, lf_Y + 85)
      .DrawString("Calendar year", Font1, Brush1, lf_X + 442, lf_Y + 85)

      .DrawString("Trade name, if any", Font1, Brush1, lf_X + 150, lf_Y + 85 + (PCT_7 * 2))
      .DrawString("Employer identification number (EIN)", Font1, Brush1, lf_X + 442, lf_Y + 85 + (PCT_7 * 2))

      .DrawString("Address (number and street)", Font1, Brush1, lf_X + 150, lf_Y + 85 + (PCT_7 * 4))
      .DrawString("City, state, and ZIP code", Font1, Brush1, lf_X + 442, lf_Y + 85 + (PCT_7 * 4))

      ' Builds the six-row box at the right. The vertical at x + 744 splits each row, and the
      ' loop's rules at y + 65 + PCT_7 * (1..6) close rows 1 to 6 under the header rule at y + 65.
      ' With liV2 = 5 the last rule lands at y + 165, exactly where the column divider drawn
      ' earlier stops.
      .DrawLine(Pen1, lf_X + 744, lf_Y + 65, lf_X + 744, lf_Y + 65 + (PCT_7 * 6))
      For liV2 = 0 To 5
        .DrawLine(Pen1, lf_X + 644, lf_Y + 65 + PCT_7 + (PCT_7 * liV2), lf_X + 765, lf_Y + 65 + PCT_7 + (PCT_7 * liV2))
      Next

      Font1 = New Font("Arial", 8, FontStyle.Bold)
      ' One bold code per row, each placed 3 units below that row's top rule (68 versus 65) so the
      ' letters sit inside the cell.
      .DrawString("T", Font1, Brush1, lf_X + 652, lf_Y + 68)
      .DrawString("FF", Font1, Brush1, lf_X + 652, lf_Y + 68 + PCT_7)
      .DrawString("FD", Font1, Brush1, lf_X + 652, lf_Y + 68 + (PCT_7 * 2))
      .DrawString("FP", Font1, Brush1, lf_X + 652, lf_Y + 68 + (PCT_7 * 3))
      .DrawString("I", Font1, Brush1, lf_X + 652, lf_Y + 68 + (PCT_7 * 4))
      .DrawString("T", Font1, Brush1, lf_X + 652, lf_Y + 68 + (PCT_7 * 5))

      '-------------------------------------------------
      .DrawLine(Pen1, lf_X, lf_Y + 65 + (PCT_7 * 8), lf_X + 765, lf_Y + 65 + (PCT_7 * 8))

      Font1 = New Font("Arial", 9, FontStyle.Regular)
      FontB = New Font("Arial", 9, FontStyle.Bold)
      .DrawString("A", FontB, Brush1, lf_X + 5, lf_Y + 70 + (PCT_7 * 8))
      ' Chr(34) inserts a literal double-quote character into the text, while the doubled
      ' apostrophes before No are drawn as two single quotes.
      .DrawString("Are you required to pay unemployment contributions to only one state? (If ''No." & Chr(34) & " skip questions B and C.)", Font1, Brush1, lf_X + 30, lf_Y + 70 + (PCT_7 * 8))
      ' Each Yes/No pair uses the same geometry: a PCT_2_5 square at x + 665 with its label at x +
      ' 685, and another square at x + 725 with its label at x + 745. The boxes start one unit
      ' below the text's y so they line up with the glyphs.
      .DrawRectangle(Pen1, lf_X + 665, lf_Y + 71 + (PCT_7 * 8), PCT_2_5, PCT_2_5)
      .DrawString("Yes", FontB, Brush1, lf_X + 685, lf_Y + 70 + (PCT_7 * 8))
      .DrawRectangle(Pen1, lf_X + 725, lf_Y + 71 + (PCT_7 * 8), PCT_2_5, PCT_2_5)
      .DrawString("No", FontB, Brush1, lf_X + 745, lf_Y + 70 + (PCT_7 * 8))

      ' The deadline dates in question B name the year after the return's year: '2005' gives
      ' '2006'. CInt raises InvalidCastException when as_Year is not numeric.
      ls_Year = CStr(CInt(as_Year) + 1)
      .DrawString("B", FontB, Brush1, lf_X + 5, lf_Y + 73 + (PCT_7 * 9))
      ' Question B wraps over rows 9 to 11. The base offsets step down 73, 72, 71, so each wrapped
      ' line sits one unit closer to the previous one than a full PCT_7 row would put it.
      .DrawString("Did you pay all state unemployment contributions by January 31, " & ls_Year & "? ((1) If you deposited your total FUTA", Font1, Brush1, lf_X + 30, lf_Y + 73 + (PCT_7 * 9))
      .DrawString("tax when due, check ''Yes'' If you paid all state unemployment contributions by February 10, " & ls_Year & ". (2) If a 0%", Font1, Brush1, lf_X + 30, lf_Y + 72 + (PCT_7 * 10))
      .DrawString("experience rate is granted, check ''Yes.'' (3) If ''No,'' skip question C.)", Font1, Brush1, lf_X + 30, lf_Y + 71 + (PCT_7 * 11))
      ' The dotted leader runs from x + 440 to x + 640 on row 11, filling the gap between the end
      ' of the wrapped text and the Yes box at x + 665. Its start x is tied to the text's rendered
      ' length.
      clsFormSupport.DrawDottedLine(ao_Graphics, lf_X + 440, lf_X + 640, lf_Y + 72 + (PCT_7 * 11))
      .DrawRectangle(Pen1, lf_X + 665, lf_Y + 72 + (PCT_7 * 11), PCT_2_5, PCT_2_5)
      .DrawString("Yes", FontB, Brush1, lf_X + 685, lf_Y + 72 + (PCT_7 * 11))
      .DrawRectangle(Pen1, lf_X + 725, lf_Y + 72 + (PCT_7 * 11), PCT_2_5, PCT_2_5)
      .DrawString("No", FontB, Brush1, lf_X + 745, lf_Y + 72 + (PCT_7 * 11))

      .DrawString("C", FontB, Brush1, lf_X + 5, lf_Y + 72 + (PCT_7 * 12))
      .DrawString("Were all wages that were taxable for FUTA tax also taxable for your state's unemployment tax?", Font1, Brush1, lf_X + 30, lf_Y + 72 + (PCT_7 * 12))
      ' The leader start of x + 560 sits past the end of question C's single line. Question D's
      ' shorter bold text lets its leader start further left, at x + 280.
      clsFormSupport.DrawDottedLine(ao_Graphics, lf_X + 560, lf_X + 640, lf_Y + 72 + (PCT_7 * 12))
      .DrawRectangle(Pen1, lf_X + 665, lf_Y + 72 + (PCT_7 * 12), PCT_2_5, PCT_2_5)
      .DrawString("Yes", FontB, Brush1, lf_X + 685, lf_Y + 72 + (PCT_7 * 12))
      .DrawRectangle(Pen1, lf_X + 725, lf_Y + 72 + (PCT_7 * 12), PCT_2_5, PCT_2_5)
      .DrawString("No", FontB, Brush1, lf_X + 745, lf_Y + 72 + (PCT_7 * 12))

      .DrawString("D", FontB, Brush1, lf_X + 5, lf_Y + 72 + (PCT_7 * 13))
      ' Question D's wording is drawn in FontB, not Font1, so it prints bold, unlike questions A
      ' to C.
      .DrawString("Did you pay any wages in New York?", FontB, Brush1, lf_X + 30, lf_Y + 72 + (PCT_7 * 13))
      clsFormSupport.DrawDottedLine(ao_Graphics, lf_X + 280, lf_X + 640, lf_Y + 72 + (PCT_7 * 13))
      .DrawRectangle(Pen1, lf_X + 665, lf_Y + 72 + (PCT_7 * 13), PCT_2_5, PCT_2_5)
      .DrawString("Yes", FontB, Brush1, lf_X + 685, lf_Y + 72 + (PCT_7 * 13))
      .DrawRectangle(Pen1, lf_X + 725, lf_Y + 72 + (PCT_7 * 13), PCT_2_5, PCT_2_5)
      .DrawString("No", FontB, Brush1, lf_X + 745, lf_Y + 72 + (PCT_7 * 13))

      ' Two-line note on rows 14 and 15. The shrinking base offsets (71, 68, 66, 64) over rows 14
      ' to 17 tighten the paragraph's line spacing below a full PCT_7 row.
      .DrawString("If you answered ''No'' to questions A, B, or C, or ''Yes'' to question D, you must file Form 940. If you answered", Font1, Brush1, lf_X + 30, lf_Y + 71 + (PCT_7 * 14))
      .DrawString("''Yes'' to questions A-C and ''No'' to question D you may file Form 940-EZ, which is a simplified version of Form", Font1, Brush1, lf_X + 30, lf_Y + 68 + (PCT_7 * 15))

      ' This sentence is split into three DrawString runs so the middle phrase can be bold. The x
      ' positions 216 and 456 are tuned to the rendered widths of the preceding runs, so changing
      ' the wording or font size means re-measuring those offsets.
      .DrawString("940. (Successor employers, see", Font1, Brush1, lf_X + 30, lf_Y + 66 + (PCT_7 * 16))
      .DrawString("Special credit for successor employers", FontB, Brush1, lf_X + 216, lf_Y + 66 + (PCT_7 * 16))
      .DrawString("in the separate instructions.) You", Font1, Brush1, lf_X + 456, lf_Y + 66 + (PCT_7 * 16))
      .DrawString("can get Form 940-EZ by calling 1-800-TAX-FORM (1-800-829-3676) or from the IRS website at", Font1, Brush1, lf_X + 30, lf_Y + 64 + (PCT_7 * 17))
      .DrawString("www.irs.gov.", FontB, Brush1, lf_X + 568, lf_Y + 64 + (PCT_7 * 17))

      ' Closes the questions block at row 18: y + 65 + 300 = y + 365.
      .DrawLine(Pen1, lf_X, lf_Y + 65 + (PCT_7 * 18), lf_X + 765, lf_Y + 65 + (PCT_7 * 18))

      ' The check-here row is built from five runs on one line, alternating bold and regular at
      ' hand-set x positions. It continues on row 19, where the checkbox sits at x + 725.
      .DrawString("If you will not have to file returns in the future, check here", FontB, Brush1, lf_X + 30, lf_Y + 68 + (PCT_7 * 18))
      .DrawString("(see", Font1, Brush1, lf_X + 383, lf_Y + 68 + (PCT_7 * 18))
      .DrawString("Who Must File", FontB, Brush1, lf_X + 412, lf_Y + 68 + (PCT_7 * 18))
      .DrawString("in the separate instructions)", Font1, Brush1, lf_X + 503, lf_Y + 68 + (PCT_7 * 18))
      .DrawString("and", FontB, Brush1, lf_X + 663, lf_Y + 68 + (PCT_7 * 18))
      .DrawString("complete and sign the return", FontB, Brush1, lf_X + 30, lf_Y + 67 + (PCT_7 * 19))
      clsFormSupport.DrawDottedLine(ao_Graphics, lf_X + 215, lf_X + 690, lf_Y + 66 + (PCT_7 * 19))
      ' The arrow at x + 705 points at the checkbox 20 units to its right. The dotted leader
      ' before it stops at x + 690 so the two do not overlap.
      clsFormSupport.DrawTriangle(ao_Graphics, lf_X + 705, lf_Y + 68 + (PCT_7 * 19), 8)
      .DrawRectangle(Pen1, lf_X + 725, lf_Y + 69 + (PCT_7 * 19), PCT_2_5, PCT_2_5)

      ' The amended-return row follows the same pattern one row lower: mixed-weight runs, a leader
      ' ending at x + 690, an arrow at x + 705 and a PCT_2_5 checkbox at x + 725 on row 20.
      .DrawString("If this is an Amended Return, check here", FontB, Brush1, lf_X + 30, lf_Y + 66 + (PCT_7 * 20))
      .DrawString("(see", Font1, Brush1, lf_X + 283, lf_Y + 66 + (PCT_7 * 20))
      .DrawString("Amended Returns", FontB, Brush1, lf_X + 311, lf_Y + 66 + (PCT_7 * 20))
      .DrawString("in the separate instructions)", Font1, Brush1, lf_X + 425, lf_Y + 66 + (PCT_7 * 20))
      clsFormSupport.DrawDottedLine(ao_Graphics, lf_X + 580, lf_X + 690, lf_Y + 65 + (PCT_7 * 20))
      clsFormSupport.DrawTriangle(ao_Graphics, lf_X + 705, lf_Y + 67 + (PCT_7 * 20), 8)
      .DrawRectangle(Pen1, lf_X + 725, lf_Y + 67 + (PCT_7 * 20), PCT_2_5, PCT_2_5)
      .DrawLine(Pen1, lf_X, lf_Y + 65 + (PCT_7 * 21), lf_X + 765, lf_Y + 65 + (PCT_7 * 21))

      ' Black tab, 45 wide and one row tall, on row 21. Brush1 is switched to white only for the
      ' 'Part I' text and immediately back to black. Every later DrawString reuses Brush1 and
      ' would otherwise print invisible white text.
      .FillRectangle(Brush1, lf_X, lf_Y + 65 + (PCT_7 * 21), 45, PCT_7)

      Font1 = New Font("Arial", 10, FontStyle.Bold)
      Brush1 = New SolidBrush(Color.White)
      .DrawString("Part I", Font1, Brush1, lf_X + 3, lf_Y + 66 + (PCT_7 * 21))
      Brush1 = New SolidBrush(Color.Black)
      .DrawString("Computation of Taxable Wages", Font1, Brush1, lf_X + 68, lf_Y + 65 + (PCT_7 * 21))

      .DrawLine(Pen1, lf_X, lf_Y + 65 + (PCT_7 * 22), lf_X + 765, lf_Y + 65 + (PCT_7 * 22))
      .FillRectangle(BrushF, lf_X + 595, lf_Y + 65 + (PCT_7 * 24), 170, PCT_7 * 7)
      .DrawLine(Pen1, lf_X + 425, lf_Y + 65 + (PCT_7 * 24), lf_X + 765, lf_Y + 65 + (PCT_7 * 24))
      .DrawLine(Pen1, lf_X + 425, lf_Y + 65 + (PCT_7 * 27), lf_X + 595, lf_Y + 65 + (PCT_7 * 27))
      .DrawLine(Pen1, lf_X + 425, lf_Y + 65 + (PCT_7 * 31), lf_X + 595, lf_Y + 65 + (PCT_7 * 31))
      .DrawLine(Pen1, lf_X + 595, lf_Y + 65 + (PCT_7 * 32), lf_X + 765, lf_Y + 65 + (PCT_7 * 32))
      .DrawLine(Pen1, lf_X + 595, lf_Y + 65 + (PCT_7 * 33), lf_X + 765, lf_Y + 65 + (PCT_7 * 33))
      .DrawLine(Pen1, lf_X, lf_Y + 65 + (PCT_7 * 37), lf_X + 765, lf_Y + 65 + (PCT_7 * 37))
      .DrawLine(Pen1, lf_X + 425, lf_Y + 65 + (PCT_7 * 24), lf_X + 425, lf_Y + 65 + (PCT_7 * 31))
      .DrawLine(Pen1, lf_X + 455, lf_Y + 65 + (PCT_7 * 24), lf_X + 455, lf_Y + 65 + (PCT_7 * 31))
      .DrawLine(Pen1, lf_X + 565, lf_Y + 65 + (PCT_7 * 24), lf_X + 565, lf_Y + 65 + (PCT_7 * 31))
      .DrawLine(Pen1, lf_X + 595, lf_Y + 65 + (PCT_7 * 22), lf_X + 595, lf_Y + 65 + (PCT_7 * 33))
      .DrawLine(Pen1, lf_X + 625, lf_Y + 65 + (PCT_7 * 22), lf_X + 625, lf_Y + 65 + (PCT_7 * 33))
      .DrawLine(Pen1, lf_X + 735, lf_Y + 65 + (PCT_7 * 22), lf_X + 735, lf_Y + 65 + (PCT_7 * 33))

      Font1 = New Font("Arial", 9, FontStyle.Regular)
      .DrawString("1", FontB, Brush1, lf_X + 8, lf_Y + 68 + (PCT_7 * 22))
      .DrawString("Total payments (including payments shown on lines 2 and 3) during the calendar year for", Font1, Brush1, lf_X + 30, lf_Y + 68 + (PCT_7 * 22))
      .DrawString("services of employees", Font1, Brush1, lf_X + 30, lf_Y + 66 + (PCT_7 * 23))
      clsFormSupport.DrawDottedLine(ao_Graphics, lf_X + 170, lf_X + 590, lf_Y + 65 + (PCT_7 * 23))
      .DrawString("1", FontB, Brush1, lf_X + 605, lf_Y + 67 + (PCT_7 * 23))

      .DrawString("2", FontB, Brush1, lf_X + 8, lf_Y + 70 + (PCT_7 * 24))
      .DrawString("Exempt payments. (Explain all exempt payments, attaching additional", Font1, Brush1, lf_X + 30, lf_Y + 70 + (PCT_7 * 24))
      .DrawString("sheets if necessary.)", Font1, Brush1, lf_X + 30, lf_Y + 67 + (PCT_7 * 25))
      clsFormSupport.DrawTriangle(ao_Graphics, lf_X + 155, lf_Y + 69 + (PCT_7 * 25), 8)

      ' Two dotted write-in lines for explaining exempt payments. The first starts right of the
      ' arrow at x + 155; the second spans the full text width from x + 30.
      .DrawLine(Pen1D, lf_X + 170, lf_Y + 65 + (PCT_7 * 26), lf_X + 415, lf_Y + 65 + (PCT_7 * 26))
      .DrawLine(Pen1D, lf_X + 30, lf_Y + 65 + (PCT_7 * 27), lf_X + 415, lf_Y + 65 + (PCT_7 * 27))
      .DrawString("2", FontB, Brush1, lf_X + 435, lf_Y + 67 + (PCT_7 * 26))

      .DrawString("3", FontB, Brush1, lf_X + 8, lf_Y + 72 + (PCT_7 * 27))
      .DrawString("3", FontB, Brush1, lf_X + 435, lf_Y + 67 + (PCT_7 * 30))
      Font1 = New Font("Arial", 7.5, FontStyle.Regular)
      FontB = New Font("Arial", 7.5, FontStyle.Bold)
      .DrawString("Payments of more than $7,000 for services. Enter only amounts over the first $7,000", Font1, Brush1, lf_X + 30, lf_Y + 72 + (PCT_7 * 27))
      .DrawString("paid to each employee (see separate instructions). Do not include any exempt", Font1, Brush1, lf_X + 30, lf_Y + 71 + (PCT_7 * 28))
      .DrawString("payments from line 2. The $7,000 amount is the federal wage base. Your state wage", Font1, Brush1, lf_X + 30, lf_Y + 70 + (PCT_7 * 29))
      .DrawString("base may be different.", Font1, Brush1, lf_X + 30, lf_Y + 69 + (PCT_7 * 30))
      .DrawString("Do not use your state wage limitation", FontB, Brush1, lf_X + 140, lf_Y + 69 + (PCT_7 * 30))
      clsFormSupport.DrawDottedLine(ao_Graphics, lf_X + 400, lf_X + 420, lf_Y + 67 + (PCT_7 * 30))

      Font1 = New Font("Arial", 9, FontStyle.Regular)
      FontB = New Font("Arial", 9, FontStyle.Bold)
      .DrawString("4", FontB, Brush1, lf_X + 8, lf_Y + 68 + (PCT_7 * 31))
      .DrawString("Add lines 2 and 3", Font1, Brush1, lf_X + 30, lf_Y + 68 + (PCT_7 * 31))
      clsFormSupport.DrawDottedLine(ao_Graphics, lf_X + 150, lf_X + 590, lf_Y + 67 + (PCT_7 * 31))
      .DrawString("4", FontB, Brush1, lf_X + 605, lf_Y + 67 + (PCT_7 * 31))

      .DrawString("5", FontB, Brush1, lf_X + 8, lf_Y + 67 + (PCT_7 * 32))
      ' Bold label followed by a regular-weight run at x + 155. The leader runs to x + 570, where
      ' an arrow points into the line-5 cell.
      .DrawString("Total taxable wages", FontB, Brush1, lf_X + 30, lf_Y + 67 + (PCT_7 * 32))
      .DrawString("(subtract line 4 from line 1)", Font1, Brush1, lf_X + 155, lf_Y + 67 + (PCT_7 * 32))
      clsFormSupport.DrawDottedLine(ao_Graphics, lf_X + 320, lf_X + 570, lf_Y + 67 + (PCT_7 * 32))
      clsFormSupport.DrawTriangle(ao_Graphics, lf_X + 570, lf_Y + 67 + (PCT_7 * 32), 8)
      .DrawString("5", FontB, Brush1, lf_X + 605, lf_Y + 67 + (PCT_7 * 32))

      .DrawString("6", FontB, Brush1, lf_X + 8, lf_Y + 70 + (PCT_7 * 33))
      .DrawString("Credit reduction for unrepaid advances to the states listed. Enter the wages", Font1, Brush1, lf_X + 30, lf_Y + 70 + (PCT_7 * 33))
      .DrawString("included on line 5", FontB, Brush1, lf_X + 457, lf_Y + 70 + (PCT_7 * 33))
      .DrawString("above for each state", Font1, Brush1, lf_X + 569, lf_Y + 70 + (PCT_7 * 33))
      .DrawString("and multiply by the rate shown. (See separate Instructions for Form 940.)", Font1, Brush1, lf_X + 30, lf_Y + 68 + (PCT_7 * 34))
      .DrawString("(a)", FontB, Brush1, lf_X + 450, lf_Y + 68 + (PCT_7 * 34))
      ' Entry (a) carries a printed state and rate: an underline for wages from x + 488 to 595
      ' and, after 'x .006 =', another underline for the result from x + 652 to 765.
      .DrawString("NY", Font1, Brush1, lf_X + 470, lf_Y + 68 + (PCT_7 * 34))
      .DrawLine(Pen1, lf_X + 488, lf_Y + 65 + (PCT_7 * 35), lf_X + 595, lf_Y + 65 + (PCT_7 * 35))
      .DrawString("x .006 =", Font1, Brush1, lf_X + 605, lf_Y + 68 + (PCT_7 * 34))
      .DrawLine(Pen1, lf_X + 652, lf_Y + 65 + (PCT_7 * 35), lf_X + 765, lf_Y + 65 + (PCT_7 * 35))
      ' Rows (b) and (c) are shaded blanks with placeholder state 'XX' and rate 'x .nnn ='. Each
      ' shade is filled before its underlines at 63 + PCT_7 * 36, which sit two units above the
      ' shaded band's bottom edge so they land inside it.
      .FillRectangle(BrushF, lf_X + 48, lf_Y + 65 + (PCT_7 * 35), 345, PCT_7)
      .DrawString("(b)", FontB, Brush1, lf_X + 30, lf_Y + 66 + (PCT_7 * 35))
      .DrawString("XX", Font1, Brush1, lf_X + 48, lf_Y + 66 + (PCT_7 * 35))
      .DrawLine(Pen1, lf_X + 70, lf_Y + 63 + (PCT_7 * 36), lf_X + 200, lf_Y + 63 + (PCT_7 * 36))
      .DrawString("x .nnn =", Font1, Brush1, lf_X + 210, lf_Y + 66 + (PCT_7 * 35))
      .DrawLine(Pen1, lf_X + 260, lf_Y + 63 + (PCT_7 * 36), lf_X + 390, lf_Y + 63 + (PCT_7 * 36))
      .FillRectangle(BrushF, lf_X + 418, lf_Y + 65 + (PCT_7 * 35), 347, PCT_7)
      .DrawString("(c)", FontB, Brush1, lf_X + 400, lf_Y + 66 + (PCT_7 * 35))
      .DrawString("XX", Font1, Brush1, lf_X + 418, lf_Y + 66 + (PCT_7 * 35))
      .DrawLine(Pen1, lf_X + 442, lf_Y + 63 + (PCT_7 * 36), lf_X + 570, lf_Y + 63 + (PCT_7 * 36))
      .DrawString("x .nnn =", Font1, Brush1, lf_X + 578, lf_Y + 66 + (PCT_7 * 35))
      .DrawLine(Pen1, lf_X + 632, lf_Y + 63 + (PCT_7 * 36), lf_X + 765, lf_Y + 63 + (PCT_7 * 36))

      .DrawString("7", FontB, Brush1, lf_X + 8, lf_Y + 66 + (PCT_7 * 36))
      Font1 = New Font("Arial", 8.5, FontStyle.Regular)
      .DrawString("Add credit reduction amounts from lines 6(a) through 6(c) and enter the total here and in Part II, line 5.", Font1, Brush1, lf_X + 30, lf_Y + 67 + (PCT_7 * 36))
      clsFormSupport.DrawTriangle(ao_Graphics, lf_X + 575, lf_Y + 67 + (PCT_7 * 36), 8)
      .DrawLine(Pen1, lf_X + 595, lf_Y + 65 + (PCT_7 * 36), lf_X + 595, lf_Y + 65 + (PCT_7 * 37))
      .DrawString("7", FontB, Brush1, lf_X + 605, lf_Y + 66 + (PCT_7 * 36))
      .DrawLine(Pen1, lf_X + 625, lf_Y + 65 + (PCT_7 * 36), lf_X + 625, lf_Y + 65 + (PCT_7 * 37))
      .DrawLine(Pen1, lf_X + 735, lf_Y + 65 + (PCT_7 * 36), lf_X + 735, lf_Y + 65 + (PCT_7 * 37))

      Font1 = New Font("Arial", 7, FontStyle.Bold)
      ' Footer text sits below the row-37 rule. The row at 79 + PCT_7 * 38 carries the catalog
      ' number and the 'Form 940 (year)' tag, whose bold 10-point '940' is placed 3 units higher
      ' (76 versus 79) than the 7-point text beside it.
      .DrawString("Be sure to complete both sides of this form, and sign in the space provided on the back.", Font1, Brush1, lf_X, lf_Y + 70 + (PCT_7 * 37))
      .DrawString("For Privacy Act and Paperwork Reduction Act Notice, see separate instructions.", Font1, Brush1, lf_X, lf_Y + 79 + (PCT_7 * 38))

      Font1 = New Font("Arial", 7, FontStyle.Regular)
      .DrawString("Cat. No. 11234O", Font1, Brush1, lf_X + 560, lf_Y + 79 + (PCT_7 * 38))
      .DrawString("Form", Font1, Brush1, lf_X + 671, lf_Y + 79 + (PCT_7 * 38))
      ' The full year is printed here, for example '(2005)', unlike the two-digit suffix in the
      ' header.
      .DrawString("(" & as_Year & ")", Font1, Brush1, lf_X + 730, lf_Y + 79 + (PCT_7 * 38))
      Font1 = New Font("Arial", 10, FontStyle.Bold)
      .DrawString("940", Font1, Brush1, lf_X + 701, lf_Y + 76 + (PCT_7 * 38))

      '-----------------------------
      If ab_PrintVoucher = True Then
        ' The voucher is drawn only when ab_PrintVoucher is True; otherwise nothing below the
        ' footer is painted. The cut line is at y + 75 + PCT_7 * 39 = y + 725. 'DETACH HERE' is
        ' positioned from row 37 instead (91 + 616.7 ≈ y + 707.7), so it sits about 17 units above
        ' the dotted line, with a downward arrow on each side at x + 400 and x + 525.
        .DrawLine(Pen1D, lf_X, lf_Y + 75 + (PCT_7 * 39), lf_X + 765, lf_Y + 75 + (PCT_7 * 39))
        Font1 = New Font("Arial", 10, FontStyle.Bold)
        .DrawString("DETACH HERE", Font1, Brush1, lf_X + 415, lf_Y + 91 + (PCT_7 * 37))

        clsFormSupport.DrawTriangleDown(ao_Graphics, lf_X + 400, lf_Y + 92 + (PCT_7 * 37), 9)
        clsFormSupport.DrawTriangleDown(ao_Graphics, lf_X + 525, lf_Y + 92 + (PCT_7 * 37), 9)

        ' Full-width rules at rows 45, 47, 50 and 56 divide the voucher into bands: title (rows 42
        ' to 45), instructions (45 to 47), boxes 1 and 2 (47 to 50) and box 3 (50 to 56). All are
        ' offset by 67 rather than the main form's 65.
        .DrawLine(Pen1, lf_X, lf_Y + 67 + (PCT_7 * 45), lf_X + 765, lf_Y + 67 + (PCT_7 * 45))
        .DrawLine(Pen1, lf_X, lf_Y + 67 + (PCT_7 * 47), lf_X + 765, lf_Y + 67 + (PCT_7 * 47))
        .DrawLine(Pen1, lf_X, lf_Y + 67 + (PCT_7 * 50), lf_X + 765, lf_Y + 67 + (PCT_7 * 50))
        .DrawLine(Pen1, lf_X, lf_Y + 67 + (PCT_7 * 56), lf_X + 765, lf_Y + 67 + (PCT_7 * 56))

        Font1 = New Font("Arial", 7, FontStyle.Regular)
        .DrawString("Form", Font1, Brush1, lf_X, lf_Y + 75 + (PCT_7 * 42))

        Font1 = New Font("Arial", 15, FontStyle.Bold)
        .DrawString("940-V", Font1, Brush1, lf_X + 28, lf_Y + 65 + (PCT_7 * 42))

        Font1 = New Font("Arial", 6, FontStyle.Regular)
        .DrawString("Department of the Treasury", Font1, Brush1, lf_X, lf_Y + 79 + (PCT_7 * 43))
        .DrawString("Internal Revenue Service", Font1, Brush1, lf_X, lf_Y + 89 + (PCT_7 * 43))

        ' Verticals at x + 125 and x + 645 split the title band (rows 42 to 45) into form-number,
        ' title and year blocks.
        .DrawLine(Pen1, lf_X + 125, lf_Y + 67 + (PCT_7 * 42), lf_X + 125, lf_Y + 67 + (PCT_7 * 45))

        Font1 = New Font("Arial", 13, FontStyle.Bold)
        .DrawString("Payment Voucher", Font1, Brush1, lf_X + 300, lf_Y + 65 + (PCT_7 * 42))

        Font1 = New Font("Arial", 8, FontStyle.Bold)
        .DrawString("Use this voucher only when making a payment with your return.", Font1, Brush1, lf_X + 210, lf_Y + 67 + (PCT_7 * 44))

        .DrawLine(Pen1, lf_X + 645, lf_Y + 67 + (PCT_7 * 42), lf_X + 645, lf_Y + 67 + (PCT_7 * 45))

        Font1 = New Font("Arial", 7, FontStyle.Regular)
        .DrawString("OMB No. 1545-1110", Font1, Brush1, lf_X + 657, lf_Y + 65 + (PCT_7 * 42))

        ' Separates the voucher's OMB line from its year block, 11 units below the band top (78
        ' versus 67).
        .DrawLine(Pen1, lf_X + 645, lf_Y + 78 + (PCT_7 * 42), lf_X + 765, lf_Y + 78 + (PCT_7 * 42))

        'Draw outlined text path - A
        lo_TextPath.AddString("20", New FontFamily("Arial"), _
                FontStyle.Regular, 29, _
                New Point(lf_X + 666, _
                          lf_Y + 65 + (PCT_7 * 43)), _
                StringFormat.GenericDefault)
        ' The voucher's '20' was added at x + 666 and 65 + PCT_7 * 43 ≈ 781.7 below lf_Y. Because
        ' New Point takes integers, that Single y is rounded to 782 before the path is stroked
        ' here.
        ao_Graphics.DrawPath(Pen1, lo_TextPath)

        Font1 = New Font("Arial", 22, FontStyle.Bold)
        ' The year suffix is lifted one unit (the - 1) relative to the row so it lines up with the
        ' stroked '20' beside it.
        .DrawString(as_Year.Substring(2, 2), Font1, Brush1, lf_X + 700, lf_Y + 65 + (PCT_7 * 43) - 1)

        Font1 = New Font("Arial", 8, FontStyle.Regular)
        .DrawString("Complete boxes 1, 2, and 3. Do not send cash, and do not staple your payment to this voucher. Make your check or money order payable to the", Font1, Brush1, lf_X, lf_Y + 70 + (PCT_7 * 45))
        ' The full year string is embedded in the instruction sentence, for example ''2005''. The
        ' doubled apostrophes print as two single quotes.
        .DrawString(" ''United States Treasury.'' Be sure to enter your employer identification number (EIN), ''Form 940,'' and ''" & as_Year & "'' on your payment", Font1, Brush1, lf_X, lf_Y + 69 + (PCT_7 * 46))

        Font1 = New Font("Arial", 7, FontStyle.Bold)
        .DrawString("1", Font1, Brush1, lf_X, lf_Y + 70 + (PCT_7 * 47))
        Font1 = New Font("Arial", 7, FontStyle.Regular)
        .DrawString("Enter your employer identification number (EIN).", Font1, Brush1, lf_X + 15, lf_Y + 70 + (PCT_7 * 47))

        .DrawLine(Pen1D, lf_X + 70, lf_Y + 67 + (PCT_7 * 49), lf_X + 70, lf_Y + 67 + (PCT_7 * 50))
        ' Box 2 is a Pen2 rectangle from x + 255 to 765 spanning rows 47 to 50. A heavy vertical
        ' at x + 575 divides the prompt from the amount, and a thin one at x + 715 falls between
        ' the 'Dollars' heading at x + 633 and the 'Cents' heading at x + 725.
        .DrawRectangle(Pen2, lf_X + 255, lf_Y + 67 + (PCT_7 * 47), 510, PCT_7 * 3)
        .DrawLine(Pen2, lf_X + 575, lf_Y + 67 + (PCT_7 * 47), lf_X + 575, lf_Y + 67 + (PCT_7 * 50))
        .DrawLine(Pen1, lf_X + 715, lf_Y + 67 + (PCT_7 * 47), lf_X + 715, lf_Y + 67 + (PCT_7 * 50))

        Font1 = New Font("Arial", 7, FontStyle.Bold)
        .DrawString("2", Font1, Brush1, lf_X + 262, lf_Y + 70 + (PCT_7 * 47))

        Font1 = New Font("Arial", 11, FontStyle.Bold)
        .DrawString("Enter the amount of your payment.", Font1, Brush1, lf_X + 285, lf_Y + 67 + (PCT_7 * 48))

        ' The size-10 arrow at x + 550 points at the heavy divider at x + 575, which opens the
        ' amount area.
        clsFormSupport.DrawTriangle(ao_Graphics, lf_X + 550, lf_Y + 70 + (PCT_7 * 48), 10)

        Font1 = New Font("Arial", 7, FontStyle.Regular)
        .DrawString("Dollars", Font1, Brush1, lf_X + 633, lf_Y + 70 + (PCT_7 * 47))
        .DrawString("Cents", Font1, Brush1, lf_X + 725, lf_Y + 70 + (PCT_7 * 47))

        ' Shades the area left of box 3 (x to x + 255, rows 50 to 56) before the vertical at x +
        ' 255 is drawn over its right edge.
        .FillRectangle(BrushF, lf_X, lf_Y + 67 + (PCT_7 * 50), 255, PCT_7 * 6)
        .DrawLine(Pen1, lf_X + 255, lf_Y + 67 + (PCT_7 * 50), lf_X + 255, lf_Y + 67 + (PCT_7 * 56))

        Font1 = New Font("Arial", 7, FontStyle.Bold)
        .DrawString("3", Font1, Brush1, lf_X + 262, lf_Y + 70 + (PCT_7 * 50))
        Font1 = New Font("Arial", 7, FontStyle.Regular)
        .DrawString("Enter your business name (individual name for sole proprietors).", Font1, Brush1, lf_X + 275, lf_Y + 70 + (PCT_7 * 50))
        ' Box 3 holds three prompts two rows apart (rows 50, 52 and 54). Each of the later two has
        ' a thin rule above it from x + 275 to the right edge.
        .DrawLine(Pen1, lf_X + 275, lf_Y + 67 + (PCT_7 * 52), lf_X + 765, lf_Y + 67 + (PCT_7 * 52))
        .DrawString("Enter your address.", Font1, Brush1, lf_X + 275, lf_Y + 70 + (PCT_7 * 52))

        .DrawLine(Pen1, lf_X + 275, lf_Y + 67 + (PCT_7 * 54), lf_X + 765, lf_Y + 67 + (PCT_7 * 54))
        .DrawString("Enter your city, state, and ZIP code.", Font1, Brush1, lf_X + 275, lf_Y + 70 + (PCT_7 * 54))
      End If

    End With

  End Sub

  ''' <summary>
  ''' Draw second page of form 940
  ''' </summary>
  Public Shared Sub DrawForm940_Page2(ByVal ao_Graphics As Graphics, _
                                      ByVal ao_Offset As Point, _
                                      ByVal as_Year As String)

    ' Same grid constants as page 1, but this page's rows are anchored at lf_Y + 15, so row n lies
    ' at lf_Y + 15 + PCT_7 * n. For example, the Part III rule at row 28 is at y + 481.7.
    Const PCT_7 As Single = 16.66667
    Const PCT_2_5 As Single = 12.5
    Dim Brush1 As Brush
    Dim BrushF As Brush
    Dim liV2 As Integer
    Dim Font1, FontB As Font
    Dim Pen1, Pen1D, Pen2 As Pen
    Dim la_Points(2) As Point

    ' liV2 again supplies the gray level 200 for BrushF before being reused as the grid loop
    ' counter.
    liV2 = 200

    BrushF = New SolidBrush(Color.FromArgb(255, liV2, liV2, liV2))

    Pen1 = New Pen(Color.Black)
    Pen1D = New Pen(Color.Black)
    Pen1D.DashStyle = DashStyle.Dot
    Pen2 = New Pen(Color.Black)
    Pen2.Width = 2

    Brush1 = New SolidBrush(Color.Black)

    ' Same origin as page 1: the caller's offset plus (15, 6).
    Dim lf_X As Single = ao_Offset.X + 15
    Dim lf_Y As Single = ao_Offset.Y + 31 - 25
    With ao_Graphics
      Font1 = New Font("Arial", 7, FontStyle.Regular)
      ' Running header: 'Form 940 (2005)' at the left, and 'Page 2' at the right with the digit in
      ' a larger bold font raised 3 units.
      .DrawString("Form 940 (" & as_Year & ")", Font1, Brush1, lf_X, lf_Y)

      .DrawString("Page", Font1, Brush1, lf_X + 730, lf_Y)
      Font1 = New Font("Arial", 9, FontStyle.Bold)
      .DrawString("2", Font1, Brush1, lf_X + 755, lf_Y - 3)


      .DrawLine(Pen1, lf_X, lf_Y + 15, lf_X + 765, lf_Y + 15)

      Font1 = New Font("Arial", 7, FontStyle.Regular)
      .DrawString("Name", Font1, Brush1, lf_X, lf_Y + 17)
      Font1 = New Font("Arial", 7.4, FontStyle.Bold)
      .DrawString("Employer identification number (EIN)", Font1, Brush1, lf_X + 580, lf_Y + 17)

      ' Name/EIN band: the vertical at x + 570 spans both rows, while the dotted vertical at x +
      ' 610 is drawn only in the lower row.
      .DrawLine(Pen1, lf_X + 570, lf_Y + 15, lf_X + 570, lf_Y + 15 + (PCT_7 * 2))
      .DrawLine(Pen1D, lf_X + 610, lf_Y + 15 + PCT_7, lf_X + 610, lf_Y + 15 + (PCT_7 * 2))

      .DrawLine(Pen1, lf_X, lf_Y + 15 + (PCT_7 * 2), lf_X + 765, lf_Y + 15 + (PCT_7 * 2))

      ' The Part II tab starts 8 units below the row-2 rule (23 versus 15) and is filled black
      ' before the white label. Brush1 is switched back to black immediately because all later
      ' text reuses it.
      .FillRectangle(Brush1, lf_X, lf_Y + 23 + (PCT_7 * 2), 45, PCT_7)

      Font1 = New Font("Arial", 10, FontStyle.Bold)
      Brush1 = New SolidBrush(Color.White)
      .DrawString("Part II", Font1, Brush1, lf_X + 1, lf_Y + 23 + (PCT_7 * 2))
      Brush1 = New SolidBrush(Color.Black)
      .DrawString("Tax Due or Refund", Font1, Brush1, lf_X + 68, lf_Y + 23 + (PCT_7 * 2))
      .DrawLine(Pen1, lf_X, lf_Y + 15 + (PCT_7 * 4), lf_X + 765, lf_Y + 15 + (PCT_7 * 4))

      Font1 = New Font("Arial", 9, FontStyle.Regular)
      FontB = New Font("Arial", 9, FontStyle.Bold)

      .DrawString("1", FontB, Brush1, lf_X + 3, lf_Y + 17 + (PCT_7 * 4))
      .DrawString("Gross FUTA tax. (Multiply the wages from Part I, Line 5, by .062)", Font1, Brush1, lf_X + 30, lf_Y + 17 + (PCT_7 * 4))
      clsFormSupport.DrawDottedLine(ao_Graphics, lf_X + 405, lf_X + 595, lf_Y + 17 + (PCT_7 * 4))

      .DrawLine(Pen1, lf_X + 595, lf_Y + 15 + (PCT_7 * 5), lf_X + 765, lf_Y + 15 + (PCT_7 * 5))
      .DrawLine(Pen1, lf_X + 595, lf_Y + 15 + (PCT_7 * 4), lf_X + 595, lf_Y + 15 + (PCT_7 * 6))
      .DrawLine(Pen1, lf_X + 625, lf_Y + 15 + (PCT_7 * 4), lf_X + 625, lf_Y + 15 + (PCT_7 * 6))
      .DrawLine(Pen1, lf_X + 735, lf_Y + 15 + (PCT_7 * 4), lf_X + 735, lf_Y + 15 + (PCT_7 * 6))

      .DrawString("1", FontB, Brush1, lf_X + 605, lf_Y + 17 + (PCT_7 * 4))
      ' Drawn after the verticals, so it paints over them within row 5 and leaves that cell a
      ' plain gray block.
      .FillRectangle(BrushF, lf_X + 595, lf_Y + 15 + (PCT_7 * 5), 170, PCT_7)

      .DrawString("2", FontB, Brush1, lf_X + 3, lf_Y + 17 + (PCT_7 * 5))
      .DrawString("Maximum credit. (Multiply the wages from Part I, LIne 5, by .054)", Font1, Brush1, lf_X + 30, lf_Y + 17 + (PCT_7 * 5))
      clsFormSupport.DrawDottedLine(ao_Graphics, lf_X + 405, lf_X + 425, lf_Y + 17 + (PCT_7 * 5))
      .DrawLine(Pen1, lf_X + 425, lf_Y + 15 + (PCT_7 * 5), lf_X + 425, lf_Y + 15 + (PCT_7 * 6))
      .DrawString("2", FontB, Brush1, lf_X + 434, lf_Y + 17 + (PCT_7 * 5))
      .DrawLine(Pen1, lf_X + 455, lf_Y + 15 + (PCT_7 * 5), lf_X + 455, lf_Y + 15 + (PCT_7 * 6))
      .DrawLine(Pen1, lf_X + 565, lf_Y + 15 + (PCT_7 * 5), lf_X + 565, lf_Y + 15 + (PCT_7 * 6))

      .DrawLine(Pen1, lf_X, lf_Y + 15 + (PCT_7 * 6), lf_X + 765, lf_Y + 15 + (PCT_7 * 6))

      .DrawString("3", FontB, Brush1, lf_X + 3, lf_Y + 17 + (PCT_7 * 6))
      .DrawString("Computation of tentative credit", Font1, Brush1, lf_X + 30, lf_Y + 17 + (PCT_7 * 6))
      .DrawString("(Note:", FontB, Brush1, lf_X + 210, lf_Y + 17 + (PCT_7 * 6))
      Font1 = New Font("Arial", 9, FontStyle.Italic)
      .DrawString("All taxpayers must complete the applicable columns)", Font1, Brush1, lf_X + 250, lf_Y + 17 + (PCT_7 * 6))

      .DrawLine(Pen1, lf_X, lf_Y + 15 + (PCT_7 * 7), lf_X + 765, lf_Y + 15 + (PCT_7 * 7))
      ' Rules at rows 10 to 16 (liV2 = 0 to 6) divide the state table body into six rows under a
      ' header spanning rows 7 to 10. The last row, 15 to 16, is the '3a Totals' row.
      For liV2 = 0 To 6
        .DrawLine(Pen1, lf_X, lf_Y + 15 + (PCT_7 * 10) + (PCT_7 * liV2), lf_X + 765, lf_Y + 15 + (PCT_7 * 10) + (PCT_7 * liV2))
      Next

      .DrawLine(Pen1, lf_X + 35, lf_Y + 15 + (PCT_7 * 7), lf_X + 35, lf_Y + 15 + (PCT_7 * 16))
      .DrawLine(Pen1, lf_X + 145, lf_Y + 15 + (PCT_7 * 7), lf_X + 145, lf_Y + 15 + (PCT_7 * 16))
      .DrawLine(Pen1, lf_X + 255, lf_Y + 15 + (PCT_7 * 7), lf_X + 255, lf_Y + 15 + (PCT_7 * 15))
      .DrawLine(Pen1, lf_X + 335, lf_Y + 15 + (PCT_7 * 9), lf_X + 335, lf_Y + 15 + (PCT_7 * 15))

      ' Horizontal rule under '(d) State experience rate period', drawn only across that column
      ' (255 to 415) to separate the heading from the From/To labels on row 9.
      .DrawLine(Pen1, lf_X + 255, lf_Y + 15 + (PCT_7 * 9), lf_X + 415, lf_Y + 15 + (PCT_7 * 9))

      .DrawLine(Pen1, lf_X + 415, lf_Y + 15 + (PCT_7 * 7), lf_X + 415, lf_Y + 15 + (PCT_7 * 15))
      .DrawLine(Pen1, lf_X + 455, lf_Y + 15 + (PCT_7 * 7), lf_X + 455, lf_Y + 15 + (PCT_7 * 15))
      .DrawLine(Pen1, lf_X + 535, lf_Y + 15 + (PCT_7 * 7), lf_X + 535, lf_Y + 15 + (PCT_7 * 15))
      .DrawLine(Pen1, lf_X + 625, lf_Y + 15 + (PCT_7 * 7), lf_X + 625, lf_Y + 15 + (PCT_7 * 28))
      .DrawLine(Pen1, lf_X + 705, lf_Y + 15 + (PCT_7 * 7), lf_X + 705, lf_Y + 15 + (PCT_7 * 16))

      ' Headings (a) to (i) each use a font between 6.2 and 7 points, sized to fit the column
      ' width. Each heading is stacked in three or four lines about 10 to 11 units apart within
      ' rows 7 to 10.
      Font1 = New Font("Arial", 6.7, FontStyle.Regular)
      FontB = New Font("Arial", 7, FontStyle.Bold)
      .DrawString("(a)", FontB, Brush1, lf_X + 10, lf_Y + 18 + (PCT_7 * 7))
      .DrawString("Name", Font1, Brush1, lf_X + 2, lf_Y + 29 + (PCT_7 * 7))
      .DrawString("of", Font1, Brush1, lf_X + 10, lf_Y + 40 + (PCT_7 * 7))
      .DrawString("state", Font1, Brush1, lf_X + 4, lf_Y + 51 + (PCT_7 * 7))

      Font1 = New Font("Arial", 6.6, FontStyle.Regular)
      .DrawString("(b)", FontB, Brush1, lf_X + 80, lf_Y + 18 + (PCT_7 * 7))
      .DrawString("State reporting number(s)", Font1, Brush1, lf_X + 36, lf_Y + 29 + (PCT_7 * 7))
      .DrawString("as shown on employer's", Font1, Brush1, lf_X + 37, lf_Y + 40 + (PCT_7 * 7))
      .DrawString("state contribution returns", Font1, Brush1, lf_X + 36, lf_Y + 51 + (PCT_7 * 7))

      Font1 = New Font("Arial", 6.7, FontStyle.Regular)
      .DrawString("(c)", FontB, Brush1, lf_X + 193, lf_Y + 22 + (PCT_7 * 7))
      .DrawString("Taxable payroll", Font1, Brush1, lf_X + 165, lf_Y + 33 + (PCT_7 * 7))
      .DrawString("(as defined in state act)", Font1, Brush1, lf_X + 149, lf_Y + 44 + (PCT_7 * 7))

      Font1 = New Font("Arial", 7, FontStyle.Regular)
      .DrawString("(d)", FontB, Brush1, lf_X + 326, lf_Y + 22 + (PCT_7 * 7))
      .DrawString("State experience rate period", Font1, Brush1, lf_X + 274, lf_Y + 33 + (PCT_7 * 7))
      .DrawString("From", Font1, Brush1, lf_X + 285, lf_Y + 18 + (PCT_7 * 9))
      .DrawString("To", Font1, Brush1, lf_X + 365, lf_Y + 18 + (PCT_7 * 9))

      Font1 = New Font("Arial", 6.5, FontStyle.Regular)
      .DrawString("(e)", FontB, Brush1, lf_X + 427, lf_Y + 17 + (PCT_7 * 7))
      .DrawString("State ex-", Font1, Brush1, lf_X + 416, lf_Y + 29 + (PCT_7 * 7))
      .DrawString("perience", Font1, Brush1, lf_X + 416, lf_Y + 40 + (PCT_7 * 7))
      .DrawString("Rate", Font1, Brush1, lf_X + 423, lf_Y + 51 + (PCT_7 * 7))

      Font1 = New Font("Arial", 6.4, FontStyle.Regular)
      .DrawString("(f)", FontB, Brush1, lf_X + 487, lf_Y + 18 + (PCT_7 * 7))
      .DrawString("Contributions if", Font1, Brush1, lf_X + 462, lf_Y + 28 + (PCT_7 * 7))
      .DrawString("rate had been 5.4%", Font1, Brush1, lf_X + 456, lf_Y + 38 + (PCT_7 * 7))
      .DrawString("(col.(c) x .054)", Font1, Brush1, lf_X + 464, lf_Y + 48 + (PCT_7 * 7))

      Font1 = New Font("Arial", 6.4, FontStyle.Regular)
      .DrawString("(g)", FontB, Brush1, lf_X + 569, lf_Y + 19 + (PCT_7 * 7))
      .DrawString("Contributions", Font1, Brush1, lf_X + 550, lf_Y + 29 + (PCT_7 * 7))
      .DrawString("payable at experience", Font1, Brush1, lf_X + 536, lf_Y + 39 + (PCT_7 * 7))
      .DrawString("rate (col.(c) x col. (e))", Font1, Brush1, lf_X + 536, lf_Y + 49 + (PCT_7 * 7))

      Font1 = New Font("Arial", 6.2, FontStyle.Regular)
      .DrawString("(h)", FontB, Brush1, lf_X + 657, lf_Y + 19 + (PCT_7 * 7))
      .DrawString("Additional credit", Font1, Brush1, lf_X + 634, lf_Y + 29 + (PCT_7 * 7))
      .DrawString("(col.(f) minus col.(g))", Font1, Brush1, lf_X + 625, lf_Y + 39 + (PCT_7 * 7))
      .DrawString("If 0 or less, enter -0-", Font1, Brush1, lf_X + 625, lf_Y + 49 + (PCT_7 * 7))

      Font1 = New Font("Arial", 6.2, FontStyle.Regular)
      .DrawString("(i)", FontB, Brush1, lf_X + 734, lf_Y + 19 + (PCT_7 * 7))
      .DrawString("Contributions", Font1, Brush1, lf_X + 710, lf_Y + 29 + (PCT_7 * 7))
      .DrawString("paid to state by", Font1, Brush1, lf_X + 708, lf_Y + 39 + (PCT_7 * 7))
      .DrawString("940 due date", Font1, Brush1, lf_X + 710, lf_Y + 49 + (PCT_7 * 7))

      ' Shades the totals row across columns (b) to (g), x + 145 to 624, leaving (h) and (i) open.
      ' The height PCT_7 - 1 stops one unit short so the row-16 rule drawn earlier stays visible.
      .FillRectangle(BrushF, lf_X + 145, lf_Y + 15 + (PCT_7 * 15), 479, PCT_7 - 1)

      Font1 = New Font("Arial", 8, FontStyle.Regular)
      FontB = New Font("Arial", 9, FontStyle.Bold)

      ' 3a and 3b use an 8-point regular Font1 with a 9-point bold FontB. Font1 returns to 9 point
      ' before the 3b text.
      .DrawString("3a", FontB, Brush1, lf_X + 5, lf_Y + 17 + (PCT_7 * 15))
      .DrawString("Totals", Font1, Brush1, lf_X + 38, lf_Y + 18 + (PCT_7 * 15))
      clsFormSupport.DrawDottedLine(ao_Graphics, lf_X + 70, lf_X + 130, lf_Y + 17 + (PCT_7 * 15))
      clsFormSupport.DrawTriangle(ao_Graphics, lf_X + 130, lf_Y + 17 + (PCT_7 * 15), 8)

      Font1 = New Font("Arial", 9, FontStyle.Regular)
      .DrawString("3b", FontB, Brush1, lf_X + 5, lf_Y + 17 + (PCT_7 * 16))
      .DrawString("Total tentative credit", FontB, Brush1, lf_X + 36, lf_Y + 17 + (PCT_7 * 16))
      .DrawString("(add line 3a, columns (h) and (i) only - for late payments, also see the", Font1, Brush1, lf_X + 170, lf_Y + 17 + (PCT_7 * 16))
      .DrawString("instructions for Part II, line 6)", Font1, Brush1, lf_X + 36, lf_Y + 17 + (PCT_7 * 17))

      .DrawLine(Pen1, lf_X + 595, lf_Y + 15 + (PCT_7 * 16), lf_X + 595, lf_Y + 15 + (PCT_7 * 28))
      .DrawLine(Pen1, lf_X + 735, lf_Y + 15 + (PCT_7 * 16), lf_X + 735, lf_Y + 15 + (PCT_7 * 28))

      clsFormSupport.DrawDottedLine(ao_Graphics, lf_X + 210, lf_X + 560, lf_Y + 17 + (PCT_7 * 17))
      clsFormSupport.DrawTriangle(ao_Graphics, lf_X + 570, lf_Y + 17 + (PCT_7 * 17), 8)

      .DrawString("3b", FontB, Brush1, lf_X + 603, lf_Y + 17 + (PCT_7 * 17))

      .DrawLine(Pen1, lf_X, lf_Y + 15 + (PCT_7 * 18), lf_X + 765, lf_Y + 15 + (PCT_7 * 18))
      .DrawString("4", FontB, Brush1, lf_X + 5, lf_Y + 17 + (PCT_7 * 18))
      .DrawString("Credit:", FontB, Brush1, lf_X + 36, lf_Y + 20 + (PCT_7 * 18))
      .DrawString("Enter the smaller of the amount from Part II, line 2 or line 3b; or the amount from the", Font1, Brush1, lf_X + 79, lf_Y + 20 + (PCT_7 * 18))
      .DrawString("worksheet on page 7 of the separate instructions", Font1, Brush1, lf_X + 36, lf_Y + 18 + (PCT_7 * 19))
      clsFormSupport.DrawDottedLine(ao_Graphics, lf_X + 320, lf_X + 590, lf_Y + 17 + (PCT_7 * 19))
      .DrawString("4", FontB, Brush1, lf_X + 605, lf_Y + 17 + (PCT_7 * 19))

      .DrawLine(Pen1, lf_X + 595, lf_Y + 15 + (PCT_7 * 20), lf_X + 765, lf_Y + 15 + (PCT_7 * 20))
      .DrawString("5", FontB, Brush1, lf_X + 5, lf_Y + 17 + (PCT_7 * 20))
      .DrawString("Enter the amount from Part I, line 7:", Font1, Brush1, lf_X + 36, lf_Y + 20 + (PCT_7 * 20))
      clsFormSupport.DrawDottedLine(ao_Graphics, lf_X + 240, lf_X + 590, lf_Y + 17 + (PCT_7 * 20))
      .DrawString("5", FontB, Brush1, lf_X + 605, lf_Y + 17 + (PCT_7 * 20))

      .DrawLine(Pen1, lf_X + 595, lf_Y + 15 + (PCT_7 * 21), lf_X + 765, lf_Y + 15 + (PCT_7 * 21))
      .DrawString("6", FontB, Brush1, lf_X + 5, lf_Y + 20 + (PCT_7 * 21))
      .DrawString("Credit allowable:", FontB, Brush1, lf_X + 36, lf_Y + 20 + (PCT_7 * 21))
      .DrawString("(subtract line 5 from line 4). If zero or less, enter ''-0-''", Font1, Brush1, lf_X + 140, lf_Y + 20 + (PCT_7 * 21))
      clsFormSupport.DrawDottedLine(ao_Graphics, lf_X + 450, lf_X + 590, lf_Y + 17 + (PCT_7 * 21))
      .DrawString("6", FontB, Brush1, lf_X + 605, lf_Y + 17 + (PCT_7 * 21))

      .DrawLine(Pen1, lf_X + 595, lf_Y + 15 + (PCT_7 * 22), lf_X + 765, lf_Y + 15 + (PCT_7 * 22))
      .DrawString("7", FontB, Brush1, lf_X + 5, lf_Y + 17 + (PCT_7 * 22))
      .DrawString("Total FUTA tax", FontB, Brush1, lf_X + 36, lf_Y + 17 + (PCT_7 * 22))
      .DrawString("(subtract line 6 from line 1). If the result is over $500, also complete Part III", Font1, Brush1, lf_X + 125, lf_Y + 17 + (PCT_7 * 22))
      clsFormSupport.DrawDottedLine(ao_Graphics, lf_X + 560, lf_X + 590, lf_Y + 17 + (PCT_7 * 22))
      .DrawString("7", FontB, Brush1, lf_X + 605, lf_Y + 17 + (PCT_7 * 22))

      .DrawLine(Pen1, lf_X + 595, lf_Y + 15 + (PCT_7 * 23), lf_X + 765, lf_Y + 15 + (PCT_7 * 23))
      .DrawString("8", FontB, Brush1, lf_X + 5, lf_Y + 17 + (PCT_7 * 23))
      .DrawString("Total FUTA tax deposited for the year, including any overpayment applied from a prior year", Font1, Brush1, lf_X + 36, lf_Y + 17 + (PCT_7 * 23))
      clsFormSupport.DrawDottedLine(ao_Graphics, lf_X + 560, lf_X + 590, lf_Y + 17 + (PCT_7 * 23))
      .DrawString("8", FontB, Brush1, lf_X + 605, lf_Y + 17 + (PCT_7 * 23))

      .DrawLine(Pen1, lf_X + 595, lf_Y + 15 + (PCT_7 * 24), lf_X + 765, lf_Y + 15 + (PCT_7 * 24))
      .DrawString("9", FontB, Brush1, lf_X + 5, lf_Y + 17 + (PCT_7 * 24))
      .DrawString("Balance due", FontB, Brush1, lf_X + 36, lf_Y + 17 + (PCT_7 * 24))
      ' The doubled double quote inside the literal prints as a single double-quote mark after
      ' Treasury.
      .DrawString("(subtract line 8 from line 7). Pay to the ''United States Treasury."" If you owe more", Font1, Brush1, lf_X + 120, lf_Y + 17 + (PCT_7 * 24))
      .DrawString("than $500, see", Font1, Brush1, lf_X + 36, lf_Y + 17 + (PCT_7 * 25))
      .DrawString("Depositing FUTA Tax", FontB, Brush1, lf_X + 125, lf_Y + 17 + (PCT_7 * 25))
      .DrawString("on page 3 of the separate instructions", Font1, Brush1, lf_X + 255, lf_Y + 17 + (PCT_7 * 25))
      clsFormSupport.DrawDottedLine(ao_Graphics, lf_X + 480, lf_X + 570, lf_Y + 17 + (PCT_7 * 25))
      clsFormSupport.DrawTriangle(ao_Graphics, lf_X + 570, lf_Y + 18 + (PCT_7 * 25), 8)
      .DrawString("9", FontB, Brush1, lf_X + 605, lf_Y + 17 + (PCT_7 * 25))

      .DrawLine(Pen1, lf_X + 595, lf_Y + 15 + (PCT_7 * 26), lf_X + 765, lf_Y + 15 + (PCT_7 * 26))
      .DrawString("10", FontB, Brush1, lf_X, lf_Y + 17 + (PCT_7 * 26))
      .DrawString("Overpayment", FontB, Brush1, lf_X + 36, lf_Y + 17 + (PCT_7 * 26))
      .DrawString("(subtract line 7 from line 8). Check if it is to be:", Font1, Brush1, lf_X + 125, lf_Y + 17 + (PCT_7 * 26))
      .DrawRectangle(Pen1, lf_X + 420, lf_Y + 20 + (PCT_7 * 26), PCT_2_5, PCT_2_5)
      .DrawString("Applied to next return", FontB, Brush1, lf_X + 440, lf_Y + 17 + (PCT_7 * 26))
      .DrawString("or", Font1, Brush1, lf_X + 36, lf_Y + 16 + (PCT_7 * 27))
      .DrawRectangle(Pen1, lf_X + 55, lf_Y + 16 + (PCT_7 * 27), PCT_2_5, PCT_2_5)
      .DrawString("Refunded", FontB, Brush1, lf_X + 72, lf_Y + 16 + (PCT_7 * 27))
      clsFormSupport.DrawDottedLine(ao_Graphics, lf_X + 150, lf_X + 570, lf_Y + 17 + (PCT_7 * 27))
      clsFormSupport.DrawTriangle(ao_Graphics, lf_X + 570, lf_Y + 17 + (PCT_7 * 27), 8)
      .DrawString("10", FontB, Brush1, lf_X + 603, lf_Y + 17 + (PCT_7 * 27))

      ' Part III
      .DrawLine(Pen1, lf_X, lf_Y + 15 + (PCT_7 * 28), lf_X + 765, lf_Y + 15 + (PCT_7 * 28))

      .FillRectangle(Brush1, lf_X, lf_Y + 25 + (PCT_7 * 28), 50, PCT_7)

      Font1 = New Font("Arial", 10, FontStyle.Regular)
      FontB = New Font("Arial", 10, FontStyle.Bold)
      Brush1 = New SolidBrush(Color.White)
      .DrawString("Part III", FontB, Brush1, lf_X + 2, lf_Y + 24 + (PCT_7 * 28))
      Brush1 = New SolidBrush(Color.Black)
      .DrawString("Record of Quarterly Federal Unemployment Tax Liability", FontB, Brush1, lf_X + 68, lf_Y + 16 + (PCT_7 * 28))
      .DrawString("(Do not include state liability.)", Font1, Brush1, lf_X + 450, lf_Y + 16 + (PCT_7 * 28))

      ' 'Complete only if' ends the heading row at x + 635, and the sentence continues at x + 68
      ' on row 29.
      .DrawString("Complete only if", FontB, Brush1, lf_X + 635, lf_Y + 16 + (PCT_7 * 28))
      .DrawString("line 7 is over $500.", FontB, Brush1, lf_X + 68, lf_Y + 15 + (PCT_7 * 29))
      .DrawString("See page 6 of the separate instructions.", Font1, Brush1, lf_X + 200, lf_Y + 15 + (PCT_7 * 29))

      ' Three full-width rules at rows 30, 31 and 32 form one heading row and one entry row for
      ' the quarterly liability.
      .DrawLine(Pen1, lf_X, lf_Y + 15 + (PCT_7 * 30), lf_X + 765, lf_Y + 15 + (PCT_7 * 30))
      .DrawLine(Pen1, lf_X, lf_Y + 15 + (PCT_7 * 31), lf_X + 765, lf_Y + 15 + (PCT_7 * 31))
      .DrawLine(Pen1, lf_X, lf_Y + 15 + (PCT_7 * 32), lf_X + 765, lf_Y + 15 + (PCT_7 * 32))

      ' Dividers at x + 95 + 130 * liV2 for liV2 = 0 to 4, that is 95, 225, 355, 485 and 615,
      ' split the two rows into six columns: the row label, four quarters and the yearly total.
      For liV2 = 0 To 4
        .DrawLine(Pen1, lf_X + 95 + (130 * liV2), lf_Y + 15 + (PCT_7 * 30), lf_X + 95 + (130 * liV2), lf_Y + 15 + (PCT_7 * 32))
      Next

      Font1 = New Font("Arial", 7.7, FontStyle.Regular)
      .DrawString("Quarter", Font1, Brush1, lf_X + 28, lf_Y + 18 + (PCT_7 * 30))
      .DrawString("First (Jan. 1 - Mar. 31)", Font1, Brush1, lf_X + 105, lf_Y + 18 + (PCT_7 * 30))
      .DrawString("Second (Apr. 1 - Jun. 30)", Font1, Brush1, lf_X + 229, lf_Y + 18 + (PCT_7 * 30))
      .DrawString("Third (Jul. 1 - Sept. 30)", Font1, Brush1, lf_X + 363, lf_Y + 18 + (PCT_7 * 30))
      .DrawString("Fourth (Oct. 1 - Dec. 31)", Font1, Brush1, lf_X + 490, lf_Y + 18 + (PCT_7 * 30))
      .DrawString("Total for year", Font1, Brush1, lf_X + 650, lf_Y + 18 + (PCT_7 * 30))

      .DrawString("Liability for quarter", Font1, Brush1, lf_X, lf_Y + 18 + (PCT_7 * 31))

      ' The designee box spans rows 32 to 35, with a vertical at x + 75 separating the 'Third
      ' Party Designee' label from its fields.
      .DrawLine(Pen1, lf_X, lf_Y + 15 + (PCT_7 * 35), lf_X + 765, lf_Y + 15 + (PCT_7 * 35))
      .DrawLine(Pen1, lf_X + 75, lf_Y + 15 + (PCT_7 * 32), lf_X + 75, lf_Y + 15 + (PCT_7 * 35))

      'Area 1
      Font1 = New Font("Arial", 9, FontStyle.Bold)
      ' The three label lines start 2 units left of the margin and are 15 units apart.
      .DrawString("Third", Font1, Brush1, lf_X - 2, lf_Y + 17 + (PCT_7 * 32))
      .DrawString("Party", Font1, Brush1, lf_X - 2, lf_Y + 32 + (PCT_7 * 32))
      .DrawString("Designee", Font1, Brush1, lf_X - 2, lf_Y + 47 + (PCT_7 * 32))

      'Area 2 (within area 1)
      Font1 = New Font("Arial", 7, FontStyle.Regular)
      .DrawString("Do you want to allow another person to discuss this return with the IRS (see separate instructions)?", Font1, Brush1, lf_X + 85, lf_Y + 18 + (PCT_7 * 32))
      ' These 11-unit boxes, slightly smaller than PCT_2_5, sit right after the question text at x
      ' + 536 and x + 703.
      .DrawRectangle(Pen1, lf_X + 536, lf_Y + 18 + (PCT_7 * 32), 11, 11)
      Font1 = New Font("Arial", 7, FontStyle.Bold)
      .DrawString("Yes.", Font1, Brush1, lf_X + 555, lf_Y + 18 + (PCT_7 * 32))
      Font1 = New Font("Arial", 7, FontStyle.Regular)
      .DrawString("Complete the following.", Font1, Brush1, lf_X + 580, lf_Y + 18 + (PCT_7 * 32))
      .DrawRectangle(Pen1, lf_X + 703, lf_Y + 18 + (PCT_7 * 32), 11, 11)
      Font1 = New Font("Arial", 7, FontStyle.Bold)
      .DrawString("No", Font1, Brush1, lf_X + 718, lf_Y + 18 + (PCT_7 * 32))

      'Area 3
      Font1 = New Font("Arial", 7, FontStyle.Regular)
      .DrawString("Designee's", Font1, Brush1, lf_X + 85, lf_Y + 38 + (PCT_7 * 32))
      .DrawString("Name", Font1, Brush1, lf_X + 85, lf_Y + 50 + (PCT_7 * 32))
      clsFormSupport.DrawTriangle(ao_Graphics, lf_X + 130, lf_Y + 50 + (PCT_7 * 32), 8)

      .DrawString("Phone", Font1, Brush1, lf_X + 355, lf_Y + 38 + (PCT_7 * 32))
      .DrawString("no.", Font1, Brush1, lf_X + 355, lf_Y + 50 + (PCT_7 * 32))
      clsFormSupport.DrawTriangle(ao_Graphics, lf_X + 385, lf_Y + 50 + (PCT_7 * 32), 8)
      Font1 = New Font("Arial", 7, FontStyle.Regular)
      .DrawString("(           )", Font1, Brush1, lf_X + 405, lf_Y + 50 + (PCT_7 * 32))

      .DrawString("Personal identification", Font1, Brush1, lf_X + 555, lf_Y + 38 + (PCT_7 * 32))
      .DrawString("number (PIN)", Font1, Brush1, lf_X + 555, lf_Y + 50 + (PCT_7 * 32))
      clsFormSupport.DrawTriangle(ao_Graphics, lf_X + 650, lf_Y + 50 + (PCT_7 * 32), 8)
      .DrawRectangle(Pen1, lf_X + 665, lf_Y + 45 + (PCT_7 * 32), 100, PCT_7)
      ' PIN box: a 100-wide rectangle from x + 665, split by verticals at 685, 705, 725 and 745
      ' (liV2 = 1 to 4) into five 20-unit cells.
      For liV2 = 1 To 4
        .DrawLine(Pen1, lf_X + 665 + (liV2 * 20), lf_Y + 45 + (PCT_7 * 32), lf_X + 665 + (liV2 * 20), lf_Y + 45 + (PCT_7 * 33))
      Next

      Font1 = New Font("Arial", 6.9, FontStyle.Regular)
      .DrawString("Under penalties of perjury, I declare that I have examined this return, Including accompanying schedules and statements, and to the best of my knowledge and belief, it is", Font1, Brush1, lf_X, lf_Y + 18 + (PCT_7 * 35))
      .DrawString("true, correct, and complete, and that no part of any payment made to a state unemployment fund claimed as a credit was, or is to be, deducted from the payments to employees.", Font1, Brush1, lf_X, lf_Y + 30 + (PCT_7 * 35))

      Font1 = New Font("Arial", 7, FontStyle.Bold)
      .DrawString("Signature", Font1, Brush1, lf_X, lf_Y + 18 + (PCT_7 * 39))
      ' Each signature-row label is followed by a size-7 arrow placed just past the label's end (x
      ' + 52, 380 and 623).
      clsFormSupport.DrawTriangle(ao_Graphics, lf_X + 52, lf_Y + 18 + (PCT_7 * 39), 7)
      .DrawString("Title (Owner, etc.)", Font1, Brush1, lf_X + 290, lf_Y + 18 + (PCT_7 * 39))
      clsFormSupport.DrawTriangle(ao_Graphics, lf_X + 380, lf_Y + 18 + (PCT_7 * 39), 7)
      .DrawString("Date", Font1, Brush1, lf_X + 595, lf_Y + 18 + (PCT_7 * 39))
      clsFormSupport.DrawTriangle(ao_Graphics, lf_X + 623, lf_Y + 18 + (PCT_7 * 39), 7)

      .DrawLine(Pen1, lf_X, lf_Y + 15 + (PCT_7 * 40), lf_X + 765, lf_Y + 15 + (PCT_7 * 40))
      ' Footer tag 'Form 940 (year)', laid out like page 1's, under the row-40 rule.
      .DrawString("Form", Font1, Brush1, lf_X + 671, lf_Y + 22 + (PCT_7 * 40))
      .DrawString("(" & as_Year & ")", Font1, Brush1, lf_X + 730, lf_Y + 22 + (PCT_7 * 40))
      Font1 = New Font("Arial", 10, FontStyle.Bold)
      .DrawString("940", Font1, Brush1, lf_X + 701, lf_Y + 19 + (PCT_7 * 40))
    End With

  End Sub

  ''' <summary>
  ''' Draw overrun section of part II
  ''' </summary>
  Public Shared Sub DrawForm940_Overrun(ByVal ao_Graphics As Graphics, _
                                        ByVal ao_Offset As Point, _
                                        ByVal ai_LineCount As Integer)

    Const PCT_7 As Single = 16.66667
    Const PCT_2_5 As Single = 12.5
    Dim Brush1 As Brush
    Dim liV2 As Integer
    Dim Font1, FontB As Font
    Dim Pen1, Pen1D, Pen2 As Pen
    Dim la_Points(2) As Point

    Pen1 = New Pen(Color.Black)
    Pen1D = New Pen(Color.Black)
    Pen1D.DashStyle = DashStyle.Dot
    Pen2 = New Pen(Color.Black)
    Pen2.Width = 2

    Brush1 = New SolidBrush(Color.Black)


    ' Same origin as the other pages, with rows anchored at lf_Y + 15 as on page 2. The table
    ' header starts at row 1 rather than row 7, so every table y here is page 2's minus PCT_7 * 6
    ' = 100 units.
    Dim lf_X As Single = ao_Offset.X + 15
    Dim lf_Y As Single = ao_Offset.Y + 31 - 25

    With ao_Graphics
      Font1 = New Font("Arial", 10, FontStyle.Regular)
      FontB = New Font("Arial", 10, FontStyle.Bold)
      ' Continuation title in 10-point bold, followed by a rule at y + 15 and the 'Computation of
      ' tentative credit' row between that rule and row 1.
      .DrawString("Form 940, Part II, Continued", FontB, Brush1, lf_X, lf_Y)

      .DrawLine(Pen1, lf_X, lf_Y + 15, lf_X + 765, lf_Y + 15)

      .DrawString("3", FontB, Brush1, lf_X + 3, lf_Y + 17)
      .DrawString("Computation of tentative credit", Font1, Brush1, lf_X + 30, lf_Y + 17)

      .DrawLine(Pen1, lf_X, lf_Y + 15 + (PCT_7), lf_X + 765, lf_Y + 15 + (PCT_7))

      ' Draws ai_LineCount + 1 rules at rows 4 through 4 + ai_LineCount, giving ai_LineCount body
      ' rows under the three-row header. For ai_LineCount = 3 the rules fall at rows 4 to 7, the
      ' last at y + 15 + 116.7 ≈ y + 131.7. With 0, only the header's bottom rule is drawn; a
      ' negative count skips the loop.
      For liV2 = 0 To ai_LineCount
        .DrawLine(Pen1, lf_X, lf_Y + 15 + (PCT_7 * 4) + (PCT_7 * liV2), lf_X + 765, lf_Y + 15 + (PCT_7 * 4) + (PCT_7 * liV2))
      Next

      ' All verticals end at the last rule, row 4 + ai_LineCount. There is no totals row here, so
      ' columns 255 to 535 are not cut short as on page 2. With a negative count the end point
      ' lies above the start and the lines run upward into the header.
      .DrawLine(Pen1, lf_X + 35, lf_Y + 15 + (PCT_7 * 1), lf_X + 35, lf_Y + 15 + (PCT_7 * (4 + ai_LineCount)))
      .DrawLine(Pen1, lf_X + 145, lf_Y + 15 + (PCT_7 * 1), lf_X + 145, lf_Y + 15 + (PCT_7 * (4 + ai_LineCount)))
      .DrawLine(Pen1, lf_X + 255, lf_Y + 15 + (PCT_7 * 1), lf_X + 255, lf_Y + 15 + (PCT_7 * (4 + ai_LineCount)))
      .DrawLine(Pen1, lf_X + 335, lf_Y + 15 + (PCT_7 * 3), lf_X + 335, lf_Y + 15 + (PCT_7 * (4 + ai_LineCount)))

      ' Splits heading (d) from its From/To sub-columns, as on page 2, at row 3 instead of row 9.
      .DrawLine(Pen1, lf_X + 255, lf_Y + 15 + (PCT_7 * 3), lf_X + 415, lf_Y + 15 + (PCT_7 * 3))

      .DrawLine(Pen1, lf_X + 415, lf_Y + 15 + (PCT_7 * 1), lf_X + 415, lf_Y + 15 + (PCT_7 * (4 + ai_LineCount)))
      .DrawLine(Pen1, lf_X + 455, lf_Y + 15 + (PCT_7 * 1), lf_X + 455, lf_Y + 15 + (PCT_7 * (4 + ai_LineCount)))
      .DrawLine(Pen1, lf_X + 535, lf_Y + 15 + (PCT_7 * 1), lf_X + 535, lf_Y + 15 + (PCT_7 * (4 + ai_LineCount)))
      .DrawLine(Pen1, lf_X + 625, lf_Y + 15 + (PCT_7 * 1), lf_X + 625, lf_Y + 15 + (PCT_7 * (4 + ai_LineCount)))
      .DrawLine(Pen1, lf_X + 705, lf_Y + 15 + (PCT_7 * 1), lf_X + 705, lf_Y + 15 + (PCT_7 * (4 + ai_LineCount)))

      ' The column headings repeat page 2's at row 1 instead of row 7, at the same x positions and
      ' font sizes. A layout change to one copy has to be made in the other by hand.
      Font1 = New Font("Arial", 6.7, FontStyle.Regular)
      FontB = New Font("Arial", 7, FontStyle.Bold)
      .DrawString("(a)", FontB, Brush1, lf_X + 10, lf_Y + 18 + (PCT_7 * 1))
      .DrawString("Name", Font1, Brush1, lf_X + 2, lf_Y + 29 + (PCT_7 * 1))
      .DrawString("of", Font1, Brush1, lf_X + 10, lf_Y + 40 + (PCT_7 * 1))
      .DrawString("state", Font1, Brush1, lf_X + 4, lf_Y + 51 + (PCT_7 * 1))

      Font1 = New Font("Arial", 6.6, FontStyle.Regular)
      .DrawString("(b)", FontB, Brush1, lf_X + 80, lf_Y + 18 + (PCT_7 * 1))
      .DrawString("State reporting number(s)", Font1, Brush1, lf_X + 36, lf_Y + 29 + (PCT_7 * 1))
      .DrawString("as shown on employer's", Font1, Brush1, lf_X + 37, lf_Y + 40 + (PCT_7 * 1))
      .DrawString("state contribution returns", Font1, Brush1, lf_X + 36, lf_Y + 51 + (PCT_7 * 1))

      Font1 = New Font("Arial", 6.7, FontStyle.Regular)
      .DrawString("(c)", FontB, Brush1, lf_X + 193, lf_Y + 22 + (PCT_7 * 1))
      .DrawString("Taxable payroll", Font1, Brush1, lf_X + 165, lf_Y + 33 + (PCT_7 * 1))
      .DrawString("(as defined in state act)", Font1, Brush1, lf_X + 149, lf_Y + 44 + (PCT_7 * 1))

      Font1 = New Font("Arial", 7, FontStyle.Regular)
      .DrawString("(d)", FontB, Brush1, lf_X + 326, lf_Y + 22 + (PCT_7 * 1))
      .DrawString("State experience rate period", Font1, Brush1, lf_X + 274, lf_Y + 33 + (PCT_7 * 1))
      .DrawString("From", Font1, Brush1, lf_X + 285, lf_Y + 18 + (PCT_7 * 3))
      .DrawString("To", Font1, Brush1, lf_X + 365, lf_Y + 18 + (PCT_7 * 3))

      Font1 = New Font("Arial", 6.5, FontStyle.Regular)
      .DrawString("(e)", FontB, Brush1, lf_X + 427, lf_Y + 17 + (PCT_7 * 1))
      .DrawString("State ex-", Font1, Brush1, lf_X + 416, lf_Y + 29 + (PCT_7 * 1))
      .DrawString("perience", Font1, Brush1, lf_X + 416, lf_Y + 40 + (PCT_7 * 1))
      .DrawString("Rate", Font1, Brush1, lf_X + 423, lf_Y + 51 + (PCT_7 * 1))

      Font1 = New Font("Arial", 6.4, FontStyle.Regular)
      .DrawString("(f)", FontB, Brush1, lf_X + 487, lf_Y + 18 + (PCT_7 * 1))
      .DrawString("Contributions if", Font1, Brush1, lf_X + 462, lf_Y + 28 + (PCT_7 * 1))
      .DrawString("rate had been 5.4%", Font1, Brush1, lf_X + 456, lf_Y + 38 + (PCT_7 * 1))
      .DrawString("(col.(c) x .054)", Font1, Brush1, lf_X + 464, lf_Y + 48 + (PCT_7 * 1))

      Font1 = New Font("Arial", 6.4, FontStyle.Regular)
      .DrawString("(g)", FontB, Brush1, lf_X + 569, lf_Y + 19 + (PCT_7 * 1))
      .DrawString("Contributions", Font1, Brush1, lf_X + 550, lf_Y + 29 + (PCT_7 * 1))
      .DrawString("payable at experience", Font1, Brush1, lf_X + 536, lf_Y + 39 + (PCT_7 * 1))
      .DrawString("rate (col.(c) x col. (e))", Font1, Brush1, lf_X + 536, lf_Y + 49 + (PCT_7 * 1))

      Font1 = New Font("Arial", 6.4, FontStyle.Regular)
      .DrawString("(h)", FontB, Brush1, lf_X + 657, lf_Y + 19 + (PCT_7 * 1))
      .DrawString("Additional credit", Font1, Brush1, lf_X + 634, lf_Y + 29 + (PCT_7 * 1))
      .DrawString("col.(f) minus col.(g)", Font1, Brush1, lf_X + 626, lf_Y + 39 + (PCT_7 * 1))
      .DrawString("If 0 or less, enter -0-", Font1, Brush1, lf_X + 625, lf_Y + 49 + (PCT_7 * 1))

      Font1 = New Font("Arial", 6.2, FontStyle.Regular)
      .DrawString("(i)", FontB, Brush1, lf_X + 734, lf_Y + 19 + (PCT_7 * 1))
      .DrawString("Contributions", Font1, Brush1, lf_X + 710, lf_Y + 29 + (PCT_7 * 1))
      .DrawString("paid to state by", Font1, Brush1, lf_X + 708, lf_Y + 39 + (PCT_7 * 1))
      .DrawString("940 due date", Font1, Brush1, lf_X + 710, lf_Y + 49 + (PCT_7 * 1))

    End With

  End Sub

  ''' <summary>
  ''' Draw first page of form 940-EZ
  ''' </summary>
  Public Shared Sub DrawForm940EZ(ByVal ao_Graphics As Graphics, _
                                  ByVal ao_Offset As Point, _
                                  ByVal as_Year As String, _
                                  ByVal ab_PrintVoucher As Boolean)

    ' Same pitch constants as page 1. Here PCT_7 also sets the arm length of the corner marks,
    ' which are longer than page 1's PCT_2_5 arms.
    Const PCT_7 As Single = 16.66667
    Const PCT_2_5 As Single = 12.5
    Dim Brush1 As Brush
    Dim liV2 As Integer
    Dim Font1, FontB As Font
    Dim Pen1, Pen1D, Pen2 As Pen
    Dim la_Points(2) As Point

    Pen1 = New Pen(Color.Black)
    Pen1D = New Pen(Color.Black)
    Pen1D.DashStyle = DashStyle.Dot
    Pen2 = New Pen(Color.Black)
    Pen2.Width = 2

    Brush1 = New SolidBrush(Color.Black)

    ' Single text path reused for both the header's and the voucher's outlined '20'. It is Reset
    ' between the two uses.
    Dim lo_TextPath As New System.Drawing.Drawing2D.GraphicsPath

    Dim lf_X As Single = ao_Offset.X + 15
    Dim lf_Y As Single = ao_Offset.Y + 31 - 25

    With ao_Graphics
      ' Header laid out like page 1's but widened for '940-EZ': the form-number block ends at x +
      ' 143 and the right column starts at x + 654.
      .DrawLine(Pen1, lf_X, lf_Y + 65, lf_X + 765, lf_Y + 65)
      .DrawLine(Pen1, lf_X + 143, lf_Y, lf_X + 143, lf_Y + 65)

      Font1 = New Font("Arial", 7, FontStyle.Regular)
      .DrawString("Form", Font1, Brush1, lf_X, lf_Y + 17)
      Font1 = New Font("Arial", 24, FontStyle.Bold)
      .DrawString("940-EZ", Font1, Brush1, lf_X + 23, lf_Y - 5)
      Font1 = New Font("Arial", 6, FontStyle.Regular)
      .DrawString("Department of the Treasury", Font1, Brush1, lf_X, lf_Y + 40)
      .DrawString("Internal Revenue Service", Font1, Brush1, lf_X, lf_Y + 52)

      Font1 = New Font("Arial", 13, FontStyle.Bold)
      .DrawString("Employer's Annual Federal", Font1, Brush1, lf_X + 275, lf_Y - 3)
      .DrawString("Unemployment (FUTA) Tax Return", Font1, Brush1, lf_X + 245, lf_Y + 19)

      clsFormSupport.DrawTriangle(ao_Graphics, lf_X + 163, lf_Y + 51, 8)
      Font1 = New Font("Arial", 8, FontStyle.Bold)
      .DrawString("See the separate instructions for Form 940-EZ for information on completing this form.", Font1, Brush1, lf_X + 175, lf_Y + 51)

      .DrawLine(Pen1, lf_X + 654, lf_Y, lf_X + 654, lf_Y + 165)
      .DrawLine(Pen1, lf_X + 654, lf_Y + (PCT_7), lf_X + 765, lf_Y + (PCT_7))
      Font1 = New Font("Arial", 7, FontStyle.Regular)
      .DrawString("OMB No. 1545-1110", Font1, Brush1, lf_X + 664, lf_Y + 3)

      'Draw outlined text path
      lo_TextPath.AddString("20", New FontFamily("Arial"), _
              FontStyle.Regular, 29, _
              New Point(lf_X + 671, _
                        lf_Y + 26), _
              StringFormat.GenericDefault)
      ' Strokes the '20' outline at (x + 671, y + 26). The path still holds this figure when the
      ' voucher section begins.
      ao_Graphics.DrawPath(Pen1, lo_TextPath)

      Font1 = New Font("Arial", 22, FontStyle.Bold)
      ' Two-digit year suffix right of the hollow '20'. As on page 1, as_Year needs at least four
      ' characters or Substring throws.
      .DrawString(as_Year.Substring(2, 2), Font1, Brush1, lf_X + 705, lf_Y + 25)

      'First Part
      'Draw corners
      .DrawLine(Pen1, lf_X + 105, lf_Y + 65 + PCT_7, lf_X + 105 + PCT_7, lf_Y + 65 + PCT_7)
      ' Top-left corner mark at (x + 105, y + 65 + PCT_7 ≈ y + 81.7), with both arms PCT_7 ≈ 16.7
      ' long. The mark at x + 634 mirrors it.
      .DrawLine(Pen1, lf_X + 105, lf_Y + 65 + PCT_7, lf_X + 105, lf_Y + 65 + PCT_7 + PCT_7)
      'Draw corners
      .DrawLine(Pen1, lf_X + 634 - PCT_7, lf_Y + 65 + PCT_7, lf_X + 634, lf_Y + 65 + PCT_7)
      .DrawLine(Pen1, lf_X + 634, lf_Y + 65 + PCT_7, lf_X + 634, lf_Y + 65 + PCT_7 + PCT_7)

      'Draw corners
      .DrawLine(Pen1, lf_X + 105, lf_Y + 65 + (PCT_7 * 7), lf_X + 105 + PCT_7, lf_Y + 65 + (PCT_7 * 7))
      ' Bottom corner marks at row 7 (y + 65 + 116.7 ≈ y + 181.7). Subtracting PCT_7 points the
      ' vertical arm upward.
      .DrawLine(Pen1, lf_X + 105, lf_Y + 65 + (PCT_7 * 7), lf_X + 105, lf_Y + 65 - PCT_7 + (PCT_7 * 7))
      'Draw corners
      .DrawLine(Pen1, lf_X + 634 - PCT_7, lf_Y + 65 + (PCT_7 * 7), lf_X + 634, lf_Y + 65 + (PCT_7 * 7))
      .DrawLine(Pen1, lf_X + 634, lf_Y + 65 + (PCT_7 * 7), lf_X + 634, lf_Y + 65 - PCT_7 + (PCT_7 * 7))

      Font1 = New Font("Arial", 8, FontStyle.Bold)
      ' Text lines here are 12 units apart (page 1 uses 15), with the arrow at x + 73 to 82 and
      ' its tip at the midpoint y + 134.
      .DrawString("You must", Font1, Brush1, lf_X, lf_Y + 113)
      .DrawString("complete", Font1, Brush1, lf_X, lf_Y + 125)
      .DrawString("this section.", Font1, Brush1, lf_X, lf_Y + 137)

      la_Points(0) = New Point(lf_X + 73, lf_Y + 120)
      la_Points(1) = New Point(lf_X + 73, lf_Y + 148)
      la_Points(2) = New Point(lf_X + 82, lf_Y + 134)
      Brush1 = New SolidBrush(Color.Black)
      .FillPolygon(Brush1, la_Points)
      Font1 = New Font("Arial", 7, FontStyle.Regular)
      ' Labels in columns x + 115 and x + 446, advancing two rows at a time as on page 1.
      .DrawString("Name (as distinguished from trade name)", Font1, Brush1, lf_X + 115, lf_Y + 85)
      .DrawString("Calendar year", Font1, Brush1, lf_X + 446, lf_Y + 85)

      .DrawString("Trade name, if any", Font1, Brush1, lf_X + 115, lf_Y + 85 + (PCT_7 * 2))
      .DrawString("Employer identification number (EIN)", Font1, Brush1, lf_X + 446, lf_Y + 85 + (PCT_7 * 2))

      .DrawString("Address (number and street)", Font1, Brush1, lf_X + 115, lf_Y + 85 + (PCT_7 * 4))
      .DrawString("City, state, and ZIP code", Font1, Brush1, lf_X + 446, lf_Y + 85 + (PCT_7 * 4))

      ' Six-row code box between x + 654 and 765, divided at x + 724. liV2 = 0 to 5 draws rules at
      ' rows 1 to 6 below the y + 65 header rule.
      .DrawLine(Pen1, lf_X + 724, lf_Y + 65, lf_X + 724, lf_Y + 65 + (PCT_7 * 6))
      For liV2 = 0 To 5
        .DrawLine(Pen1, lf_X + 654, lf_Y + 65 + PCT_7 + (PCT_7 * liV2), lf_X + 765, lf_Y + 65 + PCT_7 + (PCT_7 * liV2))
      Next

      Font1 = New Font("Arial", 8, FontStyle.Bold)
      .DrawString("T", Font1, Brush1, lf_X + 662, lf_Y + 68)
      .DrawString("FF", Font1, Brush1, lf_X + 662, lf_Y + 68 + PCT_7)
      .DrawString("FD", Font1, Brush1, lf_X + 662, lf_Y + 68 + (PCT_7 * 2))
      .DrawString("FP", Font1, Brush1, lf_X + 662, lf_Y + 68 + (PCT_7 * 3))
      .DrawString("I", Font1, Brush1, lf_X + 662, lf_Y + 68 + (PCT_7 * 4))
      .DrawString("T", Font1, Brush1, lf_X + 662, lf_Y + 68 + (PCT_7 * 5))


      '-------------------------------------------------
      .DrawLine(Pen1, lf_X, lf_Y + 65 + (PCT_7 * 8), lf_X + 765, lf_Y + 65 + (PCT_7 * 8))

      ' Italic instruction row built from three runs. FontStyle.Bold Or FontStyle.Italic combines
      ' both flags for the title in the middle.
      Font1 = New Font("Arial", 9, FontStyle.Italic)
      .DrawString("Answer the questions under", Font1, Brush1, lf_X, lf_Y + 68 + (PCT_7 * 8))
      Font1 = New Font("Arial", 9, FontStyle.Bold Or FontStyle.Italic)
      .DrawString("Who May Use Form 940-EZ", Font1, Brush1, lf_X + 160, lf_Y + 68 + (PCT_7 * 8))
      Font1 = New Font("Arial", 9, FontStyle.Italic)
      .DrawString("on page 2. If you cannot use Form 940-EZ, you must use Form 940.", Font1, Brush1, lf_X + 328, lf_Y + 68 + (PCT_7 * 8))

      Font1 = New Font("Arial", 8, FontStyle.Bold)
      ' Questions A and B share a bold 8-point letter column at x. B's two parts are on rows 10
      ' and 11.
      .DrawString("A", Font1, Brush1, lf_X, lf_Y + 68 + (PCT_7 * 9))
      .DrawString("B", Font1, Brush1, lf_X, lf_Y + 68 + (PCT_7 * 10))
      Font1 = New Font("Arial", 8, FontStyle.Regular)
      .DrawString("Enter the amount of contributions paid to your state unemployment fund (see the separate instructions)", Font1, Brush1, lf_X + 30, lf_Y + 68 + (PCT_7 * 9))
      clsFormSupport.DrawDottedLine(ao_Graphics, lf_X + 550, lf_X + 555, lf_Y + 67 + (PCT_7 * 9))
      clsFormSupport.DrawTriangle(ao_Graphics, lf_X + 559, lf_Y + 70 + (PCT_7 * 9), 8)
      ' A's answer area: '$' at x + 580, a dotted entry line at y + 81 + PCT_7 * 9 from x + 600 to
      ' the edge, and a short solid vertical at x + 733 from the row top down 14 units.
      .DrawString("$", Font1, Brush1, lf_X + 580, lf_Y + 68 + (PCT_7 * 9))
      .DrawLine(Pen1D, lf_X + 600, lf_Y + 81 + (PCT_7 * 9), lf_X + 765, lf_Y + 81 + (PCT_7 * 9))
      .DrawLine(Pen1, lf_X + 733, lf_Y + 65 + (PCT_7 * 9), lf_X + 733, lf_Y + 79 + (PCT_7 * 9))

      .DrawString("(1) Enter the name of the state where you have to pay contributions", Font1, Brush1, lf_X + 30, lf_Y + 68 + (PCT_7 * 10))
      clsFormSupport.DrawDottedLine(ao_Graphics, lf_X + 380, lf_X + 555, lf_Y + 67 + (PCT_7 * 10))
      clsFormSupport.DrawTriangle(ao_Graphics, lf_X + 559, lf_Y + 70 + (PCT_7 * 10), 8)
      .DrawLine(Pen1D, lf_X + 585, lf_Y + 80 + (PCT_7 * 10), lf_X + 765, lf_Y + 80 + (PCT_7 * 10))
      .DrawString("(2) Enter your state reporting number as shown on your state unemployment tax return", Font1, Brush1, lf_X + 30, lf_Y + 68 + (PCT_7 * 11))
      clsFormSupport.DrawTriangle(ao_Graphics, lf_X + 472, lf_Y + 70 + (PCT_7 * 11), 8)

      '-------------------------------------------------
      .DrawLine(Pen1, lf_X, lf_Y + 65 + (PCT_7 * 12), lf_X + 765, lf_Y + 65 + (PCT_7 * 12))

      Font1 = New Font("Arial", 8, FontStyle.Bold)
      .DrawString("If you will not have to file returns in the future, check here", Font1, Brush1, lf_X, lf_Y + 68 + (PCT_7 * 12))
      Font1 = New Font("Arial", 8, FontStyle.Regular)
      .DrawString("(see", Font1, Brush1, lf_X + 311, lf_Y + 68 + (PCT_7 * 12))
      Font1 = New Font("Arial", 8, FontStyle.Bold)
      .DrawString("Who Must File", Font1, Brush1, lf_X + 338, lf_Y + 68 + (PCT_7 * 12))
      Font1 = New Font("Arial", 8, FontStyle.Regular)
      .DrawString("in separate instructions)", Font1, Brush1, lf_X + 420, lf_Y + 68 + (PCT_7 * 12))
      Font1 = New Font("Arial", 8, FontStyle.Bold)
      ' The check-here row ends with a size-8 arrow at x + 733 and a 10-unit checkbox at x + 755,
      ' both on row 12.
      .DrawString("and complete and sign the return.", Font1, Brush1, lf_X + 545, lf_Y + 68 + (PCT_7 * 12))

      clsFormSupport.DrawTriangle(ao_Graphics, lf_X + 733, lf_Y + 68 + (PCT_7 * 12), 8)
      .DrawRectangle(Pen1, lf_X + 755, lf_Y + 68 + (PCT_7 * 12), 10, 10)

      '-------------------------------------------------
      .DrawLine(Pen1, lf_X, lf_Y + 65 + (PCT_7 * 13), lf_X + 765, lf_Y + 65 + (PCT_7 * 13))

      Font1 = New Font("Arial", 8, FontStyle.Bold)
      .DrawString("If this is an Amended Return, check here", Font1, Brush1, lf_X, lf_Y + 68 + (PCT_7 * 13))
      Font1 = New Font("Arial", 8, FontStyle.Regular)
      .DrawString("(see", Font1, Brush1, lf_X + 221, lf_Y + 68 + (PCT_7 * 13))
      Font1 = New Font("Arial", 8, FontStyle.Bold)
      .DrawString("Amended Returns", Font1, Brush1, lf_X + 248, lf_Y + 68 + (PCT_7 * 13))
      Font1 = New Font("Arial", 8, FontStyle.Regular)
      .DrawString("in the separate instuctions)", Font1, Brush1, lf_X + 348, lf_Y + 68 + (PCT_7 * 13))
      clsFormSupport.DrawDottedLine(ao_Graphics, lf_X + 530, lf_X + 730, lf_Y + 67 + (PCT_7 * 13))
      clsFormSupport.DrawTriangle(ao_Graphics, lf_X + 733, lf_Y + 68 + (PCT_7 * 13), 8)
      .DrawRectangle(Pen1, lf_X + 755, lf_Y + 68 + (PCT_7 * 13), 10, 10)

      '-------------------------------------------------
      .DrawLine(Pen1, lf_X, lf_Y + 65 + (PCT_7 * 14), lf_X + 765, lf_Y + 65 + (PCT_7 * 14))

      ' Black 'Part I' tab on row 14. As on page 1, Brush1 is white only for the tab label and is
      ' restored to black right after.
      .FillRectangle(Brush1, lf_X, lf_Y + 65 + (PCT_7 * 14), 45, PCT_7)

      Font1 = New Font("Arial", 10, FontStyle.Bold)
      Brush1 = New SolidBrush(Color.White)
      .DrawString("Part I", Font1, Brush1, lf_X + 3, lf_Y + 66 + (PCT_7 * 14))
      Brush1 = New SolidBrush(Color.Black)
      .DrawString("Taxable Wages and FUTA Tax", Font1, Brush1, lf_X + 68, lf_Y + 66 + (PCT_7 * 14))

      .DrawLine(Pen1, lf_X, lf_Y + 65 + (PCT_7 * 15), lf_X + 765, lf_Y + 65 + (PCT_7 * 15))

      .DrawLine(Pen1, lf_X + 435, lf_Y + 65 + (PCT_7 * 16), lf_X + 765, lf_Y + 65 + (PCT_7 * 16))
      .DrawLine(Pen1, lf_X + 435, lf_Y + 65 + (PCT_7 * 19), lf_X + 615, lf_Y + 65 + (PCT_7 * 19))
      .DrawLine(Pen1, lf_X + 435, lf_Y + 65 + (PCT_7 * 21), lf_X + 615, lf_Y + 65 + (PCT_7 * 21))

      For liV2 = 0 To 4
        .DrawLine(Pen1, lf_X + 585, lf_Y + 65 + (PCT_7 * (22 + liV2)), lf_X + 765, lf_Y + 65 + (PCT_7 * (22 + liV2)))
      Next

      .DrawLine(Pen1, lf_X, lf_Y + 65 + (PCT_7 * 28), lf_X + 765, lf_Y + 65 + (PCT_7 * 28))

      .DrawLine(Pen1, lf_X + 435, lf_Y + 65 + (PCT_7 * 16), lf_X + 435, lf_Y + 65 + (PCT_7 * 21))
      .DrawLine(Pen1, lf_X + 465, lf_Y + 65 + (PCT_7 * 16), lf_X + 465, lf_Y + 65 + (PCT_7 * 21))

      .DrawLine(Pen1, lf_X + 585, lf_Y + 65 + (PCT_7 * 15), lf_X + 585, lf_Y + 65 + (PCT_7 * 28))
      .DrawLine(Pen1, lf_X + 615, lf_Y + 65 + (PCT_7 * 15), lf_X + 615, lf_Y + 65 + (PCT_7 * 28))
      .DrawLine(Pen1, lf_X + 733, lf_Y + 65 + (PCT_7 * 15), lf_X + 733, lf_Y + 65 + (PCT_7 * 28))

      clsFormSupport.DrawHashedRectangle(ao_Graphics, lf_X + 615, lf_Y + 65 + (PCT_7 * 16), lf_X + 765, lf_Y + 65 + (PCT_7 * 21))

      Font1 = New Font("Arial", 7.6, FontStyle.Regular)
      FontB = New Font("Arial", 7.6, FontStyle.Bold)

      .DrawString("1", FontB, Brush1, lf_X + 5, lf_Y + 68 + (PCT_7 * 15))
      .DrawString("Total payments (including payments shown on lines 2 and 3) during the calendar year for services of employees", Font1, Brush1, lf_X + 25, lf_Y + 68 + (PCT_7 * 15))
      .DrawString("1", FontB, Brush1, lf_X + 595, lf_Y + 68 + (PCT_7 * 15))

      .DrawString("2", FontB, Brush1, lf_X + 5, lf_Y + 70 + (PCT_7 * 16))
      .DrawString("Exempt payments. (Explain all exempt payments, attaching additional sheets", Font1, Brush1, lf_X + 25, lf_Y + 70 + (PCT_7 * 16))
      .DrawString("if necessary.)", Font1, Brush1, lf_X + 25, lf_Y + 70 + (PCT_7 * 17))
      clsFormSupport.DrawTriangle(ao_Graphics, lf_X + 105, lf_Y + 70 + (PCT_7 * 17), 8)

      ' Dotted write-in lines for explaining exempt payments, the first starting right of the
      ' arrow at x + 105.
      .DrawLine(Pen1D, lf_X + 120, lf_Y + 65 + (PCT_7 * 18), lf_X + 420, lf_Y + 65 + (PCT_7 * 18))
      .DrawLine(Pen1D, lf_X + 25, lf_Y + 65 + (PCT_7 * 19), lf_X + 420, lf_Y + 65 + (PCT_7 * 19))

      .DrawString("2", FontB, Brush1, lf_X + 445, lf_Y + 68 + (PCT_7 * 18))

      .DrawString("3", FontB, Brush1, lf_X + 5, lf_Y + 68 + (PCT_7 * 19))
      .DrawString("Payments of more than $7,000 for services. Enter only amounts over the first $7,000", Font1, Brush1, lf_X + 25, lf_Y + 70 + (PCT_7 * 19))
      .DrawString("paid to each employee", Font1, Brush1, lf_X + 25, lf_Y + 68 + (PCT_7 * 20))
      .DrawString("(see the separate instructions)", FontB, Brush1, lf_X + 137, lf_Y + 68 + (PCT_7 * 20))
      .DrawString("3", FontB, Brush1, lf_X + 445, lf_Y + 68 + (PCT_7 * 20))
      clsFormSupport.DrawDottedLine(ao_Graphics, lf_X + 300, lf_X + 430, lf_Y + 68 + (PCT_7 * 20))

      .DrawString("4", FontB, Brush1, lf_X + 5, lf_Y + 68 + (PCT_7 * 21))
      .DrawString("Add lines 2 and 3", Font1, Brush1, lf_X + 25, lf_Y + 68 + (PCT_7 * 21))
      clsFormSupport.DrawDottedLine(ao_Graphics, lf_X + 125, lf_X + 580, lf_Y + 68 + (PCT_7 * 21))
      .DrawString("4", FontB, Brush1, lf_X + 595, lf_Y + 68 + (PCT_7 * 21))

      .DrawString("5", FontB, Brush1, lf_X + 5, lf_Y + 68 + (PCT_7 * 22))
      .DrawString("Total taxable wages", FontB, Brush1, lf_X + 25, lf_Y + 68 + (PCT_7 * 22))
      .DrawString("(subtract line 4 from line 1)", Font1, Brush1, lf_X + 135, lf_Y + 68 + (PCT_7 * 22))
      clsFormSupport.DrawDottedLine(ao_Graphics, lf_X + 265, lf_X + 560, lf_Y + 68 + (PCT_7 * 22))
      clsFormSupport.DrawTriangle(ao_Graphics, lf_X + 565, lf_Y + 68 + (PCT_7 * 22), 8)
      .DrawString("5", FontB, Brush1, lf_X + 595, lf_Y + 68 + (PCT_7 * 22))

      .DrawString("6", FontB, Brush1, lf_X + 5, lf_Y + 68 + (PCT_7 * 23))
      .DrawString("FUTA tax.", FontB, Brush1, lf_X + 25, lf_Y + 68 + (PCT_7 * 23))
      ' The .008 rate is printed text only; nothing in this Sub computes the tax.
      .DrawString("Multiply the wages on line 5 by .008 and enter here.", Font1, Brush1, lf_X + 80, lf_Y + 68 + (PCT_7 * 23))
      .DrawString("(If the result is over $500, also complete Part II.)", FontB, Brush1, lf_X + 325, lf_Y + 68 + (PCT_7 * 23))
      .DrawString("6", FontB, Brush1, lf_X + 595, lf_Y + 68 + (PCT_7 * 23))

      .DrawString("7", FontB, Brush1, lf_X + 5, lf_Y + 68 + (PCT_7 * 24))
      .DrawString("Total FUTA tax deposited for the year, including any overpayment applied from a prior year", Font1, Brush1, lf_X + 25, lf_Y + 68 + (PCT_7 * 24))
      clsFormSupport.DrawDottedLine(ao_Graphics, lf_X + 470, lf_X + 580, lf_Y + 68 + (PCT_7 * 24))
      .DrawString("7", FontB, Brush1, lf_X + 595, lf_Y + 68 + (PCT_7 * 24))

      .DrawString("8", FontB, Brush1, lf_X + 5, lf_Y + 68 + (PCT_7 * 25))
      .DrawString("Balance due", FontB, Brush1, lf_X + 25, lf_Y + 68 + (PCT_7 * 25))
      .DrawString("(subtract line 7 from line 6). Pay to the ''United States Treasury''", Font1, Brush1, lf_X + 95, lf_Y + 68 + (PCT_7 * 25))
      clsFormSupport.DrawDottedLine(ao_Graphics, lf_X + 400, lf_X + 560, lf_Y + 68 + (PCT_7 * 25))
      clsFormSupport.DrawTriangle(ao_Graphics, lf_X + 565, lf_Y + 68 + (PCT_7 * 25), 8)
      .DrawString("8", FontB, Brush1, lf_X + 595, lf_Y + 68 + (PCT_7 * 25))
      .DrawString("If you owe more than $500, see", Font1, Brush1, lf_X + 25, lf_Y + 68 + (PCT_7 * 26))
      .DrawString("Depositing FUTA tax", FontB, Brush1, lf_X + 185, lf_Y + 68 + (PCT_7 * 26))
      .DrawString("in separate instructions.", Font1, Brush1, lf_X + 295, lf_Y + 68 + (PCT_7 * 26))

      .DrawString("9", FontB, Brush1, lf_X + 5, lf_Y + 68 + (PCT_7 * 27))
      .DrawString("Overpayment", FontB, Brush1, lf_X + 25, lf_Y + 68 + (PCT_7 * 27))
      ' Overpayment choices are 10-unit squares at x + 335 and x + 494 on the same row as the
      ' text, followed by an arrow at x + 561 toward the line-9 cell.
      .DrawString("(subtract line 6 from line 7). Check if it is to be:", Font1, Brush1, lf_X + 100, lf_Y + 68 + (PCT_7 * 27))
      .DrawRectangle(Pen1, lf_X + 335, lf_Y + 68 + (PCT_7 * 27), 10, 10)
      .DrawString("Applied to next return", FontB, Brush1, lf_X + 350, lf_Y + 68 + (PCT_7 * 27))
      .DrawString("or", Font1, Brush1, lf_X + 465, lf_Y + 68 + (PCT_7 * 27))
      .DrawRectangle(Pen1, lf_X + 494, lf_Y + 68 + (PCT_7 * 27), 10, 10)
      .DrawString("Refunded", FontB, Brush1, lf_X + 507, lf_Y + 68 + (PCT_7 * 27))
      clsFormSupport.DrawTriangle(ao_Graphics, lf_X + 561, lf_Y + 68 + (PCT_7 * 27), 8)
      .DrawString("9", FontB, Brush1, lf_X + 595, lf_Y + 68 + (PCT_7 * 27))

      '-------------------------------------------------
      .FillRectangle(Brush1, lf_X, lf_Y + 65 + (PCT_7 * 28), 45, PCT_7)

      ' 'Part II' tab on row 28: black fill, white label, then back to the black brush for the
      ' heading text.
      Font1 = New Font("Arial", 10, FontStyle.Bold)
      Brush1 = New SolidBrush(Color.White)
      .DrawString("Part II", Font1, Brush1, lf_X + 2, lf_Y + 66 + (PCT_7 * 28))
      Brush1 = New SolidBrush(Color.Black)
      .DrawString("Record of Quarterly Federal Unemployment Tax Liability", Font1, Brush1, lf_X + 68, lf_Y + 66 + (PCT_7 * 28))

      Font1 = New Font("Arial", 7.7, FontStyle.Regular)
      .DrawString("(Do not include state liability).", Font1, Brush1, lf_X + 443, lf_Y + 68 + (PCT_7 * 28))
      Font1 = New Font("Arial", 7.7, FontStyle.Bold)
      ' The bold condition note shares the banner row at x + 587. The quarterly grid follows on
      ' rows 29 to 31.
      .DrawString("Complete only if line 6 is over $500.", Font1, Brush1, lf_X + 587, lf_Y + 68 + (PCT_7 * 28))
      .DrawLine(Pen1, lf_X, lf_Y + 65 + (PCT_7 * 29), lf_X + 765, lf_Y + 65 + (PCT_7 * 29))
      .DrawLine(Pen1, lf_X, lf_Y + 65 + (PCT_7 * 30), lf_X + 765, lf_Y + 65 + (PCT_7 * 30))
      .DrawLine(Pen1, lf_X, lf_Y + 65 + (PCT_7 * 31), lf_X + 765, lf_Y + 65 + (PCT_7 * 31))

      ' Same dividers as page 2's quarterly grid (95, 225, 355, 485 and 615), here on rows 29 to
      ' 31.
      For liV2 = 0 To 4
        .DrawLine(Pen1, lf_X + 95 + (130 * liV2), lf_Y + 65 + (PCT_7 * 29), lf_X + 95 + (130 * liV2), lf_Y + 65 + (PCT_7 * 31))
      Next

      Font1 = New Font("Arial", 7.7, FontStyle.Regular)
      .DrawString("Quarter", Font1, Brush1, lf_X + 28, lf_Y + 68 + (PCT_7 * 29))
      .DrawString("First (Jan. 1 - Mar. 31)", Font1, Brush1, lf_X + 105, lf_Y + 68 + (PCT_7 * 29))
      .DrawString("Second (Apr. 1 - Jun. 30)", Font1, Brush1, lf_X + 229, lf_Y + 68 + (PCT_7 * 29))
      .DrawString("Third (Jul. 1 - Sept. 30)", Font1, Brush1, lf_X + 363, lf_Y + 68 + (PCT_7 * 29))
      .DrawString("Fourth (Oct. 1 - Dec. 31)", Font1, Brush1, lf_X + 490, lf_Y + 68 + (PCT_7 * 29))
      .DrawString("Total for year", Font1, Brush1, lf_X + 650, lf_Y + 68 + (PCT_7 * 29))

      .DrawString("Liability for quarter", Font1, Brush1, lf_X, lf_Y + 68 + (PCT_7 * 30))

      ' The designee box spans rows 31 to 34, with its label column closed by the vertical at x +
      ' 75.
      .DrawLine(Pen1, lf_X, lf_Y + 65 + (PCT_7 * 34), lf_X + 765, lf_Y + 65 + (PCT_7 * 34))
      .DrawLine(Pen1, lf_X + 75, lf_Y + 65 + (PCT_7 * 31), lf_X + 75, lf_Y + 65 + (PCT_7 * 34))

      'Area 1
      Font1 = New Font("Arial", 9, FontStyle.Bold)
      ' The designee block repeats page 2's layout, anchored at 65 + PCT_7 * 31 instead of 15 +
      ' PCT_7 * 32. Its yes/no boxes sit 30 units further right (566 and 733).
      .DrawString("Third", Font1, Brush1, lf_X - 2, lf_Y + 67 + (PCT_7 * 31))
      .DrawString("Party", Font1, Brush1, lf_X - 2, lf_Y + 82 + (PCT_7 * 31))
      .DrawString("Designee", Font1, Brush1, lf_X - 2, lf_Y + 97 + (PCT_7 * 31))

      'Area 2 (within area 1)
      Font1 = New Font("Arial", 7, FontStyle.Regular)
      .DrawString("Do you want to allow another person to discuss this return with the IRS (see the separate instructions)?", Font1, Brush1, lf_X + 85, lf_Y + 68 + (PCT_7 * 31))
      .DrawRectangle(Pen1, lf_X + 566, lf_Y + 68 + (PCT_7 * 31), 11, 11)
      Font1 = New Font("Arial", 7, FontStyle.Bold)
      .DrawString("Yes.", Font1, Brush1, lf_X + 585, lf_Y + 68 + (PCT_7 * 31))
      Font1 = New Font("Arial", 7, FontStyle.Regular)
      .DrawString("Complete the following.", Font1, Brush1, lf_X + 610, lf_Y + 68 + (PCT_7 * 31))
      .DrawRectangle(Pen1, lf_X + 733, lf_Y + 68 + (PCT_7 * 31), 11, 11)
      Font1 = New Font("Arial", 7, FontStyle.Bold)
      .DrawString("No", Font1, Brush1, lf_X + 748, lf_Y + 68 + (PCT_7 * 31))

      'Area 3
      Font1 = New Font("Arial", 7, FontStyle.Regular)
      .DrawString("Designee's", Font1, Brush1, lf_X + 85, lf_Y + 88 + (PCT_7 * 31))
      .DrawString("Name", Font1, Brush1, lf_X + 85, lf_Y + 100 + (PCT_7 * 31))
      clsFormSupport.DrawTriangle(ao_Graphics, lf_X + 130, lf_Y + 100 + (PCT_7 * 31), 8)

      .DrawString("Phone", Font1, Brush1, lf_X + 355, lf_Y + 88 + (PCT_7 * 31))
      .DrawString("no.", Font1, Brush1, lf_X + 355, lf_Y + 100 + (PCT_7 * 31))
      clsFormSupport.DrawTriangle(ao_Graphics, lf_X + 385, lf_Y + 100 + (PCT_7 * 31), 8)
      Font1 = New Font("Arial", 7, FontStyle.Regular)
      .DrawString("(           )", Font1, Brush1, lf_X + 405, lf_Y + 100 + (PCT_7 * 31))

      .DrawString("Personal identification", Font1, Brush1, lf_X + 555, lf_Y + 88 + (PCT_7 * 31))
      .DrawString("number (PIN)", Font1, Brush1, lf_X + 555, lf_Y + 100 + (PCT_7 * 31))
      clsFormSupport.DrawTriangle(ao_Graphics, lf_X + 650, lf_Y + 100 + (PCT_7 * 31), 8)
      ' Same five-cell PIN box as page 2: 100 wide from x + 665, with dividers every 20 units.
      .DrawRectangle(Pen1, lf_X + 665, lf_Y + 95 + (PCT_7 * 31), 100, PCT_7)
      For liV2 = 1 To 4
        .DrawLine(Pen1, lf_X + 665 + (liV2 * 20), lf_Y + 95 + (PCT_7 * 31), lf_X + 665 + (liV2 * 20), lf_Y + 95 + (PCT_7 * 32))
      Next

      Font1 = New Font("Arial", 6.9, FontStyle.Regular)
      ' The declaration and signature rows use the page-2 spacing, shifted to rows 34 and 37.
      .DrawString("Under penalties of perjury, I declare that I have examined this return, Including accompanying schedules and statements, and to the best of my knowledge and belief, it is", Font1, Brush1, lf_X, lf_Y + 68 + (PCT_7 * 34))
      .DrawString("true, correct, and complete, and that no part of any payment made to a state unemployment fund claimed as a credit was, or is to be, deducted from the payments to employees.", Font1, Brush1, lf_X, lf_Y + 80 + (PCT_7 * 34))

      Font1 = New Font("Arial", 7, FontStyle.Bold)
      .DrawString("Signature", Font1, Brush1, lf_X, lf_Y + 68 + (PCT_7 * 37))
      clsFormSupport.DrawTriangle(ao_Graphics, lf_X + 52, lf_Y + 68 + (PCT_7 * 37), 7)
      .DrawString("Title (Owner, etc.)", Font1, Brush1, lf_X + 290, lf_Y + 68 + (PCT_7 * 37))
      clsFormSupport.DrawTriangle(ao_Graphics, lf_X + 380, lf_Y + 68 + (PCT_7 * 37), 7)
      .DrawString("Date", Font1, Brush1, lf_X + 595, lf_Y + 68 + (PCT_7 * 37))
      clsFormSupport.DrawTriangle(ao_Graphics, lf_X + 623, lf_Y + 68 + (PCT_7 * 37), 7)

      ' Closing rule at row 38 (y + 698.3). The footer text below is positioned from row 37 at 89
      ' to 91 extra, about y + 705.7 to 707.7, roughly 8 units under the rule.
      .DrawLine(Pen1, lf_X, lf_Y + 65 + (PCT_7 * 38), lf_X + 765, lf_Y + 65 + (PCT_7 * 38))
      Font1 = New Font("Arial", 6, FontStyle.Bold)
      .DrawString("For Privacy Act and Paperwork Reduction Act Notice, see the separate instructions.", Font1, Brush1, lf_X, lf_Y + 91 + (PCT_7 * 37))
      Font1 = New Font("Arial", 7, FontStyle.Regular)
      .DrawString("Cat. No. 10983G", Font1, Brush1, lf_X + 524, lf_Y + 89 + (PCT_7 * 37))
      .DrawString("Form", Font1, Brush1, lf_X + 658, lf_Y + 90 + (PCT_7 * 37))
      Font1 = New Font("Arial", 10, FontStyle.Bold)
      .DrawString("940-EZ", Font1, Brush1, lf_X + 684, lf_Y + 86 + (PCT_7 * 37))
      Font1 = New Font("Arial", 7, FontStyle.Regular)
      .DrawString("(" & as_Year & ")", Font1, Brush1, lf_X + 735, lf_Y + 90 + (PCT_7 * 37))

      '-------------------------------------------------
      If ab_PrintVoucher = True Then
        ' The voucher is drawn only when ab_PrintVoucher is True. 'DETACH HERE' sits at 89 + PCT_7
        ' * 37 ≈ y + 705.7, with arrows at x + 355 and x + 480. The dotted cut line follows at 73
        ' + PCT_7 * 39 = y + 723.
        Font1 = New Font("Arial", 10, FontStyle.Bold)
        .DrawString("DETACH HERE", Font1, Brush1, lf_X + 370, lf_Y + 89 + (PCT_7 * 37))

        clsFormSupport.DrawTriangleDown(ao_Graphics, lf_X + 355, lf_Y + 90 + (PCT_7 * 37), 9)
        clsFormSupport.DrawTriangleDown(ao_Graphics, lf_X + 480, lf_Y + 90 + (PCT_7 * 37), 9)
        .DrawLine(Pen1D, lf_X, lf_Y + 73 + (PCT_7 * 39), lf_X + 765, lf_Y + 73 + (PCT_7 * 39))
        ' Voucher band rules at rows 45, 47, 50 and 56, offset by 65. The page-1 voucher uses 67,
        ' so this one sits two units higher.
        .DrawLine(Pen1, lf_X, lf_Y + 65 + (PCT_7 * 45), lf_X + 765, lf_Y + 65 + (PCT_7 * 45))
        .DrawLine(Pen1, lf_X, lf_Y + 65 + (PCT_7 * 47), lf_X + 765, lf_Y + 65 + (PCT_7 * 47))
        .DrawLine(Pen1, lf_X, lf_Y + 65 + (PCT_7 * 50), lf_X + 765, lf_Y + 65 + (PCT_7 * 50))
        .DrawLine(Pen1, lf_X, lf_Y + 65 + (PCT_7 * 56), lf_X + 765, lf_Y + 65 + (PCT_7 * 56))

        Font1 = New Font("Arial", 7, FontStyle.Regular)
        .DrawString("Form", Font1, Brush1, lf_X, lf_Y + 73 + (PCT_7 * 42))

        Font1 = New Font("Arial", 15, FontStyle.Bold)
        .DrawString("940-V(EZ)", Font1, Brush1, lf_X + 28, lf_Y + 63 + (PCT_7 * 42))

        Font1 = New Font("Arial", 6, FontStyle.Regular)
        .DrawString("Department of the Treasury", Font1, Brush1, lf_X, lf_Y + 77 + (PCT_7 * 43))
        .DrawString("Internal Revenue Service", Font1, Brush1, lf_X, lf_Y + 87 + (PCT_7 * 43))

        .DrawLine(Pen1, lf_X + 130, lf_Y + 65 + (PCT_7 * 42), lf_X + 130, lf_Y + 65 + (PCT_7 * 45))

        Font1 = New Font("Arial", 13, FontStyle.Bold)
        .DrawString("Payment Voucher", Font1, Brush1, lf_X + 310, lf_Y + 63 + (PCT_7 * 42))

        Font1 = New Font("Arial", 8, FontStyle.Bold)
        .DrawString("Use this voucher only when making a payment with your return.", Font1, Brush1, lf_X + 210, lf_Y + 65 + (PCT_7 * 44))

        .DrawLine(Pen1, lf_X + 650, lf_Y + 65 + (PCT_7 * 42), lf_X + 650, lf_Y + 65 + (PCT_7 * 45))

        Font1 = New Font("Arial", 7, FontStyle.Regular)
        .DrawString("OMB No. 1545-1110", Font1, Brush1, lf_X + 660, lf_Y + 63 + (PCT_7 * 42))

        .DrawLine(Pen1, lf_X + 650, lf_Y + 76 + (PCT_7 * 42), lf_X + 765, lf_Y + 76 + (PCT_7 * 42))

        'Draw outlined text path - A
        lo_TextPath.Reset()
        ' Reset first empties the path of the header's '20'. Without it, DrawPath would stroke
        ' both figures and redraw the header outline. The new origin uses the fixed offset 781
        ' instead of a PCT_7 expression; it is close to 65 + PCT_7 * 43 ≈ 781.7, the row used for
        ' the rest of the title band.
        lo_TextPath.AddString("20", New FontFamily("Arial"), _
                FontStyle.Regular, 29, _
                New Point(lf_X + 671, _
                          lf_Y + 781), _
                StringFormat.GenericDefault)
        ao_Graphics.DrawPath(Pen1, lo_TextPath)

        Font1 = New Font("Arial", 22, FontStyle.Bold)
        .DrawString(as_Year.Substring(2, 2), Font1, Brush1, lf_X + 705, lf_Y + 780)

        Font1 = New Font("Arial", 8.2, FontStyle.Regular)
        ' The 8.2-point text lets the two instruction lines span the full width. The year string
        ' is embedded whole in the second line.
        .DrawString("Complete boxes 1, 2, and 3. Do not send cash, and do not staple your payment to this voucher. Make your check or money order payable to the", Font1, Brush1, lf_X, lf_Y + 68 + (PCT_7 * 45))
        .DrawString(" ''United States Treasury.'' Be sure to enter your employer identification number (EIN),''Form 940-EZ,'' and ''" & as_Year & "'' on your payment", Font1, Brush1, lf_X, lf_Y + 67 + (PCT_7 * 46))

        Font1 = New Font("Arial", 7, FontStyle.Bold)
        .DrawString("1", Font1, Brush1, lf_X, lf_Y + 68 + (PCT_7 * 47))
        Font1 = New Font("Arial", 7, FontStyle.Regular)
        .DrawString("Enter your employer identification number (EIN).", Font1, Brush1, lf_X + 15, lf_Y + 68 + (PCT_7 * 47))

        .DrawLine(Pen1D, lf_X + 70, lf_Y + 65 + (PCT_7 * 49), lf_X + 70, lf_Y + 65 + (PCT_7 * 50))
        ' Box 2 has the same geometry as page 1's voucher, including the heavy Pen2 outline and
        ' divider at x + 575, but two units higher (65 versus 67).
        .DrawRectangle(Pen2, lf_X + 255, lf_Y + 65 + (PCT_7 * 47), 510, PCT_7 * 3)
        .DrawLine(Pen2, lf_X + 575, lf_Y + 65 + (PCT_7 * 47), lf_X + 575, lf_Y + 65 + (PCT_7 * 50))
        .DrawLine(Pen1, lf_X + 715, lf_Y + 65 + (PCT_7 * 47), lf_X + 715, lf_Y + 65 + (PCT_7 * 50))

        Font1 = New Font("Arial", 7, FontStyle.Bold)
        .DrawString("2", Font1, Brush1, lf_X + 262, lf_Y + 68 + (PCT_7 * 47))

        Font1 = New Font("Arial", 11, FontStyle.Bold)
        .DrawString("Enter the amount of your payment.", Font1, Brush1, lf_X + 285, lf_Y + 65 + (PCT_7 * 48))

        clsFormSupport.DrawTriangle(ao_Graphics, lf_X + 550, lf_Y + 68 + (PCT_7 * 48), 10)

        Font1 = New Font("Arial", 7, FontStyle.Regular)
        .DrawString("Dollars", Font1, Brush1, lf_X + 633, lf_Y + 68 + (PCT_7 * 47))
        .DrawString("Cents", Font1, Brush1, lf_X + 725, lf_Y + 68 + (PCT_7 * 47))

        ' Hashes the area left of box 3 (x to x + 255, rows 50 to 56) with the same support
        ' routine used in Part I. The vertical drawn next closes its right edge.
        clsFormSupport.DrawHashedRectangle(ao_Graphics, lf_X, lf_Y + 65 + (PCT_7 * 50), lf_X + 255, lf_Y + 65 + (PCT_7 * 56))
        .DrawLine(Pen1, lf_X + 255, lf_Y + 65 + (PCT_7 * 50), lf_X + 255, lf_Y + 65 + (PCT_7 * 56))

        Font1 = New Font("Arial", 7, FontStyle.Bold)
        ' Box 3's three prompts at rows 50, 52 and 54, with thin rules above the later two from x
        ' + 275 to the edge.
        .DrawString("3", Font1, Brush1, lf_X + 262, lf_Y + 68 + (PCT_7 * 50))
        Font1 = New Font("Arial", 7, FontStyle.Regular)
        .DrawString("Enter your business name (individual name for sole proprietors).", Font1, Brush1, lf_X + 275, lf_Y + 68 + (PCT_7 * 50))
        .DrawLine(Pen1, lf_X + 275, lf_Y + 65 + (PCT_7 * 52), lf_X + 765, lf_Y + 65 + (PCT_7 * 52))
        .DrawString("Enter your address.", Font1, Brush1, lf_X + 275, lf_Y + 68 + (PCT_7 * 52))

        .DrawLine(Pen1, lf_X + 275, lf_Y + 65 + (PCT_7 * 54), lf_X + 765, lf_Y + 65 + (PCT_7 * 54))
        .DrawString("Enter your city, state, and ZIP code.", Font1, Brush1, lf_X + 275, lf_Y + 68 + (PCT_7 * 54))
      End If

    End With

  End Sub

  ''' <summary>
  ''' Draw heading of the explanation page for form 940 or 940-EZ
  ''' </summary>
  Public Shared Sub DrawForm940_Explanation(ByVal ao_Graphics As Graphics, _
                                            ByVal ao_Offset As Point, _
                                            ByVal ab_940EZ As Boolean)

    Dim Brush1 As Brush
    Dim Font1 As Font

    Font1 = New Font("Arial", 10, FontStyle.Bold)
    Brush1 = New SolidBrush(Color.Black)

    Dim ls_Text As String
    Dim lf_X As Single = ao_Offset.X + 15
    ' Same origin as the form pages (offset plus 15, 6), so an explanation page lines up with the
    ' forms when given the same offset.
    Dim lf_Y As Single = ao_Offset.Y + 31 - 25

    With ao_Graphics

      ' True selects the 940-EZ title; False selects the Form 940 title. The two differ only in
      ' the form number.
      If ab_940EZ Then
        ls_Text = "Form 940-EZ Employer's Annual Federal Unemployment (FUTA) Tax Return"
      Else
        ls_Text = "Form 940 Employer's Annual Federal Unemployment (FUTA) Tax Return"
      End If
      .DrawString(ls_Text, Font1, Brush1, lf_X + 10, lf_Y)

      ls_Text = "Part I, Line 2, Exempt Payments:"
      .DrawString(ls_Text, Font1, Brush1, lf_X + 10, lf_Y + 15)

    End With

  End Sub

End Class
