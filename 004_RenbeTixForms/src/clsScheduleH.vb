' Three shared routines paint a household employment tax schedule onto a caller's Graphics. The
' first two draw the front and back pages, and the third draws a continuation grid for extra
' Section B state rows. Each routine builds its own pens, brushes and fonts, so no state passes
' between calls and they can run alone or in any order. All three use one coordinate scheme: a
' 730-unit-wide form whose left edge is offset.X + 35 and whose top is offset.Y + 15, with rows at
' multiples of a 16.66667-unit pitch. The two page routines parse the year text with CInt before
' drawing anything, so a year that is not a whole number throws with nothing painted.
Imports System.IO
Imports System.Drawing.Color

Imports System.Windows.Forms.Application

''' <summary>Contains routines used to draw Schedule H forms on screen or printer DC.</summary>
Public Class clsScheduleH

#Region " -- Drawing Functions -- "

    ''' <summary>Draws Schedule H Page 1 image onto the specified Graphics object.</summary>
    Public Shared Sub DrawScheduleH_Page1(ByVal ao_Graphics As Graphics, _
                        ByVal ao_Offset As Point, ByVal as_Year As String, _
                        ByVal ac_Limit_Year As Decimal, ByVal ac_Limit_Quarter As Decimal)
        ' Draws page 1 at ao_Offset. as_Year must convert to an Integer. ac_Limit_Year appears
        ' in line A and ac_Limit_Quarter in lines C and 9, both rounded to whole dollars.
        Dim i As Integer
        ' li_line is the row pitch, and every vertical position is a whole or half multiple of
        ' it. For example, row 55 lies 55 × 16.66667 ≈ 916.7 units below li_Top. No PageUnit
        ' is set here, so units are whatever the caller's Graphics uses.
        Dim li_line As Single = 16.66667F
        ' lb_Fill is the black brush used for nearly all text and for the solid Part bars. The
        ' variable is reassigned to a new brush around each Part label, so each DrawString uses
        ' whichever brush it holds at that moment.
        Dim lb_Fill As Brush
        Dim lb_Fill_Graph As Brush
        Dim lb_Fill_White As Brush
        Dim lb_Fill_Yellow As Brush
        Dim lo_Font As System.Drawing.Font
        ' lo_Pen is drawn at the default width of one unit. It draws every solid rule, column line
        ' and check-box border on the page.
        Dim lo_Pen As Pen
        ' lo_PenDotted draws only the dashed dividers inside the SSN and EIN entry rows.
        Dim lo_PenDotted As Pen
        ' This holds the prior year as text. It is filled from the parsed year before drawing
        ' starts and is used in lines C and 9.
        Dim ls_Prior_Year As String
        ' Alpha 255 makes this grey fully opaque, so a grey cell hides anything drawn under it
        ' earlier.
        Dim lc_StartLine As Color = Color.FromArgb(255, 210, 210, 210)
        ' This opaque yellow backs lb_Fill_Yellow. No shown drawing step in this routine paints
        ' with that brush.
        Dim lc_Yellow As Color = Color.FromArgb(255, 255, 240, 0)

        ' Pen(Color) gives a one-unit solid pen. Since the Graphics units come from the caller,
        ' the on-screen thickness follows the caller's PageUnit and scaling.
        lo_Pen = New Pen(Color.Black)

        lo_PenDotted = New Pen(Color.Black)
        ' A Dash style is set here once and applies to every line drawn with this pen.
        lo_PenDotted.DashStyle = Drawing2D.DashStyle.Dash

        lb_Fill = New SolidBrush(Color.Black)
        ' This brush is created from lc_Yellow and is ready for highlighting, but no shown step in
        ' this routine fills with it.
        lb_Fill_Yellow = New SolidBrush(lc_Yellow)
        ' The grey brush comes from lc_StartLine, RGB 210,210,210.
        lb_Fill_Graph = New SolidBrush(lc_StartLine)
        ' The white brush fills the entry areas so they read as white boxes on whatever the caller
        ' painted underneath.
        lb_Fill_White = New SolidBrush(Color.White)


        ' The form is 730 units wide, starting 35 right of the offset, and li_Top is offset.Y
        ' + 15. An offset of (0, 0) draws from (35, 15) across to x = 765.
        Dim li_Left As Single = ao_Offset.X + 35
        Dim li_Top As Single = ao_Offset.Y + 40 - 25

        ' CInt throws when as_Year is empty or not a whole number, so the year text must
        ' convert to an Integer before anything is drawn. The prior year comes from the parsed
        ' value, but the form prints the raw string, so "09" would print beside a prior year
        ' of "8".
        ls_Prior_Year = CStr(CInt(as_Year) - 1)

        '----------------------------------------------------
        ' ** Draw all line boxes and text.
        '----------------------------------------------------
        With ao_Graphics

            '... NAME/SSN box.
            .FillRectangle(lb_Fill_White, li_Left, li_Top + (li_line * 4), 730, li_line * 4)
            ' The white fill above covers rows 4 to 8 of the header. Every rule in that band
            ' is drawn after it; drawn earlier, the fill would paint over them.
            .DrawLine(lo_Pen, li_Left, li_Top + (li_line * 4), li_Left + 730, li_Top + (li_line * 4))
            ' The title band, rows 0 to 4, is split into three cells by rules at x+120 and
            ' x+610. The short rule 12 units down inside the right cell sets off the OMB
            ' number.
            .DrawLine(lo_Pen, li_Left + 120, li_Top, li_Left + 120, li_Top + (li_line * 4))
            .DrawLine(lo_Pen, li_Left + 610, li_Top, li_Left + 610, li_Top + (li_line * 4))
            ' This short rule sits 12 units below li_Top, so the OMB text at li_Top - 2 fits above
            ' it and the year at row 1 - 4 (12.67) starts just below it.
            .DrawLine(lo_Pen, li_Left + 610, li_Top + 12, li_Left + 730, li_Top + 12)

            '... Form name.
            lo_Font = New Font("Arial", 10, FontStyle.Bold)
            ' With DrawString(x, y), the text's layout box starts at that top-left point. That is
            ' why most strings add +3 to a row top: the +3 nudges the text down inside its row.
            .DrawString("SCHEDULE H", lo_Font, lb_Fill, li_Left, li_Top)

            '... form number.
            .DrawString("(Form 1040)", lo_Font, lb_Fill, li_Left, li_Top + li_line)

            '... Dept. of treasury.
            lo_Font = New Font("Arial", 6, FontStyle.Regular)
            ' The two agency lines are measured up from the row 4 rule. li_line × 4 is 66.67, so
            ' they sit at 43.67 and 53.67, ten units apart. The second one finishes just above the
            ' rule.
            .DrawString("Department of the Treasury", lo_Font, lb_Fill, li_Left, li_Top + (li_line * 4) - 23)

            '... Internal Revenue.
            .DrawString("Internal Revenue Service (99)", lo_Font, lb_Fill, li_Left, li_Top + (li_line * 4) - 13)

            '... Title.
            lo_Font = New Font("Arial", 13, FontStyle.Bold)
            ' The 13 point title starts at x+235, inside the middle cell between the rules at
            ' x+120 and x+610.
            .DrawString("Household Employment Taxes", lo_Font, lb_Fill, li_Left + 235, li_Top)

            '... subtitle.
            lo_Font = New Font("Arial", 8, FontStyle.Regular)
            ' The subtitle sits at row 1 plus 6, about 22.7 units down, which leaves a gap under
            ' the 13 point title.
            .DrawString("(For Social Security, Medicare, Withheld Income, and Federal Unemployment (FUTA) Taxes)", lo_Font, lb_Fill, li_Left + 135, li_Top + (li_line * 1) + 6)

            '... attach to Form 1040.
            lo_Font = New Font("Arial", 8, FontStyle.Bold)
            ' clsFormSupport.DrawTriangle gets the Graphics, a point 15 units left of the text and
            ' a last argument of 8. The text starts at x+245, which leaves that 15-unit gap free
            ' for it.
            clsFormSupport.DrawTriangle(ao_Graphics, li_Left + 230, li_Top + (li_line * 2) + 5, 8)
            ' This bold instruction shares row 2 plus 5 with the triangle, so the two stay level.
            .DrawString("Attach to Form 1040, 1040NR, 1040-SS, or 1041.", lo_Font, lb_Fill, li_Left + 245, li_Top + (li_line * 2) + 5)

            '... see separate instructions.
            clsFormSupport.DrawTriangle(ao_Graphics, li_Left + 290, li_Top + (li_line * 3), 8)
            ' The triangle at x+290 and the text at x+305 keep the same 15-unit gap as the line
            ' above.
            .DrawString("See separate instructions.", lo_Font, lb_Fill, li_Left + 305, li_Top + (li_line * 3))

            '... top right numbers.
            lo_Font = New Font("Arial", 8, FontStyle.Regular)
            ' The OMB number starts at li_Top - 2, 2 units above the form's top, inside the small
            ' upper cell of the right-hand block.
            .DrawString("OMB No. 1545-0074", lo_Font, lb_Fill, li_Left + 618, li_Top - 2)
            lo_Font = New Font("Arial", 20, FontStyle.Bold)
            ' The year is drawn as the raw string in 20 point bold at x+640. Only 90 units remain
            ' to the right edge, so a string longer than the usual year text runs past the form.
            .DrawString(as_Year, lo_Font, lb_Fill, li_Left + 640, li_Top + (li_line * 1) - 4)
            lo_Font = New Font("Arial", 7, FontStyle.Regular)
            ' "Attachment" and "Sequence No." are 12 units apart, at row 2 plus 7 and plus 19,
            ' which is 40.3 and 52.3 below li_Top.
            .DrawString("Attachment", lo_Font, lb_Fill, li_Left + 630, li_Top + (li_line * 2) + 7)
            .DrawString("Sequence No.", lo_Font, lb_Fill, li_Left + 630, li_Top + (li_line * 2) + 19)
            lo_Font = New Font("Arial", 10, FontStyle.Bold)
            ' The bold sequence figure sits at x+700, level with the gap between the two 7 point
            ' labels (row 2 plus 16, about 49.3).
            .DrawString("44", lo_Font, lb_Fill, li_Left + 700, li_Top + (li_line * 2) + 16)

            '... SSN/EIN block.
            .DrawLine(lo_Pen, li_Left, li_Top + (li_line * 8), li_Left + 730, li_Top + (li_line * 8))
            ' The vertical rule at x+573 separates the employer name area from the SSN and EIN
            ' block, and only for rows 4 to 8.
            .DrawLine(lo_Pen, li_Left + 573, li_Top + (li_line * 4), li_Left + 573, li_Top + (li_line * 8))
            ' This short rule at row 6 splits the right block into an SSN half above and an EIN
            ' half below.
            .DrawLine(lo_Pen, li_Left + 573, li_Top + (li_line * 6), li_Left + 730, li_Top + (li_line * 6))
            ' Dashed dividers at x+620 and x+650 split the SSN entry row, rows 5 to 6.
            .DrawLine(lo_PenDotted, li_Left + 620, li_Top + (li_line * 5), li_Left + 620, li_Top + (li_line * 6))
            ' Both dashed dividers stop at row 6, so they stay inside the SSN half.
            .DrawLine(lo_PenDotted, li_Left + 650, li_Top + (li_line * 5), li_Left + 650, li_Top + (li_line * 6))
            ' Eight dividers at x+590, 608 and so on up to 716, in steps of 18, span the EIN
            ' row. Only i = 1, at x+608, is drawn dashed.
            For i = 0 To 7
                If i = 1 Then
                    ' For i = 1 the divider is at 590 + 18 = x+608. It is the only EIN divider
                    ' drawn with the dashed pen.
                    .DrawLine(lo_PenDotted, li_Left + 590 + (i * 18), li_Top + (li_line * 7), li_Left + 590 + (i * 18), li_Top + (li_line * 8))
                Else
                    ' Each solid divider spans row 7 to row 8. That is the lower half of the EIN
                    ' cell, so the label at row 6 plus 3 stays clear of them.
                    .DrawLine(lo_Pen, li_Left + 590 + (i * 18), li_Top + (li_line * 7), li_Left + 590 + (i * 18), li_Top + (li_line * 8))
                End If
            Next

            '... Name/SSN labels.
            lo_Font = New Font("Arial", 7, FontStyle.Regular)
            ' Field labels sit 3 units below the rule they hang from, in 7 point text, so they
            ' take up only the top of each entry row.
            .DrawString("Name of employer", lo_Font, lb_Fill, li_Left, li_Top + (li_line * 4) + 3)
            lo_Font = New Font("Arial", 7, FontStyle.Bold)
            ' The SSN label starts at x+580, 7 units right of the x+573 divider.
            .DrawString("Social security number", lo_Font, lb_Fill, li_Left + 580, li_Top + (li_line * 4) + 3)
            .DrawString("Employer identification number", lo_Font, lb_Fill, li_Left + 580, li_Top + (li_line * 6) + 3)


            '====================================================
            ' Part 1
            '====================================================

            '---------------------------------------------------
            ' ** Line A.

            '... text.
            lo_Font = New Font("Arial", 9, FontStyle.Bold)
            ' Lettered questions keep the letter at x+10 and their text from x+30. Lines B and C
            ' follow the same two positions.
            .DrawString("A", lo_Font, lb_Fill, li_Left + 10, li_Top + (li_line * 9) + 3)
            lo_Font = New Font("Arial", 9, FontStyle.Regular)
            ' Bold and regular words on one row are separate DrawString calls at hand-set x
            ' positions. Nothing measures the text, so changing a word, a font or a size means
            ' moving every later x on that row. For example, "any one" at x+102 relies on "Did
            ' you pay" starting at x+30.
            .DrawString("Did you pay", lo_Font, lb_Fill, li_Left + 30, li_Top + (li_line * 9) + 3)
            lo_Font = New Font("Arial", 9, FontStyle.Bold)
            .DrawString("any one", lo_Font, lb_Fill, li_Left + 102, li_Top + (li_line * 9) + 3)
            lo_Font = New Font("Arial", 9, FontStyle.Regular)
            ' In this custom format "$" is a literal character and "," is the current
            ' culture's group separator. The value is rounded to whole dollars, e.g. 1700
            ' gives "$1,700" and 1700.6 gives "$1,701".
            Dim ls_Limit As String = Format(ac_Limit_Year, "$#,##0")
            ' The question is wrapped by hand onto the next two rows. A longer limit or year
            ' string only lengthens this row; nothing else moves.
            .DrawString("household employee cash wages of " & ls_Limit & " or more in " & as_Year & "? (If any household employee was your", lo_Font, lb_Fill, li_Left + 155, li_Top + (li_line * 9) + 3)
            ' The question is broken across rows by hand, each later row restarting at x+30.
            ' Changing the wording means re-splitting the text across these strings yourself.
            .DrawString("spouse, your child under age 21, your parent, or anyone under age 18, see the line A instructions on page H-3 before you", lo_Font, lb_Fill, li_Left + 30, li_Top + (li_line * 10) + 3)
            ' This third row of line A ends the question. The Yes/No choices start at row 13,
            ' which leaves row 12 blank as a gap.
            .DrawString("answer this question.)", lo_Font, lb_Fill, li_Left + 30, li_Top + (li_line * 11) + 3)

            '... yes box.
            .FillRectangle(lb_Fill_White, li_Left + 33, li_Top + (li_line * 13) + 4, 12, 12)
            ' Each check box is filled white before its border is drawn, so the fill does not
            ' cover the border. Boxes are 12 units square, 4 below the row top.
            .DrawRectangle(lo_Pen, li_Left + 33, li_Top + (li_line * 13) + 4, 12, 12)
            '... yes label.
            lo_Font = New Font("Arial", 9, FontStyle.Bold)
            ' Answer rows put the bold word at x+48, just right of the 12-unit box at x+33. The
            ' instruction starts at x+82.
            .DrawString("Yes.", lo_Font, lb_Fill, li_Left + 48, li_Top + (li_line * 13) + 3)
            lo_Font = New Font("Arial", 9, FontStyle.Regular)
            ' "Skip lines B and C" sits on the same row as the Yes box, at row 13 plus 3.
            .DrawString("Skip lines B and C and go to line 1.", lo_Font, lb_Fill, li_Left + 82, li_Top + (li_line * 13) + 3)

            '... NO box.
            .FillRectangle(lb_Fill_White, li_Left + 33, li_Top + (li_line * 14) + 4, 12, 12)
            ' Line A's No box is one row below its Yes box, at row 14, with the same 4-unit drop.
            .DrawRectangle(lo_Pen, li_Left + 33, li_Top + (li_line * 14) + 4, 12, 12)
            '... NO label.
            lo_Font = New Font("Arial", 9, FontStyle.Bold)
            .DrawString("No.", lo_Font, lb_Fill, li_Left + 48, li_Top + (li_line * 14) + 3)
            lo_Font = New Font("Arial", 9, FontStyle.Regular)
            ' The No answer for line A sends the reader on to line B.
            .DrawString("Go to line B.", lo_Font, lb_Fill, li_Left + 82, li_Top + (li_line * 14) + 3)

            '... line B.
            lo_Font = New Font("Arial", 9, FontStyle.Bold)
            ' Line B starts at row 16, two rows below line A's last box, and keeps the letter at
            ' x+10.
            .DrawString("B", lo_Font, lb_Fill, li_Left + 10, li_Top + (li_line * 16) + 3)
            lo_Font = New Font("Arial", 9, FontStyle.Regular)
            ' The year text is joined into the sentence as given. Its width moves only the end of
            ' this single string.
            .DrawString("Did you withhold Federal income tax during " & as_Year & " for any household employee?", lo_Font, lb_Fill, li_Left + 30, li_Top + (li_line * 16) + 3)

            '... yes box.
            .FillRectangle(lb_Fill_White, li_Left + 33, li_Top + (li_line * 18) + 4, 12, 12)
            ' Line B's Yes box is at row 18 and its No box at row 19, the same pattern as line A.
            .DrawRectangle(lo_Pen, li_Left + 33, li_Top + (li_line * 18) + 4, 12, 12)
            '... yes label.
            lo_Font = New Font("Arial", 9, FontStyle.Bold)
            .DrawString("Yes.", lo_Font, lb_Fill, li_Left + 48, li_Top + (li_line * 18) + 3)
            lo_Font = New Font("Arial", 9, FontStyle.Regular)
            .DrawString("Skip Line C and go to line 5.", lo_Font, lb_Fill, li_Left + 82, li_Top + (li_line * 18) + 3)

            '... no box.
            .FillRectangle(lb_Fill_White, li_Left + 33, li_Top + (li_line * 19) + 4, 12, 12)
            .DrawRectangle(lo_Pen, li_Left + 33, li_Top + (li_line * 19) + 4, 12, 12)
            '... no label.
            lo_Font = New Font("Arial", 9, FontStyle.Bold)
            .DrawString("No.", lo_Font, lb_Fill, li_Left + 48, li_Top + (li_line * 19) + 3)
            lo_Font = New Font("Arial", 9, FontStyle.Regular)
            ' The No answer for line B goes on to line C, on row 19.
            .DrawString("Go to line C.", lo_Font, lb_Fill, li_Left + 82, li_Top + (li_line * 19) + 3)

            '... line C.
            lo_Font = New Font("Arial", 9, FontStyle.Bold)
            ' Line C's question is split into nine strings on row 21 so that "total", "any",
            ' "quarter" and "all" can be bold. Each piece has a fixed x.
            .DrawString("C", lo_Font, lb_Fill, li_Left + 10, li_Top + (li_line * 21) + 3)
            lo_Font = New Font("Arial", 9, FontStyle.Regular)
            .DrawString("Did you pay", lo_Font, lb_Fill, li_Left + 30, li_Top + (li_line * 21) + 3)
            lo_Font = New Font("Arial", 9, FontStyle.Bold)
            .DrawString("total", lo_Font, lb_Fill, li_Left + 100, li_Top + (li_line * 21) + 3)
            lo_Font = New Font("Arial", 9, FontStyle.Regular)
            ' From here on, ls_Limit holds the quarterly limit. Line A's yearly figure is no
            ' longer in it, so any later text that needs the yearly limit must format
            ' ac_Limit_Year again.
            ls_Limit = Format(ac_Limit_Quarter, "$#,##0")
            .DrawString("cash wages of " & ls_Limit & " or more in", lo_Font, lb_Fill, li_Left + 134, li_Top + (li_line * 21) + 3)
            lo_Font = New Font("Arial", 9, FontStyle.Bold)
            ' The bold "any" at x+325 follows the quarterly amount text. A limit formatted wider
            ' than usual would run into it.
            .DrawString("any", lo_Font, lb_Fill, li_Left + 325, li_Top + (li_line * 21) + 3)
            lo_Font = New Font("Arial", 9, FontStyle.Regular)
            .DrawString("calendar", lo_Font, lb_Fill, li_Left + 352, li_Top + (li_line * 21) + 3)
            lo_Font = New Font("Arial", 9, FontStyle.Bold)
            .DrawString("quarter", lo_Font, lb_Fill, li_Left + 405, li_Top + (li_line * 21) + 3)
            lo_Font = New Font("Arial", 9, FontStyle.Regular)
            ' This piece prints "of", the prior year text, "or" and the raw year, starting at
            ' x+452. The bold "all" is fixed at x+562, after it.
            .DrawString("of " & ls_Prior_Year & " or " & as_Year & " to", lo_Font, lb_Fill, li_Left + 452, li_Top + (li_line * 21) + 3)
            lo_Font = New Font("Arial", 9, FontStyle.Bold)
            .DrawString("all", lo_Font, lb_Fill, li_Left + 562, li_Top + (li_line * 21) + 3)
            lo_Font = New Font("Arial", 9, FontStyle.Regular)
            ' "household employees?" starts at x+580 and runs toward the x+730 edge on row 21.
            .DrawString("household employees?", lo_Font, lb_Fill, li_Left + 580, li_Top + (li_line * 21) + 3)
            ' The opening parenthesis is its own string at x+30, so that the bold "Do not" can
            ' start 5 units to its right.
            .DrawString("(", lo_Font, lb_Fill, li_Left + 30, li_Top + (li_line * 22) + 3)
            lo_Font = New Font("Arial", 9, FontStyle.Bold)
            .DrawString("Do not", lo_Font, lb_Fill, li_Left + 35, li_Top + (li_line * 22) + 3)
            lo_Font = New Font("Arial", 9, FontStyle.Regular)
            ' This reminder repeats the prior and current year texts on row 22, from x+80.
            .DrawString("count cash wages paid in " & ls_Prior_Year & " or " & as_Year & " to your spouse, your child under age 21, or your parent.)", lo_Font, lb_Fill, li_Left + 80, li_Top + (li_line * 22) + 3)

            '... no box.
            .FillRectangle(lb_Fill_White, li_Left + 33, li_Top + (li_line * 24) + 4, 12, 12)
            ' For line C the No box comes first, at row 24, and Yes follows at row 25. That is the
            ' reverse of lines A and B.
            .DrawRectangle(lo_Pen, li_Left + 33, li_Top + (li_line * 24) + 4, 12, 12)
            '... no label.
            lo_Font = New Font("Arial", 9, FontStyle.Bold)
            .DrawString("No.", lo_Font, lb_Fill, li_Left + 48, li_Top + (li_line * 24) + 3)
            ' "Stop." reuses the bold font set for "No.", so both words come out bold.
            .DrawString("Stop.", lo_Font, lb_Fill, li_Left + 82, li_Top + (li_line * 24) + 3)
            lo_Font = New Font("Arial", 9, FontStyle.Regular)
            ' The regular text at x+118 leaves room for the bold "No." and "Stop." before it.
            .DrawString("Do not file this schedule.", lo_Font, lb_Fill, li_Left + 118, li_Top + (li_line * 24) + 3)

            '... yes box.
            .FillRectangle(lb_Fill_White, li_Left + 33, li_Top + (li_line * 25) + 4, 12, 12)
            ' Line C's Yes box at row 25 sits directly under its No box.
            .DrawRectangle(lo_Pen, li_Left + 33, li_Top + (li_line * 25) + 4, 12, 12)
            '... yes label.
            lo_Font = New Font("Arial", 9, FontStyle.Bold)
            .DrawString("Yes.", lo_Font, lb_Fill, li_Left + 48, li_Top + (li_line * 25) + 3)
            lo_Font = New Font("Arial", 9, FontStyle.Regular)
            ' This long sentence fills row 25 from x+82 and ends with the raw year text. The next
            ' word is placed after it at a fixed x.
            .DrawString("Skip lines 1-9 and go to line 10 on the back. (Calendar year taxpayers having no household employees in " & as_Year, lo_Font, lb_Fill, li_Left + 82, li_Top + (li_line * 25) + 3)
            lo_Font = New Font("Arial", 9, FontStyle.Bold)
            ' "do" sits at a fixed x+707 right after a sentence that ends in the year text, so
            ' it assumes that text keeps its usual width.
            .DrawString("do", lo_Font, lb_Fill, li_Left + 707, li_Top + (li_line * 25) + 3)
            ' "not" goes on row 26 at x+48, under the answer text rather than back at x+30, so the
            ' wrapped sentence lines up with the Yes label.
            .DrawString("not", lo_Font, lb_Fill, li_Left + 48, li_Top + (li_line * 26) + 3)
            lo_Font = New Font("Arial", 9, FontStyle.Regular)
            ' The parenthetical ends on row 26 with the year text again, from x+74.
            .DrawString("have to complete this form for " & as_Year & ".)", lo_Font, lb_Fill, li_Left + 74, li_Top + (li_line * 26) + 3)

            '---------------------------------------------------
            ' ** Part I.

            .DrawLine(lo_Pen, li_Left, li_Top + (li_line * 28), li_Left + 730, li_Top + (li_line * 28))

            ' The black bar is filled before the white label so the label lands on top. Bar
            ' widths differ by label: 45 here, 50 for Part II, 53 for Parts III and IV.
            .FillRectangle(lb_Fill, li_Left, (li_Top + (li_line * 28)) + 8, 45, li_line)
            ' The Part label and heading both use 10 point bold. The heading at x+68 clears the
            ' 45-unit black bar.
            lo_Font = New Font("Arial", 10, FontStyle.Bold)
            ' lb_Fill is the text colour for the whole page. It is switched to white only for
            ' the label on the black bar. It must be switched back to black before the next
            ' DrawString, or every later string draws white on white.
            lb_Fill = New SolidBrush(Color.White)
            .DrawString("Part I", lo_Font, lb_Fill, li_Left + 3, li_Top + (li_line * 28) + 8)
            lb_Fill = New SolidBrush(Color.Black)
            ' The heading shares the bar's row 28 plus 8 position, so label and heading sit on one
            ' line.
            .DrawString("Social Security, Medicare, and Income Taxes", lo_Font, lb_Fill, li_Left + 68, li_Top + (li_line * 28) + 8)

            '... main box.
            .FillRectangle(lb_Fill_White, li_Left + 610, li_Top + (li_line * 30), 120, li_line * 16)
            '... line 1 box.
            .FillRectangle(lb_Fill_White, li_Left + 430, li_Top + (li_line * 31), 150, li_line)
            .FillRectangle(lb_Fill_Graph, li_Left + 580, li_Top + (li_line * 30), 30, li_line * 2)
            '... line 3 box.
            .FillRectangle(lb_Fill_White, li_Left + 430, li_Top + (li_line * 35), 150, li_line)
            .FillRectangle(lb_Fill_Graph, li_Left + 580, li_Top + (li_line * 34), 30, li_line * 2)

            '... column lines.
            .DrawLine(lo_Pen, li_Left, li_Top + (li_line * 30), li_Left + 730, li_Top + (li_line * 30))
            ' These three rules divide the right-hand column, from row 30 to 46, into a 30-unit
            ' number cell, a 90-unit cell and a 30-unit cell.
            .DrawLine(lo_Pen, li_Left + 580, li_Top + (li_line * 30), li_Left + 580, li_Top + (li_line * 46))
            .DrawLine(lo_Pen, li_Left + 610, li_Top + (li_line * 30), li_Left + 610, li_Top + (li_line * 46))
            .DrawLine(lo_Pen, li_Left + 700, li_Top + (li_line * 30), li_Left + 700, li_Top + (li_line * 46))

            '... line 1.
            lo_Font = New Font("Arial", 9, FontStyle.Bold)
            ' Each numbered line uses two rows: text in the upper one, with its closing rule
            ' one row below the text.
            .DrawString("1", lo_Font, lb_Fill, li_Left + 10, li_Top + (li_line * 31) + 3)
            .DrawString("1", lo_Font, lb_Fill, li_Left + 441, li_Top + (li_line * 31) + 3)
            lo_Font = New Font("Arial", 9, FontStyle.Regular)
            .DrawString("Total cash wages subject to social security taxes (see page H-3)", lo_Font, lb_Fill, li_Left + 30, li_Top + (li_line * 31) + 3)
            ' clsFormSupport.DrawDottedLine gets a start x, an end x and one y. Here the start and
            ' end are x+400 and x+430, at the inner box's edge, 5 units below the row top.
            clsFormSupport.DrawDottedLine(ao_Graphics, li_Left + 400, li_Left + 430, li_Top + (li_line * 31) + 5)
            .DrawLine(lo_Pen, li_Left + 430, li_Top + (li_line * 32), li_Left + 580, li_Top + (li_line * 32))
            .DrawLine(lo_Pen, li_Left + 430, li_Top + (li_line * 31), li_Left + 430, li_Top + (li_line * 32))
            ' Inner boxes are split at x+460 and x+550, giving 30-, 90- and 30-unit cells that
            ' mirror the right-hand column.
            .DrawLine(lo_Pen, li_Left + 460, li_Top + (li_line * 31), li_Left + 460, li_Top + (li_line * 32))
            .DrawLine(lo_Pen, li_Left + 550, li_Top + (li_line * 31), li_Left + 550, li_Top + (li_line * 32))

            '... line 2.
            lo_Font = New Font("Arial", 9, FontStyle.Bold)
            .DrawString("2", lo_Font, lb_Fill, li_Left + 10, li_Top + (li_line * 33) + 3)
            .DrawString("2", lo_Font, lb_Fill, li_Left + 591, li_Top + (li_line * 33) + 3)
            lo_Font = New Font("Arial", 9, FontStyle.Regular)
            .DrawString("Social security taxes. Multiply line 1 by 12.4% (.124)", lo_Font, lb_Fill, li_Left + 30, li_Top + (li_line * 33) + 3)
            clsFormSupport.DrawDottedLine(ao_Graphics, li_Left + 340, li_Left + 570, li_Top + (li_line * 33) + 5)
            ' Only the right-hand column gets a rule at row 34. The text area to the left stays
            ' open.
            .DrawLine(lo_Pen, li_Left + 580, li_Top + (li_line * 34), li_Left + 730, li_Top + (li_line * 34))

            '... line 3.
            lo_Font = New Font("Arial", 9, FontStyle.Bold)
            .DrawString("3", lo_Font, lb_Fill, li_Left + 10, li_Top + (li_line * 35) + 3)
            .DrawString("3", lo_Font, lb_Fill, li_Left + 441, li_Top + (li_line * 35) + 3)
            lo_Font = New Font("Arial", 9, FontStyle.Regular)
            .DrawString("Total cash wages subject to Medicare taxes (see page H-3)", lo_Font, lb_Fill, li_Left + 30, li_Top + (li_line * 35) + 3)
            clsFormSupport.DrawDottedLine(ao_Graphics, li_Left + 390, li_Left + 430, li_Top + (li_line * 35) + 5)
            .DrawLine(lo_Pen, li_Left + 430, li_Top + (li_line * 36), li_Left + 580, li_Top + (li_line * 36))
            .DrawLine(lo_Pen, li_Left + 430, li_Top + (li_line * 35), li_Left + 430, li_Top + (li_line * 36))
            .DrawLine(lo_Pen, li_Left + 460, li_Top + (li_line * 35), li_Left + 460, li_Top + (li_line * 36))
            .DrawLine(lo_Pen, li_Left + 550, li_Top + (li_line * 35), li_Left + 550, li_Top + (li_line * 36))

            '... line 4.
            lo_Font = New Font("Arial", 9, FontStyle.Bold)
            .DrawString("4", lo_Font, lb_Fill, li_Left + 10, li_Top + (li_line * 37) + 3)
            .DrawString("4", lo_Font, lb_Fill, li_Left + 591, li_Top + (li_line * 37) + 3)
            lo_Font = New Font("Arial", 9, FontStyle.Regular)
            .DrawString("Medicare taxes. Multiply line 3 by 2.9% (.029)", lo_Font, lb_Fill, li_Left + 30, li_Top + (li_line * 37) + 3)
            clsFormSupport.DrawDottedLine(ao_Graphics, li_Left + 300, li_Left + 570, li_Top + (li_line * 37) + 5)
            .DrawLine(lo_Pen, li_Left + 580, li_Top + (li_line * 38), li_Left + 730, li_Top + (li_line * 38))

            '... line 5.
            lo_Font = New Font("Arial", 9, FontStyle.Bold)
            .DrawString("5", lo_Font, lb_Fill, li_Left + 10, li_Top + (li_line * 39) + 3)
            .DrawString("5", lo_Font, lb_Fill, li_Left + 591, li_Top + (li_line * 39) + 3)
            lo_Font = New Font("Arial", 9, FontStyle.Regular)
            .DrawString("Federal income tax withheld, if any", lo_Font, lb_Fill, li_Left + 30, li_Top + (li_line * 39) + 3)
            clsFormSupport.DrawDottedLine(ao_Graphics, li_Left + 240, li_Left + 570, li_Top + (li_line * 39) + 5)
            .DrawLine(lo_Pen, li_Left + 580, li_Top + (li_line * 40), li_Left + 730, li_Top + (li_line * 40))


            '... line 6.
            lo_Font = New Font("Arial", 9, FontStyle.Bold)
            .DrawString("6", lo_Font, lb_Fill, li_Left + 10, li_Top + (li_line * 41) + 3)
            .DrawString("6", lo_Font, lb_Fill, li_Left + 591, li_Top + (li_line * 41) + 3)
            ' The title reuses the bold font set for the number; regular text starts with the
            ' parenthesis.
            .DrawString("Total social security, Medicare, and income taxes", lo_Font, lb_Fill, li_Left + 30, li_Top + (li_line * 41) + 3)
            lo_Font = New Font("Arial", 9, FontStyle.Regular)
            .DrawString("(add lines 2, 4, and 5)", lo_Font, lb_Fill, li_Left + 329, li_Top + (li_line * 41) + 3)
            clsFormSupport.DrawDottedLine(ao_Graphics, li_Left + 470, li_Left + 570, li_Top + (li_line * 41) + 5)
            .DrawLine(lo_Pen, li_Left + 580, li_Top + (li_line * 42), li_Left + 730, li_Top + (li_line * 42))

            '... line 7.
            lo_Font = New Font("Arial", 9, FontStyle.Bold)
            .DrawString("7", lo_Font, lb_Fill, li_Left + 10, li_Top + (li_line * 43) + 3)
            .DrawString("7", lo_Font, lb_Fill, li_Left + 591, li_Top + (li_line * 43) + 3)
            lo_Font = New Font("Arial", 9, FontStyle.Regular)
            .DrawString("Advance earned income credit (EIC) payments, if any", lo_Font, lb_Fill, li_Left + 30, li_Top + (li_line * 43) + 3)
            clsFormSupport.DrawDottedLine(ao_Graphics, li_Left + 360, li_Left + 570, li_Top + (li_line * 43) + 5)
            .DrawLine(lo_Pen, li_Left + 580, li_Top + (li_line * 44), li_Left + 730, li_Top + (li_line * 44))

            '... line 8.
            lo_Font = New Font("Arial", 9, FontStyle.Bold)
            .DrawString("8", lo_Font, lb_Fill, li_Left + 10, li_Top + (li_line * 45) + 3)
            .DrawString("8", lo_Font, lb_Fill, li_Left + 591, li_Top + (li_line * 45) + 3)
            ' "Net taxes" is drawn with the bold font left over from the line number.
            .DrawString("Net taxes", lo_Font, lb_Fill, li_Left + 30, li_Top + (li_line * 45) + 3)
            lo_Font = New Font("Arial", 9, FontStyle.Regular)
            .DrawString("(subtract line 7 from line 6)", lo_Font, lb_Fill, li_Left + 90, li_Top + (li_line * 45) + 3)
            clsFormSupport.DrawDottedLine(ao_Graphics, li_Left + 240, li_Left + 570, li_Top + (li_line * 45) + 5)
            .DrawLine(lo_Pen, li_Left + 580, li_Top + (li_line * 46), li_Left + 730, li_Top + (li_line * 46))

            '... line 9.
            lo_Font = New Font("Arial", 9, FontStyle.Bold)
            .DrawString("9", lo_Font, lb_Fill, li_Left + 10, li_Top + (li_line * 47) + 3)
            lo_Font = New Font("Arial", 9, FontStyle.Regular)
            .DrawString("Did you pay", lo_Font, lb_Fill, li_Left + 30, li_Top + (li_line * 47) + 3)
            lo_Font = New Font("Arial", 9, FontStyle.Bold)
            .DrawString("total", lo_Font, lb_Fill, li_Left + 100, li_Top + (li_line * 47) + 3)
            lo_Font = New Font("Arial", 9, FontStyle.Regular)
            ' This recomputes the same quarterly text as line C. Keep the two formats in step.
            ls_Limit = Format(ac_Limit_Quarter, "$#,##0")
            .DrawString("cash wages of " & ls_Limit & " or more in", lo_Font, lb_Fill, li_Left + 134, li_Top + (li_line * 47) + 3)
            lo_Font = New Font("Arial", 9, FontStyle.Bold)
            .DrawString("any", lo_Font, lb_Fill, li_Left + 325, li_Top + (li_line * 47) + 3)
            lo_Font = New Font("Arial", 9, FontStyle.Regular)
            .DrawString("calendar", lo_Font, lb_Fill, li_Left + 352, li_Top + (li_line * 47) + 3)
            lo_Font = New Font("Arial", 9, FontStyle.Bold)
            .DrawString("quarter", lo_Font, lb_Fill, li_Left + 405, li_Top + (li_line * 47) + 3)
            lo_Font = New Font("Arial", 9, FontStyle.Regular)
            ' Unlike line C, the year and the end of the question are one string here, so no bold
            ' word follows the year.
            .DrawString("of " & ls_Prior_Year & " or " & as_Year & " to household employees?", lo_Font, lb_Fill, li_Left + 452, li_Top + (li_line * 47) + 3)
            .DrawString("(", lo_Font, lb_Fill, li_Left + 30, li_Top + (li_line * 48) + 3)
            lo_Font = New Font("Arial", 9, FontStyle.Bold)
            .DrawString("Do not", lo_Font, lb_Fill, li_Left + 35, li_Top + (li_line * 48) + 3)
            lo_Font = New Font("Arial", 9, FontStyle.Regular)
            ' The "Do not count" reminder is identical to line C's apart from its row.
            .DrawString("count cash wages paid in " & ls_Prior_Year & " or " & as_Year & " to your spouse, your child under age 21, or your parent.)", lo_Font, lb_Fill, li_Left + 80, li_Top + (li_line * 48) + 3)


            '... no box.
            .FillRectangle(lb_Fill_White, li_Left + 33, li_Top + (li_line * 50) + 4, 12, 12)
            ' As in line C, the No box comes first (row 50) and Yes second (row 53), with two text
            ' rows between them.
            .DrawRectangle(lo_Pen, li_Left + 33, li_Top + (li_line * 50) + 4, 12, 12)
            '... no label.
            lo_Font = New Font("Arial", 9, FontStyle.Bold)
            .DrawString("No.", lo_Font, lb_Fill, li_Left + 48, li_Top + (li_line * 50) + 3)
            ' "Stop." again takes the bold font set for "No.".
            .DrawString("Stop.", lo_Font, lb_Fill, li_Left + 82, li_Top + (li_line * 50) + 3)
            lo_Font = New Font("Arial", 9, FontStyle.Regular)
            ' The form line reference here is fixed text. Only the year pieces elsewhere come from
            ' parameters.
            .DrawString("Enter the amount from line 8 above on Form 1040, line 61. If you are not required to file Form 1040, see the", lo_Font, lb_Fill, li_Left + 118, li_Top + (li_line * 50) + 3)
            ' This continuation restarts at x+30, so it sits left of the answer text above it.
            .DrawString("line 9 instructions on page H-3.", lo_Font, lb_Fill, li_Left + 30, li_Top + (li_line * 51) + 3)

            '... yes box.
            .FillRectangle(lb_Fill_White, li_Left + 33, li_Top + (li_line * 53) + 4, 12, 12)
            .DrawRectangle(lo_Pen, li_Left + 33, li_Top + (li_line * 53) + 4, 12, 12)
            '... yes label.
            lo_Font = New Font("Arial", 9, FontStyle.Bold)
            .DrawString("Yes.", lo_Font, lb_Fill, li_Left + 48, li_Top + (li_line * 53) + 3)
            lo_Font = New Font("Arial", 9, FontStyle.Regular)
            .DrawString("Go to line 10 on the back.", lo_Font, lb_Fill, li_Left + 82, li_Top + (li_line * 53) + 3)

            '... footer.
            .DrawLine(lo_Pen, li_Left, li_Top + (li_line * 55), li_Left + 730, li_Top + (li_line * 55))
            ' The footer text starts 8 units below the row 55 rule, about 925 units below li_Top.
            lo_Font = New Font("Arial", 8, FontStyle.Bold)
            .DrawString("For Paperwork Reduction Act Notice, see Form 1040 instructions", lo_Font, lb_Fill, li_Left, li_Top + (li_line * 55) + 8)
            lo_Font = New Font("Arial", 8, FontStyle.Regular)
            ' The catalogue text is fixed at x+425, between the two bold footer pieces.
            .DrawString("Cat. No. 12187K", lo_Font, lb_Fill, li_Left + 425, li_Top + (li_line * 55) + 8)
            lo_Font = New Font("Arial", 8, FontStyle.Bold)
            ' The footer repeats the raw year after the form name, starting at x+570.
            .DrawString("Schedule H (Form 1040) " & as_Year, lo_Font, lb_Fill, li_Left + 570, li_Top + (li_line * 55) + 8)

        End With
    End Sub

    ''' <summary>Draws Schedule H Page 2 image onto the specified Graphics object.</summary>
    Public Shared Sub DrawScheduleH_Page2(ByVal ao_Graphics As Graphics, _
                    ByVal ao_Offset As Point, ByVal as_Year As String)
        ' Draws page 2 at ao_Offset, using the same 35/15 origin and row pitch as page 1, so
        ' the two pages line up when drawn at the same offset.
        Dim i As Integer
        ' Page 2 uses the same pitch, so row n sits at the same height as row n on page 1.
        Dim li_line As Single = 16.66667F
        Dim lb_Fill As Brush
        Dim lb_Fill_Graph As Brush
        Dim lb_Fill_White As Brush
        Dim lb_Fill_Yellow As Brush
        Dim lo_Font As System.Drawing.Font
        ' lo_Font_Small holds the 6.6 to 7 point fonts for the Section B column headings. It is
        ' replaced before each column because the sizes differ by column.
        Dim lo_Font_Small As System.Drawing.Font
        Dim lo_Pen As Pen
        Dim lo_PenDotted As Pen
        Dim ls_Next_Year As String
        ' The three-point array is filled twice, once per signature arrow. Each FillPolygon uses
        ' the points as they stand at that call.
        Dim larPoints(2) As Point
        Dim lc_StartLine As Color = Color.FromArgb(255, 210, 210, 210)
        Dim lc_Yellow As Color = Color.FromArgb(255, 255, 240, 0)

        ' The pens and brushes are built here exactly as on page 1, with no sharing between the
        ' two routines.
        lo_Pen = New Pen(Color.Black)

        lo_PenDotted = New Pen(Color.Black)
        lo_PenDotted.DashStyle = Drawing2D.DashStyle.Dash

        ' As on page 1, lb_Fill starts black and is reassigned around each Part label.
        lb_Fill = New SolidBrush(Color.Black)
        lb_Fill_Yellow = New SolidBrush(lc_Yellow)
        lb_Fill_Graph = New SolidBrush(lc_StartLine)
        lb_Fill_White = New SolidBrush(Color.White)


        Dim li_Left As Single = ao_Offset.X + 35
        Dim li_Top As Single = ao_Offset.Y + 40 - 25

        ' This has the same parse rule as page 1. If as_Year does not convert with CInt, this
        ' throws before anything is drawn. The next year is the parsed value plus one.
        ls_Next_Year = CStr(CInt(as_Year) + 1)

        ' Every vertical position below is li_Top plus a multiple of li_line, and half multiples
        ' are used only for the two "Next:" rows.
        With ao_Graphics

            '... header.
            lo_Font = New Font("Arial", 7, FontStyle.Regular)
            ' The page header sits at li_Top plus 2 in 7 point text. It repeats the raw year
            ' string.
            .DrawString("Schedule H (Form 1040) " & as_Year, lo_Font, lb_Fill, li_Left, li_Top + 2)
            .DrawString("Page", lo_Font, lb_Fill, li_Left + 693, li_Top + 2)
            lo_Font = New Font("Arial", 9, FontStyle.Bold)
            ' The bold page number sits at x+720, 10 units from the right edge.
            .DrawString("2", lo_Font, lb_Fill, li_Left + 720, li_Top)


            '====================================================
            ' Part 2
            '====================================================
            .DrawLine(lo_Pen, li_Left, li_Top + li_line, li_Left + 730, li_Top + li_line)

            .FillRectangle(lb_Fill, li_Left, li_Top + li_line, 50, li_line)
            lo_Font = New Font("Arial", 10, FontStyle.Bold)
            ' Same white/black swap as Part I; the brush must be back to black before the
            ' heading text.
            lb_Fill = New SolidBrush(Color.White)
            .DrawString("Part II", lo_Font, lb_Fill, li_Left + 3, li_Top + li_line)
            lb_Fill = New SolidBrush(Color.Black)
            ' The heading is drawn at the row 1 top with no +3, the same offset as the label
            ' inside the bar.
            .DrawString("Federal Unemployment (FUTA) Tax", lo_Font, lb_Fill, li_Left + 68, li_Top + li_line)

            .DrawLine(lo_Pen, li_Left, li_Top + (li_line * 2), li_Left + 730, li_Top + (li_line * 2))
            '... response box.
            .FillRectangle(lb_Fill_White, li_Left + 670, li_Top + (li_line * 3), 60, li_line * 3)
            '... response lines.
            .DrawLine(lo_Pen, li_Left + 640, li_Top + (li_line * 3), li_Left + 640, li_Top + (li_line * 6))
            ' The rules at x+670 and x+700 start one row higher than the x+640 rule, so the
            ' Yes/No headings sit above the answer cells. x+640 to 670 holds the line number,
            ' 670 to 700 is Yes and 700 to 730 is No.
            .DrawLine(lo_Pen, li_Left + 670, li_Top + (li_line * 2), li_Left + 670, li_Top + (li_line * 6))
            ' With the x+670 rule, this marks off the Yes and No columns, each 30 units wide.
            .DrawLine(lo_Pen, li_Left + 700, li_Top + (li_line * 2), li_Left + 700, li_Top + (li_line * 6))
            For i = 0 To 3
                ' The horizontal rules span only x+640 to 730, so the question text to their left
                ' has no row lines.
                .DrawLine(lo_Pen, li_Left + 640, li_Top + (li_line * 3) + (li_line * i), li_Left + 730, li_Top + (li_line * 3) + (li_line * i))
            Next
            lo_Font = New Font("Arial", 9, FontStyle.Bold)
            .DrawString("Yes", lo_Font, lb_Fill, li_Left + 672, li_Top + (li_line * 2) + 3)
            ' "No" starts at x+704, 4 units into its cell. "Yes" starts 2 units into its cell, at
            ' x+672.
            .DrawString("No", lo_Font, lb_Fill, li_Left + 704, li_Top + (li_line * 2) + 3)

            '... line 10.
            lo_Font = New Font("Arial", 9, FontStyle.Bold)
            ' Page 2 puts its line numbers at x+0 rather than page 1's x+10, because two-digit
            ' numbers need the extra room.
            .DrawString("10", lo_Font, lb_Fill, li_Left, li_Top + (li_line * 2) + 3)
            ' Each answer row repeats its number at x+645, inside the 640 to 670 cell.
            .DrawString("10", lo_Font, lb_Fill, li_Left + 645, li_Top + (li_line * 3) + 3)
            lo_Font = New Font("Arial", 9, FontStyle.Regular)
            .DrawString("Did you pay unemployment contributions to only one state? (If you paid contributions to New York state,", lo_Font, lb_Fill, li_Left + 30, li_Top + (li_line * 2) + 3)
            ' '' inside a VB string is two single quotes, not an escape, so the form shows
            ' ''No'' exactly as typed.
            .DrawString("Check ''No.'')", lo_Font, lb_Fill, li_Left + 30, li_Top + (li_line * 3) + 3)
            ' The leader runs from x+120 to x+630, after the short closing text on row 3 and up to
            ' the answer grid at x+640.
            clsFormSupport.DrawDottedLine(ao_Graphics, li_Left + 120, li_Left + 630, li_Top + (li_line * 3) + 5)

            '... line 11.
            lo_Font = New Font("Arial", 9, FontStyle.Bold)
            .DrawString("11", lo_Font, lb_Fill, li_Left, li_Top + (li_line * 4) + 3)
            .DrawString("11", lo_Font, lb_Fill, li_Left + 645, li_Top + (li_line * 4) + 3)
            lo_Font = New Font("Arial", 9, FontStyle.Regular)
            ' The next-year text comes from the parse at the top of this routine.
            .DrawString("Did you pay all state unemployment contributons for " & as_Year & " by April 15, " & ls_Next_Year & "? Fiscal year filers, see page H-4", lo_Font, lb_Fill, li_Left + 30, li_Top + (li_line * 4) + 3)

            '... line 12.
            lo_Font = New Font("Arial", 9, FontStyle.Bold)
            .DrawString("12", lo_Font, lb_Fill, li_Left, li_Top + (li_line * 5) + 3)
            .DrawString("12", lo_Font, lb_Fill, li_Left + 645, li_Top + (li_line * 5) + 3)
            lo_Font = New Font("Arial", 9, FontStyle.Regular)
            .DrawString("Were all wages that are taxable for FUTA tax also taxable for your state's unemployment tax?", lo_Font, lb_Fill, li_Left + 30, li_Top + (li_line * 5) + 3)
            clsFormSupport.DrawDottedLine(ao_Graphics, li_Left + 580, li_Left + 630, li_Top + (li_line * 5) + 5)

            '... lines with instruction.
            lo_Font = New Font("Arial", 9, FontStyle.Bold)
            ' 6.5 is a Double literal, so li_line * 6.5 is a Double, and CSng narrows it back
            ' for the Single overload of DrawString. The half-row offsets put the two "Next:"
            ' sentences in the gap between the answer grid, which ends at row 6, and the
            ' Section A rule at row 9.
            .DrawString("Next:", lo_Font, lb_Fill, li_Left, CSng(li_Top + (li_line * 6.5) + 3))
            lo_Font = New Font("Arial", 9, FontStyle.Regular)
            ' The "Next:" sentences are built like page 1's mixed-weight rows: bold and regular
            ' pieces at hand-set x positions, here at row 6.5 plus 3.
            .DrawString("If you checked the", lo_Font, lb_Fill, li_Left + 38, CSng(li_Top + (li_line * 6.5) + 3))
            lo_Font = New Font("Arial", 9, FontStyle.Bold)
            .DrawString("''Yes''", lo_Font, lb_Fill, li_Left + 145, CSng(li_Top + (li_line * 6.5) + 3))
            lo_Font = New Font("Arial", 9, FontStyle.Regular)
            .DrawString("box on", lo_Font, lb_Fill, li_Left + 187, CSng(li_Top + (li_line * 6.5) + 3))
            lo_Font = New Font("Arial", 9, FontStyle.Bold)
            .DrawString("all", lo_Font, lb_Fill, li_Left + 230, CSng(li_Top + (li_line * 6.5) + 3))
            lo_Font = New Font("Arial", 9, FontStyle.Regular)
            ' This regular tail starts at x+250, after the bold "all" at x+230.
            .DrawString("the lines above, complete Section A.", lo_Font, lb_Fill, li_Left + 250, CSng(li_Top + (li_line * 6.5) + 3))
            .DrawString("If you checked the", lo_Font, lb_Fill, li_Left + 38, CSng(li_Top + (li_line * 7.5) + 3))
            lo_Font = New Font("Arial", 9, FontStyle.Bold)
            ' "''No''" is narrower than "''Yes''", so the pieces after it start 5 units earlier on
            ' this row: "box on" at x+182 rather than x+187, and "any" at x+225 rather than x+230.
            .DrawString("''No''", lo_Font, lb_Fill, li_Left + 145, CSng(li_Top + (li_line * 7.5) + 3))
            lo_Font = New Font("Arial", 9, FontStyle.Regular)
            .DrawString("box on", lo_Font, lb_Fill, li_Left + 182, CSng(li_Top + (li_line * 7.5) + 3))
            lo_Font = New Font("Arial", 9, FontStyle.Bold)
            .DrawString("any", lo_Font, lb_Fill, li_Left + 225, CSng(li_Top + (li_line * 7.5) + 3))
            lo_Font = New Font("Arial", 9, FontStyle.Regular)
            ' This tail starts at x+253 to clear the three-letter bold "any" before it.
            .DrawString("of the lines above, skip Section A and complete Section B.", lo_Font, lb_Fill, li_Left + 253, CSng(li_Top + (li_line * 7.5) + 3))

            ' The row 9 rule closes the instruction gap and is the top of the Section A heading.
            .DrawLine(lo_Pen, li_Left, li_Top + (li_line * 9), li_Left + 730, li_Top + (li_line * 9))

            '... Section A.
            lo_Font = New Font("Arial", 10, FontStyle.Bold)
            ' The section heading sits at row 9 with no +3, at x+335, as does Section B's.
            .DrawString("Section A", lo_Font, lb_Fill, li_Left + 335, li_Top + (li_line * 9))

            '---------------------------------------------------
            ' ** Section A boxes.
            .FillRectangle(lb_Fill_White, li_Left + 410, li_Top + (li_line * 10), 160, li_line)
            .FillRectangle(lb_Fill_White, li_Left + 440, li_Top + (li_line * 11), 130, li_line)
            .FillRectangle(lb_Fill_White, li_Left + 460, li_Top + (li_line * 13), 120, li_line)
            ' The right-hand column is filled white for rows 10 to 17, all of Section A.
            .FillRectangle(lb_Fill_White, li_Left + 610, li_Top + (li_line * 10), 120, li_line * 7)
            .FillRectangle(lb_Fill_Graph, li_Left + 580, li_Top + (li_line * 10), 30, li_line * 4)

            '... Columns
            .DrawLine(lo_Pen, li_Left, li_Top + (li_line * 10), li_Left + 730, li_Top + (li_line * 10))
            ' The Section A column rules run from row 10 to row 17 and stop at the Section B rule.
            .DrawLine(lo_Pen, li_Left + 580, li_Top + (li_line * 10), li_Left + 580, li_Top + (li_line * 17))
            .DrawLine(lo_Pen, li_Left + 610, li_Top + (li_line * 10), li_Left + 610, li_Top + (li_line * 17))
            .DrawLine(lo_Pen, li_Left + 700, li_Top + (li_line * 10), li_Left + 700, li_Top + (li_line * 17))

            '... line 13.
            lo_Font = New Font("Arial", 9, FontStyle.Bold)
            .DrawString("13", lo_Font, lb_Fill, li_Left, li_Top + (li_line * 10) + 3)
            lo_Font = New Font("Arial", 9, FontStyle.Regular)
            .DrawString("Name of the state where you paid unemployment contributions", lo_Font, lb_Fill, li_Left + 30, li_Top + (li_line * 10) + 3)
            clsFormSupport.DrawTriangle(ao_Graphics, li_Left + 395, li_Top + (li_line * 10) + 5, 8)
            .DrawLine(lo_PenDotted, li_Left + 415, li_Top + (li_line * 11), li_Left + 565, li_Top + (li_line * 11))

            '... line 14.
            lo_Font = New Font("Arial", 9, FontStyle.Bold)
            .DrawString("14", lo_Font, lb_Fill, li_Left, li_Top + (li_line * 11) + 3)
            lo_Font = New Font("Arial", 9, FontStyle.Regular)
            .DrawString("State reporting number as shown on state unemployment tax return", lo_Font, lb_Fill, li_Left + 30, li_Top + (li_line * 11) + 3)
            clsFormSupport.DrawTriangle(ao_Graphics, li_Left + 423, li_Top + (li_line * 11) + 5, 8)
            .DrawLine(lo_PenDotted, li_Left + 440, li_Top + (li_line * 12), li_Left + 565, li_Top + (li_line * 12))

            '... line 15.
            lo_Font = New Font("Arial", 9, FontStyle.Bold)
            .DrawString("15", lo_Font, lb_Fill, li_Left, li_Top + (li_line * 13) + 3)
            .DrawString("15", lo_Font, lb_Fill, li_Left + 435, li_Top + (li_line * 13) + 3)
            lo_Font = New Font("Arial", 9, FontStyle.Regular)
            .DrawString("Contributions paid to your state unemployment fund (see page H-4)", lo_Font, lb_Fill, li_Left + 30, li_Top + (li_line * 13) + 3)
            clsFormSupport.DrawDottedLine(ao_Graphics, li_Left + 420, li_Left + 430, li_Top + (li_line * 13) + 3)
            .DrawLine(lo_Pen, li_Left + 430, li_Top + (li_line * 14), li_Left + 580, li_Top + (li_line * 14))
            .DrawLine(lo_Pen, li_Left + 430, li_Top + (li_line * 13), li_Left + 430, li_Top + (li_line * 14))
            .DrawLine(lo_Pen, li_Left + 460, li_Top + (li_line * 13), li_Left + 460, li_Top + (li_line * 14))
            .DrawLine(lo_Pen, li_Left + 550, li_Top + (li_line * 13), li_Left + 550, li_Top + (li_line * 14))

            '... line 16.
            lo_Font = New Font("Arial", 9, FontStyle.Bold)
            .DrawString("16", lo_Font, lb_Fill, li_Left, li_Top + (li_line * 14) + 3)
            .DrawString("16", lo_Font, lb_Fill, li_Left + 585, li_Top + (li_line * 14) + 3)
            lo_Font = New Font("Arial", 9, FontStyle.Regular)
            .DrawString("Total cash wages subject to FUTA tax (see page H-4)", lo_Font, lb_Fill, li_Left + 30, li_Top + (li_line * 14) + 3)
            clsFormSupport.DrawDottedLine(ao_Graphics, li_Left + 355, li_Left + 570, li_Top + (li_line * 14) + 3)
            .DrawLine(lo_Pen, li_Left + 580, li_Top + (li_line * 15), li_Left + 730, li_Top + (li_line * 15))

            '... line 17.
            lo_Font = New Font("Arial", 9, FontStyle.Bold)
            .DrawString("17", lo_Font, lb_Fill, li_Left, li_Top + (li_line * 16) + 3)
            .DrawString("17", lo_Font, lb_Fill, li_Left + 585, li_Top + (li_line * 16) + 3)
            ' "FUTA tax." keeps the bold font from the number; regular text starts with the
            ' instruction.
            .DrawString("FUTA tax.", lo_Font, lb_Fill, li_Left + 30, li_Top + (li_line * 16) + 3)
            lo_Font = New Font("Arial", 9, FontStyle.Regular)
            ' The instruction starts at x+98, after the bold "FUTA tax." that begins at x+30.
            .DrawString("Multiply line 16 by .008. Enter the result here, skip Section B, and go to line 26", lo_Font, lb_Fill, li_Left + 98, li_Top + (li_line * 16) + 3)
            ' This leader is only 20 units long, x+550 to 570, because the instruction text fills
            ' most of the row.
            clsFormSupport.DrawDottedLine(ao_Graphics, li_Left + 550, li_Left + 570, li_Top + (li_line * 16) + 3)

            '---------------------------------------------------
            ' ** Section B.
            .DrawLine(lo_Pen, li_Left, li_Top + (li_line * 17), li_Left + 730, li_Top + (li_line * 17))

            '... Section B.
            lo_Font = New Font("Arial", 10, FontStyle.Bold)
            ' The Section B heading shares x+335 with Section A's and sits between the row 17 and
            ' row 18 rules.
            .DrawString("Section B", lo_Font, lb_Fill, li_Left + 335, li_Top + (li_line * 17))

            .DrawLine(lo_Pen, li_Left, li_Top + (li_line * 18), li_Left + 730, li_Top + (li_line * 18))
            '... line 18.
            lo_Font = New Font("Arial", 9, FontStyle.Bold)
            .DrawString("18", lo_Font, lb_Fill, li_Left, li_Top + (li_line * 18) + 3)
            lo_Font = New Font("Arial", 9, FontStyle.Regular)
            .DrawString("Complete all columns below that apply (if you need more space, see page H-4):", lo_Font, lb_Fill, li_Left + 30, li_Top + (li_line * 18) + 3)

            '... columns and main box.
            .FillRectangle(lb_Fill_White, li_Left, li_Top + (li_line * 23), 730, li_line * 4)
            .FillRectangle(lb_Fill_White, li_Left + 580, li_Top + (li_line * 27), 150, li_line * 2)
            .FillRectangle(lb_Fill_White, li_Left + 610, li_Top + (li_line * 29), 120, li_line * 11)
            .FillRectangle(lb_Fill_White, li_Left + 460, li_Top + (li_line * 30), 120, li_line)
            .FillRectangle(lb_Fill_Graph, li_Left + 580, li_Top + (li_line * 29), 30, li_line * 2)
            .FillRectangle(lb_Fill_White, li_Left + 460, li_Top + (li_line * 35), 120, li_line)
            .FillRectangle(lb_Fill_Graph, li_Left + 580, li_Top + (li_line * 34), 30, li_line * 2)

            ' Section B grid: heading rows 19 to 23, two state rows of two rows each (23 to 25
            ' and 25 to 27), then the totals row. Columns (a) to (i) lie between x+0, 30, 140,
            ' 250, 360, 420, 500, 580, 660 and 730.
            .DrawLine(lo_Pen, li_Left, li_Top + (li_line * 19), li_Left + 730, li_Top + (li_line * 19))
            .DrawLine(lo_Pen, li_Left + 30, li_Top + (li_line * 19), li_Left + 30, li_Top + (li_line * 27))
            .DrawLine(lo_Pen, li_Left + 140, li_Top + (li_line * 19), li_Left + 140, li_Top + (li_line * 27))
            .DrawLine(lo_Pen, li_Left + 250, li_Top + (li_line * 19), li_Left + 250, li_Top + (li_line * 27))
            ' Only column (d) is split, from row 22 down, into From and To halves at x+305.
            ' The rule from x+250 to 360 at row 22 closes its heading.
            .DrawLine(lo_Pen, li_Left + 305, li_Top + (li_line * 22), li_Left + 305, li_Top + (li_line * 27))
            .DrawLine(lo_Pen, li_Left + 360, li_Top + (li_line * 19), li_Left + 360, li_Top + (li_line * 27))
            .DrawLine(lo_Pen, li_Left + 420, li_Top + (li_line * 19), li_Left + 420, li_Top + (li_line * 27))
            .DrawLine(lo_Pen, li_Left + 500, li_Top + (li_line * 19), li_Left + 500, li_Top + (li_line * 27))
            .DrawLine(lo_Pen, li_Left + 580, li_Top + (li_line * 19), li_Left + 580, li_Top + (li_line * 40))
            .DrawLine(lo_Pen, li_Left + 660, li_Top + (li_line * 19), li_Left + 660, li_Top + (li_line * 29))
            ' This short rule closes the two-row (d) heading above the From and To halves.
            .DrawLine(lo_Pen, li_Left + 250, li_Top + (li_line * 22), li_Left + 360, li_Top + (li_line * 22))

            ' Rows 23, 25 and 27 bound the two state entries. Each entry is two rows tall inside
            ' the white fill of rows 23 to 27.
            .DrawLine(lo_Pen, li_Left, li_Top + (li_line * 23), li_Left + 730, li_Top + (li_line * 23))
            .DrawLine(lo_Pen, li_Left, li_Top + (li_line * 25), li_Left + 730, li_Top + (li_line * 25))

            .DrawLine(lo_Pen, li_Left, li_Top + (li_line * 27), li_Left + 730, li_Top + (li_line * 27))

            '... Instructions sub-header.
            lo_Font_Small = New Font("Arial", 6.7F, FontStyle.Regular)
            ' Column letters use the 7 point bold font, and the small font under them changes size
            ' column by column, from 6.6 to 7 points.
            lo_Font = New Font("Arial", 7, FontStyle.Bold)
            ' Heading offsets are measured from row 18, which is 300 units. "(a)" at +28 lands
            ' about 11 units below the row 19 rule.
            .DrawString("(a)", lo_Font, lb_Fill, li_Left + 7, li_Top + 28 + (li_line * 18))
            .DrawString("Name", lo_Font_Small, lb_Fill, li_Left, li_Top + 39 + (li_line * 18))
            ' Column (a)'s label is stacked one word per row, 11 units apart, because the column
            ' is only 30 units wide.
            .DrawString("of", lo_Font_Small, lb_Fill, li_Left + 8, li_Top + 50 + (li_line * 18))
            .DrawString("state", lo_Font_Small, lb_Fill, li_Left + 2, li_Top + 61 + (li_line * 18))

            lo_Font_Small = New Font("Arial", 6.6F, FontStyle.Regular)
            ' Four-row headings such as (b) start higher, at +22, so they fit between the row 19
            ' rule and the row 23 rule.
            .DrawString("(b)", lo_Font, lb_Fill, li_Left + 78, li_Top + 22 + (li_line * 18))
            .DrawString("State reporting number", lo_Font_Small, lb_Fill, li_Left + 37, li_Top + 33 + (li_line * 18))
            .DrawString("as shown on state", lo_Font_Small, lb_Fill, li_Left + 42, li_Top + 45 + (li_line * 18))
            .DrawString("unemployment tax", lo_Font_Small, lb_Fill, li_Left + 42, li_Top + 56 + (li_line * 18))
            .DrawString("return", lo_Font_Small, lb_Fill, li_Left + 68, li_Top + 67 + (li_line * 18))

            lo_Font_Small = New Font("Arial", 6.7F, FontStyle.Regular)
            ' Two-row headings such as (c) start lower, at +32, which centres them in the same
            ' space.
            .DrawString("(c)", lo_Font, lb_Fill, li_Left + 191, li_Top + 32 + (li_line * 18))
            .DrawString("Taxable wages (as", lo_Font_Small, lb_Fill, li_Left + 153, li_Top + 43 + (li_line * 18))
            .DrawString("defined in state act)", lo_Font_Small, lb_Fill, li_Left + 152, li_Top + 54 + (li_line * 18))

            lo_Font_Small = New Font("Arial", 7, FontStyle.Regular)
            ' Column (d)'s heading stops at +46, above the row 22 rule that closes it.
            .DrawString("(d)", lo_Font, lb_Fill, li_Left + 298, li_Top + 22 + (li_line * 18))
            .DrawString("State experience rate", lo_Font_Small, lb_Fill, li_Left + 257, li_Top + 35 + (li_line * 18))
            .DrawString("period", lo_Font_Small, lb_Fill, li_Left + 287, li_Top + 46 + (li_line * 18))
            ' From and To sit at row 21 plus 20, about 370 units, just under the row 22 rule and
            ' on either side of the x+305 split.
            .DrawString("From", lo_Font_Small, lb_Fill, li_Left + 265, li_Top + 20 + (li_line * 21))
            .DrawString("To", lo_Font_Small, lb_Fill, li_Left + 325, li_Top + 20 + (li_line * 21))

            lo_Font_Small = New Font("Arial", 6.6F, FontStyle.Regular)
            ' Column (e) is 60 units wide, x+360 to 420, so its three words are stacked.
            .DrawString("(e)", lo_Font, lb_Fill, li_Left + 382, li_Top + 25 + (li_line * 18))
            .DrawString("State", lo_Font_Small, lb_Fill, li_Left + 376, li_Top + 37 + (li_line * 18))
            .DrawString("experience", lo_Font_Small, lb_Fill, li_Left + 366, li_Top + 48 + (li_line * 18))
            .DrawString("Rate", lo_Font_Small, lb_Fill, li_Left + 377, li_Top + 59 + (li_line * 18))

            lo_Font_Small = New Font("Arial", 6.7F, FontStyle.Regular)
            .DrawString("(f)", lo_Font, lb_Fill, li_Left + 454, li_Top + 32 + (li_line * 18))
            ' Columns (f) and (g) use the same two-row layout, each centred by hand inside its
            ' 80-unit column.
            .DrawString("Multiply col. (c)", lo_Font_Small, lb_Fill, li_Left + 428, li_Top + 43 + (li_line * 18))
            .DrawString("by .054", lo_Font_Small, lb_Fill, li_Left + 443, li_Top + 54 + (li_line * 18))

            lo_Font_Small = New Font("Arial", 6.7F, FontStyle.Regular)
            .DrawString("(g)", lo_Font, lb_Fill, li_Left + 534, li_Top + 32 + (li_line * 18))
            .DrawString("Multiply col. (c)", lo_Font_Small, lb_Fill, li_Left + 508, li_Top + 43 + (li_line * 18))
            .DrawString("by col. (e)", lo_Font_Small, lb_Fill, li_Left + 523, li_Top + 54 + (li_line * 18))

            lo_Font_Small = New Font("Arial", 6.6F, FontStyle.Regular)
            ' The headings for (h) and (i) start at +24 and step down by 10 rather than 11, which
            ' fits four rows.
            .DrawString("(h)", lo_Font, lb_Fill, li_Left + 610, li_Top + 24 + (li_line * 18))
            .DrawString("Subtract col. (g)", lo_Font_Small, lb_Fill, li_Left + 586, li_Top + 34 + (li_line * 18))
            .DrawString("from col. (f). If", lo_Font_Small, lb_Fill, li_Left + 590, li_Top + 44 + (li_line * 18))
            .DrawString("zero or less,", lo_Font_Small, lb_Fill, li_Left + 594, li_Top + 54 + (li_line * 18))
            .DrawString("enter -0-.", lo_Font_Small, lb_Fill, li_Left + 598, li_Top + 64 + (li_line * 18))

            lo_Font_Small = New Font("Arial", 6.6F, FontStyle.Regular)
            ' "(i)" sits at x+690, near the middle of the 660 to 730 column.
            .DrawString("(i)", lo_Font, lb_Fill, li_Left + 690, li_Top + 24 + (li_line * 18))
            .DrawString("Contributions", lo_Font_Small, lb_Fill, li_Left + 665, li_Top + 34 + (li_line * 18))
            .DrawString("paid to state", lo_Font_Small, lb_Fill, li_Left + 666, li_Top + 44 + (li_line * 18))
            .DrawString("unemployment", lo_Font_Small, lb_Fill, li_Left + 662, li_Top + 54 + (li_line * 18))
            .DrawString("fund", lo_Font_Small, lb_Fill, li_Left + 685, li_Top + 64 + (li_line * 18))

            '... line 19.
            lo_Font = New Font("Arial", 9, FontStyle.Bold)
            .DrawString("19", lo_Font, lb_Fill, li_Left, li_Top + (li_line * 28) + 3)
            .DrawString("19", lo_Font, lb_Fill, li_Left + 557, li_Top + (li_line * 28) + 3)
            lo_Font = New Font("Arial", 9, FontStyle.Regular)
            .DrawString("Totals", lo_Font, lb_Fill, li_Left + 30, li_Top + (li_line * 28) + 3)
            ' This leader spans x+90 to 540, from the end of "Totals" to just short of x+550.
            clsFormSupport.DrawDottedLine(ao_Graphics, li_Left + 90, li_Left + 540, li_Top + (li_line * 28) + 3)

            '... line 20.
            .DrawLine(lo_Pen, li_Left + 550, li_Top + (li_line * 27), li_Left + 550, li_Top + (li_line * 29))
            .DrawLine(lo_Pen, li_Left + 550, li_Top + (li_line * 29), li_Left + 730, li_Top + (li_line * 29))
            lo_Font = New Font("Arial", 9, FontStyle.Bold)
            .DrawString("20", lo_Font, lb_Fill, li_Left, li_Top + (li_line * 30) + 3)
            .DrawString("20", lo_Font, lb_Fill, li_Left + 437, li_Top + (li_line * 30) + 3)
            lo_Font = New Font("Arial", 9, FontStyle.Regular)
            .DrawString("Add columns (h) and (i) of line 19", lo_Font, lb_Fill, li_Left + 30, li_Top + (li_line * 30) + 3)
            ' The leader runs to x+420, 10 short of the inner box.
            clsFormSupport.DrawDottedLine(ao_Graphics, li_Left + 230, li_Left + 420, li_Top + (li_line * 30) + 3)

            ' These inner-box dividers start 8 units below the row 29 rule rather than on it.
            .DrawLine(lo_Pen, li_Left + 430, li_Top + (li_line * 29) + 8, li_Left + 430, li_Top + (li_line * 31))
            .DrawLine(lo_Pen, li_Left + 460, li_Top + (li_line * 29) + 8, li_Left + 460, li_Top + (li_line * 31))
            .DrawLine(lo_Pen, li_Left + 550, li_Top + (li_line * 29) + 8, li_Left + 550, li_Top + (li_line * 31))
            .DrawLine(lo_Pen, li_Left + 430, li_Top + (li_line * 31), li_Left + 580, li_Top + (li_line * 31))

            '... line 21.
            lo_Font = New Font("Arial", 9, FontStyle.Bold)
            .DrawString("21", lo_Font, lb_Fill, li_Left, li_Top + (li_line * 31) + 3)
            .DrawString("21", lo_Font, lb_Fill, li_Left + 587, li_Top + (li_line * 31) + 3)
            lo_Font = New Font("Arial", 9, FontStyle.Regular)
            .DrawString("Total cash wages subject to FUTA tax (see the line 16 instructions on page H-4)", lo_Font, lb_Fill, li_Left + 30, li_Top + (li_line * 31) + 3)
            clsFormSupport.DrawDottedLine(ao_Graphics, li_Left + 480, li_Left + 570, li_Top + (li_line * 31) + 3)

            ' These x+610 and x+700 rules divide the right-hand column for rows 29 to 40, matching
            ' Section A's split.
            .DrawLine(lo_Pen, li_Left + 610, li_Top + (li_line * 29), li_Left + 610, li_Top + (li_line * 40))
            .DrawLine(lo_Pen, li_Left + 700, li_Top + (li_line * 29), li_Left + 700, li_Top + (li_line * 40))
            .DrawLine(lo_Pen, li_Left + 580, li_Top + (li_line * 32), li_Left + 730, li_Top + (li_line * 32))

            '... line 22.
            lo_Font = New Font("Arial", 9, FontStyle.Bold)
            .DrawString("22", lo_Font, lb_Fill, li_Left, li_Top + (li_line * 33) + 3)
            .DrawString("22", lo_Font, lb_Fill, li_Left + 587, li_Top + (li_line * 33) + 3)
            lo_Font = New Font("Arial", 9, FontStyle.Regular)
            .DrawString("Multiply line 21 by 6.2% (.062)", lo_Font, lb_Fill, li_Left + 30, li_Top + (li_line * 33) + 3)
            clsFormSupport.DrawDottedLine(ao_Graphics, li_Left + 222, li_Left + 570, li_Top + (li_line * 33) + 3)
            .DrawLine(lo_Pen, li_Left + 580, li_Top + (li_line * 34), li_Left + 730, li_Top + (li_line * 34))

            '... line 23.
            lo_Font = New Font("Arial", 9, FontStyle.Bold)
            .DrawString("23", lo_Font, lb_Fill, li_Left, li_Top + (li_line * 35) + 3)
            .DrawString("23", lo_Font, lb_Fill, li_Left + 437, li_Top + (li_line * 35) + 3)
            lo_Font = New Font("Arial", 9, FontStyle.Regular)
            .DrawString("Multiply line 21 by 5.4% (.054)", lo_Font, lb_Fill, li_Left + 30, li_Top + (li_line * 35) + 3)
            clsFormSupport.DrawDottedLine(ao_Graphics, li_Left + 222, li_Left + 420, li_Top + (li_line * 35) + 3)
            .DrawLine(lo_Pen, li_Left + 430, li_Top + (li_line * 34) + 8, li_Left + 430, li_Top + (li_line * 36))
            .DrawLine(lo_Pen, li_Left + 460, li_Top + (li_line * 34) + 8, li_Left + 460, li_Top + (li_line * 36))
            .DrawLine(lo_Pen, li_Left + 550, li_Top + (li_line * 34) + 8, li_Left + 550, li_Top + (li_line * 36))
            .DrawLine(lo_Pen, li_Left + 430, li_Top + (li_line * 36), li_Left + 580, li_Top + (li_line * 36))

            '... line 24.
            lo_Font = New Font("Arial", 9, FontStyle.Bold)
            .DrawString("24", lo_Font, lb_Fill, li_Left, li_Top + (li_line * 36) + 3)
            .DrawString("24", lo_Font, lb_Fill, li_Left + 587, li_Top + (li_line * 36) + 3)
            lo_Font = New Font("Arial", 9, FontStyle.Regular)
            .DrawString("Enter the", lo_Font, lb_Fill, li_Left + 30, li_Top + (li_line * 36) + 3)
            lo_Font = New Font("Arial", 9, FontStyle.Bold)
            .DrawString("smaller", lo_Font, lb_Fill, li_Left + 88, li_Top + (li_line * 36) + 3)
            lo_Font = New Font("Arial", 9, FontStyle.Regular)
            .DrawString("of line 20 or line 23", lo_Font, lb_Fill, li_Left + 135, li_Top + (li_line * 36) + 3)
            clsFormSupport.DrawDottedLine(ao_Graphics, li_Left + 260, li_Left + 570, li_Top + (li_line * 36) + 3)

            ' This sentence uses 8.7 point text, just under the 9 point body. The check box at
            ' x+554 is placed at a fixed position, so the sentence has to end before it.
            lo_Font = New Font("Arial", 8.7F, FontStyle.Regular)
            .DrawString("(New York State employers must use the worksheet in the separate instructions and check here)", lo_Font, lb_Fill, li_Left + 30, li_Top + (li_line * 37) + 3)
            .FillRectangle(lb_Fill_White, li_Left + 554, li_Top + (li_line * 37) + 7, 12, 12)
            ' This check box is dropped 7 units, not the usual 4, so it lines up with the smaller
            ' text.
            .DrawRectangle(lo_Pen, li_Left + 554, li_Top + (li_line * 37) + 7, 12, 12)
            .DrawLine(lo_Pen, li_Left + 580, li_Top + (li_line * 37), li_Left + 730, li_Top + (li_line * 37))

            '... line 25.
            lo_Font = New Font("Arial", 9, FontStyle.Bold)
            .DrawString("25", lo_Font, lb_Fill, li_Left, li_Top + (li_line * 39) + 3)
            .DrawString("25", lo_Font, lb_Fill, li_Left + 587, li_Top + (li_line * 39) + 3)
            ' "FUTA tax." again keeps the bold font from the number.
            .DrawString("FUTA tax.", lo_Font, lb_Fill, li_Left + 30, li_Top + (li_line * 39) + 3)
            lo_Font = New Font("Arial", 9, FontStyle.Regular)
            ' The instruction begins at x+95, after the bold "FUTA tax.".
            .DrawString("Subtract line 24 from line 22. Enter the result here and go to line 26", lo_Font, lb_Fill, li_Left + 95, li_Top + (li_line * 39) + 3)
            clsFormSupport.DrawDottedLine(ao_Graphics, li_Left + 490, li_Left + 570, li_Top + (li_line * 39) + 3)

            '---------------------------------------------------
            ' ** Part III.
            .DrawLine(lo_Pen, li_Left, li_Top + (li_line * 40), li_Left + 730, li_Top + (li_line * 40))

            ' The Part III bar is 53 units wide and covers row 40 to row 41.
            .FillRectangle(lb_Fill, li_Left, li_Top + (li_line * 40), 53, li_line)
            lo_Font = New Font("Arial", 10, FontStyle.Bold)
            ' Same white/black swap; all of Part III's text needs the black brush restored.
            lb_Fill = New SolidBrush(Color.White)
            .DrawString("Part III", lo_Font, lb_Fill, li_Left + 3, li_Top + (li_line * 40))
            lb_Fill = New SolidBrush(Color.Black)
            ' The heading at x+68 sits at the row 40 top with no +3, level with the white label.
            .DrawString("Total Household Employment Taxes", lo_Font, lb_Fill, li_Left + 68, li_Top + (li_line * 40))

            .DrawLine(lo_Pen, li_Left, li_Top + (li_line * 41), li_Left + 730, li_Top + (li_line * 41))
            '... line 26.
            lo_Font = New Font("Arial", 9, FontStyle.Bold)
            .DrawString("26", lo_Font, lb_Fill, li_Left, li_Top + (li_line * 42) + 3)
            .DrawString("26", lo_Font, lb_Fill, li_Left + 587, li_Top + (li_line * 42) + 3)
            lo_Font = New Font("Arial", 9, FontStyle.Regular)
            .DrawString("Enter the amount from line 8", lo_Font, lb_Fill, li_Left + 30, li_Top + (li_line * 42) + 3)
            clsFormSupport.DrawDottedLine(ao_Graphics, li_Left + 210, li_Left + 570, li_Top + (li_line * 42) + 3)

            '... main box.
            .FillRectangle(lb_Fill_White, li_Left + 610, li_Top + (li_line * 41), 120, li_line * 4)

            '... lines.
            .DrawLine(lo_Pen, li_Left + 580, li_Top + (li_line * 41), li_Left + 580, li_Top + (li_line * 45))
            ' These rules split rows 41 to 45 like the earlier amount columns. The x+580 rule is
            ' the left side of the number cell.
            .DrawLine(lo_Pen, li_Left + 610, li_Top + (li_line * 41), li_Left + 610, li_Top + (li_line * 45))
            .DrawLine(lo_Pen, li_Left + 700, li_Top + (li_line * 41), li_Left + 700, li_Top + (li_line * 45))
            .DrawLine(lo_Pen, li_Left + 580, li_Top + (li_line * 43), li_Left + 730, li_Top + (li_line * 43))

            '... line 27.
            lo_Font = New Font("Arial", 9, FontStyle.Bold)
            .DrawString("27", lo_Font, lb_Fill, li_Left, li_Top + (li_line * 44) + 3)
            .DrawString("27", lo_Font, lb_Fill, li_Left + 587, li_Top + (li_line * 44) + 3)
            lo_Font = New Font("Arial", 9, FontStyle.Regular)
            .DrawString("Add line 17 (or line 25) and line 26", lo_Font, lb_Fill, li_Left + 30, li_Top + (li_line * 44) + 3)
            clsFormSupport.DrawDottedLine(ao_Graphics, li_Left + 240, li_Left + 570, li_Top + (li_line * 44) + 3)
            .DrawLine(lo_Pen, li_Left + 580, li_Top + (li_line * 45), li_Left + 730, li_Top + (li_line * 45))

            '... line 28.
            lo_Font = New Font("Arial", 9, FontStyle.Bold)
            .DrawString("28", lo_Font, lb_Fill, li_Left, li_Top + (li_line * 45) + 3)
            lo_Font = New Font("Arial", 9, FontStyle.Regular)
            .DrawString("Are you required to file Form 1040?", lo_Font, lb_Fill, li_Left + 30, li_Top + (li_line * 45) + 3)

            '... yes box.
            .FillRectangle(lb_Fill_White, li_Left + 33, li_Top + (li_line * 46) + 4, 12, 12)
            .DrawRectangle(lo_Pen, li_Left + 33, li_Top + (li_line * 46) + 4, 12, 12)
            '... yes label.
            lo_Font = New Font("Arial", 9, FontStyle.Bold)
            .DrawString("Yes.", lo_Font, lb_Fill, li_Left + 48, li_Top + (li_line * 46) + 3)
            ' The bold "Stop." sits at x+90, not at page 1's x+82, after the Yes label.
            .DrawString("Stop.", lo_Font, lb_Fill, li_Left + 90, li_Top + (li_line * 46) + 3)
            lo_Font = New Font("Arial", 9, FontStyle.Regular)
            .DrawString("Enter the amount from line 27 above on Form 1040, line 61.", lo_Font, lb_Fill, li_Left + 133, li_Top + (li_line * 46) + 3)
            lo_Font = New Font("Arial", 9, FontStyle.Bold)
            ' "Do not" and "complete" are placed at fixed x positions after a sentence that ends
            ' at about x+475, so they depend on that sentence's width.
            .DrawString("Do not", lo_Font, lb_Fill, li_Left + 475, li_Top + (li_line * 46) + 3)
            lo_Font = New Font("Arial", 9, FontStyle.Regular)
            .DrawString("complete", lo_Font, lb_Fill, li_Left + 520, li_Top + (li_line * 46) + 3)
            ' "Part IV below." wraps to row 47 at x+90, lined up with "Stop." above it.
            .DrawString("Part IV below.", lo_Font, lb_Fill, li_Left + 90, li_Top + (li_line * 47) + 3)

            '... no box.
            .FillRectangle(lb_Fill_White, li_Left + 33, li_Top + (li_line * 48) + 1, 12, 12)
            ' This No box and its text sit at +1 instead of the +4/+3 used in other check
            ' rows, 3 units higher.
            .DrawRectangle(lo_Pen, li_Left + 33, li_Top + (li_line * 48) + 1, 12, 12)
            '... no label.
            lo_Font = New Font("Arial", 9, FontStyle.Bold)
            ' The No label uses the same raised +1 as its box.
            .DrawString("No.", lo_Font, lb_Fill, li_Left + 48, li_Top + (li_line * 48) + 1)
            lo_Font = New Font("Arial", 9, FontStyle.Regular)
            ' This instruction starts at x+90, like the Yes row's continuation.
            .DrawString("You may have to complete Part IV. See page H-4 for details.", lo_Font, lb_Fill, li_Left + 90, li_Top + (li_line * 48) + 1)

            '---------------------------------------------------
            ' ** Part 4.

            .FillRectangle(lb_Fill_White, li_Left, li_Top + (li_line * 50), 730, li_line * 9)

            ' The row 49 rule is drawn after the white fill, which starts at row 50, so the two
            ' don't overlap.
            .DrawLine(lo_Pen, li_Left, li_Top + (li_line * 49), li_Left + 730, li_Top + (li_line * 49))

            ' The 53-unit black bar covers row 49 to row 50, right under the rule.
            .FillRectangle(lb_Fill, li_Left, (li_Top + (li_line * 49)), 53, li_line)
            lo_Font = New Font("Arial", 10, FontStyle.Bold)
            ' Same white/black swap for the Part IV label.
            lb_Fill = New SolidBrush(Color.White)
            .DrawString("Part IV", lo_Font, lb_Fill, li_Left + 3, li_Top + (li_line * 49))
            lb_Fill = New SolidBrush(Color.Black)
            ' The Part IV heading is built from five pieces, bold and regular, each at a fixed x.
            .DrawString("Address and Signature", lo_Font, lb_Fill, li_Left + 68, li_Top + (li_line * 49))
            lo_Font = New Font("Arial", 10, FontStyle.Regular)
            .DrawString("- Complete this part", lo_Font, lb_Fill, li_Left + 230, li_Top + (li_line * 49))
            lo_Font = New Font("Arial", 10, FontStyle.Bold)
            ' "only" is the bold word. It starts at x+358 and is followed by regular text at
            ' x+395.
            .DrawString("only", lo_Font, lb_Fill, li_Left + 358, li_Top + (li_line * 49))
            lo_Font = New Font("Arial", 10, FontStyle.Regular)
            .DrawString("if required. See the line 28 instructions on page H-4.", lo_Font, lb_Fill, li_Left + 395, li_Top + (li_line * 49))

            ' The row 50 rule starts the address block, whose fields are two rows tall.
            .DrawLine(lo_Pen, li_Left, li_Top + (li_line * 50), li_Left + 730, li_Top + (li_line * 50))
            lo_Font = New Font("Arial", 7, FontStyle.Regular)
            ' Field labels sit 2 units below their top rule, in 7 point, so the rest of each
            ' two-row field is left for the entry.
            .DrawString("Address (number and street) or P.O. Box if mail is not delivered to street address", lo_Font, lb_Fill, li_Left, li_Top + (li_line * 50) + 2)
            .DrawLine(lo_Pen, li_Left, li_Top + (li_line * 52), li_Left + 730, li_Top + (li_line * 52))
            ' The suite label sits to the right of the x+580 divider, which the next line draws.
            .DrawString("Apt., room, or suite no.", lo_Font, lb_Fill, li_Left + 590, li_Top + (li_line * 50) + 2)
            ' This vertical divides only the first address row, rows 50 to 52.
            .DrawLine(lo_Pen, li_Left + 580, li_Top + (li_line * 50), li_Left + 580, li_Top + (li_line * 52))

            ' The row 54 rule closes the city field and is the top of the declaration text.
            .DrawLine(lo_Pen, li_Left, li_Top + (li_line * 54), li_Left + 730, li_Top + (li_line * 54))
            .DrawString("City, town or post office, state, and ZIP code", lo_Font, lb_Fill, li_Left, li_Top + (li_line * 52) + 2)
            .DrawString("Under penalties of perjury, I declare that I have examined this schedule, including accompanying statements, and to the best of my knowledge and belief, it is true,", lo_Font, lb_Fill, li_Left, li_Top + (li_line * 54) + 2)
            ' The declaration's second row is 10 units below the first, both inside rows 54 to 56.
            .DrawString("correct, and complete. No part of any payment made to a state unemployment fund claimed as a credit was, or is to be, deducted from the payments to employees.", lo_Font, lb_Fill, li_Left, li_Top + (li_line * 54) + 12)

            ' larPoints(2) holds three points, because 2 is the upper bound. The triangle
            ' points right at the signature line. CInt rounds the Single coordinates to whole
            ' units; with a (0, 0) offset the points are (35, 966), (44, 981) and (35, 995).
            larPoints(0) = New Point(CInt(li_Left), CInt(li_Top + (li_line * 57) + 1))
            ' The arrow's tip is 9 units right of its base. Its top is at row 57 plus 1 and its
            ' bottom at row 59 minus 3, with the tip at row 58 minus 1, so it points at the
            ' signature rule.
            larPoints(1) = New Point(CInt(li_Left + 9), CInt(li_Top + (li_line * 58) - 1))
            larPoints(2) = New Point(CInt(li_Left), CInt(li_Top + (li_line * 59) - 3))
            ' FillPolygon uses the black brush restored after the Part IV label. If that swap were
            ' left out, the arrow would be white.
            ao_Graphics.FillPolygon(lb_Fill, larPoints)
            ' The signature rule runs from x+20 to x+440 on row 58, starting 11 units past the
            ' arrow's tip.
            .DrawLine(lo_Pen, li_Left + 20, li_Top + (li_line * 58), li_Left + 440, li_Top + (li_line * 58))
            ' The caption hangs 2 units under the signature rule, like the field labels.
            .DrawString("Employer's signature", lo_Font, lb_Fill, li_Left + 20, li_Top + (li_line * 58) + 2)

            ' This is the same arrow shape, 480 units further right, for the date line.
            larPoints(0) = New Point(CInt(li_Left + 480), CInt(li_Top + (li_line * 57) + 1))
            ' The second arrow's tip is at x+489, 9 units right of its base at x+480.
            larPoints(1) = New Point(CInt(li_Left + 489), CInt(li_Top + (li_line * 58) - 1))
            larPoints(2) = New Point(CInt(li_Left + 480), CInt(li_Top + (li_line * 59) - 3))
            ao_Graphics.FillPolygon(lb_Fill, larPoints)
            ' The date rule runs from x+500 to the right edge at x+730.
            .DrawLine(lo_Pen, li_Left + 500, li_Top + (li_line * 58), li_Left + 730, li_Top + (li_line * 58))
            .DrawString("Date", lo_Font, lb_Fill, li_Left + 500, li_Top + (li_line * 58) + 2)

            ' The row 59 rule closes the signature area, about 983 units below li_Top.
            .DrawLine(lo_Pen, li_Left, li_Top + (li_line * 59), li_Left + 730, li_Top + (li_line * 59))

            ' The footer uses 8 point bold text, the same as page 1's footer.
            lo_Font = New Font("Arial", 8, FontStyle.Bold)
            ' The footer sits 8 units below the row 59 rule, about 991 units below li_Top, the
            ' lowest point drawn on page 2.
            .DrawString("Schedule H (Form 1040) " & as_Year, lo_Font, lb_Fill, li_Left + 570, li_Top + (li_line * 59) + 8)

        End With
    End Sub


    ''' <summary>Draws Schedule H Overrun image onto the specified Graphics object.</summary>
    Public Shared Sub DrawScheduleH_Overrun(ByVal ao_Graphics As Graphics, _
                        ByVal ao_Offset As Point, ByVal ai_LineCount As Integer)
        ' Draws the continuation table for Section B: a four-row heading, then ai_LineCount
        ' state rows that are each two li_line rows tall. The body ends at row 6 + 2 ×
        ' ai_LineCount, e.g. a count of 3 ends at row 12, 200 units below li_Top. Nothing here
        ' carries rows onto another page; a count of 26 already reaches row 58.
        Dim i As Integer
        ' The overrun grid uses the same pitch as page 2, so each state row is the same height as
        ' on the form.
        Dim li_line As Single = 16.66667F
        Dim li_6line As Single = 12.5F
        Dim lb_Fill As Brush
        Dim lo_Font As System.Drawing.Font
        Dim lo_Font_Bold As System.Drawing.Font
        Dim lo_Pen As Pen
        Dim lo_PenDotted As Pen
        Dim lo_PenThick As Pen
        Dim larPoints(2) As Point

        ' A solid one-unit pen draws every rule on the overrun sheet.
        lo_Pen = New Pen(Color.Black)

        lo_PenDotted = New Pen(Color.Black)
        lo_PenDotted.DashStyle = Drawing2D.DashStyle.Dash

        lo_PenThick = New Pen(Color.Black)
        lo_PenThick.Width = 2

        ' One black brush serves all text, because the overrun sheet has no white-on-black labels.
        lb_Fill = New SolidBrush(Color.Black)

        ' The origin matches the page routines: x+35 and y+15 from the offset.
        Dim li_Left As Single = ao_Offset.X + 35
        Dim li_Top As Single = ao_Offset.Y + 40 - 25

        With ao_Graphics

            '===================================================
            ' ** Draw all line boxes and text.
            '===================================================

            '... form title.
            lo_Font = New Font("Arial", 10, FontStyle.Regular)
            ' lo_Font_Bold starts as 10 point bold for the title rows and is later replaced by 7
            ' point bold for the column letters.
            lo_Font_Bold = New Font("Arial", 10, FontStyle.Bold)
            ' The title sits at li_Top with no +3, above the row 1 rule.
            .DrawString("Schedule H, Part II, Section B", lo_Font_Bold, lb_Fill, li_Left, li_Top)

            ' The row 1 rule goes under the title. "18 - Continued" is then drawn at row 1 with no
            ' offset, just under it.
            .DrawLine(lo_Pen, li_Left, li_Top + (li_line), li_Left + 730, li_Top + (li_line))
            .DrawString("18 - Continued", lo_Font_Bold, lb_Fill, li_Left, li_Top + (li_line))

            ' The row 2 rule is the top of the grid, the same as row 19 on page 2.
            .DrawLine(lo_Pen, li_Left, li_Top + (li_line * 2), li_Left + 730, li_Top + (li_line * 2))
            ' All column rules share one bottom, li_line * (6 + 2 × ai_LineCount). A count of
            ' zero stops them at row 6, which leaves only the heading.
            .DrawLine(lo_Pen, li_Left + 30, li_Top + (li_line * 2), li_Left + 30, li_Top + (li_line * 6) + (li_line * ai_LineCount * 2))
            ' Each column rule starts at row 2 and ends at the shared bottom. The repeated
            ' (ai_LineCount * 2) term must stay the same in every one of these rules.
            .DrawLine(lo_Pen, li_Left + 140, li_Top + (li_line * 2), li_Left + 140, li_Top + (li_line * 6) + (li_line * (ai_LineCount * 2)))
            .DrawLine(lo_Pen, li_Left + 250, li_Top + (li_line * 2), li_Left + 250, li_Top + (li_line * 6) + (li_line * (ai_LineCount * 2)))
            ' As on page 2, only column (d) is split, here from row 5 down, and the rule at
            ' row 5 from x+250 to x+360 closes its heading.
            .DrawLine(lo_Pen, li_Left + 305, li_Top + (li_line * 5), li_Left + 305, li_Top + (li_line * 6) + (li_line * (ai_LineCount * 2)))
            ' Columns (e) to (i) are bounded by the rules at x+360, 420, 500, 580 and 660, as on
            ' page 2. The form's right edge, x+730, gets no vertical rule here.
            .DrawLine(lo_Pen, li_Left + 360, li_Top + (li_line * 2), li_Left + 360, li_Top + (li_line * 6) + (li_line * (ai_LineCount * 2)))
            .DrawLine(lo_Pen, li_Left + 420, li_Top + (li_line * 2), li_Left + 420, li_Top + (li_line * 6) + (li_line * (ai_LineCount * 2)))
            .DrawLine(lo_Pen, li_Left + 500, li_Top + (li_line * 2), li_Left + 500, li_Top + (li_line * 6) + (li_line * (ai_LineCount * 2)))
            .DrawLine(lo_Pen, li_Left + 580, li_Top + (li_line * 2), li_Left + 580, li_Top + (li_line * 6) + (li_line * (ai_LineCount * 2)))
            .DrawLine(lo_Pen, li_Left + 660, li_Top + (li_line * 2), li_Left + 660, li_Top + (li_line * 6) + (li_line * (ai_LineCount * 2)))
            ' The row 5 rule over columns (d) matches page 2's row 22 rule, 17 rows higher.
            .DrawLine(lo_Pen, li_Left + 250, li_Top + (li_line * 5), li_Left + 360, li_Top + (li_line * 5))

            ' The row 6 rule closes the heading, like the row 23 rule on page 2.
            .DrawLine(lo_Pen, li_Left, li_Top + (li_line * 6), li_Left + 730, li_Top + (li_line * 6))
            ' i = 0 To ai_LineCount draws count + 1 rules. i = 0 redraws the row 6 rule just
            ' above it, and each later rule closes one two-row state entry.
            For i = 0 To ai_LineCount
                ' Each pass draws a rule at row 6 + 2i, e.g. i = 2 at row 10, 166.7 below li_Top.
                ' With a negative count the body never runs, and the column rules stop above row
                ' 6, e.g. −1 ends them at row 4.
                .DrawLine(lo_Pen, li_Left, li_Top + (li_line * 6) + (li_line * (i * 2)), li_Left + 730, li_Top + (li_line * 6) + (li_line * (i * 2)))
            Next

            '... Instructions sub-header.
            lo_Font = New Font("Arial", 6.7F, FontStyle.Regular)
            ' Column letters use 7 point bold here too. lo_Font is replaced before each column to
            ' match page 2's sizes.
            lo_Font_Bold = New Font("Arial", 7, FontStyle.Bold)
            ' The heading offsets match page 2's column headings exactly, with li_line * 18
            ' replaced by li_line, i.e. the same block 17 rows higher. Change both together so
            ' the continuation sheet matches the form.
            .DrawString("(a)", lo_Font_Bold, lb_Fill, li_Left + 7, li_Top + 28 + li_line)
            ' The (a) block stacks one word per row, 11 units apart, as on page 2.
            .DrawString("Name", lo_Font, lb_Fill, li_Left, li_Top + 39 + li_line)
            .DrawString("of", lo_Font, lb_Fill, li_Left + 8, li_Top + 50 + li_line)
            .DrawString("state", lo_Font, lb_Fill, li_Left + 2, li_Top + 61 + li_line)

            lo_Font = New Font("Arial", 6.6F, FontStyle.Regular)
            ' The four-row (b) heading starts at +22, like the other tall headings.
            .DrawString("(b)", lo_Font_Bold, lb_Fill, li_Left + 78, li_Top + 22 + li_line)
            .DrawString("State reporting number", lo_Font, lb_Fill, li_Left + 37, li_Top + 33 + li_line)
            .DrawString("as shown on state", lo_Font, lb_Fill, li_Left + 42, li_Top + 45 + li_line)
            .DrawString("unemployment tax", lo_Font, lb_Fill, li_Left + 42, li_Top + 56 + li_line)
            .DrawString("return", lo_Font, lb_Fill, li_Left + 68, li_Top + 67 + li_line)

            lo_Font = New Font("Arial", 6.7F, FontStyle.Regular)
            ' Two-row headings start at +32 and four-row ones at +22 to +24, the same centring as
            ' on page 2.
            .DrawString("(c)", lo_Font_Bold, lb_Fill, li_Left + 191, li_Top + 32 + li_line)
            .DrawString("Taxable wages (as", lo_Font, lb_Fill, li_Left + 153, li_Top + 43 + li_line)
            .DrawString("defined in state act)", lo_Font, lb_Fill, li_Left + 152, li_Top + 54 + li_line)

            lo_Font = New Font("Arial", 7, FontStyle.Regular)
            ' Column (d)'s heading ends at +46 from row 1, above the row 5 rule that closes it.
            .DrawString("(d)", lo_Font_Bold, lb_Fill, li_Left + 298, li_Top + 22 + li_line)
            .DrawString("State experience rate", lo_Font, lb_Fill, li_Left + 257, li_Top + 35 + li_line)
            .DrawString("period", lo_Font, lb_Fill, li_Left + 287, li_Top + 46 + li_line)
            ' The From/To labels at li_line * 4 correspond to li_line * 21 on page 2.
            .DrawString("From", lo_Font, lb_Fill, li_Left + 265, li_Top + 20 + (li_line * 4))
            ' "To" sits at x+325 and "From" at x+265, on either side of the x+305 split.
            .DrawString("To", lo_Font, lb_Fill, li_Left + 325, li_Top + 20 + (li_line * 4))

            lo_Font = New Font("Arial", 6.6F, FontStyle.Regular)
            ' "(e)" starts at +25, between the offsets of the two- and four-row headings, because
            ' its label has three rows.
            .DrawString("(e)", lo_Font_Bold, lb_Fill, li_Left + 382, li_Top + 25 + li_line)
            .DrawString("State", lo_Font, lb_Fill, li_Left + 376, li_Top + 37 + li_line)
            .DrawString("experience", lo_Font, lb_Fill, li_Left + 366, li_Top + 48 + li_line)
            .DrawString("Rate", lo_Font, lb_Fill, li_Left + 377, li_Top + 59 + li_line)

            lo_Font = New Font("Arial", 6.7F, FontStyle.Regular)
            ' The (f) and (g) labels use matching two-row offsets, each centred by hand in its
            ' 80-unit column.
            .DrawString("(f)", lo_Font_Bold, lb_Fill, li_Left + 454, li_Top + 32 + li_line)
            .DrawString("Multiply col. (c)", lo_Font, lb_Fill, li_Left + 428, li_Top + 43 + li_line)
            .DrawString("by .054", lo_Font, lb_Fill, li_Left + 443, li_Top + 54 + li_line)

            lo_Font = New Font("Arial", 6.7F, FontStyle.Regular)
            .DrawString("(g)", lo_Font_Bold, lb_Fill, li_Left + 534, li_Top + 32 + li_line)
            .DrawString("Multiply col. (c)", lo_Font, lb_Fill, li_Left + 508, li_Top + 43 + li_line)
            .DrawString("by col. (e)", lo_Font, lb_Fill, li_Left + 523, li_Top + 54 + li_line)

            lo_Font = New Font("Arial", 6.6F, FontStyle.Regular)
            ' The (h) and (i) headings step down by 10 units to fit four rows.
            .DrawString("(h)", lo_Font_Bold, lb_Fill, li_Left + 610, li_Top + 24 + li_line)
            .DrawString("Subtract col. (g)", lo_Font, lb_Fill, li_Left + 586, li_Top + 34 + li_line)
            .DrawString("from col. (f). If", lo_Font, lb_Fill, li_Left + 590, li_Top + 44 + li_line)
            .DrawString("zero or less,", lo_Font, lb_Fill, li_Left + 594, li_Top + 54 + li_line)
            .DrawString("enter -0-.", lo_Font, lb_Fill, li_Left + 598, li_Top + 64 + li_line)

            lo_Font = New Font("Arial", 6.6F, FontStyle.Regular)
            .DrawString("(i)", lo_Font_Bold, lb_Fill, li_Left + 690, li_Top + 24 + li_line)
            .DrawString("Contributions", lo_Font, lb_Fill, li_Left + 665, li_Top + 34 + li_line)
            .DrawString("paid to state", lo_Font, lb_Fill, li_Left + 666, li_Top + 44 + li_line)
            .DrawString("unemployment", lo_Font, lb_Fill, li_Left + 662, li_Top + 54 + li_line)
            ' "fund" is the last string drawn. For any count of zero or more, the grid rules below
            ' it set how far the sheet reaches.
            .DrawString("fund", lo_Font, lb_Fill, li_Left + 685, li_Top + 64 + li_line)

        End With
    End Sub

#End Region
End Class
