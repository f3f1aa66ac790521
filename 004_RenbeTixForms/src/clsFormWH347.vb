'Description: Class containing all the necessary code to draw the
'             WH347 Form.
Public Class clsFormWH347

    ''' <summary>
    ''' Draws the blank payroll page onto ao_Graphics: a header, ruled column headings, eight
    ''' employee rows, and a footer. It writes no data values. Every coordinate is measured from
    ''' ao_OffSet, so a caller can place the same page anywhere by passing a different offset.
    ''' </summary>
    Public Shared Sub DrawFormWH347(ByVal ao_Graphics As Graphics, ByVal ao_OffSet As Point)
        Dim lo_Pen As Pen
        Dim lo_Brush As Brush
        Dim lo_Font As Font
        Dim lo_Frm As frmImages
        Dim li_Idx As Integer
        ' lf_V is the vertical step unit. Rows sit at whole multiples of it plus small nudges; for
        ' example, 4 * lf_V is about 66.67 and 16 * lf_V about 266.67. Changing it moves every
        ' header rule at once, but not the fixed 57-unit row spacing used in the loops.
        Dim lf_V As Single = 16.66667

        lo_Pen = New Pen(Color.Black)
        lo_Brush = New SolidBrush(Color.Black)
        '------------------------------------------
        Dim lf_X As Single = (ao_OffSet.X + 6)
        ' The 6 and 15 margins are added once here and all later drawing uses lf_X and lf_Y. With
        ' an offset of (0,0), the first full-width rule lands at y = 15 + 66.67 = 81.67.
        Dim lf_Y As Single = (ao_OffSet.Y + 15)
        ' Constructing frmImages runs its InitializeComponent. The instance is used only to read
        ' the picDOL image drawn at the top right.
        lo_Frm = New frmImages

        ' lo_Font is reassigned before each group of strings, and every DrawString uses the font
        ' assigned most recently. Moving a string across one of these assignments therefore
        ' changes its size or style.
        lo_Font = New Font("Arial", 11, FontStyle.Bold)
        ao_Graphics.DrawString("U. S. Department of Labor", lo_Font, lo_Brush, lf_X, lf_Y + 6)
        lo_Font = New Font("Arial", 8, FontStyle.Regular)
        ao_Graphics.DrawString("Employment Standards Administration", lo_Font, lo_Brush, lf_X, lf_Y + 25)
        ao_Graphics.DrawString("Wage and Hour Division", lo_Font, lo_Brush, lf_X, lf_Y + 40)
        lo_Font = New Font("Arial", 11, FontStyle.Bold)
        ao_Graphics.DrawString("PAYROLL", lo_Font, lo_Brush, lf_X + 495, lf_Y + 6)
        lo_Font = New Font("Arial", 8, FontStyle.Bold)
        ao_Graphics.DrawString("(For Contractor's Optional Use; See Instructions, Form WH-347 Inst.)", lo_Font, lo_Brush, lf_X + 330, lf_Y + 30)
        lo_Font = New Font("Arial", 7, FontStyle.Italic)
        ao_Graphics.DrawString("Persons are not required to respond to the collection of information unless it displays a currently valid OMB control number.", lo_Font, lo_Brush, lf_X + 275, lf_Y + 52)
        ' DrawImage is given only a point and no width or height, so the drawn size comes from the
        ' image itself.
        ao_Graphics.DrawImage(lo_Frm.picDOL.Image, lf_X + 990, lf_Y + 5)

        ' Each full-width rule runs 1045 units from lf_X. The trailing numbers on these lines
        ' count the horizontal rules from the top.
        ao_Graphics.DrawLine(lo_Pen, lf_X, lf_Y + (4 * lf_V), lf_X + 1045, lf_Y + (4 * lf_V))                           '1
        lo_Font = New Font("Arial", 6, FontStyle.Regular)
        ao_Graphics.DrawString("NAME OF CONTRACTOR", lo_Font, lo_Brush, lf_X, lf_Y + (4 * lf_V) + 3)
        ' The two 12 by 12 squares are tick boxes, each drawn just after its label.
        ao_Graphics.DrawRectangle(lo_Pen, lf_X + 105, lf_Y + (4 * lf_V) + 3, 12, 12)
        ao_Graphics.DrawString("OR SUBCONTRACTOR", lo_Font, lo_Brush, lf_X + 142, lf_Y + (4 * lf_V) + 3)
        ao_Graphics.DrawRectangle(lo_Pen, lf_X + 240, lf_Y + (4 * lf_V) + 3, 12, 12)
        ao_Graphics.DrawString("ADDRESS", lo_Font, lo_Brush, lf_X + 520, lf_Y + (4 * lf_V) + 3)
        lo_Font = New Font("Arial", 8, FontStyle.Regular)
        ao_Graphics.DrawString("OMB No.: 1215-0149", lo_Font, lo_Brush, lf_X + 935, lf_Y + (4 * lf_V) + 4)

        ao_Graphics.DrawLine(lo_Pen, lf_X, lf_Y + (6 * lf_V) + 2, lf_X + 1045, lf_Y + (6 * lf_V) + 2)                   '2
        lo_Font = New Font("Arial", 6, FontStyle.Regular)
        ao_Graphics.DrawString("PAYROLL NO.", lo_Font, lo_Brush, lf_X, lf_Y + (6 * lf_V) + 5)
        ao_Graphics.DrawString("FOR WEEK ENDING", lo_Font, lo_Brush, lf_X + 270, lf_Y + (6 * lf_V) + 5)
        ao_Graphics.DrawString("PROJECT AND LOCATION", lo_Font, lo_Brush, lf_X + 520, lf_Y + (6 * lf_V) + 5)
        ao_Graphics.DrawString("PROJECT OR CONTRACT NO.", lo_Font, lo_Brush, lf_X + 830, lf_Y + (6 * lf_V) + 5)

        ao_Graphics.DrawLine(lo_Pen, lf_X, lf_Y + (8 * lf_V) + 10, lf_X + 1045, lf_Y + (8 * lf_V) + 10)                 '3
        ' No string is drawn before the loop, so this 5.5 point font is first used by the O and S
        ' marks inside it.
        lo_Font = New Font("Arial", 5.5, FontStyle.Regular)

        ' Rule 4, at 13 * lf_V + 2 (about 218.67), closes the column headings. The first employee
        ' row runs from here down to the loop's first rule, so it is 60 tall while the others are
        ' 57.
        ao_Graphics.DrawLine(lo_Pen, lf_X, lf_Y + (13 * lf_V) + 2, lf_X + 1045, lf_Y + (13 * lf_V) + 2)                 '4
        ' The rule for index i sits at 16 * lf_V + 12 + i * 57, so index 0 is at about 278.67 and
        ' index 7 at 278.67 + 399. The bottom end of every vertical line repeats that 399 (7 *
        ' 57), so changing the row count or the 57 spacing means changing those endpoints too.
        For li_Idx = 0 To 7
            ao_Graphics.DrawLine(lo_Pen, lf_X, lf_Y + (16 * lf_V) + 12 + (li_Idx * 57), lf_X + 1045, lf_Y + (16 * lf_V) + 12 + (li_Idx * 57))    '5 - 12
            ' In each row, a short rule from x 352 to 614 at 14 * lf_V + 16 + i * 57 (about 249.33
            ' for row 0) splits columns C through G into upper and lower halves. O is drawn in the
            ' upper half (about 232.33) and S in the lower (about 260.33), inside the narrow C to
            ' D column.
            ao_Graphics.DrawLine(lo_Pen, lf_X + 352, lf_Y + (14 * lf_V) + 16 + (li_Idx * 57), lf_X + 614, lf_Y + (14 * lf_V) + 16 + (li_Idx * 57))
            ao_Graphics.DrawString("O", lo_Font, lo_Brush, lf_X + 355, lf_Y + (14 * lf_V) - 1 + (li_Idx * 57))
            ao_Graphics.DrawString("S", lo_Font, lo_Brush, lf_X + 355, lf_Y + (14 * lf_V) + 27 + (li_Idx * 57))
        Next
        ' The first row's diagonal climbs from its bottom rule at x 614 up to rule 4 at x 676. It
        ' is drawn outside the loop because that row's top edge is rule 4, not a loop rule.
        ao_Graphics.DrawLine(lo_Pen, lf_X + 614, lf_Y + (16 * lf_V) + 12, lf_X + 676, lf_Y + (13 * lf_V) + 2)           '13
        ' The loop starts at 1 so that row i's diagonal runs from its own bottom rule (index i) up
        ' to the rule above it (index i - 1). With the line before the loop, each of the eight
        ' rows gets one diagonal between columns G and H.
        For li_Idx = 1 To 7
            ao_Graphics.DrawLine(lo_Pen, lf_X + 614, lf_Y + (16 * lf_V) + 12 + (li_Idx * 57), lf_X + 676, lf_Y + (16 * lf_V) + 12 + ((li_Idx - 1) * 57))
        Next

        ao_Graphics.DrawLine(lo_Pen, lf_X + 210, lf_Y + (8 * lf_V) + 10, lf_X + 210, lf_Y + (16 * lf_V) + 12 + 399)   'A
        ao_Graphics.DrawLine(lo_Pen, lf_X + 243, lf_Y + (8 * lf_V) + 10, lf_X + 243, lf_Y + (16 * lf_V) + 12 + 399)   'B
        ao_Graphics.DrawLine(lo_Pen, lf_X + 352, lf_Y + (8 * lf_V) + 10, lf_X + 352, lf_Y + (16 * lf_V) + 12 + 399)   'C
        ao_Graphics.DrawLine(lo_Pen, lf_X + 365, lf_Y + (8 * lf_V) + 10, lf_X + 365, lf_Y + (16 * lf_V) + 12 + 399)   'D
        ao_Graphics.DrawLine(lo_Pen, lf_X + 518, lf_Y + (8 * lf_V) + 10, lf_X + 518, lf_Y + (16 * lf_V) + 12 + 399)   'E
        ao_Graphics.DrawLine(lo_Pen, lf_X + 565, lf_Y + (8 * lf_V) + 10, lf_X + 565, lf_Y + (16 * lf_V) + 12 + 399)   'F
        ao_Graphics.DrawLine(lo_Pen, lf_X + 614, lf_Y + (8 * lf_V) + 10, lf_X + 614, lf_Y + (16 * lf_V) + 12 + 399)   'G
        ao_Graphics.DrawLine(lo_Pen, lf_X + 676, lf_Y + (8 * lf_V) + 10, lf_X + 676, lf_Y + (16 * lf_V) + 12 + 399)   'H
        ao_Graphics.DrawLine(lo_Pen, lf_X + 990, lf_Y + (8 * lf_V) + 10, lf_X + 990, lf_Y + (16 * lf_V) + 12 + 399)   'I

        ' These three short rules span only D to E. The header part of the day dividers runs from
        ' the first of them to the third.
        ao_Graphics.DrawLine(lo_Pen, lf_X + 365, lf_Y + (9 * lf_V) + 16, lf_X + 518, lf_Y + (9 * lf_V) + 16)
        ao_Graphics.DrawLine(lo_Pen, lf_X + 365, lf_Y + (11 * lf_V) + 3, lf_X + 518, lf_Y + (11 * lf_V) + 3)
        ao_Graphics.DrawLine(lo_Pen, lf_X + 365, lf_Y + (12 * lf_V) + 8, lf_X + 518, lf_Y + (12 * lf_V) + 8)
        ' Six dividers at x = 387 + i * 22 (387, 409, ..., 497) split the 153 units between D and
        ' E into seven day columns, the last only 21 wide. Each divider is drawn twice, in the
        ' header and through the rows from rule 4 down. The gap left between the two parts holds
        ' the HOURS WORKED EACH DAY caption.
        For li_Idx = 0 To 5
            ao_Graphics.DrawLine(lo_Pen, lf_X + 387 + (li_Idx * 22), lf_Y + (9 * lf_V) + 16, lf_X + 387 + (li_Idx * 22), lf_Y + (12 * lf_V) + 8)
            ao_Graphics.DrawLine(lo_Pen, lf_X + 387 + (li_Idx * 22), lf_Y + (13 * lf_V) + 2, lf_X + 387 + (li_Idx * 22), lf_Y + (16 * lf_V) + 12 + 399)
        Next
        ao_Graphics.DrawLine(lo_Pen, lf_X + 676, lf_Y + (11 * lf_V) + 3, lf_X + 990, lf_Y + (11 * lf_V) + 3)
        ao_Graphics.DrawLine(lo_Pen, lf_X + 724, lf_Y + (11 * lf_V) + 3, lf_X + 724, lf_Y + (16 * lf_V) + 12 + 399)   'O
        ao_Graphics.DrawLine(lo_Pen, lf_X + 775, lf_Y + (11 * lf_V) + 3, lf_X + 775, lf_Y + (16 * lf_V) + 12 + 399)   'P
        ao_Graphics.DrawLine(lo_Pen, lf_X + 825, lf_Y + (11 * lf_V) + 3, lf_X + 825, lf_Y + (16 * lf_V) + 12 + 399)   'Q
        ao_Graphics.DrawLine(lo_Pen, lf_X + 875, lf_Y + (11 * lf_V) + 3, lf_X + 875, lf_Y + (16 * lf_V) + 12 + 399)   'R
        ao_Graphics.DrawLine(lo_Pen, lf_X + 930, lf_Y + (11 * lf_V) + 3, lf_X + 930, lf_Y + (16 * lf_V) + 12 + 399)   'S

        ' Caption x values are chosen per word to sit inside each column. The y values 9 * lf_V -
        ' 3, 11 * lf_V + 6, 12 * lf_V - 1 and 12 * lf_V + 8 act as shared caption lines across the
        ' columns.
        lo_Font = New Font("Arial", 6, FontStyle.Regular)
        ao_Graphics.DrawString("(1)", lo_Font, lo_Brush, lf_X + 100, lf_Y + (9 * lf_V) - 3)
        ao_Graphics.DrawString("NAME, ADDRESS, AND", lo_Font, lo_Brush, lf_X + 60, lf_Y + (11 * lf_V) + 6)
        ao_Graphics.DrawString("SOCIAL SECURITY NUMBER", lo_Font, lo_Brush, lf_X + 50, lf_Y + (12 * lf_V) - 1)
        ao_Graphics.DrawString("OF EMPLOYEE", lo_Font, lo_Brush, lf_X + 78, lf_Y + (12 * lf_V) + 8)
        ao_Graphics.DrawString("(2)", lo_Font, lo_Brush, lf_X + 221, lf_Y + (9 * lf_V) - 3)
        lo_Font = New Font("Arial", 5.0, FontStyle.Regular)
        ao_Graphics.RotateTransform(-90)
        ao_Graphics.DrawString("NO. OF", lo_Font, lo_Brush, -(lf_Y + (13 * lf_V)), lf_X + 214)
        ao_Graphics.DrawString("WITHHOLDING", lo_Font, lo_Brush, -(lf_Y + (13 * lf_V)), lf_X + 214 + 9)
        ao_Graphics.DrawString("EXEMPTIONS", lo_Font, lo_Brush, -(lf_Y + (13 * lf_V)), lf_X + 214 + 18)
        ' Rotating by 90 cancels only the rotation rather than resetting the transform, so any
        ' transform already on ao_Graphics survives. All later drawing assumes unrotated
        ' coordinates and would be misplaced without this step.
        ao_Graphics.RotateTransform(90)
        lo_Font = New Font("Arial", 6, FontStyle.Regular)
        ao_Graphics.DrawString("(3)", lo_Font, lo_Brush, lf_X + 292, lf_Y + (9 * lf_V) - 3)
        ao_Graphics.DrawString("WORK", lo_Font, lo_Brush, lf_X + 282, lf_Y + (12 * lf_V) - 1)
        ao_Graphics.DrawString("CLASSIFICATION", lo_Font, lo_Brush, lf_X + 260, lf_Y + (12 * lf_V) + 8)
        lo_Font = New Font("Arial", 5.0, FontStyle.Regular)
        ao_Graphics.RotateTransform(-90)
        ' Adding 10 to the first coordinate starts this text 10 units above the header bottom. The
        ' x of 355 puts it inside the 13-wide column between C and D.
        ao_Graphics.DrawString("OT. OR ST.", lo_Font, lo_Brush, -(lf_Y + (13 * lf_V)) + 10, lf_X + 355)
        ao_Graphics.RotateTransform(90)
        lo_Font = New Font("Arial", 6, FontStyle.Regular)
        ao_Graphics.DrawString("(4) DAY AND DATE", lo_Font, lo_Brush, lf_X + 405, lf_Y + (9 * lf_V) - 3)
        ao_Graphics.DrawString("HOURS WORKED EACH DAY", lo_Font, lo_Brush, lf_X + 380, lf_Y + (12 * lf_V) + 9)
        ao_Graphics.DrawString("(5)", lo_Font, lo_Brush, lf_X + 535, lf_Y + (9 * lf_V) - 3)
        ao_Graphics.DrawString("TOTAL", lo_Font, lo_Brush, lf_X + 528, lf_Y + (12 * lf_V) - 1)
        ao_Graphics.DrawString("HOURS", lo_Font, lo_Brush, lf_X + 526, lf_Y + (12 * lf_V) + 8)
        ao_Graphics.DrawString("(6)", lo_Font, lo_Brush, lf_X + 585, lf_Y + (9 * lf_V) - 3)
        ao_Graphics.DrawString("RATE", lo_Font, lo_Brush, lf_X + 578, lf_Y + (12 * lf_V) - 1)
        ao_Graphics.DrawString("OF PAY", lo_Font, lo_Brush, lf_X + 573, lf_Y + (12 * lf_V) + 8)
        ao_Graphics.DrawString("(7)", lo_Font, lo_Brush, lf_X + 639, lf_Y + (9 * lf_V) - 3)
        ao_Graphics.DrawString("GROSS", lo_Font, lo_Brush, lf_X + 629, lf_Y + (11 * lf_V) + 6)
        ao_Graphics.DrawString("AMOUNT", lo_Font, lo_Brush, lf_X + 627, lf_Y + (12 * lf_V) - 1)
        ao_Graphics.DrawString("EARNED", lo_Font, lo_Brush, lf_X + 628, lf_Y + (12 * lf_V) + 8)
        ao_Graphics.DrawString("(8)", lo_Font, lo_Brush, lf_X + 826, lf_Y + (9 * lf_V) + 3)
        ao_Graphics.DrawString("DEDUCTIONS", lo_Font, lo_Brush, lf_X + 805, lf_Y + (10 * lf_V) - 3)
        ' Captions are drawn for FICA, WITHHOLDING TAX, OTHER and TOTAL DEDUCTIONS. The
        ' sub-columns between x 775 and 875 get none.
        ao_Graphics.DrawString("FICA", lo_Font, lo_Brush, lf_X + 690, lf_Y + (12 * lf_V) + 8)
        ao_Graphics.DrawString("WITH-", lo_Font, lo_Brush, lf_X + 735, lf_Y + (11 * lf_V) + 6)
        ao_Graphics.DrawString("HOLDING", lo_Font, lo_Brush, lf_X + 730, lf_Y + (12 * lf_V) - 1)
        ao_Graphics.DrawString("TAX", lo_Font, lo_Brush, lf_X + 738, lf_Y + (12 * lf_V) + 8)
        ao_Graphics.DrawString("OTHER", lo_Font, lo_Brush, lf_X + 887, lf_Y + (12 * lf_V) + 8)
        ao_Graphics.DrawString("TOTAL", lo_Font, lo_Brush, lf_X + 946, lf_Y + (12 * lf_V) - 1)
        ao_Graphics.DrawString("DEDUCTIONS", lo_Font, lo_Brush, lf_X + 931, lf_Y + (12 * lf_V) + 8)
        ao_Graphics.DrawString("(9)", lo_Font, lo_Brush, lf_X + 1012, lf_Y + (9 * lf_V) - 3)
        ao_Graphics.DrawString("NET", lo_Font, lo_Brush, lf_X + 1010, lf_Y + (11 * lf_V) - 3)
        ao_Graphics.DrawString("WAGES", lo_Font, lo_Brush, lf_X + 1002, lf_Y + (11 * lf_V) + 6)
        ao_Graphics.DrawString("PAID", lo_Font, lo_Brush, lf_X + 1010, lf_Y + (12 * lf_V) - 1)
        ao_Graphics.DrawString("FOR WEEK", lo_Font, lo_Brush, lf_X + 995, lf_Y + (12 * lf_V) + 8)

        lo_Font = New Font("Arial", 8.1, FontStyle.Regular)
        ' DrawString anchored at a point does not wrap, so the statement is split by hand into
        ' four strings 14 units apart, starting at 43 * lf_V - 8 (about 708.67). Editing the text
        ' means rebalancing these lines.
        ao_Graphics.DrawString("We estimate that it will take an average of 56 minutes to complete this collection of information, including time for reviewing instructions searching existing data sources, gathering and", lo_Font, lo_Brush, lf_X + 40, lf_Y + (43 * lf_V) - 8)
        ao_Graphics.DrawString("maintaining the data needed, and completing and reviewing the collection of information. If you have any comments regarding these estimates or any other aspect of this collection of", lo_Font, lo_Brush, lf_X + 40, lf_Y + (43 * lf_V) + 6)
        ao_Graphics.DrawString("information, including suggestions for reducing this burden, send them to the Administrator, Wage and Hour Division, ESA, U. S. Department of Labor, Room S3502, 200 Constitution", lo_Font, lo_Brush, lf_X + 40, lf_Y + (43 * lf_V) + 20)
        ao_Graphics.DrawString("Avenue, N. W., Washington, D. C. 20210.", lo_Font, lo_Brush, lf_X + 40, lf_Y + (43 * lf_V) + 34)

        ' The closing rule is at 46 * lf_V + 3 (about 769.67). The italic string starts at x 326
        ' so that it follows the regular-weight text on the same line.
        ao_Graphics.DrawLine(lo_Pen, lf_X, lf_Y + (46 * lf_V) + 3, lf_X + 1045, lf_Y + (46 * lf_V) + 3)
        lo_Font = New Font("Arial", 8.1, FontStyle.Regular)
        ao_Graphics.DrawString("FORM WH-347, Revised Nov. 1998 - FORMERLY SOL 184 - ", lo_Font, lo_Brush, lf_X + 10, lf_Y + (46 * lf_V) + 6)
        lo_Font = New Font("Arial", 8.1, FontStyle.Italic)
        ao_Graphics.DrawString("PURCHASE THIS FORM DIRECTLY FROM THE SUPT. OF DOCUMENTS", lo_Font, lo_Brush, lf_X + 326, lf_Y + (46 * lf_V) + 6)
    End Sub


    ''' <summary>
    ''' Draws the certification page in two columns, placing everything relative to ao_OffSet and
    ''' writing no data. The left column holds the statement with its fill-in underlines. After lf_X
    ''' moves 550 units right, the right column holds the fringe benefit options, the exceptions
    ''' table, and the remarks and signature boxes.
    ''' </summary>
    Public Shared Sub DrawCertificationPage(ByVal ao_Graphics As Graphics, ByVal ao_OffSet As Point)
        Dim lo_Pen As Pen
        Dim lo_Brush As Brush
        Dim lo_Font As Font
        Dim li_Idx As Integer
        Dim lf_V As Single = 16.66667

        lo_Pen = New Pen(Color.Black)
        lo_Brush = New SolidBrush(Color.Black)
        '-----------------------------------------
        Dim lf_X As Single = (ao_OffSet.X + 6)
        ' The top margin is 75 here. The right column reuses this same lf_Y, so both columns start
        ' at the same height.
        Dim lf_Y As Single = (ao_OffSet.Y + (75))

        ' Fill-in blanks follow one pattern: text on the same line as an underline is drawn 10
        ' units above it so it sits on the rule, and a caption under a blank starts 3 units below
        ' it. For example, the rule at lf_Y + 40 has "I," at lf_Y + 30 and captions at lf_Y + 43.
        lo_Font = New Font("Arial", 7.5, FontStyle.Regular)
        ao_Graphics.DrawString("Date", lo_Font, lo_Brush, lf_X, lf_Y)
        ao_Graphics.DrawLine(lo_Pen, lf_X + 28, lf_Y + 10, lf_X + 150, lf_Y + 10)                       '1
        ao_Graphics.DrawString("I,", lo_Font, lo_Brush, lf_X, lf_Y + 30)
        ao_Graphics.DrawLine(lo_Pen, lf_X + 10, lf_Y + 40, lf_X + 255, lf_Y + 40)                       '2
        ao_Graphics.DrawLine(lo_Pen, lf_X + 265, lf_Y + 40, lf_X + 500, lf_Y + 40)                      '3
        ao_Graphics.DrawString("(Name of Signatory Party)", lo_Font, lo_Brush, lf_X + 65, lf_Y + 43)
        ao_Graphics.DrawString("(Title)", lo_Font, lo_Brush, lf_X + 385, lf_Y + 43)
        ao_Graphics.DrawString("do hereby state:", lo_Font, lo_Brush, lf_X, lf_Y + 60)

        ao_Graphics.DrawString("(1) That I pay or supervise the payment of the persons employed by", lo_Font, lo_Brush, lf_X + 28, lf_Y + 90)
        ao_Graphics.DrawLine(lo_Pen, lf_X, lf_Y + 120, lf_X + 471, lf_Y + 120)                          '4
        ao_Graphics.DrawString("on the", lo_Font, lo_Brush, lf_X + 475, lf_Y + 110)
        ao_Graphics.DrawString("(Contractor or Subcontractor)", lo_Font, lo_Brush, lf_X + 150, lf_Y + 123)
        ao_Graphics.DrawLine(lo_Pen, lf_X, lf_Y + 152, lf_X + 270, lf_Y + 152)                          '5
        ao_Graphics.DrawString("; that during the payroll period commencing on the", lo_Font, lo_Brush, lf_X + 270, lf_Y + 142)
        ao_Graphics.DrawString("(Building or Work)", lo_Font, lo_Brush, lf_X + 75, lf_Y + 155)
        ' The period blanks are separate short rules broken up by the "day of" and comma strings.
        ' Each string's x must fit the gap between its neighbouring rules; for example, the first
        ' rule ends at 44 and "day of" starts at 48.
        ao_Graphics.DrawLine(lo_Pen, lf_X, lf_Y + 184, lf_X + 44, lf_Y + 184)                           '6
        ao_Graphics.DrawString("day of", lo_Font, lo_Brush, lf_X + 48, lf_Y + 174)
        ao_Graphics.DrawLine(lo_Pen, lf_X + 80, lf_Y + 184, lf_X + 164, lf_Y + 184)                     '7
        ao_Graphics.DrawString(",", lo_Font, lo_Brush, lf_X + 164, lf_Y + 174)
        ao_Graphics.DrawLine(lo_Pen, lf_X + 170, lf_Y + 184, lf_X + 212, lf_Y + 184)                    '8
        ao_Graphics.DrawString(", and ending the", lo_Font, lo_Brush, lf_X + 212, lf_Y + 174)
        ao_Graphics.DrawLine(lo_Pen, lf_X + 294, lf_Y + 184, lf_X + 332, lf_Y + 184)                    '9
        ao_Graphics.DrawString("day of", lo_Font, lo_Brush, lf_X + 334, lf_Y + 174)
        ao_Graphics.DrawLine(lo_Pen, lf_X + 366, lf_Y + 184, lf_X + 454, lf_Y + 184)                    '10
        ao_Graphics.DrawString(",", lo_Font, lo_Brush, lf_X + 454, lf_Y + 174)
        ao_Graphics.DrawLine(lo_Pen, lf_X + 460, lf_Y + 184, lf_X + 500, lf_Y + 184)                    '11
        ao_Graphics.DrawString(",", lo_Font, lo_Brush, lf_X + 500, lf_Y + 174)
        ao_Graphics.DrawString("all persons employed on said project have been paid the full weekly wages earned, that no rebates have", lo_Font, lo_Brush, lf_X, lf_Y + 192)
        ao_Graphics.DrawString("been or will be made either directly or indirectly to or on behalf of said", lo_Font, lo_Brush, lf_X, lf_Y + 204)
        ao_Graphics.DrawLine(lo_Pen, lf_X, lf_Y + 245, lf_X + 448, lf_Y + 245)                          '12
        ao_Graphics.DrawString("from the full", lo_Font, lo_Brush, lf_X + 449, lf_Y + 235)
        ao_Graphics.DrawString("(Contractor or Subcontractor)", lo_Font, lo_Brush, lf_X + 155, lf_Y + 248)
        ao_Graphics.DrawString("weekly wages earned by any person and that no deductions have been made either directly or indirectly", lo_Font, lo_Brush, lf_X, lf_Y + 270)
        ao_Graphics.DrawString("from the full wages earned by any person, other than permissible deductions as defined in Regulations, Part", lo_Font, lo_Brush, lf_X, lf_Y + 281)
        ao_Graphics.DrawString("3 (29 CFR Subtitle A), issued by the Secretary of Labor under the Copeland Act, as amended (48 Stat. 948,", lo_Font, lo_Brush, lf_X, lf_Y + 292)
        ao_Graphics.DrawString("63 Start. 108, 72 Stat. 967; 76 Stat. 357; 40 U.S.C. 276c), and described below:", lo_Font, lo_Brush, lf_X, lf_Y + 303)

        ' About 155 units of open space are left between the end of item (1) at lf_Y + 303 and
        ' item (2) at lf_Y + 458.
        ao_Graphics.DrawString("(2) That any payrolls otherwise under this contract required to be submitted for the above period are", lo_Font, lo_Brush, lf_X + 28, lf_Y + 458)
        ao_Graphics.DrawString("correct and complete; that the wage rates for laborers or mechanics contained therein are not less than the", lo_Font, lo_Brush, lf_X, lf_Y + 469)
        ao_Graphics.DrawString("applicable wage rates contained in any wage determination Incorporated into the contract; that the", lo_Font, lo_Brush, lf_X, lf_Y + 480)
        ao_Graphics.DrawString("classifications set forth therein for each laborer or mechanic conform with the work he performed.", lo_Font, lo_Brush, lf_X, lf_Y + 491)

        ao_Graphics.DrawString("(3) That any apprentices employed in the above period are duly registered in a bona fide", lo_Font, lo_Brush, lf_X + 28, lf_Y + 518)
        ao_Graphics.DrawString("apprenticeship program registered with a State apprenticeship agency recognized by the Bureau of", lo_Font, lo_Brush, lf_X, lf_Y + 529)
        ao_Graphics.DrawString("Apprenticeship and Training, United States Department of Labor, of if no such recognized agency exists in a", lo_Font, lo_Brush, lf_X, lf_Y + 540)
        ao_Graphics.DrawString("State, are registered with the Bureau of Apprenticeship and Training, United States Department of Labor.", lo_Font, lo_Brush, lf_X, lf_Y + 551)

        ao_Graphics.DrawString("(4) That:", lo_Font, lo_Brush, lf_X + 28, lf_Y + 578)
        ao_Graphics.DrawString("(a) WHERE FRINGE BENEFITS ARE PAID TO APPROVED PLANS, FUNDS, OR PROGRAMS", lo_Font, lo_Brush, lf_X + 50, lf_Y + 589)
        ' The 13 by 13 square is the tick box for option (a). Its text starts at x 97 beside the
        ' box and continues indented at 105.
        ao_Graphics.DrawRectangle(lo_Pen, lf_X + 69, lf_Y + 609, 13, 13)
        ao_Graphics.DrawString("- In addition to basic hourly wage rates paid to each laborer or mechanic list in", lo_Font, lo_Brush, lf_X + 97, lf_Y + 618)
        ao_Graphics.DrawString("the above referenced payroll, payments of fringe benefits as listed in the contract", lo_Font, lo_Brush, lf_X + 105, lf_Y + 629)
        ao_Graphics.DrawString("have been or will be made to appropriate programs for the benefit of such", lo_Font, lo_Brush, lf_X + 105, lf_Y + 640)
        ao_Graphics.DrawString("employees, except as noted in Section 4(c) below.", lo_Font, lo_Brush, lf_X + 105, lf_Y + 651)
        ' Every later coordinate is relative to this shifted lf_X, including the exception rules,
        ' the boxes and the final note. The y values restart from small offsets because the right
        ' column begins at the top again.
        lf_X = lf_X + 550
        ao_Graphics.DrawString("(b) WHERE FRINGE BENEFITS ARE PAID IN CASH", lo_Font, lo_Brush, lf_X + 35, lf_Y + 5)
        ao_Graphics.DrawRectangle(lo_Pen, lf_X + 79, lf_Y + 33, 13, 13)
        ao_Graphics.DrawString("- Each laborer or mechanic listed in the above referenced payroll has been paid,", lo_Font, lo_Brush, lf_X + 107, lf_Y + 35)
        ao_Graphics.DrawString("as indicated on the payroll, an amount not less than the sum of the applicable", lo_Font, lo_Brush, lf_X + 115, lf_Y + 46)
        ao_Graphics.DrawString("basic hourly wage rate plus the amount of the required fringe benefits as listed", lo_Font, lo_Brush, lf_X + 115, lf_Y + 57)
        ao_Graphics.DrawString("in the contract, except as noted in Section 4(c) below.", lo_Font, lo_Brush, lf_X + 115, lf_Y + 68)

        ao_Graphics.DrawString("(c) EXCEPTIONS", lo_Font, lo_Brush, lf_X + 35, lf_Y + 92)
        ' Nine rules 35 apart, from lf_Y + 110 to lf_Y + 390 and each 490 wide, form eight bands.
        ' The column captions sit inside the first band at lf_Y + 120.
        For li_Idx = 0 To 8
            ao_Graphics.DrawLine(lo_Pen, lf_X, lf_Y + 110 + (li_Idx * 35), lf_X + 490, lf_Y + 110 + (li_Idx * 35))
        Next
        ao_Graphics.DrawString("EXCEPTION (CRAFT)", lo_Font, lo_Brush, lf_X + 72, lf_Y + 120)
        ao_Graphics.DrawString("EXPLANATION", lo_Font, lo_Brush, lf_X + 335, lf_Y + 120)

        lo_Font = New Font("Arial", 7, FontStyle.Regular)
        ' The remarks box spans lf_Y + 426 to 579 and the signature box lf_Y + 583 to 660, leaving
        ' a 4-unit gap. Both boxes are 492 wide, 2 wider than the exception rules.
        ao_Graphics.DrawRectangle(lo_Pen, lf_X, lf_Y + 426, 492, 153)
        ao_Graphics.DrawString("REMARKS:", lo_Font, lo_Brush, lf_X + 5, lf_Y + 430)

        ao_Graphics.DrawRectangle(lo_Pen, lf_X, lf_Y + 583, 492, 77)
        ' The rule at 628 splits the signature box. The upper half is divided at x 245 into two
        ' cells whose captions sit at 628 - 41 = 587, just inside the box top at 583. The lower
        ' half holds the warning text.
        ao_Graphics.DrawLine(lo_Pen, lf_X, lf_Y + 628, lf_X + 492, lf_Y + 628)
        ao_Graphics.DrawLine(lo_Pen, lf_X + 245, lf_Y + 583, lf_X + 245, lf_Y + 628)
        ao_Graphics.DrawString("NAME AND TITLE", lo_Font, lo_Brush, lf_X + 5, lf_Y + 628 - 41)
        ao_Graphics.DrawString("SIGNATURE", lo_Font, lo_Brush, lf_X + 5 + 245, lf_Y + 628 - 41)
        lo_Font = New Font("Arial", 5.9, FontStyle.Regular)
        ' The warning lines step down by 9 from lf_Y + 631 (631, 640, 649) and stay inside the box
        ' bottom at 660.
        ao_Graphics.DrawString("THE WILLFUL FALSIFICATION OF ANY OF THE ABOVE STATEMENTS MAY SUBJECT THE CONTRACTOR OR", lo_Font, lo_Brush, lf_X + 3, lf_Y + 631 + (9 * 0))
        ao_Graphics.DrawString("SUBCONTRACTOR TO CIVIL OR CRIMINAL PROSECUTION. SEE SECTION 1001 OF TITLE 18 AND SECTION 231 OF TITLE", lo_Font, lo_Brush, lf_X + 3, lf_Y + 631 + (9 * 1))
        ao_Graphics.DrawString("31 OF THE UNITED STATES CODE.", lo_Font, lo_Brush, lf_X + 3, lf_Y + 631 + (9 * 2))
        lo_Font = New Font("Arial", 5.5, FontStyle.Regular)
        ' At lf_Y + 685, this note sits below the signature box.
        ao_Graphics.DrawString("* U.S. G.P.O.:1997 519.861", lo_Font, lo_Brush, lf_X + 390, lf_Y + 685)
    End Sub

End Class
