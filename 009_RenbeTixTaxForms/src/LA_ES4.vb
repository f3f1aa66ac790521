' Draws a two-part quarterly wage and tax report and its continuation sheets on a graphics surface
' supplied by the caller, one page per call. Print sends page 1 to PrintPage1, which draws the
' main report: a twelve-row employee listing above a dashed cut line and a quarterly tax section
' below it. Any other page number goes to PrintPageX, which draws a twenty-row continuation sheet.
' In both routines the control's PrintOption decides the work: one Select block draws the blank
' form's rules and captions at the form offset, a second fills values from the XML at the data
' offset, and FormAndData runs both, form first. The XML carries company, period and tax values at
' fixed paths, plus one PageN node per page that holds that page's Employee nodes and UIWages
' subtotal.
Imports RenbeTix.FormSupport
Imports RenbeTix.Support
Imports System.Xml

''' <summary>
''' Every member is Shared, so nothing persists between calls; each print routine creates its own
''' pens and fonts and disposes them before it returns.
''' </summary>
Public Class LA_ES4

#Region "Form Print Methods"

   ''' <summary>
   ''' Fills in and returns a FormInfoType that identifies this form; it reads no XML and draws
   ''' nothing.
   ''' </summary>
   Public Shared Function Description() As FormSupport.FormInfoType

      ' Assigning Nothing to the return variable starts from the type's default value, and the
      ' member assignments below write into that value in place, which works for a structure type.
      Description = Nothing
      Description.Government = "Louisiana"
      Description.Abbreviation = "LA"
      Description.Agency = "LDOL"
      Description.Number = "UI-4"
      Description.Title = "Employer's Quarterly Wage & Tax Report"
      Description.Revision = "rev. 1/05"
      ' RevisionAlt is copied from Revision, so both report the same text; Approval stays empty.
      Description.RevisionAlt = Description.Revision
      Description.Approval = ""

   End Function

   ''' <summary>
   ''' Dispatches on the page number alone: exactly 1 selects the main report layout, and any other
   ''' value, including zero or a negative number, selects the continuation layout, which then looks
   ''' up the PageN node for that number.
   ''' </summary>
   Public Shared Sub Print(ByVal ao_Control As FormControlType, ByVal ao_Data As XmlDocument, ByVal ai_Page As Integer, ByVal ao_BodyFont As Font)

      ' This method is called by the print utility and is the only 
      ' information about the form known by the utility program.

      ' The form Control structure contains arguments sent by the
      ' main program and provides the Surface on which to draw
      ' the form.

      ' The Data parameter is the iPen xml data reformatted in a
      ' style-sheet to match the data requirements of the form.
      ' The utility provides one page of data at a time to the
      ' Print function.

      ' The Page parameter is the current page number being printed.
      ' This parameter starts at one and must be less than or equal
      ' to the Pages property returned by the Info function.

      If ai_Page = 1 Then
         PrintPage1(ao_Control, ao_Data, ao_BodyFont)
      Else
         ' The page number is passed on because a continuation sheet prints its own sheet number
         ' and reads the matching PageN node.
         PrintPageX(ao_Control, ao_Data, ai_Page, ao_BodyFont)
      End If

   End Sub

   ''' <summary>
   ''' Draws the main page from fixed coordinates added to the offsets. The upper part lists the
   ''' employees under Page1 with that page's subtotal and the grand total. The lower part repeats
   ''' the header values and prints the quarter's wage and tax amounts from UIData.
   ''' </summary>
   Public Shared Sub PrintPage1(ByVal ao_Control As FormControlType, _
                            ByVal ao_Data As XmlDocument, _
                            ByVal ao_BodyFont As Font)

      ' *************************************************************
      '                    FORM AND DATA OFFSETS
      ' *************************************************************

      Dim HORZ_FORM_OFFSET As Single = 0 + ao_Control.FormOffset.X
      ' Both vertical offsets are shifted up by 15 units, so every fixed coordinate below lands 15
      ' units higher than written; with a FormOffset.Y of 0, the heavy top rule written at +83 is
      ' drawn at 68. Form and data use separate offsets, so changing DataOffset moves only the
      ' filled-in values relative to the rules.
      Dim VERT_FORM_OFFSET As Single = 0 + ao_Control.FormOffset.Y - 15

      Dim HORZ_DATA_OFFSET As Single = 0 + ao_Control.DataOffset.X
      Dim VERT_DATA_OFFSET As Single = 0 + ao_Control.DataOffset.Y - 15

      ' *************************************************************
      '                    DECLARATIONS
      ' *************************************************************

      Dim V As Single
      Dim H As Single
      Dim SIZE As SizeF

      ' B0 stays the default one-unit pen for thin rules, B5 becomes a three-unit pen for heavy
      ' borders, and B0D becomes a dashed pen for the cut line and the continuation count box. All
      ' three are disposed at the end of the method.
      Dim B0 As New Pen(Color.Black)
      Dim B5 As New Pen(Color.Black)
      Dim B0D As New Pen(Color.Black)

      Dim I As Integer
      Dim D As Decimal
      Dim Dt As System.DateTime
      Dim Msg As String

      ' *************************************************************
      '                    FORM BORDER
      ' *************************************************************

      B5.Width = 3
      B0D.DashStyle = Drawing2D.DashStyle.Dash

      ' *************************************************************
      '                    INITIALIZATION
      ' *************************************************************

      With ao_Control.Surface

         SIZE = .MeasureString("X", ao_BodyFont)
         Dim LineSpace As Single = SIZE.Height * 0.8

         Dim XN As XmlNodeList
         Dim XR As XmlNode
         Dim XE As XmlNode
         Dim V1, H1 As Single
         ' FormAddress is built once, in the first address block of the data section, and the
         ' second address copy in the lower part reuses it.
         Dim FormAddress As cAddress

         ' The two Select blocks are independent. FormOnly runs only this one, DataOnly and
         ' DataWithLabel run only the second, and FormAndData runs both in order, so data is drawn
         ' over the rules. Any other PrintOption value draws nothing.
         Select Case ao_Control.PrintOption
            Case PrintOption.FormOnly, PrintOption.FormAndData

               ' Only FANumeric and FAHeading are created here; the other font variables are
               ' assigned further down when their style is first needed. FAHeading is disposed and
               ' recreated at each style change, so only one instance of it is alive at a time.
               Dim FANumeric As New Font("Arial", 14, FontStyle.Bold)
               Dim FAHeading As New Font("Arial", 8, FontStyle.Bold)
               Dim FABold As Font
               Dim FASubnote As Font
               Dim FAText As Font
               Dim FASideText As Font
               Dim FAMonthNo As Font

               ' *************************************************************
               '                    FORM
               ' *************************************************************

               H = HORZ_FORM_OFFSET + 176
               V = VERT_FORM_OFFSET + 44
               .DrawString("EMPLOYER'S QUARTERLY WAGE & TAX REPORT", FANumeric, Brushes.Black, H, V)

               H = HORZ_FORM_OFFSET + 25
               V = VERT_FORM_OFFSET + 83
               ' Heavy top rule of box 1, the employer name and address box; the thin rules at 100
               ' and 103 form a double line under its caption.
               .DrawLine(B5, H, V, H + 312, V)

               H = HORZ_FORM_OFFSET + 26
               V = VERT_FORM_OFFSET + 100
               .DrawLine(B0, H, V, H + 310, V)

               H = HORZ_FORM_OFFSET + 26
               V = VERT_FORM_OFFSET + 103
               .DrawLine(B0, H, V, H + 310, V)

               H = HORZ_FORM_OFFSET + 26
               V = VERT_FORM_OFFSET + 83
               ' Left and right heavy edges of box 1. The right edge stops at 173, where the heavy
               ' rule across the header row starts.
               .DrawLine(B5, H, V, H, V + 117)

               H = HORZ_FORM_OFFSET + 336
               V = VERT_FORM_OFFSET + 83
               .DrawLine(B5, H, V, H, V + 90)

               H = HORZ_FORM_OFFSET + 26
               V = VERT_FORM_OFFSET + 173
               .DrawLine(B5, H, V, H + 580, V)
               ' Repeats the With on the same surface, so the dot-prefixed calls inside still draw
               ' on ao_Control.Surface.
               With ao_Control.Surface

                  H = HORZ_FORM_OFFSET + 28
                  V = VERT_FORM_OFFSET + 86
                  .DrawString("1. EMPLOYER NAME, DBA & ADDRESS", FAHeading, Brushes.Black, H, V)
                  '***************
                  FAHeading.Dispose()
                  ' The caption style switches to regular for the mail-to label and then back to
                  ' bold for the agency address lines that follow.
                  FAHeading = New Font("Arial", 8, FontStyle.Regular)
                  '***************
                  H = HORZ_FORM_OFFSET + 391
                  V = VERT_FORM_OFFSET + 86
                  .DrawString("MAIL OR FAX TO:", FAHeading, Brushes.Black, H, V)
                  '***************
                  FAHeading.Dispose()
                  FAHeading = New Font("Arial", 8, FontStyle.Bold)
                  '***************
                  H = HORZ_FORM_OFFSET + 490
                  V = VERT_FORM_OFFSET + 86
                  .DrawString("LOUISIANA DEPARTMENT OF LABOR", FAHeading, Brushes.Black, H, V)

                  H = HORZ_FORM_OFFSET + 490
                  V = VERT_FORM_OFFSET + 106
                  .DrawString("OFFICE OF REGULATORY SERVICES", FAHeading, Brushes.Black, H, V)

                  H = HORZ_FORM_OFFSET + 490
                  V = VERT_FORM_OFFSET + 122
                  .DrawString("P O BOX 94100", FAHeading, Brushes.Black, H, V)

                  H = HORZ_FORM_OFFSET + 490
                  V = VERT_FORM_OFFSET + 139
                  .DrawString("BATON ROUGE LA. 70804-9050", FAHeading, Brushes.Black, H, V)

                  H = HORZ_FORM_OFFSET + 490
                  V = VERT_FORM_OFFSET + 156
                  .DrawString("FAX NO: 225-342-5822", FAHeading, Brushes.Black, H, V)

                  '***************
                  H = HORZ_FORM_OFFSET + 26
                  V = VERT_FORM_OFFSET + 200
                  ' The rule at 200 closes the header boxes. The double line at 230 and 233 spans
                  ' the full 774-unit width and opens the employee table.
                  .DrawLine(B0, H, V, H + 580, V)
                  H = HORZ_FORM_OFFSET + 26
                  V = VERT_FORM_OFFSET + 230
                  .DrawLine(B0, H, V, H + 774, V)
                  H = HORZ_FORM_OFFSET + 26
                  V = VERT_FORM_OFFSET + 233
                  .DrawLine(B0, H, V, H + 774, V)

                  H = HORZ_FORM_OFFSET + 26
                  V = VERT_FORM_OFFSET + 201
                  .DrawLine(B0, H, V, H, V + 422)
                  H = HORZ_FORM_OFFSET + 122
                  V = VERT_FORM_OFFSET + 173
                  ' Vertical dividers at 122, 252, 337, 490 and 606 split the header row into
                  ' boxes 2 to 6. The data block writes the due date, state ID, rate, federal ID
                  ' and year/quarter just right of the first five left edges, at 35, 145, 275, 370
                  ' and 520.
                  .DrawLine(B0, H, V, H, V + 57)
                  H = HORZ_FORM_OFFSET + 252
                  V = VERT_FORM_OFFSET + 173
                  .DrawLine(B0, H, V, H, V + 57)
                  H = HORZ_FORM_OFFSET + 337
                  V = VERT_FORM_OFFSET + 173
                  .DrawLine(B0, H, V, H, V + 57)
                  H = HORZ_FORM_OFFSET + 490
                  V = VERT_FORM_OFFSET + 173
                  .DrawLine(B0, H, V, H, V + 57)
                  H = HORZ_FORM_OFFSET + 606
                  V = VERT_FORM_OFFSET + 173
                  .DrawLine(B0, H, V, H, V + 60)

                  '***************
                  FAHeading.Dispose()
                  FAHeading = New Font("Arial", 8, FontStyle.Bold)
                  '***************
                  H = HORZ_FORM_OFFSET + 28
                  V = VERT_FORM_OFFSET + 187
                  .DrawString("2. Due Date", FAHeading, Brushes.Black, H, V)
                  H = HORZ_FORM_OFFSET + 124
                  V = VERT_FORM_OFFSET + 187
                  .DrawString("3 State ID. No.", FAHeading, Brushes.Black, H, V)
                  H = HORZ_FORM_OFFSET + 254
                  V = VERT_FORM_OFFSET + 187
                  .DrawString("4. Rate %", FAHeading, Brushes.Black, H, V)
                  H = HORZ_FORM_OFFSET + 339
                  V = VERT_FORM_OFFSET + 187
                  .DrawString("5. Federal ID. Number", FAHeading, Brushes.Black, H, V)
                  H = HORZ_FORM_OFFSET + 493
                  V = VERT_FORM_OFFSET + 187
                  .DrawString("6. Year/Quarter", FAHeading, Brushes.Black, H, V)
                  '***************
                  FAHeading.Dispose()
                  FAHeading = New Font("Arial", 9, FontStyle.Regular)
                  '***************
                  H = HORZ_FORM_OFFSET + 630
                  V = VERT_FORM_OFFSET + 184
                  .DrawString("# of Continuation Sheet(s)", FAHeading, Brushes.Black, H, V)
                  H = HORZ_FORM_OFFSET + 640
                  V = VERT_FORM_OFFSET + 203
                  ' Dashed box from 640 to 690 for the continuation sheet count. When the form and
                  ' data offsets are equal, the count right-aligned at 682 in the data block ends
                  ' inside this box.
                  .DrawRectangle(B0D, H, V, 50, 22)


                  ' *************************************************************
                  '                    FORM
                  ' *************************************************************

                  For I = 0 To 12 Step 1
                     ' Thirteen rules drawn from 255 in 25.1-unit steps; the last falls at 255 +
                     ' 12 × 25.1 = 556.2, just above the closing rule at 560, so the table has
                     ' twelve rows. Employee rows in the data block start at 262 with the same
                     ' step, 7 units into each band: row I = 3 prints at 262 + 75.3 = 337.3,
                     ' inside the band from 330.3 to 355.4.
                     H = HORZ_FORM_OFFSET + 26
                     V = VERT_FORM_OFFSET + 255 + CSng(I * 25.1)
                     .DrawLine(B0, H, V, H + 774, V)
                  Next

                  H = HORZ_FORM_OFFSET + 26
                  V = VERT_FORM_OFFSET + 560
                  .DrawLine(B0, H, V, H + 774, V)

                  '***************
                  H = HORZ_FORM_OFFSET + 25
                  V = VERT_FORM_OFFSET + 230
                  ' Column dividers of the employee table. The SSN column starts at 26, wages at
                  ' 252 and the name at 490, with the right edge at 800; the heavy stub at 25
                  ' continues the left border through the caption row.
                  .DrawLine(B5, H, V, H, V + 25)
                  H = HORZ_FORM_OFFSET + 252
                  V = VERT_FORM_OFFSET + 233
                  .DrawLine(B0, H, V, H, V + 322)
                  H = HORZ_FORM_OFFSET + 490
                  V = VERT_FORM_OFFSET + 233
                  .DrawLine(B0, H, V, H, V + 322)
                  H = HORZ_FORM_OFFSET + 800
                  V = VERT_FORM_OFFSET + 230
                  .DrawLine(B0, H, V, H, V + 325)
                  '***************
                  FAHeading.Dispose()
                  FAHeading = New Font("Arial", 8, FontStyle.Bold)
                  '***************
                  H = HORZ_FORM_OFFSET + 28
                  V = VERT_FORM_OFFSET + 241
                  .DrawString("7. EMPLOYEE SOC. SEC. NUMBER", FAHeading, Brushes.Black, H, V)
                  H = HORZ_FORM_OFFSET + 254
                  V = VERT_FORM_OFFSET + 241
                  .DrawString("8. EMPLOYEE TOTAL WAGES (no cents)", FAHeading, Brushes.Black, H, V)
                  H = HORZ_FORM_OFFSET + 494
                  V = VERT_FORM_OFFSET + 241
                  .DrawString("9. EMPLOYEE NAME", FAHeading, Brushes.Black, H, V)
                  '***************
                  FAHeading.Dispose()
                  FAHeading = New Font("Arial", 10, FontStyle.Bold)
                  '***************
                  H = HORZ_FORM_OFFSET + 610
                  V = VERT_FORM_OFFSET + 239
                  ' The name-format hint uses a 10-point bold font, larger than the other column
                  ' captions.
                  .DrawString("(first initial, last name)", FAHeading, Brushes.Black, H, V)



                  '***************
                  H = HORZ_FORM_OFFSET + 26
                  V = VERT_FORM_OFFSET + 623
                  .DrawLine(B0, H, V, H + 340, V)

                  H = HORZ_FORM_OFFSET + 338
                  V = VERT_FORM_OFFSET + 622
                  .DrawLine(B5, H, V, H + 461, V)

                  H = HORZ_FORM_OFFSET + 123
                  V = VERT_FORM_OFFSET + 560
                  .DrawLine(B0, H, V, H, V + 62)
                  H = HORZ_FORM_OFFSET + 338
                  V = VERT_FORM_OFFSET + 560
                  .DrawLine(B0, H, V, H, V + 62)
                  H = HORZ_FORM_OFFSET + 490
                  V = VERT_FORM_OFFSET + 560
                  .DrawLine(B0, H, V, H, V + 62)
                  H = HORZ_FORM_OFFSET + 800
                  V = VERT_FORM_OFFSET + 556
                  .DrawLine(B5, H, V, H, V + 67)

                  '***************
                  FASideText = New Font("Arial", 7.8, FontStyle.Regular)
                  H = HORZ_FORM_OFFSET + 28
                  V = VERT_FORM_OFFSET + 578
                  .DrawString("10. WAGE", FASideText, Brushes.Black, H, V)
                  H = HORZ_FORM_OFFSET + 28
                  V = VERT_FORM_OFFSET + 592
                  .DrawString("TOTAL THIS", FASideText, Brushes.Black, H, V)
                  H = HORZ_FORM_OFFSET + 28
                  V = VERT_FORM_OFFSET + 606
                  .DrawString("PAGE", FASideText, Brushes.Black, H, V)

                  H = HORZ_FORM_OFFSET + 340
                  V = VERT_FORM_OFFSET + 564
                  .DrawString("11. TOTAL WAGES", FASideText, Brushes.Black, H, V)
                  H = HORZ_FORM_OFFSET + 340
                  V = VERT_FORM_OFFSET + 578
                  .DrawString("INCLUDING", FASideText, Brushes.Black, H, V)
                  H = HORZ_FORM_OFFSET + 340
                  V = VERT_FORM_OFFSET + 592
                  .DrawString("CONTINUATION SHEET(S)", FASideText, Brushes.Black, H, V)
                  H = HORZ_FORM_OFFSET + 340
                  V = VERT_FORM_OFFSET + 606
                  .DrawString("TOTALS", FASideText, Brushes.Black, H, V)

                  '***************
                  FASubnote = New Font("Arial", 8, FontStyle.Regular)
                  '***************
                  H = HORZ_FORM_OFFSET + 607
                  V = VERT_FORM_OFFSET + 632
                  ' Revision and form-number footer of the upper part.
                  .DrawString("rev. 1/05", FASubnote, Brushes.Black, H, V)
                  H = HORZ_FORM_OFFSET + 692
                  V = VERT_FORM_OFFSET + 632
                  .DrawString("LDOL ES-4b/web", FASubnote, Brushes.Black, H, V)


                  H = HORZ_FORM_OFFSET + 25
                  V = VERT_FORM_OFFSET + 675
                  ' Dashed separator between the upper wage listing and the lower quarterly
                  ' section, with the cut instruction printed just above it.
                  .DrawLine(B0D, H, V, H + 774, V)
                  '***************
                  FASubnote.Dispose()
                  FASubnote = New Font("Arial", 8, FontStyle.Regular)
                  H = HORZ_FORM_OFFSET + 40
                  V = VERT_FORM_OFFSET + 658
                  .DrawString("IMPORTANT: CUT HERE TO SEPARATE THE QUARTERLY REPORT AND WAGE REPORT PRIOR TO MAILING.", FASubnote, Brushes.Black, H, V)

                  '***************
                  H = HORZ_FORM_OFFSET + 25
                  V = VERT_FORM_OFFSET + 696
                  ' The lower part starts here: a heavy rule at 696, a double rule at 713 and 716
                  ' under the captions, and a heavy rule at 750. It repeats header boxes 1 to 5 of
                  ' the upper part under renumbered captions.
                  .DrawLine(B5, H, V, H + 774, V)

                  H = HORZ_FORM_OFFSET + 26
                  V = VERT_FORM_OFFSET + 713
                  .DrawLine(B0, H, V, H + 580, V)
                  H = HORZ_FORM_OFFSET + 26
                  V = VERT_FORM_OFFSET + 716
                  .DrawLine(B0, H, V, H + 580, V)

                  H = HORZ_FORM_OFFSET + 25
                  V = VERT_FORM_OFFSET + 750
                  .DrawLine(B5, H, V, H + 580, V)

                  '***************
                  H = HORZ_FORM_OFFSET + 26
                  V = VERT_FORM_OFFSET + 696
                  ' The left border runs 352 units down to 1048 and covers every row through the
                  ' signature block. The short heavy segments from 696 to 713 divide the caption
                  ' row, and the thin segments from 716 continue those dividers through the value
                  ' row.
                  .DrawLine(B5, H, V, H, V + 352)
                  H = HORZ_FORM_OFFSET + 122
                  V = VERT_FORM_OFFSET + 696
                  .DrawLine(B5, H, V, H, V + 17)
                  H = HORZ_FORM_OFFSET + 122
                  V = VERT_FORM_OFFSET + 716
                  .DrawLine(B0, H, V, H, V + 32)
                  H = HORZ_FORM_OFFSET + 252
                  V = VERT_FORM_OFFSET + 696
                  .DrawLine(B5, H, V, H, V + 17)
                  H = HORZ_FORM_OFFSET + 252
                  V = VERT_FORM_OFFSET + 716
                  .DrawLine(B0, H, V, H, V + 32)
                  H = HORZ_FORM_OFFSET + 337
                  V = VERT_FORM_OFFSET + 696
                  .DrawLine(B5, H, V, H, V + 17)
                  H = HORZ_FORM_OFFSET + 337
                  V = VERT_FORM_OFFSET + 716
                  ' This divider runs on to 830, further than the others, and also separates the
                  ' worker-count boxes on the left from the amount labels starting at 339.
                  .DrawLine(B0, H, V, H, V + 114)
                  H = HORZ_FORM_OFFSET + 490
                  V = VERT_FORM_OFFSET + 696
                  .DrawLine(B5, H, V, H, V + 17)
                  H = HORZ_FORM_OFFSET + 490
                  V = VERT_FORM_OFFSET + 716
                  .DrawLine(B0, H, V, H, V + 32)
                  H = HORZ_FORM_OFFSET + 606
                  V = VERT_FORM_OFFSET + 696
                  .DrawLine(B5, H, V, H, V + 55)

                  '***************
                  FAHeading.Dispose()
                  FAHeading = New Font("Arial", 8, FontStyle.Bold)
                  H = HORZ_FORM_OFFSET + 28
                  V = VERT_FORM_OFFSET + 699
                  .DrawString("1. DUE DATE", FAHeading, Brushes.Black, H, V)
                  H = HORZ_FORM_OFFSET + 124
                  V = VERT_FORM_OFFSET + 699
                  .DrawString("2. STATE ID NO.", FAHeading, Brushes.Black, H, V)
                  H = HORZ_FORM_OFFSET + 254
                  V = VERT_FORM_OFFSET + 699
                  .DrawString("3. Rate", FAHeading, Brushes.Black, H, V)
                  H = HORZ_FORM_OFFSET + 339
                  V = VERT_FORM_OFFSET + 699
                  .DrawString("4. FEDERAL ID Number", FAHeading, Brushes.Black, H, V)
                  H = HORZ_FORM_OFFSET + 493
                  V = VERT_FORM_OFFSET + 699
                  .DrawString("5. YEAR/QTR", FAHeading, Brushes.Black, H, V)

                  '***************
                  H = HORZ_FORM_OFFSET + 26
                  V = VERT_FORM_OFFSET + 790
                  ' Grid for item 6: three month boxes bounded by 26, 122, 252 and 336, between
                  ' 790 and 831. The data block right-aligns the counts at 106, 230 and 320, one
                  ' inside each box.
                  .DrawLine(B0, H, V, H + 310, V)
                  H = HORZ_FORM_OFFSET + 26
                  V = VERT_FORM_OFFSET + 807
                  .DrawLine(B0, H, V, H + 310, V)
                  H = HORZ_FORM_OFFSET + 26
                  V = VERT_FORM_OFFSET + 831
                  .DrawLine(B0, H, V, H + 310, V)
                  H = HORZ_FORM_OFFSET + 122
                  V = VERT_FORM_OFFSET + 790
                  .DrawLine(B0, H, V, H, V + 41)
                  H = HORZ_FORM_OFFSET + 252
                  V = VERT_FORM_OFFSET + 790
                  .DrawLine(B0, H, V, H, V + 41)
                  '***************
                  FAText = New Font("Arial", 7.5, FontStyle.Regular)
                  H = HORZ_FORM_OFFSET + 28
                  V = VERT_FORM_OFFSET + 752
                  .DrawString("6. Number of covered workers who worked or", FAText, Brushes.Black, H, V)
                  H = HORZ_FORM_OFFSET + 28
                  V = VERT_FORM_OFFSET + 765
                  .DrawString(" received pay for the payroll period which", FAText, Brushes.Black, H, V)
                  H = HORZ_FORM_OFFSET + 28
                  V = VERT_FORM_OFFSET + 776
                  .DrawString("includes the 12th of each month If none, enter zero", FAText, Brushes.Black, H, V)

                  '***************

                  FAMonthNo = New Font("Arial", 8, FontStyle.Bold)
                  H = HORZ_FORM_OFFSET + 28
                  V = VERT_FORM_OFFSET + 792
                  .DrawString("1ST MONTH", FAMonthNo, Brushes.Black, H, V)
                  H = HORZ_FORM_OFFSET + 124
                  V = VERT_FORM_OFFSET + 792
                  .DrawString("2ND MONTH", FAMonthNo, Brushes.Black, H, V)
                  H = HORZ_FORM_OFFSET + 254
                  V = VERT_FORM_OFFSET + 792
                  .DrawString("3RD MONTH", FAMonthNo, Brushes.Black, H, V)


                  '***************
                  H = HORZ_FORM_OFFSET + 26
                  V = VERT_FORM_OFFSET + 847
                  .DrawLine(B0, H, V, H + 310, V)
                  H = HORZ_FORM_OFFSET + 26
                  V = VERT_FORM_OFFSET + 850
                  .DrawLine(B0, H, V, H + 310, V)

                  H = HORZ_FORM_OFFSET + 26
                  V = VERT_FORM_OFFSET + 920
                  .DrawLine(B5, H, V, H + 310, V)

                  H = HORZ_FORM_OFFSET + 337
                  V = VERT_FORM_OFFSET + 831
                  ' Heavy right edge of the lower employer box (item 7), which runs from 831 to
                  ' 920; the data block prints the second copy of the name and address from 855.
                  .DrawLine(B5, H, V, H, V + 90)

                  '***************
                  FAHeading.Dispose()
                  FAHeading = New Font("Arial", 8, FontStyle.Bold)
                  H = HORZ_FORM_OFFSET + 28
                  V = VERT_FORM_OFFSET + 833
                  .DrawString("7. EMPLOYER NAME, DBA & ADDRESS", FAHeading, Brushes.Black, H, V)

                  '***************
                  H = HORZ_FORM_OFFSET + 606
                  V = VERT_FORM_OFFSET + 760
                  ' The column from 606 to 800 holds the amount boxes. Its heavy rules at 761,
                  ' 789, 818, 847, 883, 918 and 953 bound six boxes, which the data block fills
                  ' right-aligned at 780.
                  .DrawLine(B5, H, V, H, V + 194)

                  H = HORZ_FORM_OFFSET + 800
                  V = VERT_FORM_OFFSET + 694
                  .DrawLine(B5, H, V, H, V + 260)
                  '***************
                  H = HORZ_FORM_OFFSET + 606
                  V = VERT_FORM_OFFSET + 761
                  .DrawLine(B5, H, V, H + 194, V)
                  H = HORZ_FORM_OFFSET + 606
                  V = VERT_FORM_OFFSET + 789
                  .DrawLine(B5, H, V, H + 194, V)
                  H = HORZ_FORM_OFFSET + 606
                  V = VERT_FORM_OFFSET + 818
                  .DrawLine(B5, H, V, H + 194, V)
                  H = HORZ_FORM_OFFSET + 606
                  V = VERT_FORM_OFFSET + 847
                  .DrawLine(B5, H, V, H + 194, V)
                  H = HORZ_FORM_OFFSET + 606
                  V = VERT_FORM_OFFSET + 883
                  .DrawLine(B5, H, V, H + 194, V)
                  H = HORZ_FORM_OFFSET + 606
                  V = VERT_FORM_OFFSET + 918
                  .DrawLine(B5, H, V, H + 194, V)
                  H = HORZ_FORM_OFFSET + 606
                  V = VERT_FORM_OFFSET + 953
                  .DrawLine(B5, H, V, H + 194, V)
                  '***************
                  FAText.Dispose()
                  FAText = New Font("Arial", 8, FontStyle.Regular)
                  H = HORZ_FORM_OFFSET + 339
                  V = VERT_FORM_OFFSET + 762
                  ' Labels for amount items 8 to 13, each placed level with its box in the
                  ' right-hand column.
                  .DrawString("8. TOTAL WAGES THIS QUARTER", FAText, Brushes.Black, H, V)
                  H = HORZ_FORM_OFFSET + 339
                  V = VERT_FORM_OFFSET + 792
                  .DrawString("9. LESS: WAGES IN EXCESS THIS QUARTER", FAText, Brushes.Black, H, V)
                  H = HORZ_FORM_OFFSET + 339
                  V = VERT_FORM_OFFSET + 819
                  .DrawString("10. TAXABLE WAGES THIS QUARTER", FAText, Brushes.Black, H, V)
                  H = HORZ_FORM_OFFSET + 339
                  V = VERT_FORM_OFFSET + 853
                  .DrawString("11. CONTRIBUTIONS (TAX DUE)", FAText, Brushes.Black, H, V)
                  H = HORZ_FORM_OFFSET + 492
                  V = VERT_FORM_OFFSET + 867
                  .DrawString("(Do not round)", FAText, Brushes.Black, H, V)
                  H = HORZ_FORM_OFFSET + 339
                  V = VERT_FORM_OFFSET + 887
                  .DrawString("12. SUBTRACT TAX OVERPAYMENT AMOUNT", FAText, Brushes.Black, H, V)
                  H = HORZ_FORM_OFFSET + 339
                  V = VERT_FORM_OFFSET + 903
                  .DrawString("OR ADD PRIOR QUARTER DELINQUENCY", FAText, Brushes.Black, H, V)
                  H = HORZ_FORM_OFFSET + 339
                  V = VERT_FORM_OFFSET + 937
                  .DrawString("13 TOTAL AMOUNT OF REMITTANCE", FAText, Brushes.Black, H, V)
                  H = HORZ_FORM_OFFSET + 339
                  V = VERT_FORM_OFFSET + 957
                  .DrawString("(including interest and penalty, if appliable)", FAText, Brushes.Black, H, V)
                  H = HORZ_FORM_OFFSET + 610
                  V = VERT_FORM_OFFSET + 957
                  .DrawString("(NO CASH OR CHANGE)", FAText, Brushes.Black, H, V)

                  '***************
                  FAText.Dispose()
                  FAText = New Font("Arial", 8, FontStyle.Regular)
                  H = HORZ_FORM_OFFSET + 28
                  V = VERT_FORM_OFFSET + 937
                  ' Certification text sits left of the tax due and remittance lines, above the
                  ' signature rules.
                  .DrawString("I CERTIFY THAT THE INFORMATION ON THIS", FAText, Brushes.Black, H, V)
                  H = HORZ_FORM_OFFSET + 28
                  V = VERT_FORM_OFFSET + 957
                  .DrawString("REPORT IS TRUE AND CORRECT", FAText, Brushes.Black, H, V)


                  '***************
                  H = HORZ_FORM_OFFSET + 26
                  V = VERT_FORM_OFFSET + 1012
                  .DrawLine(B0, H, V, H + 580, V)
                  '***************
                  H = HORZ_FORM_OFFSET + 26
                  V = VERT_FORM_OFFSET + 1047
                  .DrawLine(B5, H, V, H + 580, V)

                  '***************
                  FAText.Dispose()
                  FAText = New Font("Arial", 8, FontStyle.Regular)
                  H = HORZ_FORM_OFFSET + 28
                  V = VERT_FORM_OFFSET + 999
                  ' Signature and Date are left for handwriting; the data block fills only Title
                  ' at 70 and Phone at 390 on the 1030 line.
                  .DrawString("Signature", FAText, Brushes.Black, H, V)
                  H = HORZ_FORM_OFFSET + 339
                  V = VERT_FORM_OFFSET + 999
                  .DrawString("DATE:", FAText, Brushes.Black, H, V)
                  H = HORZ_FORM_OFFSET + 28
                  V = VERT_FORM_OFFSET + 1032
                  .DrawString("Title", FAText, Brushes.Black, H, V)
                  H = HORZ_FORM_OFFSET + 339
                  V = VERT_FORM_OFFSET + 1032
                  .DrawString("Phone", FAText, Brushes.Black, H, V)

                  '***************

                  FABold = New Font("Arial", 8, FontStyle.Bold)
                  H = HORZ_FORM_OFFSET + 607
                  V = VERT_FORM_OFFSET + 1032
                  .DrawString("rev. 1/05", FABold, Brushes.Black, H, V)
                  H = HORZ_FORM_OFFSET + 692
                  V = VERT_FORM_OFFSET + 1032
                  .DrawString("LDOL ES-4c/web", FABold, Brushes.Black, H, V)

                  ' Releases the fonts this block created. FAHeading and FAText are the last
                  ' instances after their repeated recreation, and the earlier instances were
                  ' disposed at each switch.
                  FANumeric.Dispose()
                  FAHeading.Dispose()
                  FABold.Dispose()
                  FASubnote.Dispose()
                  FAText.Dispose()
                  FASideText.Dispose()
                  FAMonthNo.Dispose()

               End With

         End Select

         Select Case ao_Control.PrintOption
            ' Every value is read by XPath from ao_Data. SelectSingleNode returns Nothing for a
            ' missing path, so reading InnerText then throws a NullReferenceException; every node
            ' used here has to be present, even if it is empty.
            Case PrintOption.DataOnly, PrintOption.DataWithLabel, PrintOption.FormAndData

               '***************
               ' PRINT REPORT PERIOD DATA
               '***************
               H1 = HORZ_DATA_OFFSET + 30
               V1 = VERT_DATA_OFFSET + 108
               ' The company name takes the first line of box 1 at 108, and each following line
               ' steps down by LineSpace.
               Msg = ao_Data.SelectSingleNode("//CompanyIdentification/Company").InnerText
               .DrawString(Msg, ao_BodyFont, Brushes.Black, H1, V1)
               Msg = ao_Data.SelectSingleNode("//CompanyIdentification/DoingBusinessAs").InnerText
               ' An empty DBA adds no line, so the address lines below move up by one LineSpace.
               If Msg.Length > 0 Then
                  H1 = HORZ_DATA_OFFSET + 30
                  V1 += LineSpace
                  .DrawString("DBA: " + Msg, ao_BodyFont, Brushes.Black, H1, V1)
               End If
               FormAddress = New cAddress
               FormAddress.Street1 = ao_Data.SelectSingleNode("//CompanyIdentification/Street1").InnerText
               FormAddress.Street2 = ao_Data.SelectSingleNode("//CompanyIdentification/Street2").InnerText
               FormAddress.City = ao_Data.SelectSingleNode("//CompanyIdentification/City").InnerText
               FormAddress.State = ao_Data.SelectSingleNode("//CompanyIdentification/State").InnerText
               FormAddress.PostalCode = ao_Data.SelectSingleNode("//CompanyIdentification/PostalCode").InnerText
               H1 = HORZ_DATA_OFFSET + 30
               ' Lines2 is used only when there is both a DBA and a second street line; in every
               ' other case Lines is used. Each entry is drawn one LineSpace below the previous
               ' one.
               If Msg.Length > 0 And FormAddress.Street2.Length > 0 Then
                  For I = 0 To FormAddress.Lines2.GetUpperBound(0)
                     V1 += LineSpace
                     .DrawString(FormAddress.Lines2(I), ao_BodyFont, Brushes.Black, H1, V1)
                  Next
               Else
                  For I = 0 To FormAddress.Lines.GetUpperBound(0)
                     V1 += LineSpace
                     .DrawString(FormAddress.Lines(I), ao_BodyFont, Brushes.Black, H1, V1)
                  Next
               End If

               ' InnerText becomes a Date through Visual Basic's implicit string conversion, which
               ' follows the current culture and throws InvalidCastException when the text is not
               ' a date. The result is printed with a two-digit month and day and a four-digit
               ' year.
               Dt = ao_Data.SelectSingleNode("//ReportPeriod/DueDate").InnerText
               Msg = Format(Dt, "MM/dd/yyyy")
               H1 = HORZ_DATA_OFFSET + 35
               V1 = VERT_DATA_OFFSET + 209
               ' Each header value is drawn twice at the same horizontal position: once in the
               ' upper header row at 209 and once in the lower part at 728.
               .DrawString(Msg, ao_BodyFont, Brushes.Black, H1, V1)
               H1 = HORZ_DATA_OFFSET + 35
               V1 = VERT_DATA_OFFSET + 728
               .DrawString(Msg, ao_BodyFont, Brushes.Black, H1, V1)

               Msg = ao_Data.SelectSingleNode("//CompanyIdentification/StateAccountUI").InnerText
               H1 = HORZ_DATA_OFFSET + 145
               V1 = VERT_DATA_OFFSET + 209
               .DrawString(Msg, ao_BodyFont, Brushes.Black, H1, V1)
               H1 = HORZ_DATA_OFFSET + 145
               V1 = VERT_DATA_OFFSET + 728
               .DrawString(Msg, ao_BodyFont, Brushes.Black, H1, V1)

               ' The rate text becomes a Decimal through implicit conversion. The pattern
               ' "0.00####" always shows two decimals and at most four more, so 2.7 prints as 2.70
               ' and 1.2345678 prints as 1.234568.
               D = ao_Data.SelectSingleNode("//UIData/Rate").InnerText
               Msg = Format(D, "0.00####")
               H1 = HORZ_DATA_OFFSET + 275
               V1 = VERT_DATA_OFFSET + 209
               .DrawString(Msg, ao_BodyFont, Brushes.Black, H1, V1)
               H1 = HORZ_DATA_OFFSET + 275
               V1 = VERT_DATA_OFFSET + 728
               .DrawString(Msg, ao_BodyFont, Brushes.Black, H1, V1)

               Msg = ao_Data.SelectSingleNode("//CompanyIdentification/FEIN").InnerText
               H1 = HORZ_DATA_OFFSET + 370
               V1 = VERT_DATA_OFFSET + 209
               .DrawString(Msg, ao_BodyFont, Brushes.Black, H1, V1)
               H1 = HORZ_DATA_OFFSET + 370
               V1 = VERT_DATA_OFFSET + 728
               .DrawString(Msg, ao_BodyFont, Brushes.Black, H1, V1)

               Msg = ao_Data.SelectSingleNode("//ReportPeriod/Year").InnerText
               ' Year and quarter are joined as read, with a slash between them and no numeric
               ' conversion.
               Msg += "/" + ao_Data.SelectSingleNode("//ReportPeriod/Quarter").InnerText
               H1 = HORZ_DATA_OFFSET + 520
               V1 = VERT_DATA_OFFSET + 209
               .DrawString(Msg, ao_BodyFont, Brushes.Black, H1, V1)
               H1 = HORZ_DATA_OFFSET + 520
               V1 = VERT_DATA_OFFSET + 728
               .DrawString(Msg, ao_BodyFont, Brushes.Black, H1, V1)

               ' Pages counts every page including this main one, so the continuation count is one
               ' less: Pages of 3 prints 2, and a single page prints 0. The integer result is
               ' turned into text implicitly when assigned to Msg.
               I = ao_Data.SelectSingleNode("//GrandTotals/Pages").InnerText
               Msg = I - 1
               ' Subtracting the measured width right-aligns the text so it ends at x = 682; a
               ' string 18 units wide starts at 664.
               H1 = HORZ_DATA_OFFSET + 682 - .MeasureString(Msg, ao_BodyFont).Width
               V1 = VERT_DATA_OFFSET + 207
               .DrawString(Msg, ao_BodyFont, Brushes.Black, H1, V1)


               ' Only the employees under the Page1 node are listed here; PrintPageX reads the
               ' nodes for the other pages.
               XR = ao_Data.SelectSingleNode("//Page1")

               ' ********************
               ' PRINT EMPLOYEE DETAIL
               ' ********************
               I = 0
               XN = XR.SelectNodes("Employee")
               For Each XE In XN

                  V1 = VERT_DATA_OFFSET + 262 + CSng(I * 25.1)
                  Msg = XE.SelectSingleNode("SSAN").InnerText
                  H1 = HORZ_DATA_OFFSET + 80
                  .DrawString(Msg, ao_BodyFont, Brushes.Black, H1, V1)

                  D = XE.SelectSingleNode("UIWages").InnerText
                  ' Each wage is rounded through cGen.Round with the Penny option, formatted with
                  ' exactly two decimals and right-aligned to end at 450 in the wages column.
                  D = cGen.Round(D, RenbeTix.Support.cEnum.Round.Penny)
                  Msg = Format(D, "0.00")
                  H1 = HORZ_DATA_OFFSET + 450 - .MeasureString(Msg, ao_BodyFont).Width
                  .DrawString(Msg, ao_BodyFont, Brushes.Black, H1, V1)

                  ' The first name is uppercased and cut to its first character, so "mary" prints
                  ' "M". An empty first name draws nothing, and the last name is drawn as stored
                  ' at 530.
                  Msg = XE.SelectSingleNode("FirstName").InnerText
                  Msg = Msg.ToUpper
                  If Msg.Length > 0 Then
                     Msg = Msg.Substring(0, 1)
                     H1 = HORZ_DATA_OFFSET + 510
                     .DrawString(Msg, ao_BodyFont, Brushes.Black, H1, V1)
                  End If

                  Msg = XE.SelectSingleNode("LastName").InnerText
                  H1 = HORZ_DATA_OFFSET + 530
                  .DrawString(Msg, ao_BodyFont, Brushes.Black, H1, V1)
                  I += 1
               Next


               D = XR.SelectSingleNode("UIWages").InnerText
               D = cGen.Round(D, RenbeTix.Support.cEnum.Round.Penny)
               Msg = Format(D, "0.00")
               H1 = HORZ_DATA_OFFSET + 290 - .MeasureString(Msg, ao_BodyFont).Width
               V1 = VERT_DATA_OFFSET + 585
               .DrawString(Msg, ao_BodyFont, Brushes.Black, H1, V1)

               D = ao_Data.SelectSingleNode("//GrandTotals/UIWages").InnerText
               D = cGen.Round(D, RenbeTix.Support.cEnum.Round.Penny)
               Msg = Format(D, "0.00")
               H1 = HORZ_DATA_OFFSET + 720 - .MeasureString(Msg, ao_BodyFont).Width
               V1 = VERT_DATA_OFFSET + 585
               .DrawString(Msg, ao_BodyFont, Brushes.Black, H1, V1)


               '******************************

               Msg = ao_Data.SelectSingleNode("//NumberOfEmployees/Month1").InnerText
               ' Worker counts are drawn as read, with no numeric conversion, each right-aligned
               ' inside its month box.
               H1 = HORZ_DATA_OFFSET + 106 - .MeasureString(Msg, ao_BodyFont).Width
               V1 = VERT_DATA_OFFSET + 813
               .DrawString(Msg, ao_BodyFont, Brushes.Black, H1, V1)

               Msg = ao_Data.SelectSingleNode("//NumberOfEmployees/Month2").InnerText
               H1 = HORZ_DATA_OFFSET + 230 - .MeasureString(Msg, ao_BodyFont).Width
               V1 = VERT_DATA_OFFSET + 813
               .DrawString(Msg, ao_BodyFont, Brushes.Black, H1, V1)

               Msg = ao_Data.SelectSingleNode("//NumberOfEmployees/Month3").InnerText
               H1 = HORZ_DATA_OFFSET + 320 - .MeasureString(Msg, ao_BodyFont).Width
               V1 = VERT_DATA_OFFSET + 813
               .DrawString(Msg, ao_BodyFont, Brushes.Black, H1, V1)

               '******************************
               ' PRINT EMPLOYER ADDRESS
               '******************************
               H1 = HORZ_DATA_OFFSET + 30
               V1 = VERT_DATA_OFFSET + 855
               ' Second copy of the company name and address, in the lower item 7 box from 855. It
               ' follows the same DBA and line rules as the first copy.
               Msg = ao_Data.SelectSingleNode("//CompanyIdentification/Company").InnerText
               .DrawString(Msg, ao_BodyFont, Brushes.Black, H1, V1)
               Msg = ao_Data.SelectSingleNode("//CompanyIdentification/DoingBusinessAs").InnerText
               If Msg.Length > 0 Then
                  H1 = HORZ_DATA_OFFSET + 30
                  V1 += LineSpace
                  .DrawString("DBA: " + Msg, ao_BodyFont, Brushes.Black, H1, V1)
               End If

               H1 = HORZ_DATA_OFFSET + 30
               ' Msg again holds the DBA text read just above, so this picks the same Lines2 or
               ' Lines list as the first copy. FormAddress is the object built for the first copy
               ' and is not read again.
               If Msg.Length > 0 And FormAddress.Street2.Length > 0 Then
                  For I = 0 To FormAddress.Lines2.GetUpperBound(0)
                     V1 += LineSpace
                     .DrawString(FormAddress.Lines2(I), ao_BodyFont, Brushes.Black, H1, V1)
                  Next
               Else
                  For I = 0 To FormAddress.Lines.GetUpperBound(0)
                     V1 += LineSpace
                     .DrawString(FormAddress.Lines(I), ao_BodyFont, Brushes.Black, H1, V1)
                  Next
               End If

               '******************************
               ' PRINT
               '******************************
               D = ao_Data.SelectSingleNode("//UIData/SubjectWages").InnerText
               D = cGen.Round(D, RenbeTix.Support.cEnum.Round.Penny)
               Msg = Format(D, "0.00")
               H1 = HORZ_DATA_OFFSET + 780 - .MeasureString(Msg, ao_BodyFont).Width
               V1 = VERT_DATA_OFFSET + 770
               .DrawString(Msg, ao_BodyFont, Brushes.Black, H1, V1)

               D = ao_Data.SelectSingleNode("//UIData/ExcessWages").InnerText
               D = cGen.Round(D, RenbeTix.Support.cEnum.Round.Penny)
               Msg = Format(D, "0.00")
               H1 = HORZ_DATA_OFFSET + 780 - .MeasureString(Msg, ao_BodyFont).Width
               V1 = VERT_DATA_OFFSET + 797
               .DrawString(Msg, ao_BodyFont, Brushes.Black, H1, V1)

               D = ao_Data.SelectSingleNode("//UIData/TaxableWages").InnerText
               D = cGen.Round(D, RenbeTix.Support.cEnum.Round.Penny)
               Msg = Format(D, "0.00")
               H1 = HORZ_DATA_OFFSET + 780 - .MeasureString(Msg, ao_BodyFont).Width
               V1 = VERT_DATA_OFFSET + 826
               .DrawString(Msg, ao_BodyFont, Brushes.Black, H1, V1)

               ' Tax due, the overpayment or delinquency subtotal and the remittance skip
               ' cGen.Round; the "0.00" pattern alone rounds them to two places for display.
               D = ao_Data.SelectSingleNode("//UIData/TaxDue").InnerText
               Msg = Format(D, "0.00")
               H1 = HORZ_DATA_OFFSET + 780 - .MeasureString(Msg, ao_BodyFont).Width
               V1 = VERT_DATA_OFFSET + 860
               .DrawString(Msg, ao_BodyFont, Brushes.Black, H1, V1)

               D = ao_Data.SelectSingleNode("//UIData/SubTotal").InnerText
               Msg = Format(D, "0.00")
               H1 = HORZ_DATA_OFFSET + 780 - .MeasureString(Msg, ao_BodyFont).Width
               V1 = VERT_DATA_OFFSET + 895
               .DrawString(Msg, ao_BodyFont, Brushes.Black, H1, V1)

               ' Remittance goes in the bottom amount box at 930, between the heavy rules at 918
               ' and 953.
               D = ao_Data.SelectSingleNode("//UIData/Remittance").InnerText
               Msg = Format(D, "0.00")
               H1 = HORZ_DATA_OFFSET + 780 - .MeasureString(Msg, ao_BodyFont).Width
               V1 = VERT_DATA_OFFSET + 930
               .DrawString(Msg, ao_BodyFont, Brushes.Black, H1, V1)

               ' Signatory title and telephone go on the 1030 line, right of the Title and Phone
               ' captions.
               Msg = ao_Data.SelectSingleNode("//Signatory/Title").InnerText
               H1 = HORZ_DATA_OFFSET + 70
               V1 = VERT_DATA_OFFSET + 1030
               .DrawString(Msg, ao_BodyFont, Brushes.Black, H1, V1)
               Msg = ao_Data.SelectSingleNode("//Signatory/Telephone").InnerText
               H1 = HORZ_DATA_OFFSET + 390
               V1 = VERT_DATA_OFFSET + 1030
               .DrawString(Msg, ao_BodyFont, Brushes.Black, H1, V1)

         End Select

      End With

      ' The pens are disposed after both blocks, whichever PrintOption ran.
      B0.Dispose()
      B5.Dispose()
      B0D.Dispose()

   End Sub

   ''' <summary>
   ''' Draws one continuation sheet for page ai_Page. It prints a header with the employer box, due
   ''' date, state ID, year/quarter, federal ID and sheet "N of M", then a twenty-row employee table
   ''' from the matching PageN node and that node's subtotal. It mirrors PrintPage1's offsets and
   ''' Select blocks, but its header boxes come in a different order, so the column positions
   ''' differ.
   ''' </summary>
   Public Shared Sub PrintPageX(ByVal ao_Control As FormControlType, _
                            ByVal ao_Data As XmlDocument, _
                            ByVal ai_Page As Integer, _
                            ByVal ao_BodyFont As Font)

      ' *************************************************************
      '                    FORM AND DATA OFFSETS
      ' *************************************************************

      Dim HORZ_FORM_OFFSET As Single = 0 + ao_Control.FormOffset.X
      ' Same 15-unit upward shift as on the main page, applied to both form and data.
      Dim VERT_FORM_OFFSET As Single = 0 + ao_Control.FormOffset.Y - 15

      Dim HORZ_DATA_OFFSET As Single = 0 + ao_Control.DataOffset.X
      Dim VERT_DATA_OFFSET As Single = 0 + ao_Control.DataOffset.Y - 15

      ' *************************************************************
      '                    DECLARATIONS
      ' *************************************************************

      Dim V As Single
      Dim H As Single
      Dim SIZE As SizeF

      Dim B0 As New Pen(Color.Black)
      Dim B5 As New Pen(Color.Black)
      Dim B0D As New Pen(Color.Black)

      Dim I As Integer
      Dim D As Decimal
      Dim Dt As System.DateTime
      Dim Msg As String

      ' *************************************************************
      '                    FORM BORDER
      ' *************************************************************

      B5.Width = 3
      B0D.DashStyle = Drawing2D.DashStyle.Dash

      ' *************************************************************
      '                    INITIALIZATION
      ' *************************************************************

      With ao_Control.Surface

         SIZE = .MeasureString("X", ao_BodyFont)
         Dim LineSpace As Single = SIZE.Height * 0.8

         Dim XN As XmlNodeList
         Dim XR As XmlNode
         Dim XE As XmlNode
         Dim V1, H1 As Single
         Dim FormAddress As cAddress

         Select Case ao_Control.PrintOption
            Case PrintOption.FormOnly, PrintOption.FormAndData

               Dim FANumeric As New Font("Arial", 14, FontStyle.Bold)
               Dim FAHeading As New Font("Arial", 8, FontStyle.Bold)
               Dim FAText As Font

               ' *************************************************************
               '                    FORM
               ' *************************************************************

               H = HORZ_FORM_OFFSET + 25
               V = VERT_FORM_OFFSET + 144
               ' The title and the mail-to block sit above the box row, so this layout starts
               ' lower than the main page: the employer box's top rule is at 220 here, against 83
               ' on page 1.
               .DrawString("EMPLOYER'S QUARTERLY WAGE REPORT - CONTINUATION SHEET", FANumeric, Brushes.Black, H, V)

               H = HORZ_FORM_OFFSET + 25
               V = VERT_FORM_OFFSET + 220
               .DrawLine(B5, H, V, H + 312, V)

               H = HORZ_FORM_OFFSET + 26
               V = VERT_FORM_OFFSET + 237
               .DrawLine(B0, H, V, H + 310, V)

               H = HORZ_FORM_OFFSET + 26
               V = VERT_FORM_OFFSET + 240
               .DrawLine(B0, H, V, H + 310, V)

               H = HORZ_FORM_OFFSET + 26
               V = VERT_FORM_OFFSET + 220
               .DrawLine(B5, H, V, H, V + 117)

               H = HORZ_FORM_OFFSET + 336
               V = VERT_FORM_OFFSET + 220
               .DrawLine(B5, H, V, H, V + 90)

               H = HORZ_FORM_OFFSET + 26
               V = VERT_FORM_OFFSET + 310
               ' Heavy rule at 310 across the first 455 units; it closes box 1 and opens the row
               ' of boxes 2 to 6.
               .DrawLine(B5, H, V, H + 455, V)
               With ao_Control.Surface

                  H = HORZ_FORM_OFFSET + 28
                  V = VERT_FORM_OFFSET + 223
                  .DrawString("1. EMPLOYER NAME, DBA & ADDRESS", FAHeading, Brushes.Black, H, V)
                  '***************
                  FAHeading.Dispose()
                  FAHeading = New Font("Arial", 8, FontStyle.Regular)
                  '***************
                  H = HORZ_FORM_OFFSET + 386
                  V = VERT_FORM_OFFSET + 190
                  .DrawString("MAIL OR FAX TO:", FAHeading, Brushes.Black, H, V)

                  FAHeading.Dispose()
                  FAHeading = New Font("Arial", 8, FontStyle.Bold)
                  H = HORZ_FORM_OFFSET + 484
                  V = VERT_FORM_OFFSET + 190
                  .DrawString("LOUISIANA DEPARTMENT OF LABOR", FAHeading, Brushes.Black, H, V)

                  H = HORZ_FORM_OFFSET + 484
                  V = VERT_FORM_OFFSET + 207
                  .DrawString("OFFICE OF REGULATORY SERVICES", FAHeading, Brushes.Black, H, V)

                  H = HORZ_FORM_OFFSET + 484
                  V = VERT_FORM_OFFSET + 224
                  .DrawString("P O BOX 94100", FAHeading, Brushes.Black, H, V)

                  H = HORZ_FORM_OFFSET + 484
                  V = VERT_FORM_OFFSET + 243
                  .DrawString("BATON ROUGE LA. 70804-9050", FAHeading, Brushes.Black, H, V)

                  H = HORZ_FORM_OFFSET + 484
                  V = VERT_FORM_OFFSET + 260
                  .DrawString("FAX NO: 225-342-5822", FAHeading, Brushes.Black, H, V)

                  H = HORZ_FORM_OFFSET + 26
                  V = VERT_FORM_OFFSET + 337
                  .DrawLine(B0, H, V, H + 455, V)

                  '********************
                  H = HORZ_FORM_OFFSET + 26
                  V = VERT_FORM_OFFSET + 360
                  .DrawLine(B0, H, V, H + 756, V)

                  H = HORZ_FORM_OFFSET + 26
                  V = VERT_FORM_OFFSET + 363
                  .DrawLine(B0, H, V, H + 756, V)

                  H = HORZ_FORM_OFFSET + 26
                  V = VERT_FORM_OFFSET + 332
                  .DrawLine(B0, H, V, H, V + 31)
                  H = HORZ_FORM_OFFSET + 121
                  V = VERT_FORM_OFFSET + 310
                  .DrawLine(B0, H, V, H, V + 50)
                  H = HORZ_FORM_OFFSET + 237
                  V = VERT_FORM_OFFSET + 310
                  .DrawLine(B0, H, V, H, V + 50)
                  H = HORZ_FORM_OFFSET + 335
                  V = VERT_FORM_OFFSET + 310
                  .DrawLine(B0, H, V, H, V + 50)
                  H = HORZ_FORM_OFFSET + 481
                  V = VERT_FORM_OFFSET + 310
                  ' Dividers at 121, 237, 335 and 481 split the header row. The data block writes
                  ' the due date, state ID, year/quarter and federal ID at 30, 136, 254 and 352,
                  ' just right of each left edge.
                  .DrawLine(B0, H, V, H, V + 50)

                  FAHeading.Dispose()
                  FAHeading = New Font("Arial", 8, FontStyle.Bold)
                  H = HORZ_FORM_OFFSET + 28
                  V = VERT_FORM_OFFSET + 322
                  .DrawString("2. Due Date", FAHeading, Brushes.Black, H, V)
                  H = HORZ_FORM_OFFSET + 123
                  V = VERT_FORM_OFFSET + 322
                  .DrawString("3 State ID. No.", FAHeading, Brushes.Black, H, V)
                  H = HORZ_FORM_OFFSET + 239
                  V = VERT_FORM_OFFSET + 322
                  .DrawString("4. Year/Quarter", FAHeading, Brushes.Black, H, V)
                  H = HORZ_FORM_OFFSET + 337
                  V = VERT_FORM_OFFSET + 322
                  .DrawString("5. Federal ID. Number", FAHeading, Brushes.Black, H, V)
                  H = HORZ_FORM_OFFSET + 482
                  V = VERT_FORM_OFFSET + 322
                  .DrawString("6. SHEET NUMBER", FAHeading, Brushes.Black, H, V)

                  H = HORZ_FORM_OFFSET + 590
                  V = VERT_FORM_OFFSET + 335
                  ' Two blank underlines, 590 to 652 and 706 to 780, sit on either side of "OF".
                  ' The data block right-aligns the current page number at 640 and the total page
                  ' count at 760 over them.
                  .DrawLine(B0, H, V, H + 62, V)
                  H = HORZ_FORM_OFFSET + 672
                  V = VERT_FORM_OFFSET + 322
                  .DrawString("OF", FAHeading, Brushes.Black, H, V)
                  H = HORZ_FORM_OFFSET + 706
                  V = VERT_FORM_OFFSET + 335
                  .DrawLine(B0, H, V, H + 74, V)
                  H = HORZ_FORM_OFFSET + 25
                  V = VERT_FORM_OFFSET + 386
                  ' The heavy rule at 386 closes the caption row of the employee table; the double
                  ' rule at 360 and 363 above it opens that row.
                  .DrawLine(B5, H, V, H + 757, V)

                  H = HORZ_FORM_OFFSET + 26
                  V = VERT_FORM_OFFSET + 360
                  .DrawLine(B5, H, V, H, V + 27)

                  H = HORZ_FORM_OFFSET + 26
                  V = VERT_FORM_OFFSET + 363
                  ' Column dividers at 26, 237, 481 and 782 run down to 888, through the whole
                  ' employee table.
                  .DrawLine(B0, H, V, H, V + 525)
                  H = HORZ_FORM_OFFSET + 237
                  V = VERT_FORM_OFFSET + 363
                  .DrawLine(B0, H, V, H, V + 525)
                  H = HORZ_FORM_OFFSET + 481
                  V = VERT_FORM_OFFSET + 363
                  .DrawLine(B0, H, V, H, V + 525)
                  H = HORZ_FORM_OFFSET + 782
                  V = VERT_FORM_OFFSET + 360
                  .DrawLine(B0, H, V, H, V + 528)

                  FAHeading.Dispose()
                  FAHeading = New Font("Arial", 8, FontStyle.Bold)
                  H = HORZ_FORM_OFFSET + 28
                  V = VERT_FORM_OFFSET + 371
                  .DrawString("7. EMPLOYEE SOC. SEC. NUMBER", FAHeading, Brushes.Black, H, V)
                  H = HORZ_FORM_OFFSET + 239
                  V = VERT_FORM_OFFSET + 371
                  .DrawString("8. EMPLOYEE TOTAL WAGES (no cents)", FAHeading, Brushes.Black, H, V)
                  H = HORZ_FORM_OFFSET + 486
                  V = VERT_FORM_OFFSET + 371
                  .DrawString("9. EMPLOYEE NAME", FAHeading, Brushes.Black, H, V)
                  '***************
                  FAHeading.Dispose()
                  FAHeading = New Font("Arial", 9, FontStyle.Bold)
                  '***************
                  H = HORZ_FORM_OFFSET + 607
                  V = VERT_FORM_OFFSET + 371
                  .DrawString("(first initial, last name)", FAHeading, Brushes.Black, H, V)

                  '********************************************************************
                  For I = 0 To 19 Step 1
                     H = HORZ_FORM_OFFSET + 26
                     V = VERT_FORM_OFFSET + 411 + CSng(I * 25.1)
                     .DrawLine(B0, H, V, H + 756, V)
                  Next
                  '********************************************************************
                  H = HORZ_FORM_OFFSET + 26
                  V = VERT_FORM_OFFSET + 886
                  .DrawLine(B5, H, V, H + 756, V)

                  '********************************************************************
                  H = HORZ_FORM_OFFSET + 590
                  V = VERT_FORM_OFFSET + 889
                  .DrawLine(B0, H, V, H, V + 39)
                  H = HORZ_FORM_OFFSET + 782
                  V = VERT_FORM_OFFSET + 889
                  ' Page subtotal box from 590 to 782, with a double bottom rule at 925 and 928;
                  ' the data block right-aligns the subtotal at 770 on the 900 line.
                  .DrawLine(B0, H, V, H, V + 39)

                  H = HORZ_FORM_OFFSET + 590
                  V = VERT_FORM_OFFSET + 925
                  .DrawLine(B0, H, V, H + 192, V)
                  H = HORZ_FORM_OFFSET + 590
                  V = VERT_FORM_OFFSET + 928
                  .DrawLine(B0, H, V, H + 192, V)

                  FAText = New Font("Arial", 9, FontStyle.Bold)
                  H = HORZ_FORM_OFFSET + 486
                  V = VERT_FORM_OFFSET + 888
                  .DrawString("10. Total this", FAText, Brushes.Black, H, V)
                  H = HORZ_FORM_OFFSET + 484
                  V = VERT_FORM_OFFSET + 904
                  .DrawString("page", FAText, Brushes.Black, H, V)
                  '***************
                  FAText.Dispose()
                  FAText = New Font("Arial", 8.5, FontStyle.Regular)
                  H = HORZ_FORM_OFFSET + 26
                  V = VERT_FORM_OFFSET + 930
                  .DrawString("NOTE: The total of this page and each additional continuation sheet must included in the", FAText, Brushes.Black, H, V)
                  H = HORZ_FORM_OFFSET + 26
                  V = VERT_FORM_OFFSET + 949
                  .DrawString("sum total on Line 11 of the Employer's Quarterly Wage Report.", FAText, Brushes.Black, H, V)

                  '***************
                  FAHeading.Dispose()
                  FAHeading = New Font("Arial", 8, FontStyle.Bold)
                  '***************
                  H = HORZ_FORM_OFFSET + 26
                  V = VERT_FORM_OFFSET + 980
                  .DrawString("LDOL-ES 61/WEB", FAHeading, Brushes.Black, H, V)

                  '***************
                  H = HORZ_FORM_OFFSET + 26
                  V = VERT_FORM_OFFSET + 999
                  .DrawString("REV. 1/05", FAHeading, Brushes.Black, H, V)

                  ' Releases the three fonts; FAHeading and FAText are the last instances after
                  ' their recreation above.
                  FANumeric.Dispose()
                  FAHeading.Dispose()
                  FAText.Dispose()

               End With
         End Select

         Select Case ao_Control.PrintOption
            ' Same data rules as on the main page: every path read has to exist in ao_Data. The
            ' address block starts at 245 and the header values are drawn once, on the 342 line.
            Case PrintOption.DataOnly, PrintOption.DataWithLabel, PrintOption.FormAndData

               '***************
               ' PRINT REPORT PERIOD DATA
               '***************
               H1 = HORZ_DATA_OFFSET + 30
               V1 = VERT_DATA_OFFSET + 245
               Msg = ao_Data.SelectSingleNode("//CompanyIdentification/Company").InnerText
               .DrawString(Msg, ao_BodyFont, Brushes.Black, H1, V1)
               Msg = ao_Data.SelectSingleNode("//CompanyIdentification/DoingBusinessAs").InnerText
               If Msg.Length > 0 Then
                  H1 = HORZ_DATA_OFFSET + 30
                  V1 += LineSpace
                  .DrawString("DBA: " + Msg, ao_BodyFont, Brushes.Black, H1, V1)
               End If
               FormAddress = New cAddress
               FormAddress.Street1 = ao_Data.SelectSingleNode("//CompanyIdentification/Street1").InnerText
               FormAddress.Street2 = ao_Data.SelectSingleNode("//CompanyIdentification/Street2").InnerText
               FormAddress.City = ao_Data.SelectSingleNode("//CompanyIdentification/City").InnerText
               FormAddress.State = ao_Data.SelectSingleNode("//CompanyIdentification/State").InnerText
               FormAddress.PostalCode = ao_Data.SelectSingleNode("//CompanyIdentification/PostalCode").InnerText
               H1 = HORZ_DATA_OFFSET + 30
               ' Same choice as on the main page: Lines2 only when both a DBA and a second street
               ' line exist, Lines otherwise.
               If Msg.Length > 0 And FormAddress.Street2.Length > 0 Then
                  For I = 0 To FormAddress.Lines2.GetUpperBound(0)
                     V1 += LineSpace
                     .DrawString(FormAddress.Lines2(I), ao_BodyFont, Brushes.Black, H1, V1)
                  Next
               Else
                  For I = 0 To FormAddress.Lines.GetUpperBound(0)
                     V1 += LineSpace
                     .DrawString(FormAddress.Lines(I), ao_BodyFont, Brushes.Black, H1, V1)
                  Next
               End If

               ' Same culture-dependent Date conversion and month/day/year formatting as on the
               ' main page.
               Dt = ao_Data.SelectSingleNode("//ReportPeriod/DueDate").InnerText
               Msg = Format(Dt, "MM/dd/yyyy")
               H1 = HORZ_DATA_OFFSET + 30
               V1 = VERT_DATA_OFFSET + 342
               .DrawString(Msg, ao_BodyFont, Brushes.Black, H1, V1)

               Msg = ao_Data.SelectSingleNode("//CompanyIdentification/StateAccountUI").InnerText
               H1 = HORZ_DATA_OFFSET + 136
               V1 = VERT_DATA_OFFSET + 342
               .DrawString(Msg, ao_BodyFont, Brushes.Black, H1, V1)

               Msg = ao_Data.SelectSingleNode("//ReportPeriod/Year").InnerText
               Msg += "/" + ao_Data.SelectSingleNode("//ReportPeriod/Quarter").InnerText
               H1 = HORZ_DATA_OFFSET + 254
               V1 = VERT_DATA_OFFSET + 342
               ' Year and quarter go in box 4 on this sheet, where the main page puts them in box
               ' 6.
               .DrawString(Msg, ao_BodyFont, Brushes.Black, H1, V1)

               Msg = ao_Data.SelectSingleNode("//CompanyIdentification/FEIN").InnerText
               H1 = HORZ_DATA_OFFSET + 352
               V1 = VERT_DATA_OFFSET + 342
               .DrawString(Msg, ao_BodyFont, Brushes.Black, H1, V1)


               ' The sheet number is the overall page number passed in, so when reached through
               ' Print the first continuation sheet shows 2. The total is GrandTotals/Pages drawn
               ' as read, so page 2 of 3 prints "2" and "3".
               Msg = ai_Page
               H1 = HORZ_DATA_OFFSET + 640 - .MeasureString(Msg, ao_BodyFont).Width
               V1 = VERT_DATA_OFFSET + 318
               .DrawString(Msg, ao_BodyFont, Brushes.Black, H1, V1)

               Msg = ao_Data.SelectSingleNode("//GrandTotals/Pages").InnerText
               H1 = HORZ_DATA_OFFSET + 760 - .MeasureString(Msg, ao_BodyFont).Width
               V1 = VERT_DATA_OFFSET + 318
               .DrawString(Msg, ao_BodyFont, Brushes.Black, H1, V1)


               ' The node name is built from the page number, so page 3 reads //Page3. If that
               ' node is absent, XR is Nothing and SelectNodes throws a NullReferenceException.
               XR = ao_Data.SelectSingleNode("//Page" & ai_Page)

               ' ********************
               ' PRINT EMPLOYEE DETAIL
               ' ********************
               I = 0
               XN = XR.SelectNodes("Employee")
               For Each XE In XN

                  V1 = VERT_DATA_OFFSET + 393 + CSng(I * 25.1)
                  Msg = XE.SelectSingleNode("SSAN").InnerText
                  H1 = HORZ_DATA_OFFSET + 80
                  .DrawString(Msg, ao_BodyFont, Brushes.Black, H1, V1)

                  D = XE.SelectSingleNode("UIWages").InnerText
                  ' Wages are rounded with the Penny option, formatted to two decimals and
                  ' right-aligned at 450, as on the main page.
                  D = cGen.Round(D, RenbeTix.Support.cEnum.Round.Penny)
                  Msg = Format(D, "0.00")
                  H1 = HORZ_DATA_OFFSET + 450 - .MeasureString(Msg, ao_BodyFont).Width
                  .DrawString(Msg, ao_BodyFont, Brushes.Black, H1, V1)

                  Msg = XE.SelectSingleNode("FirstName").InnerText
                  Msg = Msg.ToUpper
                  ' An empty first name draws no initial; otherwise only its uppercased first
                  ' character is printed at 510.
                  If Msg.Length > 0 Then
                     Msg = Msg.Substring(0, 1)
                     H1 = HORZ_DATA_OFFSET + 510
                     .DrawString(Msg, ao_BodyFont, Brushes.Black, H1, V1)
                  End If

                  Msg = XE.SelectSingleNode("LastName").InnerText
                  H1 = HORZ_DATA_OFFSET + 530
                  .DrawString(Msg, ao_BodyFont, Brushes.Black, H1, V1)
                  I += 1
               Next

               ' This page node's own UIWages is the sheet subtotal, right-aligned at 770 inside
               ' the subtotal box.
               D = XR.SelectSingleNode("UIWages").InnerText
               D = cGen.Round(D, RenbeTix.Support.cEnum.Round.Penny)
               Msg = Format(D, "0.00")
               H1 = HORZ_DATA_OFFSET + 770 - .MeasureString(Msg, ao_BodyFont).Width
               V1 = VERT_DATA_OFFSET + 900
               .DrawString(Msg, ao_BodyFont, Brushes.Black, H1, V1)

         End Select

      End With

      ' The pens are disposed after both blocks, whichever PrintOption ran.
      B0.Dispose()
      B5.Dispose()
      B0D.Dispose()

   End Sub


#End Region

End Class
