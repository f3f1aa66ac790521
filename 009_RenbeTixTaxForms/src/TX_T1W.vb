' Draws a wage report transmittal onto a Graphics surface. Page index 0 gets the main transmittal
' sheet, and every other index gets a continuation sheet that lists companies in a grid. Print
' picks the routine. Each routine runs two independent Select blocks on the control's PrintOption:
' the first draws the fixed form text, lines and boxes from the form offset, and the second draws
' values read by XPath from the XmlDocument from the data offset. Fonts are replaced through
' SwapFont so only one is held at a time, and pens, brushes and the last font are disposed at the
' end of each routine.
Imports System.Xml
Imports System.Drawing
Imports System.Drawing.Printing
Imports RenbeTix.FormSupport
Imports Neodynamic.WinControls.BarcodeProfessional

''' <summary>
''' Holds no instance state: every member is Shared, and a page gets everything it needs from the
''' control, the XML document and the page index.
''' </summary>
Public Class TX_T1W
  ''' <summary>
  ''' Entry point for one page. ai_Page is zero-based: 0 selects the transmittal sheet, and any
  ''' other value, including a negative one, is routed to the continuation layout.
  ''' </summary>
  Public Shared Sub Print(ByVal ao_Control As FormSupport.FormControlType, _
                          ByVal ao_Data As XmlDocument, _
                          ByVal ai_Page As Integer, _
                          ByVal ao_BodyFont As Font)

    ' For example, ai_Page 2 draws a continuation sheet whose rows come from the Page2 element and
    ' whose page number prints as 3. ai_Page 0 reads at most the first company under Page1, and
    ' only when the total page text is 1.
    If ai_Page = 0 Then Print_Page1(ao_Control, ao_Data) Else Print_PageX(ao_Control, ao_Data, ai_Page)

  End Sub

  ''' <summary>
  ''' Draws the main transmittal. The form block lays out questions 1 to 9 and the footer at fixed
  ''' positions. The data block fills the quarter, the contact person, the media mark, the file name
  ''' and, for a one-page report, the single-entity totals. Every XPath read here must resolve,
  ''' because InnerText is taken straight from SelectSingleNode, which returns Nothing for a missing
  ''' node.
  ''' </summary>
  Public Shared Sub Print_Page1(ByVal ao_Control As FormSupport.FormControlType, _
                                ByVal ao_Data As XmlDocument)

    ' Form and data positions use separate offsets, so printed values can be moved relative to the
    ' form lines without moving the form. Both Y origins are raised 15 units, so a coordinate of
    ' 50 below lands at the offset Y plus 35.
    Dim lf_Xo As Single = 0 + ao_Control.FormOffset.X            'form offset x
    Dim lf_Yo As Single = 0 + ao_Control.FormOffset.Y - 15       'form offset y
    Dim lf_Xd As Single = 0 + ao_Control.DataOffset.X            'data offset x
    Dim lf_Yd As Single = 0 + ao_Control.DataOffset.Y - 15       'data offset y
    ' Holds money amounts parsed from the XML before they are divided by 100 for display.
    Dim ldc_Temp As Decimal

    Dim lo_Pen As New Pen(Color.Black)                                  'Black pen for lines and boxes
    ' A 6-wide pen is centred on the rectangle's edge, so the office-use box outline spreads about
    ' three units to each side of the coordinates given.
    Dim lo_Pen3 As New Pen(Color.Black, 6)                              'Width 6 Black pen for boxes
    Dim lo_Brush As Brush = New SolidBrush(Color.Black)                 'Black brush for normal text
    ' Light gray fill at full alpha covers what is under it, so each fill must be drawn before the
    ' lines and text meant to show on top of it.
    Dim lo_Brush215 As Brush = New SolidBrush(Color.FromArgb(255, 225, 225, 225))      'Light gray brush

    Dim ls_Temp As String               'Temporary string accumulator
    Dim lf_X, lf_Y As Single            'Temporary x,y coordinates
    Dim lo_SizeF As SizeF                'Temporary Sizef (for right justifications)
    ' Starts as Nothing so that the first SwapFont call has nothing to dispose.
    Dim lf_Font As Font = Nothing       'Temporary font

    ' All drawing goes to the control's Surface. This routine only borrows it and never disposes
    ' it.
    Dim lo_Graphics As Graphics = ao_Control.Surface
    ' First pass draws the printed form itself. DataOnly skips it entirely.
    Select Case ao_Control.PrintOption
      Case PrintOption.FormOnly, PrintOption.FormAndData

        ' Each SwapFont disposes the font in use and installs the new one. No other variable may
        ' keep a font past the next swap, because that font is disposed by then.
        lf_Font = SwapFont(lf_Font, New Font("Times New Roman", 9.7, FontStyle.Bold))
        ' The return address block is four lines stacked 15 units apart at X 50.
        lf_X = lf_Xo + 50 : lf_Y = lf_Yo + 50
        lo_Graphics.DrawString("Cashier - Magnetic Media", lf_Font, lo_Brush, lf_X, lf_Y)
        lf_X = lf_Xo + 50 : lf_Y = lf_Yo + 65
        lo_Graphics.DrawString("Texas Workforce Commission", lf_Font, lo_Brush, lf_X, lf_Y)
        lf_X = lf_Xo + 50 : lf_Y = lf_Yo + 80
        lo_Graphics.DrawString("P.O. Box 149037", lf_Font, lo_Brush, lf_X, lf_Y)
        lf_X = lf_Xo + 50 : lf_Y = lf_Yo + 95
        lo_Graphics.DrawString("Austin TX 78714-9037", lf_Font, lo_Brush, lf_X, lf_Y)
        lf_Font = SwapFont(lf_Font, New Font("Times New Roman", 12, FontStyle.Bold))
        lf_X = lf_Xo + 251 : lf_Y = lf_Yo + 55
        lo_Graphics.DrawString("MAGNETIC MEDIA TRANSMITTAL", lf_Font, lo_Brush, lf_X, lf_Y)
        lf_Font = SwapFont(lf_Font, New Font("Times New Roman", 9, FontStyle.Bold))
        lf_X = lf_Xo + 269 : lf_Y = lf_Yo + 75
        lo_Graphics.DrawString("(See Instructions and Label Example on Back)", lf_Font, lo_Brush, lf_X, lf_Y)

        'Show the shadows
        '================
        lf_X = lf_Xo + 564 : lf_Y = lf_Yo + 177
        ' The thick box is 251 by 87, spanning X 564 to 815 and Y 177 to 264. This lines up with
        ' the right border at 814 and with the small-box left line that starts at 260.
        lo_Graphics.DrawRectangle(lo_Pen3, lf_X, lf_Y, 251, 87)                     'For TWC Use Only small box
        lf_X = lf_Xo + 43 : lf_Y = lf_Yo + 665
        ' The question 7 panel is filled before any lines so that the borders drawn later stay
        ' visible. It spans X 43 to 431 and Y 665 to 892, which matches the question 7 rule at
        ' 665, the vertical at 431 and the question 8 rule at 893.
        lo_Graphics.FillRectangle(lo_Brush215, lf_X, lf_Y, 388, 227)                'Gray question 7 shadow

        'Draw the lines
        '==============
        'Question 2 lines
        lf_X = lf_Xo + 43 : lf_Y = lf_Yo + 309
        ' Horizontal rules start at the left border X 43. Lengths 520 and 770 end them at 563 and
        ' 813, one unit short of the verticals at 564 and 814.
        lo_Graphics.DrawLine(lo_Pen, lf_X, lf_Y, lf_X + 520, lf_Y)

        'Question 3 lines
        lf_X = lf_Xo + 561 : lf_Y = lf_Yo + 303
        lo_Graphics.DrawLine(lo_Pen, lf_X, lf_Y, lf_X + 248, lf_Y)

        'Question 5 lines
        lf_X = lf_Xo + 43 : lf_Y = lf_Yo + 458
        lo_Graphics.DrawLine(lo_Pen, lf_X, lf_Y, lf_X + 770, lf_Y)

        'Question 7 lines
        lf_X = lf_Xo + 43 : lf_Y = lf_Yo + 665
        lo_Graphics.DrawLine(lo_Pen, lf_X, lf_Y, lf_X + 388, lf_Y)

        'Question 8 lines
        lf_X = lf_Xo + 43 : lf_Y = lf_Yo + 893
        lo_Graphics.DrawLine(lo_Pen, lf_X, lf_Y, lf_X + 770, lf_Y)
        lf_X = lf_Xo + 43 : lf_Y = lf_Yo + 925
        lo_Graphics.DrawLine(lo_Pen, lf_X, lf_Y, lf_X + 770, lf_Y)
        lf_X = lf_Xo + 43 : lf_Y = lf_Yo + 1044
        lo_Graphics.DrawLine(lo_Pen, lf_X, lf_Y, lf_X + 770, lf_Y)

        'Boxes lines
        lf_X = lf_Xo + 43 : lf_Y = lf_Yo + 309
        ' The left border starts at 309 and runs 735 units to 1044, the same Y as the bottom rule,
        ' so the outline closes there. The right border runs from 260 for 782 units to 1042.
        lo_Graphics.DrawLine(lo_Pen, lf_X, lf_Y, lf_X, lf_Y + 735)                  'Left line of big 4-13
        lf_X = lf_Xo + 564 : lf_Y = lf_Yo + 260
        ' The small-box left line runs 198 units, from 260 to 458, and ends on the question 5
        ' rule.
        lo_Graphics.DrawLine(lo_Pen, lf_X, lf_Y, lf_X, lf_Y + 198)                  'Left line of small 1-3
        lf_X = lf_Xo + 814 : lf_Y = lf_Yo + 260
        lo_Graphics.DrawLine(lo_Pen, lf_X, lf_Y, lf_X, lf_Y + 782)                  'Right line of big 4-13
        lf_X = lf_Xo + 431 : lf_Y = lf_Yo + 458
        ' The divider between question 7 and question 6 runs 434 units, from 458 to 892, and meets
        ' the first question 8 rule at 893.
        lo_Graphics.DrawLine(lo_Pen, lf_X, lf_Y, lf_X, lf_Y + 434)                  'Second to Right of 7


        'Print the static information
        '============================
        lf_Font = SwapFont(lf_Font, New Font("Times New Roman", 9.4, FontStyle.Bold))
        lf_X = lf_Xo + 570 : lf_Y = lf_Yo + 181
        ' This label sits inside the thick box, 6 units right of and 4 units below its top-left
        ' corner.
        lo_Graphics.DrawString("For TWC Use Only", lf_Font, lo_Brush, lf_X, lf_Y)     'Question 1
        lf_Font = SwapFont(lf_Font, New Font("Times New Roman", 9.4, FontStyle.Regular))
        lf_X = lf_Xo + 570 : lf_Y = lf_Yo + 196
        lo_Graphics.DrawString("Date Received:", lf_Font, lo_Brush, lf_X, lf_Y)       'Question 1a
        lf_X = lf_Xo + 672 : lf_Y = lf_Yo + 210
        ' Each answer line is drawn 14 units below its label's Y and is 123 units long, starting
        ' at X 672.
        lo_Graphics.DrawLine(lo_Pen, lf_X, lf_Y, lf_X + 123, lf_Y)                    'Question 1a line
        lf_X = lf_Xo + 570 : lf_Y = lf_Yo + 212
        lo_Graphics.DrawString("Processing Code:", lf_Font, lo_Brush, lf_X, lf_Y)     'Question 1b
        lf_X = lf_Xo + 672 : lf_Y = lf_Yo + 226
        lo_Graphics.DrawLine(lo_Pen, lf_X, lf_Y, lf_X + 123, lf_Y)                    'Question 1b line
        lf_X = lf_Xo + 570 : lf_Y = lf_Yo + 228
        lo_Graphics.DrawString("Initials:", lf_Font, lo_Brush, lf_X, lf_Y)            'Question 1c
        lf_X = lf_Xo + 672 : lf_Y = lf_Yo + 242
        lo_Graphics.DrawLine(lo_Pen, lf_X, lf_Y, lf_X + 123, lf_Y)                    'Question 1c line
        lf_X = lf_Xo + 570 : lf_Y = lf_Yo + 244
        lo_Graphics.DrawString("Postmark Date:", lf_Font, lo_Brush, lf_X, lf_Y)       'Question 1d
        lf_Font = SwapFont(lf_Font, New Font("Times New Roman", 9.4, FontStyle.Bold))
        lf_X = lf_Xo + 568 : lf_Y = lf_Yo + 286
        ' Only the label is drawn here. The data block writes the quarter value at data X 765 on
        ' the same Y, 286.
        lo_Graphics.DrawString("3.  Quarter Reporting (Q/YYYY):", lf_Font, lo_Brush, lf_X, lf_Y)      'Question 3


        lf_Font = SwapFont(lf_Font, New Font("Times New Roman", 9.8, FontStyle.Regular))
        lf_X = lf_Xo + 50 : lf_Y = lf_Yo + 326
        lo_Graphics.DrawString("2. Name, mailing address and telephone of person to contact if TWC has problems with", lf_Font, lo_Brush, lf_X, lf_Y)    'Question 2
        lf_X = lf_Xo + 63 : lf_Y = lf_Yo + 341
        lo_Graphics.DrawString("this magnetic media file:", lf_Font, lo_Brush, lf_X, lf_Y)    'Question 2

        lf_Font = SwapFont(lf_Font, New Font("Times New Roman", 9.8, FontStyle.Bold))
        lf_X = lf_Xo + 568 : lf_Y = lf_Yo + 327
        lo_Graphics.DrawString("4.  Type of Reporting Media:", lf_Font, lo_Brush, lf_X, lf_Y)     'Question 4
        lf_Font = SwapFont(lf_Font, New Font("Arial", 9.4, FontStyle.Regular))
        lf_X = lf_Xo + 572 : lf_Y = lf_Yo + 342
        ' The parenthetical switches to Arial. Times New Roman returns for the media lines below.
        lo_Graphics.DrawString("(Volume ID of Tape or Diskette/CD", lf_Font, lo_Brush, lf_X, lf_Y)    'Question 4
        lf_X = lf_Xo + 568 : lf_Y = lf_Yo + 357
        lo_Graphics.DrawString("Filename)", lf_Font, lo_Brush, lf_X, lf_Y)    'Question 4

        lf_Font = SwapFont(lf_Font, New Font("Times New Roman", 8.4, FontStyle.Regular))
        lf_X = lf_Xo + 568 : lf_Y = lf_Yo + 386
        ' The media blanks are underscore characters rather than drawn lines, so their length
        ' depends on the font. The data block puts its X and file name on rows 410 and 438, a few
        ' units above the diskette and CD-R labels at 415 and 444. The cartridge row at 386 has no
        ' data position.
        lo_Graphics.DrawString("_____ Cartridge Tape __________________", lf_Font, lo_Brush, lf_X, lf_Y)     'Question 4a
        lf_X = lf_Xo + 568 : lf_Y = lf_Yo + 415
        lo_Graphics.DrawString("_____ 3-1/2'' Diskette __________________", lf_Font, lo_Brush, lf_X, lf_Y)     'Question 4b
        lf_X = lf_Xo + 568 : lf_Y = lf_Yo + 444
        lo_Graphics.DrawString("_____ CD-R _________________________", lf_Font, lo_Brush, lf_X, lf_Y)     'Question 4c

        lf_Font = SwapFont(lf_Font, New Font("Times New Roman", 9.8, FontStyle.Regular))
        lf_X = lf_Xo + 50 : lf_Y = lf_Yo + 458
        lo_Graphics.DrawString("5.", lf_Font, lo_Brush, lf_X, lf_Y)      'Question 5
        lf_Font = SwapFont(lf_Font, New Font("Times New Roman", 9.8, FontStyle.Bold))
        lf_X = lf_Xo + 78 : lf_Y = lf_Yo + 458
        lo_Graphics.DrawString("Type of Data:", lf_Font, lo_Brush, lf_X, lf_Y)      'Question 5

        lf_Font = SwapFont(lf_Font, New Font("Times New Roman", 9.8, FontStyle.Regular))
        lf_X = lf_Xo + 50 : lf_Y = lf_Yo + 505
        lo_Graphics.DrawString("(a)", lf_Font, lo_Brush, lf_X, lf_Y)      'Question 5
        lf_X = lf_Xo + 75 : lf_Y = lf_Yo + 505
        lo_Graphics.DrawRectangle(lo_Pen, lf_X, lf_Y, 14, 14)                      'Selection Box for a)
        lf_X = lf_Xo + 75 : lf_Y = lf_Yo + 505
        ' This X is drawn in the form block, so option (a) is marked whenever the form is drawn,
        ' including FormOnly, and never by DataOnly. It starts at the box's own corner, 75,505.
        lo_Graphics.DrawString("X", lf_Font, lo_Brush, lf_X, lf_Y)                 'Mark the selection box
        lf_X = lf_Xo + 96 : lf_Y = lf_Yo + 505
        lo_Graphics.DrawString("C-3 Summary and C-4 Wage Detail Data", lf_Font, lo_Brush, lf_X, lf_Y)      'Question 5a

        lf_X = lf_Xo + 50 : lf_Y = lf_Yo + 537
        lo_Graphics.DrawString("(b)", lf_Font, lo_Brush, lf_X, lf_Y)      'Question 5
        lf_X = lf_Xo + 75 : lf_Y = lf_Yo + 537
        lo_Graphics.DrawRectangle(lo_Pen, lf_X, lf_Y, 14, 14)                      'Selection Box for b)
        lf_X = lf_Xo + 96 : lf_Y = lf_Yo + 537
        lo_Graphics.DrawString("C-4 Wage Detail Data Only", lf_Font, lo_Brush, lf_X, lf_Y)      'Question 5b

        lf_X = lf_Xo + 50 : lf_Y = lf_Yo + 569
        lo_Graphics.DrawString("(c)", lf_Font, lo_Brush, lf_X, lf_Y)      'Question 5
        lf_X = lf_Xo + 75 : lf_Y = lf_Yo + 569
        lo_Graphics.DrawRectangle(lo_Pen, lf_X, lf_Y, 14, 14)                      'Selection Box for c)
        lf_X = lf_Xo + 96 : lf_Y = lf_Yo + 569
        lo_Graphics.DrawString("C-4 Wage Detail Corrections:", lf_Font, lo_Brush, lf_X, lf_Y)      'Question 5c
        lf_X = lf_Xo + 299 : lf_Y = lf_Yo + 569
        lo_Graphics.DrawString("Q/YY __________", lf_Font, lo_Brush, lf_X, lf_Y)      'Question 5c
        lf_X = lf_Xo + 100 : lf_Y = lf_Yo + 600
        lo_Graphics.DrawString("Reason for correction: __________________________", lf_Font, lo_Brush, lf_X, lf_Y)      'Question 5c
        lf_X = lf_Xo + 100 : lf_Y = lf_Yo + 635
        lo_Graphics.DrawString("____________________________________________", lf_Font, lo_Brush, lf_X, lf_Y)      'Question 5c


        'Question 6
        lf_Font = SwapFont(lf_Font, New Font("Times New Roman", 9.8, FontStyle.Bold))
        lf_X = lf_Xo + 437 : lf_Y = lf_Yo + 458
        ' Question 6 fills the panel between the vertical at 431 and the right border at 814,
        ' starting at the question 5 rule at 458.
        lo_Graphics.DrawString("6.  Entity Reporting:", lf_Font, lo_Brush, lf_X, lf_Y)      'Question 6
        lf_X = lf_Xo + 437 : lf_Y = lf_Yo + 490
        lo_Graphics.DrawString("Only liable active accounts should be submitted. Pending", lf_Font, lo_Brush, lf_X, lf_Y)      'Question 6
        lf_X = lf_Xo + 437 : lf_Y = lf_Yo + 509
        lo_Graphics.DrawString("accounts and reports with no account number should be", lf_Font, lo_Brush, lf_X, lf_Y)      'Question 6
        lf_X = lf_Xo + 437 : lf_Y = lf_Yo + 524
        lo_Graphics.DrawString("reported on paper.", lf_Font, lo_Brush, lf_X, lf_Y)      'Question 6

        'Do part for single entity
        lf_Font = SwapFont(lf_Font, New Font("Times New Roman", 9.8, FontStyle.Regular))
        lf_X = lf_Xo + 461 : lf_Y = lf_Yo + 555
        lo_Graphics.DrawString("For", lf_Font, lo_Brush, lf_X, lf_Y)      'Question 6

        lf_Font = SwapFont(lf_Font, New Font("Times New Roman", 9.8, FontStyle.Bold))
        lf_X = lf_Xo + 484 : lf_Y = lf_Yo + 555
        lo_Graphics.DrawString("Single", lf_Font, lo_Brush, lf_X, lf_Y)      'Question 6

        lf_Font = SwapFont(lf_Font, New Font("Times New Roman", 9.8, FontStyle.Regular))
        lf_X = lf_Xo + 524 : lf_Y = lf_Yo + 555
        lo_Graphics.DrawString("entity reporting:", lf_Font, lo_Brush, lf_X, lf_Y)      'Question 6

        lf_X = lf_Xo + 487 : lf_Y = lf_Yo + 587
        ' The single-entity answer rows sit at Y 587, 619, 651, 683 and 715, 32 units apart. The
        ' data block right-aligns values at X 770 on rows 583, 615, 647 and 711, four units above
        ' the matching labels.
        lo_Graphics.DrawString("Account Number: ___________________________", lf_Font, lo_Brush, lf_X, lf_Y)      'Question 6
        lf_X = lf_Xo + 487 : lf_Y = lf_Yo + 619
        lo_Graphics.DrawString("Total Qtrly Wages Paid: _____________________", lf_Font, lo_Brush, lf_X, lf_Y)      'Question 6
        lf_X = lf_Xo + 487 : lf_Y = lf_Yo + 651
        lo_Graphics.DrawString("Taxable Wages: ____________________________", lf_Font, lo_Brush, lf_X, lf_Y)      'Question 6
        lf_X = lf_Xo + 487 : lf_Y = lf_Yo + 683
        lo_Graphics.DrawString("Remittance Amount: ________________________", lf_Font, lo_Brush, lf_X, lf_Y)      'Question 6
        lf_X = lf_Xo + 487 : lf_Y = lf_Yo + 715
        lo_Graphics.DrawString("Total Employees Reported: ___________________", lf_Font, lo_Brush, lf_X, lf_Y)      'Question 6

        'Do part for multiple entity
        lf_Font = SwapFont(lf_Font, New Font("Times New Roman", 9.8, FontStyle.Regular))
        lf_X = lf_Xo + 455 : lf_Y = lf_Yo + 744
        lo_Graphics.DrawString("For", lf_Font, lo_Brush, lf_X, lf_Y)      'Question 6
        lf_Font = SwapFont(lf_Font, New Font("Times New Roman", 9.8, FontStyle.Bold))
        lf_X = lf_Xo + 478 : lf_Y = lf_Yo + 744
        lo_Graphics.DrawString("Multiple", lf_Font, lo_Brush, lf_X, lf_Y)      'Question 6
        lf_Font = SwapFont(lf_Font, New Font("Times New Roman", 9.8, FontStyle.Regular))
        lf_X = lf_Xo + 530 : lf_Y = lf_Yo + 744
        lo_Graphics.DrawString("entity reporting:", lf_Font, lo_Brush, lf_X, lf_Y)      'Question 6
        lf_X = lf_Xo + 481 : lf_Y = lf_Yo + 779
        lo_Graphics.DrawString("Use Magnetic Media Transmittal Continuation Form,", lf_Font, lo_Brush, lf_X, lf_Y)      'Question 6
        lf_X = lf_Xo + 481 : lf_Y = lf_Yo + 795
        lo_Graphics.DrawString("T3W, or attach a list of accounts with account", lf_Font, lo_Brush, lf_X, lf_Y)      'Question 6
        lf_X = lf_Xo + 483 : lf_Y = lf_Yo + 811
        lo_Graphics.DrawString("number, employer name, total wages paid, total", lf_Font, lo_Brush, lf_X, lf_Y)      'Question 6
        lf_X = lf_Xo + 483 : lf_Y = lf_Yo + 827
        lo_Graphics.DrawString("taxable wages and total employees reported for each.", lf_Font, lo_Brush, lf_X, lf_Y)      'Question 6
        lf_X = lf_Xo + 485 : lf_Y = lf_Yo + 859
        lo_Graphics.DrawString("A computer-generated list is acceptable.", lf_Font, lo_Brush, lf_X, lf_Y)      'Question 6


        'Question 7
        lf_Font = SwapFont(lf_Font, New Font("Times New Roman", 9.8, FontStyle.Regular))
        lf_X = lf_Xo + 50 : lf_Y = lf_Yo + 666
        lo_Graphics.DrawString("7.", lf_Font, lo_Brush, lf_X, lf_Y)      'Question 7
        lf_Font = SwapFont(lf_Font, New Font("Times New Roman", 9.8, FontStyle.Bold))
        lf_X = lf_Xo + 134 : lf_Y = lf_Yo + 682
        ' Heading for the shaded service agent panel filled earlier.
        lo_Graphics.DrawString("FOR SERVICE AGENTS ONLY", lf_Font, lo_Brush, lf_X, lf_Y)

        lf_Font = SwapFont(lf_Font, New Font("Times New Roman", 9.8, FontStyle.Regular))
        lf_X = lf_Xo + 80 : lf_Y = lf_Yo + 730
        lo_Graphics.DrawString("Method of Payment:", lf_Font, lo_Brush, lf_X, lf_Y)      'Question 7
        lf_X = lf_Xo + 202 : lf_Y = lf_Yo + 730
        ' Neither payment box is marked by either block. In this routine, only question 5 (a) and
        ' the ICESA format get an X.
        lo_Graphics.DrawRectangle(lo_Pen, lf_X, lf_Y, 14, 14)                      'Selection Box for EFT
        lf_X = lf_Xo + 224 : lf_Y = lf_Yo + 730
        lo_Graphics.DrawString("EFT", lf_Font, lo_Brush, lf_X, lf_Y)      'Question 7
        lf_X = lf_Xo + 258 : lf_Y = lf_Yo + 730
        lo_Graphics.DrawRectangle(lo_Pen, lf_X, lf_Y, 14, 14)                      'Selection Box for Bank Instrument
        lf_X = lf_Xo + 280 : lf_Y = lf_Yo + 730
        lo_Graphics.DrawString("Bank Instrument", lf_Font, lo_Brush, lf_X, lf_Y)      'Question 7
        lf_X = lf_Xo + 80 : lf_Y = lf_Yo + 777
        lo_Graphics.DrawString("Total REmittance Amount: ____________________", lf_Font, lo_Brush, lf_X, lf_Y)      'Question 7
        lf_X = lf_Xo + 80 : lf_Y = lf_Yo + 810
        lo_Graphics.DrawString("Service Agent ID: ____________________________", lf_Font, lo_Brush, lf_X, lf_Y)      'Question 7
        lf_X = lf_Xo + 80 : lf_Y = lf_Yo + 840
        lo_Graphics.DrawString("Total Number of Accounts: ___________________", lf_Font, lo_Brush, lf_X, lf_Y)      'Question 7

        'Question 8
        lf_Font = SwapFont(lf_Font, New Font("Times New Roman", 9.8, FontStyle.Regular))
        lf_X = lf_Xo + 50 : lf_Y = lf_Yo + 892
        lo_Graphics.DrawString("8.", lf_Font, lo_Brush, lf_X, lf_Y)      'Question 8
        lf_Font = SwapFont(lf_Font, New Font("Times New Roman", 9.8, FontStyle.Bold))
        lf_X = lf_Xo + 75 : lf_Y = lf_Yo + 892
        lo_Graphics.DrawString("Data Format:", lf_Font, lo_Brush, lf_X, lf_Y)      'Question 8
        lf_Font = SwapFont(lf_Font, New Font("Times New Roman", 9.2, FontStyle.Regular))
        lf_X = lf_Xo + 75 : lf_Y = lf_Yo + 907
        lo_Graphics.DrawString("Check one of the following", lf_Font, lo_Brush, lf_X, lf_Y)      'Question 8

        lf_X = lf_Xo + 235 : lf_Y = lf_Yo + 907
        lo_Graphics.DrawRectangle(lo_Pen, lf_X, lf_Y, 14, 14)                      'Selection Box for ICESA (275-Byte)
        lf_X = lf_Xo + 235 : lf_Y = lf_Yo + 907
        ' Like 5 (a), the ICESA box is marked in the form block, so any output that includes the
        ' form shows this format as chosen, whatever the XML holds.
        lo_Graphics.DrawString("X", lf_Font, lo_Brush, lf_X, lf_Y)      'Question 8
        lf_X = lf_Xo + 252 : lf_Y = lf_Yo + 907
        lo_Graphics.DrawString("ICESA (275-Byte)", lf_Font, lo_Brush, lf_X, lf_Y)      'Question 8

        lf_X = lf_Xo + 354 : lf_Y = lf_Yo + 907
        lo_Graphics.DrawRectangle(lo_Pen, lf_X, lf_Y, 14, 14)                      'Selection Box for TWC Tape (275-byte)
        lf_X = lf_Xo + 372 : lf_Y = lf_Yo + 907
        lo_Graphics.DrawString("TWC Tape (275-byte)", lf_Font, lo_Brush, lf_X, lf_Y)      'Question 8

        lf_X = lf_Xo + 496 : lf_Y = lf_Yo + 907
        lo_Graphics.DrawRectangle(lo_Pen, lf_X, lf_Y, 14, 14)                      'Selection Box for TWC Diskette (80-byte)
        lf_X = lf_Xo + 518 : lf_Y = lf_Yo + 907
        lo_Graphics.DrawString("TWC Diskette (80-byte)", lf_Font, lo_Brush, lf_X, lf_Y)      'Question 8

        lf_Font = SwapFont(lf_Font, New Font("Times New Roman", 9.2, FontStyle.Regular))
        lf_X = lf_Xo + 50 : lf_Y = lf_Yo + 935
        lo_Graphics.DrawString("9.  I certify that the information contained in the report(s) being submitted via the attached magnetic media is true and correct.", lf_Font, lo_Brush, lf_X, lf_Y)      'Section 9
        lf_X = lf_Xo + 75 : lf_Y = lf_Yo + 950
        lo_Graphics.DrawString("The wages reported for each employer represents all remuneration paid during the specified quarter as required by the Texas", lf_Font, lo_Brush, lf_X, lf_Y)      'Section 9
        lf_X = lf_Xo + 75 : lf_Y = lf_Yo + 965
        lo_Graphics.DrawString("Unemployment Compensation Act.", lf_Font, lo_Brush, lf_X, lf_Y)      'Section 9

        lf_X = lf_Xo + 50 : lf_Y = lf_Yo + 998
        ' Signature, title and date blanks are underscore strings at Y 998, each with its caption
        ' 13 units lower at 1011.
        lo_Graphics.DrawString("___________________________________", lf_Font, lo_Brush, lf_X, lf_Y)      'Section 9
        lf_X = lf_Xo + 160 : lf_Y = lf_Yo + 1011
        lo_Graphics.DrawString("Signature", lf_Font, lo_Brush, lf_X, lf_Y)      'Section 9

        lf_X = lf_Xo + 304 : lf_Y = lf_Yo + 998
        lo_Graphics.DrawString("____________________________________", lf_Font, lo_Brush, lf_X, lf_Y)      'Section 9
        lf_X = lf_Xo + 465 : lf_Y = lf_Yo + 1011
        lo_Graphics.DrawString("Title", lf_Font, lo_Brush, lf_X, lf_Y)      'Section 9

        lf_X = lf_Xo + 605 : lf_Y = lf_Yo + 998
        lo_Graphics.DrawString("______________________", lf_Font, lo_Brush, lf_X, lf_Y)      'Section 9
        lf_X = lf_Xo + 712 : lf_Y = lf_Yo + 1011
        lo_Graphics.DrawString("Date", lf_Font, lo_Brush, lf_X, lf_Y)      'Section 9

        lf_Font = SwapFont(lf_Font, New Font("Times New Roman", 9.8, FontStyle.Regular))
        lf_X = lf_Xo + 50 : lf_Y = lf_Yo + 1055
        ' The form code footer sits at Y 1055, below the bottom rule at 1044.
        lo_Graphics.DrawString("T1W", lf_Font, lo_Brush, lf_X, lf_Y)      'Footer
        Exit Select
    End Select

    ' Second pass draws the XML values. For FormAndData it runs after the form pass, so data text
    ' is painted over anything the form drew at the same spot.
    Select Case ao_Control.PrintOption
      Case PrintOption.DataOnly, PrintOption.FormAndData

        ' A single Arial 10 font is used for every data value on this page.
        lf_Font = SwapFont(lf_Font, New Font("Arial", 10, FontStyle.Regular))
        lf_X = lf_Xd + 765 : lf_Y = lf_Yd + 286
        ' Quarter and year are joined with a slash in the Q/YYYY order that the question 3 label
        ' asks for. Both texts are used as given, with no padding or checks.
        ls_Temp = ao_Data.SelectSingleNode("//Setup/Quarter").InnerText
        ls_Temp = ls_Temp & "/" & ao_Data.SelectSingleNode("//Setup/Year").InnerText
        lo_Graphics.DrawString(ls_Temp, lf_Font, lo_Brush, lf_X, lf_Y)      'Quarter/Year

        ' The contact block is four lines at X 80, 15 units apart from Y 370. With equal offsets,
        ' this falls inside the question 2 area between the rules at 309 and 458.
        lf_X = lf_Xd + 80 : lf_Y = lf_Yd + 370
        ls_Temp = ao_Data.SelectSingleNode("//Submitter/Name").InnerText
        lo_Graphics.DrawString(ls_Temp, lf_Font, lo_Brush, lf_X, lf_Y)      'Contact name

        lf_X = lf_Xd + 80 : lf_Y = lf_Yd + 385
        ls_Temp = ao_Data.SelectSingleNode("//Submitter/Location").InnerText
        lo_Graphics.DrawString(ls_Temp, lf_Font, lo_Brush, lf_X, lf_Y)      'Contact address

        lf_X = lf_Xd + 80 : lf_Y = lf_Yd + 400
        ls_Temp = ao_Data.SelectSingleNode("//Submitter/City").InnerText
        ' City, state and postal code are joined by single spaces with no comma. An empty part
        ' still adds its separating space.
        ls_Temp = ls_Temp & " " & ao_Data.SelectSingleNode("//Submitter/State").InnerText
        ls_Temp = ls_Temp & " " & ao_Data.SelectSingleNode("//Submitter/PostalCode").InnerText
        lo_Graphics.DrawString(ls_Temp, lf_Font, lo_Brush, lf_X, lf_Y)      'Contact city, state and postal code

        lf_X = lf_Xd + 80 : lf_Y = lf_Yd + 415
        ls_Temp = ao_Data.SelectSingleNode("//Submitter/Telephone").InnerText
        lo_Graphics.DrawString(ls_Temp, lf_Font, lo_Brush, lf_X, lf_Y)      'Contact telephone

        'Check for diskette or CD-R media
        '=================================
        If ao_Data.SelectSingleNode("//Setup/Media").InnerText = "Disk" Then
          ' Only a Media value equal to "Disk" marks the diskette row. Any other text, including
          ' an empty value, marks the CD-R row.
          lf_Y = lf_Yd + 410           'diskette
        Else
          lf_Y = lf_Yd + 438           'CD-R
        End If
        ' The X and the file name both reuse the Y chosen above, so they always land on the same
        ' media row.
        lf_X = lf_Xd + 580
        lo_Graphics.DrawString("X", lf_Font, lo_Brush, lf_X, lf_Y)      'Media mark

        'Print the file name
        lf_X = lf_Xd + 685
        ' The file name is a fixed literal and is not read from the XML.
        lo_Graphics.DrawString("TWCWAGES.ICE", lf_Font, lo_Brush, lf_X, lf_Y)      'File name

        ' The totals block is filled only when the total page text equals "1"; any other text,
        ' including "01", leaves it blank. SelectSingleNode returns the first Company under Page1,
        ' so only that company's figures appear.
        If ao_Data.SelectSingleNode("//Totals/Pages").InnerText = "1" Then
          ls_Temp = ao_Data.SelectSingleNode("//Page1/Company/UIAccount").InnerText
          ' Right alignment works by starting at the right edge 770, measuring the text and moving
          ' left by its width. For example, text that measures 64 wide is drawn from 706 so that
          ' it ends at 770.
          lf_X = lf_Xd + 770 : lf_Y = lf_Yd + 583
          lo_SizeF = lo_Graphics.MeasureString(ls_Temp, lf_Font)
          lf_X = lf_X - lo_SizeF.Width
          lo_Graphics.DrawString(ls_Temp, lf_Font, lo_Brush, lf_X, lf_Y)      'UI Number

          ' Wages are stored as whole hundredths. CDec parses the text, division by 100 moves the
          ' decimal point, and "0.00" keeps two places with no thousands separator, so "1234567"
          ' prints as 12345.67 and "5" prints as 0.05. Empty or non-numeric text makes CDec throw.
          ldc_Temp = CDec(ao_Data.SelectSingleNode("//Page1/Company/TotalWages").InnerText)
          ls_Temp = Format(ldc_Temp / 100, "0.00")
          lf_X = lf_Xd + 770 : lf_Y = lf_Yd + 615
          lo_SizeF = lo_Graphics.MeasureString(ls_Temp, lf_Font)
          lf_X = lf_X - lo_SizeF.Width
          lo_Graphics.DrawString(ls_Temp, lf_Font, lo_Brush, lf_X, lf_Y)      'Total wages

          ldc_Temp = CDec(ao_Data.SelectSingleNode("//Page1/Company/TaxableWages").InnerText)
          ls_Temp = Format(ldc_Temp / 100, "0.00")
          lf_X = lf_Xd + 770 : lf_Y = lf_Yd + 647
          lo_SizeF = lo_Graphics.MeasureString(ls_Temp, lf_Font)
          lf_X = lf_X - lo_SizeF.Width
          lo_Graphics.DrawString(ls_Temp, lf_Font, lo_Brush, lf_X, lf_Y)      'Taxable wages

          ' The employee count is printed as given, without parsing, right-aligned the same way as
          ' the amounts.
          ls_Temp = ao_Data.SelectSingleNode("//Page1/Company/Employees").InnerText
          lf_X = lf_Xd + 770 : lf_Y = lf_Yd + 711
          lo_SizeF = lo_Graphics.MeasureString(ls_Temp, lf_Font)
          lf_X = lf_X - lo_SizeF.Width
          lo_Graphics.DrawString(ls_Temp, lf_Font, lo_Brush, lf_X, lf_Y)      'Total employees

        End If
        Exit Select
    End Select

    ' Passing Nothing disposes the last font in use. This must come after all drawing, because
    ' every DrawString above uses lf_Font.
    lf_Font = SwapFont(lf_Font, Nothing)
    ' Pens and brushes are created on each call, so each call disposes its own.
    lo_Pen.Dispose()
    lo_Pen3.Dispose()
    lo_Brush.Dispose()
    lo_Brush215.Dispose()

    ' This clears only the local reference. The Graphics still belongs to ao_Control and stays
    ' usable by the caller.
    lo_Graphics = Nothing

  End Sub

  ''' <summary>
  ''' Draws a continuation sheet: a grid of account number, employer name, total wages and
  ''' employment, under the quarter and a page X of Y line. The rows come from every Company under
  ''' the PageN element whose N equals ai_Page. The printed page number is ai_Page plus 1, with
  ''' index 0 being the transmittal.
  ''' </summary>
  Public Shared Sub Print_PageX(ByVal ao_Control As FormSupport.FormControlType, _
                                ByVal ao_Data As XmlDocument, _
                                ByVal ai_Page As Integer)

    Dim lf_Xo As Single = 0 + ao_Control.FormOffset.X            'form offset x
    Dim lf_Yo As Single = 0 + ao_Control.FormOffset.Y - 15       'form offset y
    Dim lf_Xd As Single = 0 + ao_Control.DataOffset.X            'data offset x
    Dim lf_Yd As Single = 0 + ao_Control.DataOffset.Y - 15       'data offset y

    ' li_Row counts grid lines in the form pass and data rows in the data pass. Each pass sets it
    ' before use.
    Dim li_Row As Integer
    Dim ldc_Temp As Decimal

    Dim lo_Pen As New Pen(Color.Black)                                  'Black pen for lines and boxes
    Dim lo_Brush As Brush = New SolidBrush(Color.Black)                      'Black brush for normal text
    Dim lo_Brush215 As Brush = New SolidBrush(Color.FromArgb(255, 225, 225, 225))      'Light gray brush

    ' Holds this page's Company nodes. The loop visits them in document order, and that order
    ' alone sets the row order; nothing here sorts by account number.
    Dim lo_Nodes As XmlNodeList               'Temporary nodelist
    Dim lo_Node As XmlNode                    'Temporary node
    Dim ls_Temp As String                     'Temporary string accumulator
    Dim lf_X, lf_Y As Single                  'Temporary x,y coordinates
    Dim lo_SizeF As SizeF                'Temporary Sizef (for right justifications)
    Dim lf_Font As Font = Nothing             'Temporary font

    Dim lo_Graphics As Graphics = ao_Control.Surface
    Select Case ao_Control.PrintOption
      Case PrintOption.FormOnly, PrintOption.FormAndData

        lf_Font = SwapFont(lf_Font, New Font("Times New Roman", 9.7, FontStyle.Bold))
        lf_X = lf_Xo + 80 : lf_Y = lf_Yo + 70
        lo_Graphics.DrawString("Controller Department", lf_Font, lo_Brush, lf_X, lf_Y)     'Control
        lf_X = lf_Xo + 80 : lf_Y = lf_Yo + 85
        lo_Graphics.DrawString("Texas Workforce Commission", lf_Font, lo_Brush, lf_X, lf_Y)     'Control
        lf_X = lf_Xo + 80 : lf_Y = lf_Yo + 100
        lo_Graphics.DrawString("P.O. Box 149037", lf_Font, lo_Brush, lf_X, lf_Y)     'Control
        lf_X = lf_Xo + 80 : lf_Y = lf_Yo + 115
        lo_Graphics.DrawString("Austin TX 78714-9037", lf_Font, lo_Brush, lf_X, lf_Y)     'Control

        ' The two title lines sit at Y 100 and 120, in a larger bold font.
        lf_Font = SwapFont(lf_Font, New Font("Times New Roman", 12, FontStyle.Bold))
        lf_X = lf_Xo + 302 : lf_Y = lf_Yo + 100
        lo_Graphics.DrawString("MAGNETIC MEDIA TRANSMITTAL", lf_Font, lo_Brush, lf_X, lf_Y)     'Control
        lf_X = lf_Xo + 335 : lf_Y = lf_Yo + 120
        lo_Graphics.DrawString("CONTINUATION FORM", lf_Font, lo_Brush, lf_X, lf_Y)     'Control

        lf_Font = SwapFont(lf_Font, New Font("Times New Roman", 9.7, FontStyle.Bold))
        lf_X = lf_Xo + 80 : lf_Y = lf_Yo + 160
        ' The quarter and page blanks are underscore strings. The data block writes the quarter at
        ' 280,158 and the page numbers at X 130 and 195 on Y 176, two units above these labels.
        lo_Graphics.DrawString("Quarter Reporting (Q/YYYY) _____________________", lf_Font, lo_Brush, lf_X, lf_Y)     'Control
        lf_X = lf_Xo + 80 : lf_Y = lf_Yo + 178
        lo_Graphics.DrawString("Page _______ of _______", lf_Font, lo_Brush, lf_X, lf_Y)     'Control

        'Do the account grid
        lf_Font = SwapFont(lf_Font, New Font("Times New Roman", 9.4, FontStyle.Regular))
        lf_X = lf_Xo + 80 : lf_Y = lf_Yo + 210
        lo_Graphics.DrawString("Listed accounts must be in employer account number order", lf_Font, lo_Brush, lf_X, lf_Y)     'Control
        lf_X = lf_Xo + 74 : lf_Y = lf_Yo + 226
        ' The header band is shaded first and then outlined. The fill covers 226 to 252, exactly
        ' the gap down to the first row line.
        lo_Graphics.FillRectangle(lo_Brush215, lf_X, lf_Y, 687, 26)            'Header shadow
        lf_X = lf_Xo + 74 : lf_Y = lf_Yo + 226
        lo_Graphics.DrawRectangle(lo_Pen, lf_X, lf_Y, 687, 756)                'Data
        ' There are 22 row lines spaced 33.2 apart. The first, at 252, closes the header, and the
        ' last is at 252 + 21 × 33.2 = 949.2. With the box bottom at 226 + 756 = 982, this gives
        ' 22 data rows, the last one 32.8 tall. lf_X still holds the box left edge from above, so
        ' each line spans the full 687 width.
        For li_Row = 0 To 21
          lf_Y = lf_Yo + 252 + (li_Row * 33.2)
          lo_Graphics.DrawLine(lo_Pen, lf_X, lf_Y, lf_X + 687, lf_Y)        'Row lines
        Next
        ' Dividers at 194, 497 and 648 split the box, which runs from 74 to 761, into account,
        ' name, wages and employment columns.
        lf_X = lf_Xo + 194 : lf_Y = lf_Yo + 226
        lo_Graphics.DrawLine(lo_Pen, lf_X, lf_Y, lf_X, lf_Y + 756)        'Vertical lines
        lf_X = lf_Xo + 497 : lf_Y = lf_Yo + 226
        lo_Graphics.DrawLine(lo_Pen, lf_X, lf_Y, lf_X, lf_Y + 756)        'Vertical lines
        lf_X = lf_Xo + 648 : lf_Y = lf_Yo + 226
        lo_Graphics.DrawLine(lo_Pen, lf_X, lf_Y, lf_X, lf_Y + 756)        'Vertical lines

        'Column headers
        lf_Font = SwapFont(lf_Font, New Font("Times New Roman", 8, FontStyle.Bold))
        ' The first column header takes two lines. The other headers are single lines at Y 232.
        lf_X = lf_Xo + 90 : lf_Y = lf_Yo + 227
        lo_Graphics.DrawString("Employer Account", lf_Font, lo_Brush, lf_X, lf_Y)     'Control
        lf_X = lf_Xo + 115 : lf_Y = lf_Yo + 238
        lo_Graphics.DrawString("Number", lf_Font, lo_Brush, lf_X, lf_Y)     'Control
        lf_X = lf_Xo + 307 : lf_Y = lf_Yo + 232
        lo_Graphics.DrawString("Employer Name", lf_Font, lo_Brush, lf_X, lf_Y)     'Control
        lf_X = lf_Xo + 530 : lf_Y = lf_Yo + 232
        lo_Graphics.DrawString("Total Wages Paid", lf_Font, lo_Brush, lf_X, lf_Y)     'Control
        lf_X = lf_Xo + 658 : lf_Y = lf_Yo + 232
        lo_Graphics.DrawString("Total Employment", lf_Font, lo_Brush, lf_X, lf_Y)     'Control

        lf_Font = SwapFont(lf_Font, New Font("Times New Roman", 9, FontStyle.Bold))
        lf_X = lf_Xo + 90 : lf_Y = lf_Yo + 1040
        ' Form code footer, drawn near the bottom of the sheet at Y 1040.
        lo_Graphics.DrawString("T3W", lf_Font, lo_Brush, lf_X, lf_Y)     'Index

        Exit Select
    End Select

    ' The data pass has the same structure as on the first page: after the form pass for
    ' FormAndData, and on its own for DataOnly.
    Select Case ao_Control.PrintOption
      Case PrintOption.DataOnly, PrintOption.FormAndData

        lf_Font = SwapFont(lf_Font, New Font("Arial", 10, FontStyle.Regular))
        lf_X = lf_Xd + 280 : lf_Y = lf_Yd + 158
        ls_Temp = ao_Data.SelectSingleNode("//Setup/Quarter").InnerText
        ls_Temp = ls_Temp & "/" & ao_Data.SelectSingleNode("//Setup/Year").InnerText
        lo_Graphics.DrawString(ls_Temp, lf_Font, lo_Brush, lf_X, lf_Y)      'Quarter/Year

        lf_X = lf_Xd + 130 : lf_Y = lf_Yd + 176
        ' Prints ai_Page + 1; for example, index 1 prints 2, since index 0 is the transmittal.
        lo_Graphics.DrawString(CStr(ai_Page + 1), lf_Font, lo_Brush, lf_X, lf_Y)      'Current page

        lf_X = lf_Xd + 195 : lf_Y = lf_Yd + 176
        ' The total page count is printed straight from the XML. It is not counted from the PageN
        ' elements.
        ls_Temp = ao_Data.SelectSingleNode("//Totals/Pages").InnerText
        lo_Graphics.DrawString(ls_Temp, lf_Font, lo_Brush, lf_X, lf_Y)      'Total Pages

        'Do the data for the page
        '========================
        li_Row = 0
        ' For ai_Page 3 the XPath is "//Page3/Company". Because of "//", the PageN element may sit
        ' anywhere in the document, and a page with no matches leaves the grid empty without
        ' error.
        lo_Nodes = ao_Data.SelectNodes("//Page" & CStr(ai_Page) & "/Company")
        For Each lo_Node In lo_Nodes
          ' Text sits 11 units below each row line: row 0 at 263 and row 1 at 296.2. The loop has
          ' no row limit, so each PageN must hold at most 22 companies; row index 22 would land at
          ' 993.4, past the grid bottom at 982.
          lf_Y = lf_Yd + 263 + (li_Row * 33.2)

          'Account number
          ls_Temp = lo_Node.SelectSingleNode("UIAccount").InnerText                  'Data
          ' Account number and name are left-aligned at X 90 and 210, inside the first two
          ' columns. Each child element must exist, or taking InnerText from Nothing throws.
          lf_X = lf_Xd + 90
          lo_Graphics.DrawString(ls_Temp, lf_Font, lo_Brush, lf_X, lf_Y)

          'Employer name
          ls_Temp = lo_Node.SelectSingleNode("Name").InnerText                  'Data
          lf_X = lf_Xd + 210
          lo_Graphics.DrawString(ls_Temp, lf_Font, lo_Brush, lf_X, lf_Y)

          'Wages
          ldc_Temp = CDec(lo_Node.SelectSingleNode("TotalWages").InnerText)
          ' Uses the same hundredths scaling as the first page: "250000" prints as 2500.00.
          ls_Temp = Format(ldc_Temp / 100, "0.00")                           'Data
          lf_X = lf_Xd + 630
          ' Wages are right-aligned against 630, 18 units inside the divider at 648. Employees are
          ' right-aligned against 740, 21 units inside the border at 761.
          lo_SizeF = lo_Graphics.MeasureString(ls_Temp, lf_Font)       'Measure the width it would be
          lo_Graphics.DrawString(ls_Temp, lf_Font, lo_Brush, lf_X - lo_SizeF.Width, lf_Y)

          'Employees
          ls_Temp = lo_Node.SelectSingleNode("Employees").InnerText                  'Data
          lf_X = lf_Xd + 740
          lo_SizeF = lo_Graphics.MeasureString(ls_Temp, lf_Font)       'Measure the width it would be
          lo_Graphics.DrawString(ls_Temp, lf_Font, lo_Brush, lf_X - lo_SizeF.Width, lf_Y)


          ' The row advances once per company, so rows follow XML order with no gaps.
          li_Row = li_Row + 1   'bump row index
        Next lo_Node

        Exit Select
    End Select
    ' Same cleanup as on the first page: the last font is disposed through SwapFont, then the pen
    ' and brushes, and the surface is only dereferenced.
    lf_Font = SwapFont(lf_Font, Nothing)
    lo_Pen.Dispose()
    lo_Brush.Dispose()
    lo_Brush215.Dispose()
    lo_Graphics = Nothing

  End Sub

  ''' <summary>
  ''' Disposes the previous font, if any, and returns the next one.
  ''' </summary>
  Private Shared Function SwapFont(ByVal ao_Old As Font, ByVal ao_New As Font) As Font
    ' The old font is disposed before the new one is returned, so callers must assign the result
    ' back to the same variable and never draw with the old font again. Passing the same instance
    ' as both arguments returns an already disposed font.
    If ao_Old IsNot Nothing Then ao_Old.Dispose()
    Return ao_New
  End Function

End Class
