' Draws one page of a state quarterly unemployment tax and wage report onto a graphics surface
' supplied by the caller, using values read from an XML document. Description returns the form's
' identifying text. Print sends page 1 to Print_Page1, which draws the full report with totals and
' the first block of employee rows, and sends every other page number to Print_PageX, which draws
' a continuation sheet of employee rows only. Each page method has two passes chosen by the
' control's PrintOption: the form's printed artwork at FormOffset, then the data at DataOffset.
' The artwork always goes down first, so data text lands on top of lines and filled bars.
Imports RenbeTix.Support.cGen

''' <summary>
''' Holds only Shared members and no state, so every call works purely from its arguments and
''' nothing carries over from one page to the next.
''' </summary>
Public Class NC_NCUI101

   ''' <summary>
   ''' Fills in the fields of the function's implicit return variable, Description, and hands it
   ''' back when the function ends. No page is drawn here.
   ''' </summary>
   Public Shared Function Description() As FormSupport.FormInfoType

      Description.Government = "North Carolina"
      Description.Abbreviation = "NC"
      Description.Agency = "ESC"
      Description.Number = "NCUI 101"
      Description.Title = "Employer's Quarterly Tax and Wage Report"
      Description.Revision = "01-01-2005"
      ' RevisionAlt is copied from Revision, so the two always match and a change to Revision
      ' carries through to it.
      Description.RevisionAlt = Description.Revision
      Description.Approval = ""
   End Function

   ''' <summary>
   ''' Chooses the layout by page number alone. Page 1 gets the main report layout. Any other value
   ''' goes to the continuation layout, including 0 or a negative number, and that layout then needs
   ''' a matching PageN element in the data.
   ''' </summary>
   Public Shared Sub Print(ByVal ao_Control As FormSupport.FormControlType, ByVal ao_Data As System.Xml.XmlDocument, ByVal ai_Page As Integer, ByVal ao_BodyFont As System.Drawing.Font)

      ' Exactly 1 selects the main layout with the totals table; page 2, for example, falls to the
      ' Else branch.
      If ai_Page = 1 Then
         Print_Page1(ao_Control, ao_Data, ao_BodyFont)
      Else
         ' ai_Page is passed on because Print_PageX prints it as the page number and also uses it
         ' to build the XPath of its employee node.
         Print_PageX(ao_Control, ao_Data, ai_Page, ao_BodyFont)
      End If
   End Sub

   ''' <summary>
   ''' Draws page 1. The first pass draws the labels, boxes, rules and black column bars for
   ''' FormAndData or FormOnly. The second pass draws the company, period, rate, totals, the Page1
   ''' employee rows and the signatory fields for DataWithLabel, FormAndData or DataOnly. All
   ''' positions are fixed values added to one of the two offsets.
   ''' </summary>
   Public Shared Sub Print_Page1(ByVal ao_Control As FormSupport.FormControlType, ByVal ao_Data As System.Xml.XmlDocument, ByVal ao_BodyFont As System.Drawing.Font)
      Dim lo_g As System.Drawing.Graphics
      Dim lo_Address As RenbeTix.Support.cAddress
      Dim lo_Brush As System.Drawing.Brush
      Dim lo_Brush2 As System.Drawing.Brush
      Dim lo_DataList As System.Xml.XmlNodeList
      Dim lo_DataNode As System.Xml.XmlNode
      Dim lo_Node As System.Xml.XmlNode
      Dim lo_Pen As System.Drawing.Pen
      Dim ldec_DataDec As Decimal
      Dim li_Counter As Integer
      Dim li_LineHeight As Single
      Dim ll_OffTop As Single
      Dim ll_OffLeft As Single
      Dim ll_DataTop As Single
      Dim ll_DataLeft As Single
      Dim ll_PtTop As Single
      Dim ll_PtLeft As Single
      Dim ls_CurrentValue As String
      Dim ls_DataString As String
      Dim lf_Font As System.Drawing.Font
      Dim lo_TextSize As System.Drawing.SizeF

      ' ----------------------------------
      ' Create the brush and drawing area
      ' ----------------------------------
      ll_OffTop = ao_Control.FormOffset.Y + 0
      ' The four offset values take X and Y from two separate points. Artwork is placed relative
      ' to FormOffset and data relative to DataOffset, so data can be moved to line up with a
      ' pre-printed sheet without moving the artwork. The "+ 0" adds nothing to the value.
      ll_OffLeft = ao_Control.FormOffset.X + 0
      ll_DataTop = ao_Control.DataOffset.Y + 0
      ll_DataLeft = ao_Control.DataOffset.X + 0

      ' All strokes and the normal text use black. The white brush is needed only for the banner
      ' text that sits on the black filled box.
      lo_Pen = New System.Drawing.Pen(System.Drawing.Color.Black)
      lo_Brush = New System.Drawing.SolidBrush(System.Drawing.Color.Black)
      lo_Brush2 = New System.Drawing.SolidBrush(System.Drawing.Color.White)
      ' Everything is drawn straight onto the caller's surface. Units, scaling and page size are
      ' whatever that Graphics object is already set to.
      lo_g = ao_Control.Surface

      ' Artwork pass. FormAndData and FormOnly both draw it. DataOnly and DataWithLabel skip it,
      ' leaving only the data for pre-printed stock.
      Select Case ao_Control.PrintOption
         Case FormSupport.PrintOption.FormAndData, FormSupport.PrintOption.FormOnly

            ' --------------
            ' Page 1 Header
            ' --------------

            lf_Font = New System.Drawing.Font("Arial", 8, FontStyle.Regular)
            ' Each header line has its own left position so the centred look comes from fixed
            ' numbers, not from measuring the text. Changing the font or the wording means
            ' adjusting these X values by hand.
            ll_PtLeft = ll_OffLeft + 77
            ll_PtTop = ll_OffTop + 15
            lo_g.DrawString("EMPLOYMENT SECURITY COMMISSION", lf_Font, lo_Brush, ll_PtLeft, ll_PtTop)
            ll_PtLeft = ll_OffLeft + 125
            ll_PtTop = ll_OffTop + 28
            lo_g.DrawString("OF NORTH CAROLINA", lf_Font, lo_Brush, ll_PtLeft, ll_PtTop)
            ll_PtLeft = ll_OffLeft + 142
            ll_PtTop = ll_OffTop + 40
            lo_g.DrawString("P. O. BOX 26504", lf_Font, lo_Brush, ll_PtLeft, ll_PtTop)
            ll_PtLeft = ll_OffLeft + 115
            ll_PtTop = ll_OffTop + 53
            lo_g.DrawString("RALEIGH, NC 27611-6504", lf_Font, lo_Brush, ll_PtLeft, ll_PtTop)
            ll_PtLeft = ll_OffLeft + 107
            ll_PtTop = ll_OffTop + 70
            lo_g.DrawString("PLEASE TYPE THIS REPORT", lf_Font, lo_Brush, ll_PtLeft, ll_PtTop)

            ' ---------------
            ' Banner Section
            ' ---------------
            lf_Font = New System.Drawing.Font("Arial", 10, FontStyle.Regular)
            ll_PtLeft = ll_OffLeft + 345
            ll_PtTop = ll_OffTop + 15
            lo_g.DrawString("EMPLOYER'S QUARTERLY", lf_Font, lo_Brush, ll_PtLeft, ll_PtTop)
            ll_PtLeft = ll_OffLeft + 345
            ll_PtTop = ll_OffTop + 35
            lo_g.DrawString("TAX AND WAGE REPORT", lf_Font, lo_Brush, ll_PtLeft, ll_PtTop)
            ll_PtLeft = ll_OffLeft + 595
            ll_PtTop = ll_OffTop + 25
            ' The black box is filled before the two banner lines are drawn. The lines use the
            ' white brush, so drawing them first would leave them hidden under the fill.
            lo_g.FillRectangle(lo_Brush, ll_PtLeft, ll_PtTop, 203, 30)
            lf_Font = New System.Drawing.Font("Arial", 9, FontStyle.Bold)
            ll_PtLeft = ll_OffLeft + 606
            ll_PtTop = ll_OffTop + 26
            lo_g.DrawString("YOU CAN FILE THIS REPORT", lf_Font, lo_Brush2, ll_PtLeft, ll_PtTop)
            ll_PtLeft = ll_OffLeft + 600
            ll_PtTop = ll_OffTop + 40
            lo_g.DrawString("ONLINE AT WWW.NCESC.COM", lf_Font, lo_Brush2, ll_PtLeft, ll_PtTop)

            ' -----------------------------------------------------------
            ' Box with all of the information regarding the rate, wages
            ' and quarter labels
            ' -----------------------------------------------------------
            ll_PtLeft = ll_OffLeft + 32
            ll_PtTop = ll_OffTop + 88
            ' The large box at 32,88 measuring 392 by 166 frames the area where the data pass
            ' later prints the company name and address, starting at data offset 45,100.
            lo_g.DrawRectangle(lo_Pen, ll_PtLeft, ll_PtTop, 392, 166)
            lf_Font = New System.Drawing.Font("Arial", 5, FontStyle.Bold)
            ll_PtLeft = ll_OffLeft + 456
            ll_PtTop = ll_OffTop + 79
            ' The three boxes are labelled in 5-point bold. Their tops at 88 and height of 26
            ' bracket the data row printed at data top 95, which carries the end date, due date
            ' and account number.
            lo_g.DrawString("QUARTER ENDING", lf_Font, lo_Brush, ll_PtLeft, ll_PtTop)
            ll_PtLeft = ll_OffLeft + 441
            ll_PtTop = ll_OffTop + 88
            lo_g.DrawRectangle(lo_Pen, ll_PtLeft, ll_PtTop, 98, 26)
            ll_PtLeft = ll_OffLeft + 600
            ll_PtTop = ll_OffTop + 79
            lo_g.DrawString("DUE DATE", lf_Font, lo_Brush, ll_PtLeft, ll_PtTop)
            ll_PtLeft = ll_OffLeft + 570
            ll_PtTop = ll_OffTop + 88
            lo_g.DrawRectangle(lo_Pen, ll_PtLeft, ll_PtTop, 100, 26)
            ll_PtLeft = ll_OffLeft + 715
            ll_PtTop = ll_OffTop + 79
            lo_g.DrawString("ACCOUNT NUMBER", lf_Font, lo_Brush, ll_PtLeft, ll_PtTop)
            ll_PtLeft = ll_OffLeft + 685
            ll_PtTop = ll_OffTop + 88
            lo_g.DrawRectangle(lo_Pen, ll_PtLeft, ll_PtTop, 130, 26)
            lf_Font = New System.Drawing.Font("Arial", 7, FontStyle.Regular)
            ll_PtLeft = ll_OffLeft + 481
            ll_PtTop = ll_OffTop + 141
            lo_g.DrawString("TAX RATE", lf_Font, lo_Brush, ll_PtLeft, ll_PtTop)
            ll_PtLeft = ll_OffLeft + 555
            ll_PtTop = ll_OffTop + 152
            ' A 138-wide rule from X 555 at Y 152 sits under the tax rate. The data pass prints
            ' the rate at 570,135, just above this rule.
            lo_g.DrawLine(lo_Pen, ll_PtLeft, ll_PtTop, ll_PtLeft + 138, ll_PtTop)
            ll_PtLeft = ll_OffLeft + 753
            ll_PtTop = ll_OffTop + 120
            ' The small box at 753,120 labelled Qty/Yr surrounds the quarter/year text that the
            ' data pass prints at 760,134.
            lo_g.DrawRectangle(lo_Pen, ll_PtLeft, ll_PtTop, 64, 30)
            ll_PtLeft = ll_OffLeft + 768
            ll_PtTop = ll_OffTop + 123
            lo_g.DrawString("Qty/Yr", lf_Font, lo_Brush, ll_PtLeft, ll_PtTop)

            ' ---------------------------------
            ' Check amount, date, coll, initial
            ' ---------------------------------
            ll_PtLeft = ll_OffLeft + 58
            ll_PtTop = ll_OffTop + 286
            ' Builds the check grid from one origin at 58,286. It has rows at +0, +36 and +72. The
            ' top row is divided at +141, +210, +277 and +345; the lower row is divided at +56,
            ' +141 and +210, and its base rule stops at +210. The captions below are positioned to
            ' fall inside these cells.
            lo_g.DrawLine(lo_Pen, ll_PtLeft, ll_PtTop, ll_PtLeft + 345, ll_PtTop)
            lo_g.DrawLine(lo_Pen, ll_PtLeft, ll_PtTop + 36, ll_PtLeft + 345, ll_PtTop + 36)
            lo_g.DrawLine(lo_Pen, ll_PtLeft, ll_PtTop + 72, ll_PtLeft + 210, ll_PtTop + 72)
            lo_g.DrawLine(lo_Pen, ll_PtLeft, ll_PtTop, ll_PtLeft, ll_PtTop + 72)
            lo_g.DrawLine(lo_Pen, ll_PtLeft + 56, ll_PtTop + 36, ll_PtLeft + 56, ll_PtTop + 72)
            lo_g.DrawLine(lo_Pen, ll_PtLeft + 141, ll_PtTop, ll_PtLeft + 141, ll_PtTop + 72)
            lo_g.DrawLine(lo_Pen, ll_PtLeft + 210, ll_PtTop, ll_PtLeft + 210, ll_PtTop + 72)
            lo_g.DrawLine(lo_Pen, ll_PtLeft + 277, ll_PtTop, ll_PtLeft + 277, ll_PtTop + 36)
            lo_g.DrawLine(lo_Pen, ll_PtLeft + 345, ll_PtTop, ll_PtLeft + 345, ll_PtTop + 36)
            ll_PtLeft = ll_OffLeft + 100
            ll_PtTop = ll_OffTop + 290
            lo_g.DrawString("CK AMOUNT", lf_Font, lo_Brush, ll_PtLeft, ll_PtTop)
            ll_PtLeft = ll_OffLeft + 220
            ll_PtTop = ll_OffTop + 290
            lo_g.DrawString("DATE", lf_Font, lo_Brush, ll_PtLeft, ll_PtTop)
            ll_PtLeft = ll_OffLeft + 290
            ll_PtTop = ll_OffTop + 290
            lo_g.DrawString("COLL", lf_Font, lo_Brush, ll_PtLeft, ll_PtTop)
            ll_PtLeft = ll_OffLeft + 354
            ll_PtTop = ll_OffTop + 290
            lo_g.DrawString("INITIAL", lf_Font, lo_Brush, ll_PtLeft, ll_PtTop)
            ll_PtLeft = ll_OffLeft + 75
            ll_PtTop = ll_OffTop + 326
            lo_g.DrawString("R/CK", lf_Font, lo_Brush, ll_PtLeft, ll_PtTop)
            ll_PtLeft = ll_OffLeft + 140
            ll_PtTop = ll_OffTop + 326
            lo_g.DrawString("LFP.W", lf_Font, lo_Brush, ll_PtLeft, ll_PtTop)
            ll_PtLeft = ll_OffLeft + 218
            ll_PtTop = ll_OffTop + 326
            lo_g.DrawString("LPP.W", lf_Font, lo_Brush, ll_PtLeft, ll_PtTop)

            ' ----------------------
            ' Footer paragraph text
            ' ----------------------
            lf_Font = New System.Drawing.Font("Arial", 10, FontStyle.Bold)
            ll_PtLeft = ll_OffLeft + 58
            ll_PtTop = ll_OffTop + 435
            ' The four lines of this paragraph are fixed at a 15-unit pitch, from 435 to 480, with
            ' no wrapping or measuring. A longer line of text would run past the table area that
            ' starts at X 565.
            lo_g.DrawString("THE TAX RATE IS A COMPOSITE OF THE UI AND", lf_Font, lo_Brush, ll_PtLeft, ll_PtTop)
            ll_PtLeft = ll_OffLeft + 58
            ll_PtTop = ll_OffTop + 450
            lo_g.DrawString("STATE RESERVE TAX. ONLY THE UI PORTION", lf_Font, lo_Brush, ll_PtLeft, ll_PtTop)
            ll_PtLeft = ll_OffLeft + 58
            ll_PtTop = ll_OffTop + 465
            lo_g.DrawString("IS CERTIFIABLE FOR FUTA PURPOSES AND FOR", lf_Font, lo_Brush, ll_PtLeft, ll_PtTop)
            ll_PtLeft = ll_OffLeft + 58
            ll_PtTop = ll_OffTop + 480
            lo_g.DrawString("USE IN FUTURE TAX RATE CALCULATIONS.", lf_Font, lo_Brush, ll_PtLeft, ll_PtTop)

            ' ---------------------------
            ' Tax information table area
            ' ---------------------------
            ll_PtLeft = ll_OffLeft + 565
            ll_PtTop = ll_OffTop + 160
            ' These two rules, at 160 and 190, enclose the month header row of the table that
            ' spans X 565 to 815.
            lo_g.DrawLine(lo_Pen, ll_PtLeft, ll_PtTop, ll_PtLeft + 250, ll_PtTop)
            lo_g.DrawLine(lo_Pen, ll_PtLeft, ll_PtTop + 30, ll_PtLeft + 250, ll_PtTop + 30)
            ll_PtLeft = ll_OffLeft + 565
            ' Nine rules at a 35-unit pitch, 217, 252 and so on up to 217 + 8×35 = 497. They split
            ' the right-hand table into the rows for items 2 to 9. The data pass right-aligns one
            ' amount per row at data tops 230, 265 and so on up to 475.
            For li_Counter = 0 To 8
               ll_PtTop = ll_OffTop + 217 + (li_Counter * 35)
               lo_g.DrawLine(lo_Pen, ll_PtLeft, ll_PtTop, ll_PtLeft + 250, ll_PtTop)
            Next
            ll_PtLeft = ll_OffLeft + 565
            ll_PtTop = ll_OffTop + 160
            ' The black bars on the left and right edges run 338 down from 160, to 498, which just
            ' covers the last rule at 497. The two short 30-high bars only separate the three
            ' month columns in the header row.
            lo_g.FillRectangle(lo_Brush, ll_PtLeft, ll_PtTop, 19, 338)
            lo_g.FillRectangle(lo_Brush, ll_PtLeft + 80, ll_PtTop, 19, 30)
            lo_g.FillRectangle(lo_Brush, ll_PtLeft + 160, ll_PtTop, 19, 30)
            lo_g.FillRectangle(lo_Brush, ll_PtLeft + 234, ll_PtTop, 19, 338)

            lf_Font = New System.Drawing.Font("Arial", 6, FontStyle.Regular)
            ll_PtLeft = ll_OffLeft + 590
            ll_PtTop = ll_OffTop + 162
            lo_g.DrawString("1ST MONTH", lf_Font, lo_Brush, ll_PtLeft, ll_PtTop)
            ll_PtLeft = ll_OffLeft + 669
            ll_PtTop = ll_OffTop + 162
            lo_g.DrawString("2ND MONTH", lf_Font, lo_Brush, ll_PtLeft, ll_PtTop)
            ll_PtLeft = ll_OffLeft + 745
            ll_PtTop = ll_OffTop + 162
            lo_g.DrawString("3RD MONTH", lf_Font, lo_Brush, ll_PtLeft, ll_PtTop)
            ' Item labels use 4.5-point text in a strip starting at X 430, just left of the table.
            ' Item 1 wraps over five lines at an 8-unit pitch because its header row is taller
            ' than the item rows.
            lf_Font = New System.Drawing.Font("Arial", 4.5, FontStyle.Regular)
            ll_PtLeft = ll_OffLeft + 430
            ll_PtTop = ll_OffTop + 161
            lo_g.DrawString("1. NUMBER OF COVERED WORKERS", lf_Font, lo_Brush, ll_PtLeft, ll_PtTop)
            ll_PtLeft = ll_OffLeft + 430
            ll_PtTop = ll_OffTop + 169
            lo_g.DrawString("WHO WORKED DURING OR", lf_Font, lo_Brush, ll_PtLeft, ll_PtTop)
            ll_PtLeft = ll_OffLeft + 430
            ll_PtTop = ll_OffTop + 177
            lo_g.DrawString("RECEIVED PAY FOR THE PAYROLL", lf_Font, lo_Brush, ll_PtLeft, ll_PtTop)
            ll_PtLeft = ll_OffLeft + 430
            ll_PtTop = ll_OffTop + 185
            lo_g.DrawString("PERIOD WHICH INCLUDES", lf_Font, lo_Brush, ll_PtLeft, ll_PtTop)
            ll_PtLeft = ll_OffLeft + 430
            ll_PtTop = ll_OffTop + 193
            lo_g.DrawString("THE 12TH OF THE MONTH", lf_Font, lo_Brush, ll_PtLeft, ll_PtTop)
            ll_PtLeft = ll_OffLeft + 430
            ll_PtTop = ll_OffTop + 218
            lo_g.DrawString("2. WAGES PAID THIS QUARTER", lf_Font, lo_Brush, ll_PtLeft, ll_PtTop)
            ll_PtLeft = ll_OffLeft + 430
            ll_PtTop = ll_OffTop + 226
            lo_g.DrawString("SUBJECT TO THE LAW", lf_Font, lo_Brush, ll_PtLeft, ll_PtTop)
            ll_PtLeft = ll_OffLeft + 430
            ll_PtTop = ll_OffTop + 254
            lo_g.DrawString("3. LESS EXCESS WAGES", lf_Font, lo_Brush, ll_PtLeft, ll_PtTop)
            ll_PtLeft = ll_OffLeft + 430
            ll_PtTop = ll_OffTop + 289
            lo_g.DrawString("4. WAGES SUBJECT TO TAX", lf_Font, lo_Brush, ll_PtLeft, ll_PtTop)
            ll_PtLeft = ll_OffLeft + 430
            ll_PtTop = ll_OffTop + 323
            lo_g.DrawString("5. TAX DUE FOR THIS QUARTER", lf_Font, lo_Brush, ll_PtLeft, ll_PtTop)
            ll_PtLeft = ll_OffLeft + 430
            ll_PtTop = ll_OffTop + 359
            lo_g.DrawString("6. INTEREST", lf_Font, lo_Brush, ll_PtLeft, ll_PtTop)
            ll_PtLeft = ll_OffLeft + 430
            ll_PtTop = ll_OffTop + 394
            lo_g.DrawString("7. PENALTY - LATE FILING", lf_Font, lo_Brush, ll_PtLeft, ll_PtTop)
            ll_PtLeft = ll_OffLeft + 430
            ll_PtTop = ll_OffTop + 428
            lo_g.DrawString("8. PENALTY LATE PAYMENT", lf_Font, lo_Brush, ll_PtLeft, ll_PtTop)
            ll_PtLeft = ll_OffLeft + 430
            ll_PtTop = ll_OffTop + 463
            lo_g.DrawString("9. AMOUNT OF REMITTANCE", lf_Font, lo_Brush, ll_PtLeft, ll_PtTop)
            ll_PtLeft = ll_OffLeft + 430
            ll_PtTop = ll_OffTop + 479
            lo_g.DrawString("EMPLOYMENT SECURITY COMMISSION", lf_Font, lo_Brush, ll_PtLeft, ll_PtTop)

            ' -------------------------------------------
            ' Tax, signature and bottom return text area
            ' -------------------------------------------
            lf_Font = New System.Drawing.Font("Arial", 8, FontStyle.Regular)
            ll_PtLeft = ll_OffLeft + 40
            ll_PtTop = ll_OffTop + 515
            ' The federal number is not filled in by the data pass. This line and the correction
            ' line to its right are artwork only.
            lo_g.DrawString("OUR RECORDS SHOW YOUR FEDERAL TAX NUMBER AS", lf_Font, lo_Brush, ll_PtLeft, ll_PtTop)
            ll_PtLeft = ll_OffLeft + 350
            ll_PtTop = ll_OffTop + 525
            lo_g.DrawLine(lo_Pen, ll_PtLeft, ll_PtTop, ll_PtLeft + 270, ll_PtTop)
            ll_PtLeft = ll_OffLeft + 625
            ll_PtTop = ll_OffTop + 515
            lo_g.DrawString("IF INCORRECT, ENTER CORRECT", lf_Font, lo_Brush, ll_PtLeft, ll_PtTop)
            ll_PtLeft = ll_OffLeft + 40
            ll_PtTop = ll_OffTop + 527
            lo_g.DrawString("NUMBER HERE:", lf_Font, lo_Brush, ll_PtLeft, ll_PtTop)
            ll_PtLeft = ll_OffLeft + 160
            ll_PtTop = ll_OffTop + 537
            lo_g.DrawLine(lo_Pen, ll_PtLeft, ll_PtTop, ll_PtLeft + 205, ll_PtTop)
            ll_PtLeft = ll_OffLeft + 372
            ll_PtTop = ll_OffTop + 527
            lo_g.DrawString("IF ANY CHANGES OCCURRED IN THE OWNERSHIP, TELEPHONE NUMBER OR", lf_Font, lo_Brush, ll_PtLeft, ll_PtTop)
            ll_PtLeft = ll_OffLeft + 40
            ll_PtTop = ll_OffTop + 539
            lo_g.DrawString("ADDRESS, COMPLETE FORM NCUI 101-A", lf_Font, lo_Brush, ll_PtLeft, ll_PtTop)

            lf_Font = New System.Drawing.Font("Arial", 5, FontStyle.Regular)
            ll_PtLeft = ll_OffLeft + 235
            ll_PtTop = ll_OffTop + 561
            ' These headings sit at 561, just above the employee grid that starts at 580. The
            ' columns below are bounded by the black bars at X 203, 366, 597, 648 and 800.
            lo_g.DrawString("10. SOCIAL SECURITY NUMBER", lf_Font, lo_Brush, ll_PtLeft, ll_PtTop)
            ll_PtLeft = ll_OffLeft + 454
            ll_PtTop = ll_OffTop + 561
            lo_g.DrawString("11. EMPLOYEE NAME", lf_Font, lo_Brush, ll_PtLeft, ll_PtTop)
            ll_PtLeft = ll_OffLeft + 608
            ll_PtTop = ll_OffTop + 561
            lo_g.DrawString("12. SEASONAL", lf_Font, lo_Brush, ll_PtLeft, ll_PtTop)
            ll_PtLeft = ll_OffLeft + 707
            ll_PtTop = ll_OffTop + 561
            lo_g.DrawString("13. WAGES PAID", lf_Font, lo_Brush, ll_PtLeft, ll_PtTop)

            lf_Font = New System.Drawing.Font("Arial", 18, FontStyle.Regular)
            ll_PtLeft = ll_OffLeft + 60
            ll_PtTop = ll_OffTop + 685
            ' "RETURN", "THIS" and "FORM" are stacked in 18-point text in the left margin, beside
            ' the employee grid. The grid begins at X 203, so this margin stays clear of it.
            lo_g.DrawString("RETURN", lf_Font, lo_Brush, ll_PtLeft, ll_PtTop)
            ll_PtLeft = ll_OffLeft + 86
            ll_PtTop = ll_OffTop + 738
            lo_g.DrawString("THIS", lf_Font, lo_Brush, ll_PtLeft, ll_PtTop)
            ll_PtLeft = ll_OffLeft + 76
            ll_PtTop = ll_OffTop + 793
            lo_g.DrawString("FORM", lf_Font, lo_Brush, ll_PtLeft, ll_PtTop)

            ' -----------------------------------------
            ' Employee Section (11 lines on this page)
            ' -----------------------------------------
            ll_PtLeft = ll_OffLeft + 203
            ' Eleven rules at a 35-unit pitch, 580 to 580 + 10×35 = 930. They mark out ten row
            ' bands for employee entries. The data pass prints row i at data top 593 + 35×i, which
            ' puts each entry 13 units below the rule that opens its band.
            For li_Counter = 0 To 10
               ll_PtTop = ll_OffTop + 580 + (li_Counter * 35)
               lo_g.DrawLine(lo_Pen, ll_PtLeft, ll_PtTop, ll_PtLeft + 614, ll_PtTop)
            Next

            ll_PtTop = ll_OffTop + 580
            ll_PtLeft = ll_OffLeft + 203
            ' The first three bars are 350 high, so they end at 930 on the last rule. The two bars
            ' around the wages column are 380 high, so they reach 960 and also close off the page
            ' total line.
            lo_g.FillRectangle(lo_Brush, ll_PtLeft, ll_PtTop, 19, 350)
            ll_PtLeft = ll_OffLeft + 366
            lo_g.FillRectangle(lo_Brush, ll_PtLeft, ll_PtTop, 19, 350)
            ll_PtLeft = ll_OffLeft + 597
            lo_g.FillRectangle(lo_Brush, ll_PtLeft, ll_PtTop, 19, 350)
            ll_PtLeft = ll_OffLeft + 648
            lo_g.FillRectangle(lo_Brush, ll_PtLeft, ll_PtTop, 19, 380)
            ll_PtLeft = ll_OffLeft + 800
            lo_g.FillRectangle(lo_Brush, ll_PtLeft, ll_PtTop, 19, 380)

            ll_PtLeft = ll_OffLeft + 648
            ll_PtTop = ll_OffTop + 960
            ' This rule at 960 is the page total field. The data pass right-aligns the Page1 total
            ' at data top 940, so the total sits on this line.
            lo_g.DrawLine(lo_Pen, ll_PtLeft, ll_PtTop, ll_PtLeft + 168, ll_PtTop)
            lf_Font = New System.Drawing.Font("Arial", 4.5, FontStyle.Regular)
            ll_PtLeft = ll_OffLeft + 588
            ll_PtTop = ll_OffTop + 942
            lo_g.DrawString("14. PAGE TOTAL", lf_Font, lo_Brush, ll_PtLeft, ll_PtTop)

            lf_Font = New System.Drawing.Font("Arial", 7.5, FontStyle.Regular)
            ll_PtLeft = ll_OffLeft + 40
            ll_PtTop = ll_OffTop + 965
            ' The certification text, the four caption labels and the four signature rules at 1014
            ' form the signer block. The data pass fills in only the title and telephone spaces.
            lo_g.DrawString("THE INFORMATION CONTAINED IN THIS REPORT IS TRUE AND CORRECT TO THE BEST OF MY KNOWLEDGE.", lf_Font, lo_Brush, ll_PtLeft, ll_PtTop)
            lf_Font = New System.Drawing.Font("Arial", 6, FontStyle.Regular)
            ll_PtLeft = ll_OffLeft + 40
            ll_PtTop = ll_OffTop + 980
            lo_g.DrawString("SIGNATURE", lf_Font, lo_Brush, ll_PtLeft, ll_PtTop)
            ll_PtLeft = ll_OffLeft + 274
            ll_PtTop = ll_OffTop + 980
            lo_g.DrawString("TITLE", lf_Font, lo_Brush, ll_PtLeft, ll_PtTop)
            ll_PtLeft = ll_OffLeft + 498
            ll_PtTop = ll_OffTop + 980
            lo_g.DrawString("TELEPHONE NUMBER", lf_Font, lo_Brush, ll_PtLeft, ll_PtTop)
            ll_PtLeft = ll_OffLeft + 726
            ll_PtTop = ll_OffTop + 980
            lo_g.DrawString("DATE", lf_Font, lo_Brush, ll_PtLeft, ll_PtTop)
            ll_PtLeft = ll_OffLeft + 30
            ll_PtTop = ll_OffTop + 1014
            lo_g.DrawLine(lo_Pen, ll_PtLeft, ll_PtTop, ll_PtLeft + 220, ll_PtTop)
            ll_PtLeft = ll_OffLeft + 269
            ll_PtTop = ll_OffTop + 1014
            lo_g.DrawLine(lo_Pen, ll_PtLeft, ll_PtTop, ll_PtLeft + 208, ll_PtTop)
            ll_PtLeft = ll_OffLeft + 494
            ll_PtTop = ll_OffTop + 1014
            lo_g.DrawLine(lo_Pen, ll_PtLeft, ll_PtTop, ll_PtLeft + 150, ll_PtTop)
            ll_PtLeft = ll_OffLeft + 664
            ll_PtTop = ll_OffTop + 1014
            lo_g.DrawLine(lo_Pen, ll_PtLeft, ll_PtTop, ll_PtLeft + 150, ll_PtTop)
            lf_Font = New System.Drawing.Font("Arial", 7.5, FontStyle.Regular)
            ll_PtLeft = ll_OffLeft + 40
            ll_PtTop = ll_OffTop + 1025
            lo_g.DrawString("NCUI 101", lf_Font, lo_Brush, ll_PtLeft, ll_PtTop)
            ll_PtLeft = ll_OffLeft + 123
            ll_PtTop = ll_OffTop + 1025
            lo_g.DrawString("THIS REPORT MUST BE FILED BY THE DUE DATE TO AVOID PENALTIES AND INTEREST.", lf_Font, lo_Brush, ll_PtLeft, ll_PtTop)

      End Select

      ' Data pass. FormAndData reaches this after the artwork pass. DataWithLabel and DataOnly
      ' come only here, and this method treats the two alike. Each value is located with an
      ' absolute "//" XPath, so every element named below must be present: SelectSingleNode
      ' returns Nothing when nothing matches, and reading InnerText from it throws.
      Select Case ao_Control.PrintOption
         Case FormSupport.PrintOption.DataWithLabel, FormSupport.PrintOption.FormAndData, FormSupport.PrintOption.DataOnly

            ' ------------------------
            ' Report and Company Data
            ' ------------------------
            lo_TextSize = lo_g.MeasureString("X", ao_BodyFont)
            ' The height of "X" in the body font is used as the pitch for the address lines. A
            ' larger body font spaces them further apart, while every other data position stays
            ' fixed.
            li_LineHeight = lo_TextSize.Height

            ll_PtLeft = ll_DataLeft + 45
            ll_PtTop = ll_DataTop + 100
            ' The company name prints on its own first line, at data top 100, in upper case. The
            ' address lines start one line height below it.
            ls_DataString = ao_Data.SelectSingleNode("//CompanyIdentification/Company").InnerText.ToUpper
            lo_g.DrawString(ls_DataString, ao_BodyFont, lo_Brush, ll_PtLeft, ll_PtTop)

            ' The address text is read from five CompanyIdentification elements, upper-cased, and
            ' set on a cAddress. The lines to print are then taken from its Lines array rather
            ' than from the raw fields.
            lo_Address = New RenbeTix.Support.cAddress
            lo_Address.Street1 = ao_Data.SelectSingleNode("//CompanyIdentification/Street1").InnerText.ToUpper
            lo_Address.Street2 = ao_Data.SelectSingleNode("//CompanyIdentification/Street2").InnerText.ToUpper
            lo_Address.City = ao_Data.SelectSingleNode("//CompanyIdentification/City").InnerText.ToUpper
            lo_Address.State = ao_Data.SelectSingleNode("//CompanyIdentification/State").InnerText.ToUpper
            lo_Address.PostalCode = ao_Data.SelectSingleNode("//CompanyIdentification/PostalCode").InnerText.ToUpper

            ' The loop runs from 0 to the upper bound of Lines, so every entry prints, one per
            ' line.
            For li_Counter = 0 To lo_Address.Lines.GetUpperBound(0)
               ll_PtLeft = ll_DataLeft + 45
               ' Line i prints at 100 + h + i×h. For example, with h = 15 the first three lines
               ' land at 115, 130 and 145, just below the company name at 100.
               ll_PtTop = ll_DataTop + 100 + li_LineHeight + (li_Counter * li_LineHeight)
               lo_g.DrawString(lo_Address.Lines(li_Counter), ao_BodyFont, lo_Brush, ll_PtLeft, ll_PtTop)
            Next

            ls_DataString = ao_Data.SelectSingleNode("//ReportPeriod/EndDate").InnerText
            ' CDate turns the text into a date and Format writes it as two-digit month, two-digit
            ' day and four-digit year. Text that CDate cannot read throws here and stops the rest
            ' of the page from drawing.
            ls_DataString = Format(CDate(ls_DataString), "MM/dd/yyyy")
            ll_PtLeft = ll_DataLeft + 450
            ll_PtTop = ll_DataTop + 95
            lo_g.DrawString(ls_DataString, ao_BodyFont, lo_Brush, ll_PtLeft, ll_PtTop)

            ls_DataString = ao_Data.SelectSingleNode("//ReportPeriod/DueDate").InnerText
            ls_DataString = Format(CDate(ls_DataString), "MM/dd/yyyy")
            ll_PtLeft = ll_DataLeft + 580
            ll_PtTop = ll_DataTop + 95
            lo_g.DrawString(ls_DataString, ao_BodyFont, lo_Brush, ll_PtLeft, ll_PtTop)

            ll_PtLeft = ll_DataLeft + 695
            ll_PtTop = ll_DataTop + 95
            ' The UI account number prints exactly as stored in the data, with no formatting or
            ' case change.
            ls_DataString = ao_Data.SelectSingleNode("//CompanyIdentification/StateAccountUI").InnerText
            lo_g.DrawString(ls_DataString, ao_BodyFont, lo_Brush, ll_PtLeft, ll_PtTop)

            ll_PtLeft = ll_DataLeft + 570
            ll_PtTop = ll_DataTop + 135
            ldec_DataDec = CDec(ao_Data.SelectSingleNode("//UIData/Rate").InnerText)
            ' The backslash makes % a literal character, so the rate is not multiplied by 100. The
            ' format gives at least two and at most six decimals: 1.2 prints as 1.20%, 2.5 as
            ' 2.50%, and 1.2345678 rounds to 1.234568%. CDec throws if the Rate text is not a
            ' number.
            ls_DataString = Format(ldec_DataDec, "#0.00####\%")
            lo_g.DrawString(ls_DataString, ao_BodyFont, lo_Brush, ll_PtLeft, ll_PtTop)

            ls_DataString = ao_Data.SelectSingleNode("//ReportPeriod/Quarter").InnerText
            ' The quarter and year are joined with a slash as stored, quarter first. Neither part
            ' is checked or formatted.
            ls_DataString = ls_DataString & "/" & ao_Data.SelectSingleNode("//ReportPeriod/Year").InnerText
            ll_PtLeft = ll_DataLeft + 760
            ll_PtTop = ll_DataTop + 134
            lo_g.DrawString(ls_DataString, ao_BodyFont, lo_Brush, ll_PtLeft, ll_PtTop)

            ls_DataString = ao_Data.SelectSingleNode("//NumberOfEmployees/Month1").InnerText.ToUpper
            ll_PtLeft = ll_DataLeft + 635
            lo_TextSize = lo_g.MeasureString(ls_DataString, ao_BodyFont)
            ' Right-aligns the count by subtracting its measured width from the right edge. For
            ' example, with the edge at 635 and a width of 12, the text starts at 623 and ends at
            ' 635. The edges 635, 715 and 790 fall under the three month headings.
            ll_PtLeft = ll_PtLeft - lo_TextSize.Width
            ll_PtTop = ll_DataTop + 173
            lo_g.DrawString(ls_DataString, ao_BodyFont, lo_Brush, ll_PtLeft, ll_PtTop)

            ls_DataString = ao_Data.SelectSingleNode("//NumberOfEmployees/Month2").InnerText.ToUpper
            ll_PtLeft = ll_DataLeft + 715
            lo_TextSize = lo_g.MeasureString(ls_DataString, ao_BodyFont)
            ll_PtLeft = ll_PtLeft - lo_TextSize.Width
            ll_PtTop = ll_DataTop + 173
            lo_g.DrawString(ls_DataString, ao_BodyFont, lo_Brush, ll_PtLeft, ll_PtTop)

            ls_DataString = ao_Data.SelectSingleNode("//NumberOfEmployees/Month3").InnerText.ToUpper
            ll_PtLeft = ll_DataLeft + 790
            lo_TextSize = lo_g.MeasureString(ls_DataString, ao_BodyFont)
            ll_PtLeft = ll_PtLeft - lo_TextSize.Width
            ll_PtTop = ll_DataTop + 173
            lo_g.DrawString(ls_DataString, ao_BodyFont, lo_Brush, ll_PtLeft, ll_PtTop)

            ls_DataString = ao_Data.SelectSingleNode("//UIData/SubjectWages").InnerText
            ll_PtLeft = ll_DataLeft + 780
            lo_TextSize = lo_g.MeasureString(ls_DataString, ao_BodyFont)
            ' Money amounts are printed from InnerText without number formatting. Commas, decimals
            ' and any sign must already be in the data. Each one is right-aligned to 780, so the
            ' digits line up at the right end of the table's amount column.
            ll_PtLeft = ll_PtLeft - lo_TextSize.Width
            ll_PtTop = ll_DataTop + 230
            lo_g.DrawString(ls_DataString, ao_BodyFont, lo_Brush, ll_PtLeft, ll_PtTop)

            ls_DataString = ao_Data.SelectSingleNode("//UIData/ExcessWages").InnerText
            ll_PtLeft = ll_DataLeft + 780
            lo_TextSize = lo_g.MeasureString(ls_DataString, ao_BodyFont)
            ll_PtLeft = ll_PtLeft - lo_TextSize.Width
            ll_PtTop = ll_DataTop + 265
            lo_g.DrawString(ls_DataString, ao_BodyFont, lo_Brush, ll_PtLeft, ll_PtTop)

            ls_DataString = ao_Data.SelectSingleNode("//UIData/TaxableWages").InnerText
            ll_PtLeft = ll_DataLeft + 780
            lo_TextSize = lo_g.MeasureString(ls_DataString, ao_BodyFont)
            ll_PtLeft = ll_PtLeft - lo_TextSize.Width
            ll_PtTop = ll_DataTop + 300
            lo_g.DrawString(ls_DataString, ao_BodyFont, lo_Brush, ll_PtLeft, ll_PtTop)

            ls_DataString = ao_Data.SelectSingleNode("//UIData/TaxDue").InnerText
            ll_PtLeft = ll_DataLeft + 780
            lo_TextSize = lo_g.MeasureString(ls_DataString, ao_BodyFont)
            ll_PtLeft = ll_PtLeft - lo_TextSize.Width
            ll_PtTop = ll_DataTop + 335
            lo_g.DrawString(ls_DataString, ao_BodyFont, lo_Brush, ll_PtLeft, ll_PtTop)

            ' Items 6, 7 and 8 come from the elements named Interest0, Penalty0 and Penalty1 under
            ' UIAdjustments. They print 35 units apart, at 370, 405 and 440, following the table
            ' rows.
            ls_DataString = ao_Data.SelectSingleNode("//UIAdjustments/Interest0").InnerText
            ll_PtLeft = ll_DataLeft + 780
            lo_TextSize = lo_g.MeasureString(ls_DataString, ao_BodyFont)
            ll_PtLeft = ll_PtLeft - lo_TextSize.Width
            ll_PtTop = ll_DataTop + 370
            lo_g.DrawString(ls_DataString, ao_BodyFont, lo_Brush, ll_PtLeft, ll_PtTop)

            ls_DataString = ao_Data.SelectSingleNode("//UIAdjustments/Penalty0").InnerText
            ll_PtLeft = ll_DataLeft + 780
            lo_TextSize = lo_g.MeasureString(ls_DataString, ao_BodyFont)
            ll_PtLeft = ll_PtLeft - lo_TextSize.Width
            ll_PtTop = ll_DataTop + 405
            lo_g.DrawString(ls_DataString, ao_BodyFont, lo_Brush, ll_PtLeft, ll_PtTop)

            ls_DataString = ao_Data.SelectSingleNode("//UIAdjustments/Penalty1").InnerText
            ll_PtLeft = ll_DataLeft + 780
            lo_TextSize = lo_g.MeasureString(ls_DataString, ao_BodyFont)
            ll_PtLeft = ll_PtLeft - lo_TextSize.Width
            ll_PtTop = ll_DataTop + 440
            lo_g.DrawString(ls_DataString, ao_BodyFont, lo_Brush, ll_PtLeft, ll_PtTop)

            ' The remittance amount is read from the data as is. Nothing on this page adds up
            ' items 5 to 8, so that total must already be worked out in AmountDue.
            ls_DataString = ao_Data.SelectSingleNode("//UIAdjustments/AmountDue").InnerText
            ll_PtLeft = ll_DataLeft + 780
            lo_TextSize = lo_g.MeasureString(ls_DataString, ao_BodyFont)
            ll_PtLeft = ll_PtLeft - lo_TextSize.Width
            ll_PtTop = ll_DataTop + 475
            lo_g.DrawString(ls_DataString, ao_BodyFont, lo_Brush, ll_PtLeft, ll_PtTop)

            ' --------------------------------
            ' Employee Data
            ' --------------------------------

            lo_Node = ao_Data.SelectSingleNode("//Page1")
            ' The counter is reset before the loop and used only to step the rows. The same
            ' variable was used above for the address loop.
            li_Counter = 0
            ' Only the Employee elements directly under the first Page1 element are printed. How
            ' the employees are divided among Page1, Page2 and so on is decided by whatever built
            ' the XML, not here.
            lo_DataList = lo_Node.SelectNodes("Employee")

            ' There is no row cap in this loop. Each Employee node gets the next 35-unit row, so
            ' the count placed under Page1 decides how far down the rows go. The tenth row, i = 9,
            ' lands at 593 + 315 = 908, inside the last grid band.
            For Each lo_DataNode In lo_DataList

               ' Every field in the row shares this top, so the SSN, initials, last name, seasonal
               ' mark and wages stay on one baseline.
               ll_PtTop = ll_DataTop + 593 + (li_Counter * 35)

               ' The SSN prints exactly as stored, with no digit grouping added.
               ls_CurrentValue = lo_DataNode.SelectSingleNode("SSAN").InnerText
               ll_PtLeft = ll_DataLeft + 240
               lo_g.DrawString(ls_CurrentValue, ao_BodyFont, lo_Brush, ll_PtLeft, ll_PtTop)

               ls_CurrentValue = lo_DataNode.SelectSingleNode("FirstName").InnerText.ToUpper
               ' Only the first character of the upper-cased first name prints, at X 400. An empty
               ' name is skipped so Substring(0, 1) is never called on an empty string. The middle
               ' name follows the same rule at X 425.
               If ls_CurrentValue.Length > 0 Then
                  ls_CurrentValue = ls_CurrentValue.Substring(0, 1)
                  ll_PtLeft = ll_DataLeft + 400
                  lo_g.DrawString(ls_CurrentValue, ao_BodyFont, lo_Brush, ll_PtLeft, ll_PtTop)
               End If

               ls_CurrentValue = lo_DataNode.SelectSingleNode("MiddleName").InnerText.ToUpper
               If ls_CurrentValue.Length > 0 Then
                  ls_CurrentValue = ls_CurrentValue.Substring(0, 1)
                  ll_PtLeft = ll_DataLeft + 425
                  lo_g.DrawString(ls_CurrentValue, ao_BodyFont, lo_Brush, ll_PtLeft, ll_PtTop)
               End If

               ' The last name prints in full, without the length check the initials get. It
               ' starts at X 450, so a long name can run toward the seasonal column at 625.
               ls_CurrentValue = lo_DataNode.SelectSingleNode("LastName").InnerText.ToUpper
               ll_PtLeft = ll_DataLeft + 450
               lo_g.DrawString(ls_CurrentValue, ao_BodyFont, lo_Brush, ll_PtLeft, ll_PtTop)

               ls_CurrentValue = lo_DataNode.SelectSingleNode("Switches").InnerText.ToUpper
               ' The upper-cased Switches text is passed to BitCheck with 6, and an "S" prints in
               ' the seasonal column only when the result is True.
               If BitCheck(ls_CurrentValue, 6) = True Then
                  ll_PtLeft = ll_DataLeft + 625
                  lo_g.DrawString("S", ao_BodyFont, lo_Brush, ll_PtLeft, ll_PtTop)
               End If

               ' Each employee's UI wages are right-aligned to 780, the same edge as the table
               ' amounts, so the wages column lines up with the page total below it.
               ls_CurrentValue = lo_DataNode.SelectSingleNode("UIWages").InnerText
               ll_PtLeft = ll_DataLeft + 780
               lo_TextSize = lo_g.MeasureString(ls_CurrentValue, ao_BodyFont)
               ll_PtLeft = ll_PtLeft - lo_TextSize.Width
               lo_g.DrawString(ls_CurrentValue, ao_BodyFont, lo_Brush, ll_PtLeft, ll_PtTop)

               li_Counter = li_Counter + 1
            Next

            ' --------------------------------
            ' Page Totals
            ' --------------------------------
            ls_CurrentValue = lo_Node.SelectSingleNode("UIWages").InnerText
            ' The page total is read from the UIWages child of the Page1 element itself, not
            ' summed from the rows above. If the stored total and the rows disagree, both print
            ' unchanged.
            ll_PtLeft = ll_DataLeft + 780
            lo_TextSize = lo_g.MeasureString(ls_CurrentValue, ao_BodyFont)
            ll_PtLeft = ll_PtLeft - lo_TextSize.Width
            ll_PtTop = ll_DataTop + 940
            lo_g.DrawString(ls_CurrentValue, ao_BodyFont, lo_Brush, ll_PtLeft, ll_PtTop)

            ' --------------------------------
            ' Signature
            ' --------------------------------
            ll_PtLeft = ll_DataLeft + 285
            ll_PtTop = ll_DataTop + 995
            ' Only the signer's title and telephone are printed, at data top 995 under the TITLE
            ' and TELEPHONE NUMBER captions. No data is drawn for the signature or date spaces.
            ls_DataString = ao_Data.SelectSingleNode("//Signatory/Title").InnerText.ToUpper
            lo_g.DrawString(ls_DataString, ao_BodyFont, lo_Brush, ll_PtLeft, ll_PtTop)

            ll_PtLeft = ll_DataLeft + 515
            ll_PtTop = ll_DataTop + 995
            ls_DataString = ao_Data.SelectSingleNode("//Signatory/Telephone").InnerText
            lo_g.DrawString(ls_DataString, ao_BodyFont, lo_Brush, ll_PtLeft, ll_PtTop)

      End Select

      ' This clears only the local reference. The Graphics object is not disposed and still
      ' belongs to the caller through ao_Control.Surface.
      lo_g = Nothing

   End Sub

   ''' <summary>
   ''' Draws a continuation sheet for any page after the first. It uses the same two passes as
   ''' Print_Page1, but the artwork is a shorter header and a 23-rule employee grid. The data is the
   ''' company name, page number, account, quarter/year, the rows under the matching PageN element
   ''' and that page's total.
   ''' </summary>
   Public Shared Sub Print_PageX(ByVal ao_Control As FormSupport.FormControlType, ByVal ao_Data As System.Xml.XmlDocument, ByVal ai_Page As Integer, ByVal ao_BodyFont As System.Drawing.Font)
      Dim lo_g As System.Drawing.Graphics
      Dim lo_Brush As System.Drawing.Brush
      Dim lo_Brush2 As System.Drawing.Brush
      Dim lo_DataList As System.Xml.XmlNodeList
      Dim lo_DataNode As System.Xml.XmlNode
      Dim lo_Node As System.Xml.XmlNode
      Dim lo_Pen As System.Drawing.Pen
      Dim li_Counter As Integer
      Dim ll_OffTop As Single
      Dim ll_OffLeft As Single
      Dim ll_DataTop As Single
      Dim ll_DataLeft As Single
      Dim ll_PtTop As Single
      Dim ll_PtLeft As Single
      Dim ls_CurrentValue As String
      Dim ls_DataString As String
      Dim lf_Font As System.Drawing.Font
      Dim lo_TextSize As System.Drawing.SizeF
      ' ----------------------------------
      ' Create the brush and drawing area
      ' ----------------------------------
      ll_OffTop = ao_Control.FormOffset.Y + 0
      ll_OffLeft = ao_Control.FormOffset.X + 0
      ll_DataTop = ao_Control.DataOffset.Y + 0
      ll_DataLeft = ao_Control.DataOffset.X + 0

      lo_Pen = New System.Drawing.Pen(System.Drawing.Color.Black)
      lo_Brush = New System.Drawing.SolidBrush(System.Drawing.Color.Black)
      lo_Brush2 = New System.Drawing.SolidBrush(System.Drawing.Color.White)
      ' As on page 1, the method draws onto the caller's surface and keeps no state between pages.
      ' The same offsets therefore shift the artwork and the data on every page.
      lo_g = ao_Control.Surface

      ' Artwork pass for FormAndData and FormOnly.
      Select Case ao_Control.PrintOption
         Case FormSupport.PrintOption.FormAndData, FormSupport.PrintOption.FormOnly

            ' --------------
            ' Page X Title
            ' --------------

            lf_Font = New System.Drawing.Font("Arial", 8, FontStyle.Regular)
            ' The agency lines use the same text as page 1 but sit 20 to the left and 5 higher.
            ' Layout changes must be made in both methods.
            ll_PtLeft = ll_OffLeft + 57
            ll_PtTop = ll_OffTop + 10
            lo_g.DrawString("EMPLOYMENT SECURITY COMMISSION", lf_Font, lo_Brush, ll_PtLeft, ll_PtTop)
            ll_PtLeft = ll_OffLeft + 105
            ll_PtTop = ll_OffTop + 23
            lo_g.DrawString("OF NORTH CAROLINA", lf_Font, lo_Brush, ll_PtLeft, ll_PtTop)
            ll_PtLeft = ll_OffLeft + 122
            ll_PtTop = ll_OffTop + 35
            lo_g.DrawString("P. O. BOX 26504", lf_Font, lo_Brush, ll_PtLeft, ll_PtTop)
            ll_PtLeft = ll_OffLeft + 95
            ll_PtTop = ll_OffTop + 48
            lo_g.DrawString("RALEIGH, NC 27611-6504", lf_Font, lo_Brush, ll_PtLeft, ll_PtTop)
            lf_Font = New System.Drawing.Font("Arial", 10, FontStyle.Regular)
            ll_PtLeft = ll_OffLeft + 330
            ll_PtTop = ll_OffTop + 10
            lo_g.DrawString("CONTINUATION SHEET FOR", lf_Font, lo_Brush, ll_PtLeft, ll_PtTop)
            ll_PtLeft = ll_OffLeft + 310
            ll_PtTop = ll_OffTop + 30
            lo_g.DrawString("REPORT OF EMPLOYEES WAGES", lf_Font, lo_Brush, ll_PtLeft, ll_PtTop)

            ll_PtLeft = ll_OffLeft + 30
            ll_PtTop = ll_OffTop + 106
            lo_g.DrawLine(lo_Pen, ll_PtLeft, ll_PtTop, ll_PtLeft + 333, ll_PtTop)
            lf_Font = New System.Drawing.Font("Arial", 8, FontStyle.Regular)
            ll_PtLeft = ll_OffLeft + 40
            ll_PtTop = ll_OffTop + 109
            lo_g.DrawString("EMPLOYER NAME", lf_Font, lo_Brush, ll_PtLeft, ll_PtTop)
            lf_Font = New System.Drawing.Font("Arial", 5, FontStyle.Regular)
            ll_PtLeft = ll_OffLeft + 503
            ll_PtTop = ll_OffTop + 119
            lo_g.DrawString("Page Number", lf_Font, lo_Brush, ll_PtLeft, ll_PtTop)
            ll_PtLeft = ll_OffLeft + 705
            ll_PtTop = ll_OffTop + 94
            lo_g.DrawString("ACCOUNT NUMBER", lf_Font, lo_Brush, ll_PtLeft, ll_PtTop)
            ll_PtLeft = ll_OffLeft + 665
            ll_PtTop = ll_OffTop + 103
            ' This box spans 665 to 818 at a height of 26 and holds the account number, which the
            ' data pass prints at 675,110. The "Page Number" caption at 503,119 sits beside where
            ' the data pass prints the page number, at 560,114.
            lo_g.DrawRectangle(lo_Pen, ll_PtLeft, ll_PtTop, 153, 26)

            lf_Font = New System.Drawing.Font("Arial", 5.5, FontStyle.Regular)
            ll_PtLeft = ll_OffLeft + 260
            ll_PtTop = ll_OffTop + 147
            lo_g.DrawString("SOCIAL SECURITY", lf_Font, lo_Brush, ll_PtLeft, ll_PtTop)
            ll_PtLeft = ll_OffLeft + 280
            ll_PtTop = ll_OffTop + 156
            lo_g.DrawString("NUMBER", lf_Font, lo_Brush, ll_PtLeft, ll_PtTop)
            ll_PtLeft = ll_OffLeft + 460
            ll_PtTop = ll_OffTop + 147
            lo_g.DrawString("EMPLOYEE NAME", lf_Font, lo_Brush, ll_PtLeft, ll_PtTop)
            ll_PtLeft = ll_OffLeft + 410
            ll_PtTop = ll_OffTop + 156
            lo_g.DrawString("INITIAL", lf_Font, lo_Brush, ll_PtLeft, ll_PtTop)
            ll_PtLeft = ll_OffLeft + 456
            ll_PtTop = ll_OffTop + 156
            lo_g.DrawString("INITIAL", lf_Font, lo_Brush, ll_PtLeft, ll_PtTop)
            ll_PtLeft = ll_OffLeft + 532
            ll_PtTop = ll_OffTop + 156
            lo_g.DrawString("LAST NAME", lf_Font, lo_Brush, ll_PtLeft, ll_PtTop)
            ll_PtLeft = ll_OffLeft + 614
            ll_PtTop = ll_OffTop + 156
            lo_g.DrawString("SEASONAL", lf_Font, lo_Brush, ll_PtLeft, ll_PtTop)
            ll_PtLeft = ll_OffLeft + 712
            ll_PtTop = ll_OffTop + 147
            lo_g.DrawString("WAGES PAID", lf_Font, lo_Brush, ll_PtLeft, ll_PtTop)
            ll_PtLeft = ll_OffLeft + 709
            ll_PtTop = ll_OffTop + 156
            lo_g.DrawString("THIS QUARTER", lf_Font, lo_Brush, ll_PtLeft, ll_PtTop)

            ' -----------------------------------------
            ' Employee Section (23 lines on this page)
            ' -----------------------------------------
            ll_PtLeft = ll_OffLeft + 203
            ' Twenty-three rules at a 35-unit pitch, 166 to 166 + 22×35 = 936, give 22 row bands.
            ' The data pass prints row i at data top 180 + 35×i, 14 below its rule. That is one
            ' unit lower than page 1's 13, so the row offset on each page must be adjusted on its
            ' own.
            For li_Counter = 0 To 22
               ll_PtTop = ll_OffTop + 166 + (li_Counter * 35)
               lo_g.DrawLine(lo_Pen, ll_PtLeft, ll_PtTop, ll_PtLeft + 614, ll_PtTop)
            Next

            ll_PtTop = ll_OffTop + 166
            ll_PtLeft = ll_OffLeft + 203
            ' The first three bars are 770 high, from 166 to 936, ending on the last rule. The two
            ' bars around the wages column are 800 high and reach 966, which covers the page total
            ' line at 965.
            lo_g.FillRectangle(lo_Brush, ll_PtLeft, ll_PtTop, 19, 770)
            ll_PtLeft = ll_OffLeft + 366
            lo_g.FillRectangle(lo_Brush, ll_PtLeft, ll_PtTop, 19, 770)
            ll_PtLeft = ll_OffLeft + 597
            lo_g.FillRectangle(lo_Brush, ll_PtLeft, ll_PtTop, 19, 770)
            ll_PtLeft = ll_OffLeft + 648
            lo_g.FillRectangle(lo_Brush, ll_PtLeft, ll_PtTop, 19, 800)
            ll_PtLeft = ll_OffLeft + 800
            lo_g.FillRectangle(lo_Brush, ll_PtLeft, ll_PtTop, 19, 800)

            ll_PtLeft = ll_OffLeft + 648
            ll_PtTop = ll_OffTop + 965
            ' This rule at 965 is the page total field. The data pass right-aligns the total at
            ' data top 946, so it sits on this line.
            lo_g.DrawLine(lo_Pen, ll_PtLeft, ll_PtTop, ll_PtLeft + 168, ll_PtTop)
            lf_Font = New System.Drawing.Font("Arial", 4.5, FontStyle.Regular)
            ll_PtLeft = ll_OffLeft + 588
            ll_PtTop = ll_OffTop + 948
            lo_g.DrawString("14. PAGE TOTAL", lf_Font, lo_Brush, ll_PtLeft, ll_PtTop)

            ll_PtLeft = ll_OffLeft + 50
            ll_PtTop = ll_OffTop + 201
            ' The rule at 201 sits under the quarter/year that the data pass prints at 90,183 in
            ' the left margin. The "QUARTER - YEAR" caption is placed just beneath the rule.
            lo_g.DrawLine(lo_Pen, ll_PtLeft, ll_PtTop, ll_PtLeft + 145, ll_PtTop)
            lf_Font = New System.Drawing.Font("Arial", 8, FontStyle.Bold)
            ll_PtLeft = ll_OffLeft + 70
            ll_PtTop = ll_OffTop + 203
            lo_g.DrawString("QUARTER - YEAR", lf_Font, lo_Brush, ll_PtLeft, ll_PtTop)
            lf_Font = New System.Drawing.Font("Arial", 8, FontStyle.Bold)
            ll_PtLeft = ll_OffLeft + 70
            ll_PtTop = ll_OffTop + 308
            ' The instruction lines use a 13-unit pitch and X values picked by hand to centre each
            ' line within the left margin.
            lo_g.DrawString("TYPE EMPLOYER", lf_Font, lo_Brush, ll_PtLeft, ll_PtTop)
            ll_PtLeft = ll_OffLeft + 70
            ll_PtTop = ll_OffTop + 321
            lo_g.DrawString("NAME, ACCOUNT", lf_Font, lo_Brush, ll_PtLeft, ll_PtTop)
            ll_PtLeft = ll_OffLeft + 45
            ll_PtTop = ll_OffTop + 334
            lo_g.DrawString("NUMBER, AND QUARTER-", lf_Font, lo_Brush, ll_PtLeft, ll_PtTop)
            ll_PtLeft = ll_OffLeft + 60
            ll_PtTop = ll_OffTop + 347
            lo_g.DrawString("YEAR AS SHOWN ON", lf_Font, lo_Brush, ll_PtLeft, ll_PtTop)
            ll_PtLeft = ll_OffLeft + 75
            ll_PtTop = ll_OffTop + 360
            lo_g.DrawString("FORM NCUI 101", lf_Font, lo_Brush, ll_PtLeft, ll_PtTop)

            lf_Font = New System.Drawing.Font("Arial", 10, FontStyle.Bold)
            ll_PtLeft = ll_OffLeft + 85
            ll_PtTop = ll_OffTop + 483
            lo_g.DrawString("RETURN", lf_Font, lo_Brush, ll_PtLeft, ll_PtTop)
            ll_PtLeft = ll_OffLeft + 68
            ll_PtTop = ll_OffTop + 499
            lo_g.DrawString("THIS PAGE IF", lf_Font, lo_Brush, ll_PtLeft, ll_PtTop)
            ll_PtLeft = ll_OffLeft + 73
            ll_PtTop = ll_OffTop + 515
            lo_g.DrawString("NEEDED TO", lf_Font, lo_Brush, ll_PtLeft, ll_PtTop)
            ll_PtLeft = ll_OffLeft + 46
            ll_PtTop = ll_OffTop + 531
            lo_g.DrawString("COMPLETE REPORT", lf_Font, lo_Brush, ll_PtLeft, ll_PtTop)

            lf_Font = New System.Drawing.Font("Arial", 10, FontStyle.Regular)
            ll_PtLeft = ll_OffLeft + 35
            ll_PtTop = ll_OffTop + 1020
            ' The footer shows the continuation form's own number, which is different from the
            ' number printed at the foot of page 1.
            lo_g.DrawString("NCUI 101-B", lf_Font, lo_Brush, ll_PtLeft, ll_PtTop)

      End Select

      ' Data pass, for the same three options as on page 1. As there, each absolute XPath must
      ' match an element, or reading InnerText fails.
      Select Case ao_Control.PrintOption
         Case FormSupport.PrintOption.DataWithLabel, FormSupport.PrintOption.FormAndData, FormSupport.PrintOption.DataOnly

            ' ------------------------
            ' Report and Company Data
            ' ------------------------
            ls_DataString = ao_Data.SelectSingleNode("//CompanyIdentification/Company").InnerText.ToUpper
            ' Only the company name is printed here. No address is drawn on continuation pages.
            ll_PtLeft = ll_DataLeft + 45
            ll_PtTop = ll_DataTop + 90
            lo_g.DrawString(ls_DataString, ao_BodyFont, lo_Brush, ll_PtLeft, ll_PtTop)

            ' The page number prints as the integer passed in. So page 3 shows "3", and this same
            ' value chooses the data node below.
            ls_DataString = ai_Page.ToString
            ll_PtLeft = ll_DataLeft + 560
            ll_PtTop = ll_DataTop + 114
            lo_g.DrawString(ls_DataString, ao_BodyFont, lo_Brush, ll_PtLeft, ll_PtTop)

            ll_PtLeft = ll_DataLeft + 675
            ll_PtTop = ll_DataTop + 110
            ls_DataString = ao_Data.SelectSingleNode("//CompanyIdentification/StateAccountUI").InnerText
            lo_g.DrawString(ls_DataString, ao_BodyFont, lo_Brush, ll_PtLeft, ll_PtTop)

            ' The quarter and year are joined the same way as on page 1, so both pages show
            ' matching text.
            ls_DataString = ao_Data.SelectSingleNode("//ReportPeriod/Quarter").InnerText
            ls_DataString = ls_DataString & "/" & ao_Data.SelectSingleNode("//ReportPeriod/Year").InnerText
            ll_PtLeft = ll_DataLeft + 90
            ll_PtTop = ll_DataTop + 183
            lo_g.DrawString(ls_DataString, ao_BodyFont, lo_Brush, ll_PtLeft, ll_PtTop)

            ' --------------------------------
            ' Employee Data
            ' --------------------------------

            lo_Node = ao_Data.SelectSingleNode("//Page" & CStr(ai_Page))
            ' The data node is chosen by building the XPath from the page number, so ai_Page 2
            ' reads "//Page2". A page number with no such element leaves lo_Node as Nothing, and
            ' the SelectNodes call on it then fails.
            li_Counter = 0
            lo_DataList = lo_Node.SelectNodes("Employee")

            For Each lo_DataNode In lo_DataList

               ' Rows start at data top 180 and step 35, so row 0 lands at 180 and row 21 at 180 +
               ' 735 = 915, the last band before the rule at 936. No cap is applied, so the number
               ' of Employee nodes under this page decides how many rows print.
               ll_PtTop = ll_DataTop + 180 + (li_Counter * 35)

               ' The row fields use the same X positions and rules as on page 1. The SSN and last
               ' name print in full, only the first characters of the first and middle names
               ' print, the seasonal mark depends on BitCheck, and the wages are right-aligned to
               ' 780.
               ls_CurrentValue = lo_DataNode.SelectSingleNode("SSAN").InnerText
               ll_PtLeft = ll_DataLeft + 240
               lo_g.DrawString(ls_CurrentValue, ao_BodyFont, lo_Brush, ll_PtLeft, ll_PtTop)

               ls_CurrentValue = lo_DataNode.SelectSingleNode("FirstName").InnerText.ToUpper
               If ls_CurrentValue.Length > 0 Then
                  ls_CurrentValue = ls_CurrentValue.Substring(0, 1)
                  ll_PtLeft = ll_DataLeft + 400
                  lo_g.DrawString(ls_CurrentValue, ao_BodyFont, lo_Brush, ll_PtLeft, ll_PtTop)
               End If

               ls_CurrentValue = lo_DataNode.SelectSingleNode("MiddleName").InnerText.ToUpper
               If ls_CurrentValue.Length > 0 Then
                  ls_CurrentValue = ls_CurrentValue.Substring(0, 1)
                  ll_PtLeft = ll_DataLeft + 425
                  lo_g.DrawString(ls_CurrentValue, ao_BodyFont, lo_Brush, ll_PtLeft, ll_PtTop)
               End If

               ls_CurrentValue = lo_DataNode.SelectSingleNode("LastName").InnerText.ToUpper
               ll_PtLeft = ll_DataLeft + 450
               lo_g.DrawString(ls_CurrentValue, ao_BodyFont, lo_Brush, ll_PtLeft, ll_PtTop)

               ls_CurrentValue = lo_DataNode.SelectSingleNode("Switches").InnerText.ToUpper
               If BitCheck(ls_CurrentValue, 6) = True Then
                  ll_PtLeft = ll_DataLeft + 625
                  lo_g.DrawString("S", ao_BodyFont, lo_Brush, ll_PtLeft, ll_PtTop)
               End If

               ' The wages are right-aligned by subtracting their measured width from 780. For
               ' example, a value 48 wide starts at 732.
               ls_CurrentValue = lo_DataNode.SelectSingleNode("UIWages").InnerText
               ll_PtLeft = ll_DataLeft + 780
               lo_TextSize = lo_g.MeasureString(ls_CurrentValue, ao_BodyFont)
               ll_PtLeft = ll_PtLeft - lo_TextSize.Width
               lo_g.DrawString(ls_CurrentValue, ao_BodyFont, lo_Brush, ll_PtLeft, ll_PtTop)

               li_Counter = li_Counter + 1
            Next

            ' --------------------------------
            ' Page Totals
            ' --------------------------------
            ls_CurrentValue = lo_Node.SelectSingleNode("UIWages").InnerText
            ' The page total is read from the UIWages child of this page's own node, not added up
            ' from the rows, and is right-aligned to 780 at data top 946.
            ll_PtLeft = ll_DataLeft + 780
            lo_TextSize = lo_g.MeasureString(ls_CurrentValue, ao_BodyFont)
            ll_PtLeft = ll_PtLeft - lo_TextSize.Width
            ll_PtTop = ll_DataTop + 946
            lo_g.DrawString(ls_CurrentValue, ao_BodyFont, lo_Brush, ll_PtLeft, ll_PtTop)

      End Select

      ' This clears only the local reference. The caller keeps ownership of the surface and its
      ' lifetime.
      lo_g = Nothing
   End Sub


End Class
