' Renders a quarterly unemployment-insurance contribution and wage report onto a GDI+ drawing
' surface, one page per call. Print is the entry point. It sends page 1 to PrintPage1, which lays
' out the main report with a 39-line worker grid, and every other page number to PrintPageX, which
' lays out a continuation sheet of workers. Each page routine runs up to two passes chosen by
' ao_Control.PrintOption: first the blank form artwork, then the values read by XPath from the
' supplied XmlDocument. Both passes share the routine's pens, brushes and offsets. Label fonts are
' swapped through NextFont so only the latest one is held, and the remaining drawing objects are
' disposed when the routine finishes.
Option Explicit On

Imports System.Xml
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports Microsoft.VisualBasic
Imports RenbeTix.Support
Imports RenbeTix.FormSupport

''' <summary>
''' Every member is Shared, so the class keeps no state between calls; all a page needs arrives
''' through the parameters of Print.
''' </summary>
Public Class IL_UI340

  ''' <summary>
  ''' Builds a new FormInfoType on each call describing the form's government, agency, number, title
  ''' and revision; nothing is cached, so callers may alter the returned object without affecting
  ''' later calls.
  ''' </summary>
  Public Shared Function Description() As FormInfoType

    Description = New FormInfoType
    Description.Government = "Illinois"
    Description.Abbreviation = "IL"
    Description.Agency = "DES"
    Description.Number = "UI-3/40"
    Description.Title = "Employer's Contribution and Wage Report"
    Description.Revision = "Rev. 01/04"
    ' RevisionAlt mirrors Revision, so both fields carry the same revision text.
    Description.RevisionAlt = Description.Revision
    Description.Approval = ""

  End Function

  ''' <summary>
  ''' Dispatch point for one physical page. Only ai_Page = 1 gets the main report layout. Any other
  ''' value, including 0 or a negative number, is treated as a continuation page and passed to
  ''' PrintPageX, which then looks for a matching PageN element in the data.
  ''' </summary>
  Public Shared Sub Print(
      ByVal ao_Control As FormControlType,
      ByVal ao_Data As System.Xml.XmlDocument,
      ByVal ai_Page As Integer,
      ByVal ao_BodyFont As Font)

    If ai_Page = 1 Then
      PrintPage1(ao_Control, ao_Data, ao_BodyFont)

    Else
      PrintPageX(ao_Control, ao_Data, ai_Page, ao_BodyFont)
    End If

  End Sub

  Public Shared Sub PrintPage1(
      ByVal ao_Control As FormControlType,
      ByVal ao_Data As System.Xml.XmlDocument,
      ByVal ao_BodyFont As Font)

    'Variables to hold the Form's offset value
    Dim lf_XFrom As Single = 0 + ao_Control.FormOffset.X
    ' Both origins are pulled up by 15 units. Because the form and data origins get the same
    ' shift, values stay aligned with their boxes when FormOffset equals DataOffset, and any
    ' difference between the two offsets moves only the printed data.
    Dim lf_YFrom As Single = 0 + ao_Control.FormOffset.Y - 15

    'Variables to hold the Data's offset value
    Dim lf_XData As Single = 0 + ao_Control.DataOffset.X
    ' Every data coordinate below is relative to this origin, so a per-printer nudge can be made
    ' through DataOffset without touching the numbers in the code.
    Dim lf_YData As Single = 0 + ao_Control.DataOffset.Y - 15

    Dim li_Idx As Integer
    Dim ld_Data As Decimal
    Dim ls_Data As String
    Dim ld_Date As Date
    Dim li_Lp As Integer

    ' lo_PenN is the default one-unit black pen for thin rules; lo_PenW is widened to 3 units just
    ' below for the heavy borders.
    Dim lo_PenN As New Pen(System.Drawing.Color.Black)
    Dim lo_PenW As New Pen(System.Drawing.Color.Black)
    Dim lo_DashN As Pen
    Dim lo_BrushB As Brush
    Dim lo_BrushM As Brush

    Dim lo_FontSmallBold As Font
    Dim lo_Font As Font = Nothing

    Dim lo_Nodes As XmlNodeList
    Dim lo_Node As XmlNode
    Dim lo_SubNode As XmlNode

    Dim ls_First As String

    Dim lf_XTo As Single
    Dim lf_YTo As Single
    Dim ls_Line As String
    Dim ls_Temp1 As String
    Dim li_Pos As Integer
    Dim lo_Address As cAddress
    Dim lo_SizeF As SizeF

    'Set up default pens that will be used. Pens are used to draw lines.
    lo_PenW.Width = 3
    ' The dotted pen draws the Signed, Title, Telephone and Date rules, the dividers between the
    ' SSN groups, and the divider between dollars and cents in the worker grid.
    lo_DashN = New Pen(System.Drawing.Color.Black)
    lo_DashN.DashStyle = DashStyle.Dot

    'Setup some default brushes that will be used. Brushes are used to draw font, fill boxes, etc.
    lo_BrushB = New SolidBrush(System.Drawing.Color.Black)
    ' Magenta is used only for the magnetic-media filing notice near the top; all other text uses
    ' the black brush.
    lo_BrushM = New SolidBrush(System.Drawing.Color.Magenta)

    'Setup some default fonts that will usually be used
    lo_FontSmallBold = New Font(ao_BodyFont.Name, 7, FontStyle.Bold)

    With ao_Control.Surface

      ' The artwork is drawn only for FormOnly and FormAndData. DataOnly and DataWithLabel skip
      ' this block entirely, so for those options none of the lines and labels below appear and
      ' only the values are printed.
      Select Case ao_Control.PrintOption

        Case PrintOption.FormOnly, PrintOption.FormAndData
          'Print the Form

          'Print all of the unshaded (non-gray) lines on the form first
          lf_XTo = lf_XFrom + 155
          lf_YTo = lf_YFrom + 60
          ' The heavy vertical at x+155 (737 units down from y+60) and the one at x+614 (690 units
          ' down from y+104) frame the left panel. Every horizontal rule in that panel starts at
          ' x+155 and runs 458 units, ending at x+613, just short of the right divider.
          .DrawLine(lo_PenW, lf_XTo, lf_YTo, lf_XTo, lf_YTo + 737)
          lf_XTo = lf_XFrom + 614
          lf_YTo = lf_YFrom + 104
          .DrawLine(lo_PenW, lf_XTo, lf_YTo, lf_XTo, lf_YTo + 690)

          'Illinois Department of Employment Security
          lo_Font = NextFont(lo_Font, New Font("Arial", 6.7, FontStyle.Regular))
          ' Each label switches font through NextFont, which disposes the previous font before
          ' returning the new one. A font is needed only until its DrawString calls complete, so
          ' only the latest font stays alive.
          lf_XTo = lf_XFrom + 164
          lf_YTo = lf_YFrom + 56
          .DrawString("STATE OF ILLINOIS", lo_Font, lo_BrushB, lf_XTo, lf_YTo)

          lo_Font = NextFont(lo_Font, New Font("Arial", 6.5, FontStyle.Bold))
          lf_XTo = lf_XFrom + 252
          lf_YTo = lf_YFrom + 56
          .DrawString("Department of Employment Security", lo_Font, lo_BrushB, lf_XTo, lf_YTo)

          lo_Font = NextFont(lo_Font, New Font("Arial", 6.5, FontStyle.Regular))
          lf_XTo = lf_XFrom + 164
          lf_YTo = lf_YFrom + 68
          .DrawString("33 South State Street, Chicago, IL 60603-2802", lo_Font, lo_BrushB, lf_XTo, lf_YTo)

          lo_Font = NextFont(lo_Font, New Font("Arial", 8.4, FontStyle.Bold))
          lf_XTo = lf_XFrom + 445
          lf_YTo = lf_YFrom + 56
          .DrawString("EMPLOYER'S CONTRIBUTION AND WAGE REPORT", lo_Font, lo_BrushB, lf_XTo, lf_YTo)

          lo_Font = NextFont(lo_Font, New Font("Arial", 6.5, FontStyle.Bold))
          lf_XTo = lf_XFrom + 904
          lf_YTo = lf_YFrom + 56
          ' The blank in this label is filled by the data pass, which prints //GrandTotals/Pages
          ' at data offset x+970, y+52.
          .DrawString("Page No. 1 of _______ Pages", lo_Font, lo_BrushB, lf_XTo, lf_YTo)

          lo_Font = NextFont(lo_Font, New Font("Arial", 6.5, FontStyle.Regular))
          lf_XTo = lf_XFrom + 773
          lf_YTo = lf_YFrom + 68
          .DrawString("Do Not include wage corrections for a prior quarter in this report.", lo_Font, lo_BrushB, lf_XTo, lf_YTo)

          lo_Font = NextFont(lo_Font, New Font("Arial", 7.5, FontStyle.Bold))
          lf_XTo = lf_XFrom + 328
          lf_YTo = lf_YFrom + 79
          ' Drawn with the magenta brush to set this notice apart from the surrounding black text.
          .DrawString("(Employers with 250 or more employees in the previous calendar year must file via magnetic media.)", lo_Font, lo_BrushM, lf_XTo, lf_YTo)

          'Print the Agency's data information
          lo_Font = NextFont(lo_Font, New Font("Arial", 6.5, FontStyle.Regular))
          lf_XTo = lf_XFrom + 164
          lf_YTo = lf_YFrom + 120
          ' These three labels mark rows y+120, y+144 and y+168. The data pass prints the
          ' upper-cased company name and two address lines at x+235 on nearly the same rows (120,
          ' 143 and 166), to the right of the labels.
          .DrawString("Name", lo_Font, lo_BrushB, lf_XTo, lf_YTo)
          lf_XTo = lf_XFrom + 164
          lf_YTo = lf_YFrom + 144
          .DrawString("Address", lo_Font, lo_BrushB, lf_XTo, lf_YTo)
          lf_XTo = lf_XFrom + 164
          lf_YTo = lf_YFrom + 168
          .DrawString("City, State Zip", lo_Font, lo_BrushB, lf_XTo, lf_YTo)


          lf_XTo = lf_XFrom + 155
          lf_YTo = lf_YFrom + 209
          .DrawLine(lo_PenW, lf_XTo, lf_YTo, lf_XTo + 458, lf_YTo)

          lo_Font = NextFont(lo_Font, New Font("Arial", 5.8, FontStyle.Regular))
          lf_XTo = lf_XFrom + 155
          lf_YTo = lf_YFrom + 248
          .DrawLine(lo_PenW, lf_XTo, lf_YTo, lf_XTo + 458, lf_YTo)
          lf_XTo = lf_XFrom + 293
          lf_YTo = lf_YFrom + 209
          ' The band between the heavy rules at y+209 and y+248 is split by thin 37-unit verticals
          ' at x+293, x+360, x+445 and x+538 into cells for account number, year/quarter, quarter
          ' ending, penalty and interest. Captions sit near each cell's bottom at y+233, while the
          ' data pass prints its values higher in the cells at y+215.
          .DrawLine(lo_PenN, lf_XTo, lf_YTo, lf_XTo, lf_YTo + 37)
          lf_XTo = lf_XFrom + 166
          lf_YTo = lf_YFrom + 233
          .DrawString("ILLINOIS ACCOUNT NUMBER", lo_Font, lo_BrushB, lf_XTo, lf_YTo)
          lf_XTo = lf_XFrom + 360
          lf_YTo = lf_YFrom + 209
          .DrawLine(lo_PenN, lf_XTo, lf_YTo, lf_XTo, lf_YTo + 37)
          lf_XTo = lf_XFrom + 304
          lf_YTo = lf_YFrom + 233
          .DrawString("YR / QTR.", lo_Font, lo_BrushB, lf_XTo, lf_YTo)
          lf_XTo = lf_XFrom + 445
          lf_YTo = lf_YFrom + 209
          .DrawLine(lo_PenN, lf_XTo, lf_YTo, lf_XTo, lf_YTo + 37)
          lf_XTo = lf_XFrom + 362
          lf_YTo = lf_YFrom + 233
          .DrawString("QUARTER ENDING", lo_Font, lo_BrushB, lf_XTo, lf_YTo)
          lf_XTo = lf_XFrom + 538
          lf_YTo = lf_YFrom + 209
          .DrawLine(lo_PenN, lf_XTo, lf_YTo, lf_XTo, lf_YTo + 37)

          lf_XTo = lf_XFrom + 450
          lf_YTo = lf_YFrom + 225
          .DrawString("PENALTY($50 MIN.)", lo_Font, lo_BrushB, lf_XTo, lf_YTo)
          lf_XTo = lf_XFrom + 470
          lf_YTo = lf_YFrom + 235
          .DrawString("(SEE 6B)", lo_Font, lo_BrushB, lf_XTo, lf_YTo)
          lf_XTo = lf_XFrom + 542
          lf_YTo = lf_YFrom + 225
          .DrawString("INTEREST DUE", lo_Font, lo_BrushB, lf_XTo, lf_YTo)
          lf_XTo = lf_XFrom + 555
          lf_YTo = lf_YFrom + 235
          .DrawString("(SEE 6A)", lo_Font, lo_BrushB, lf_XTo, lf_YTo)

          lo_Font = NextFont(lo_Font, New Font("Arial", 6, FontStyle.Regular))
          lf_XTo = lf_XFrom + 155
          lf_YTo = lf_YFrom + 271
          .DrawLine(lo_PenW, lf_XTo, lf_YTo, lf_XTo + 458, lf_YTo)

          lf_XTo = lf_XFrom + 407
          lf_YTo = lf_YFrom + 248
          .DrawLine(lo_PenN, lf_XTo, lf_YTo, lf_XTo, lf_YTo + 23)
          lf_XTo = lf_XFrom + 185
          lf_YTo = lf_YFrom + 255
          .DrawString("Your Federal Employer Identification Number", lo_Font, lo_BrushB, lf_XTo, lf_YTo)
          ' FillArrow is called at x+390, y+260, just left of the thin vertical at x+407 that
          ' splits the FEIN row. The FEIN value itself is printed by the data pass at x+430, in
          ' the right-hand part of the row.
          lf_XTo = lf_XFrom + 390
          lf_YTo = lf_YFrom + 260
          FillArrow(ao_Control.Surface, lo_BrushB, lf_XTo, lf_YTo)

          lf_XTo = lf_XFrom + 155
          lf_YTo = lf_YFrom + 295
          .DrawLine(lo_PenW, lf_XTo, lf_YTo, lf_XTo + 458, lf_YTo)

          lo_Font = NextFont(lo_Font, New Font("Arial", 6.8, FontStyle.Bold))
          lf_XTo = lf_XFrom + 164
          lf_YTo = lf_YFrom + 273
          .DrawString("CHANGE IN STATUS", lo_Font, lo_BrushB, lf_XTo, lf_YTo)
          lo_Font = NextFont(lo_Font, New Font("Arial", 6.1, FontStyle.Regular))
          lf_XTo = lf_XFrom + 164
          lf_YTo = lf_YFrom + 283
          .DrawString("If a change has occurred in the status of your business, complete form UI-50A.", lo_Font, lo_BrushB, lf_XTo, lf_YTo)

          lf_XTo = lf_XFrom + 155
          lf_YTo = lf_YFrom + 341
          .DrawLine(lo_PenW, lf_XTo, lf_YTo, lf_XTo + 458, lf_YTo)

          lo_Font = NextFont(lo_Font, New Font("Arial", 5.7, FontStyle.Regular))
          lf_XTo = lf_XFrom + 162
          lf_YTo = lf_YFrom + 298
          .DrawString("1.", lo_Font, lo_BrushB, lf_XTo, lf_YTo)
          lo_Font = NextFont(lo_Font, New Font("Arial", 5.7, FontStyle.Bold))
          lf_XTo = lf_XFrom + 175
          lf_YTo = lf_YFrom + 298
          .DrawString("ENTER THE TOTAL NUMBER OF COVERED WORKERS", lo_Font, lo_BrushB, lf_XTo, lf_YTo)
          lo_Font = NextFont(lo_Font, New Font("Arial", 5.7, FontStyle.Regular))
          lf_XTo = lf_XFrom + 389
          lf_YTo = lf_YFrom + 298
          .DrawString("(full and part time) who performed services during or received", lo_Font, lo_BrushB, lf_XTo, lf_YTo)
          lf_XTo = lf_XFrom + 175
          lf_YTo = lf_YFrom + 307
          .DrawString("pay for the payroll period including the 12th of each month of the quarter. If none, enter ''0''", lo_Font, lo_BrushB, lf_XTo, lf_YTo)

          lo_Font = NextFont(lo_Font, New Font("Arial", 6.3, FontStyle.Regular))
          lf_XTo = lf_XFrom + 175
          lf_YTo = lf_YFrom + 325
          ' The underscore runs are the blanks for the three monthly worker counts. The data pass
          ' prints Month1, Month2 and Month3 at x+230, x+330 and x+435 on y+320, over these
          ' blanks.
          .DrawString("1st Month ___________", lo_Font, lo_BrushB, lf_XTo, lf_YTo)
          lf_XTo = lf_XFrom + 277
          lf_YTo = lf_YFrom + 325
          .DrawString("2nd Month ___________", lo_Font, lo_BrushB, lf_XTo, lf_YTo)
          lf_XTo = lf_XFrom + 380
          lf_YTo = lf_YFrom + 325
          .DrawString("3rd Month ___________", lo_Font, lo_BrushB, lf_XTo, lf_YTo)

          lf_XTo = lf_XFrom + 155
          lf_YTo = lf_YFrom + 365
          .DrawLine(lo_PenW, lf_XTo, lf_YTo, lf_XTo + 458, lf_YTo)

          ' From here down, each numbered report line is a band between heavy rules 24 units apart
          ' (y+341, 365, 389 and so on). This heavy vertical at x+473 runs 260 units to y+601,
          ' separating the captions from the amount column. In the data pass, amounts are
          ' right-aligned to x+590 inside that column, five units below each band's top rule.
          lf_XTo = lf_XFrom + 473
          lf_YTo = lf_YFrom + 341
          .DrawLine(lo_PenW, lf_XTo, lf_YTo, lf_XTo, lf_YTo + 260)
          lo_Font = NextFont(lo_Font, New Font("Arial", 5.7, FontStyle.Regular))
          lf_XTo = lf_XFrom + 162
          lf_YTo = lf_YFrom + 353
          .DrawString("2.", lo_Font, lo_BrushB, lf_XTo, lf_YTo)
          lf_XTo = lf_XFrom + 175
          lf_YTo = lf_YFrom + 353
          .DrawString("TOTAL WAGES PAID for covered employment", lo_Font, lo_BrushB, lf_XTo, lf_YTo)

          lf_XTo = lf_XFrom + 155
          lf_YTo = lf_YFrom + 389
          .DrawLine(lo_PenW, lf_XTo, lf_YTo, lf_XTo + 458, lf_YTo)

          lo_Font = NextFont(lo_Font, New Font("Arial", 5.7, FontStyle.Regular))
          lf_XTo = lf_XFrom + 250
          lf_YTo = lf_YFrom + 367
          .DrawString("IMPORTANT -- SEE INSTRUCTIONS", lo_Font, lo_BrushB, lf_XTo, lf_YTo)
          lo_Font = NextFont(lo_Font, New Font("Arial", 5.7, FontStyle.Regular))
          lf_XTo = lf_XFrom + 162
          lf_YTo = lf_YFrom + 377
          .DrawString("3.", lo_Font, lo_BrushB, lf_XTo, lf_YTo)
          lf_XTo = lf_XFrom + 175
          lf_YTo = lf_YFrom + 377
          .DrawString("LESS WAGES in excess of the taxable wage base amount per covered worker.", lo_Font, lo_BrushB, lf_XTo, lf_YTo)

          lf_XTo = lf_XFrom + 155
          lf_YTo = lf_YFrom + 413
          .DrawLine(lo_PenW, lf_XTo, lf_YTo, lf_XTo + 458, lf_YTo)

          lo_Font = NextFont(lo_Font, New Font("Arial", 5.7, FontStyle.Regular))
          lf_XTo = lf_XFrom + 162
          lf_YTo = lf_YFrom + 401
          .DrawString("4.", lo_Font, lo_BrushB, lf_XTo, lf_YTo)
          lf_XTo = lf_XFrom + 175
          lf_YTo = lf_YFrom + 401
          .DrawString("TAXABLE WAGES (line 2 minus line3)", lo_Font, lo_BrushB, lf_XTo, lf_YTo)

          lf_XTo = lf_XFrom + 155
          lf_YTo = lf_YFrom + 437
          .DrawLine(lo_PenW, lf_XTo, lf_YTo, lf_XTo + 458, lf_YTo)

          lo_Font = NextFont(lo_Font, New Font("Arial", 5.7, FontStyle.Regular))
          lf_XTo = lf_XFrom + 175
          lf_YTo = lf_YFrom + 415
          .DrawString("Use this space if TOTAL WAGES (line 2) are less than $50,000 this quarter", lo_Font, lo_BrushB, lf_XTo, lf_YTo)
          lf_XTo = lf_XFrom + 157
          lf_YTo = lf_YFrom + 425
          .DrawString("5A.", lo_Font, lo_BrushB, lf_XTo, lf_YTo)
          lf_XTo = lf_XFrom + 175
          lf_YTo = lf_YFrom + 425
          .DrawString("CONTRIBUTION DUE", lo_Font, lo_BrushB, lf_XTo, lf_YTo)

          lf_XTo = lf_XFrom + 155
          lf_YTo = lf_YFrom + 461
          .DrawLine(lo_PenW, lf_XTo, lf_YTo, lf_XTo + 458, lf_YTo)

          lo_Font = NextFont(lo_Font, New Font("Arial", 5.7, FontStyle.Regular))
          lf_XTo = lf_XFrom + 175
          lf_YTo = lf_YFrom + 439
          .DrawString("Use this space if TOTAL WAGES (line 2) are $50,000 or more this quarter", lo_Font, lo_BrushB, lf_XTo, lf_YTo)
          lf_XTo = lf_XFrom + 157
          lf_YTo = lf_YFrom + 449
          .DrawString("5B.", lo_Font, lo_BrushB, lf_XTo, lf_YTo)
          lf_XTo = lf_XFrom + 175
          lf_YTo = lf_YFrom + 449
          .DrawString("CONTRIBUTION DUE", lo_Font, lo_BrushB, lf_XTo, lf_YTo)

          lf_XTo = lf_XFrom + 155
          lf_YTo = lf_YFrom + 485
          .DrawLine(lo_PenW, lf_XTo, lf_YTo, lf_XTo + 458, lf_YTo)

          lo_Font = NextFont(lo_Font, New Font("Arial", 5.7, FontStyle.Regular))
          lf_XTo = lf_XFrom + 157
          lf_YTo = lf_YFrom + 473
          .DrawString("6A.", lo_Font, lo_BrushB, lf_XTo, lf_YTo)
          lf_XTo = lf_XFrom + 175
          lf_YTo = lf_YFrom + 473
          .DrawString("Add Interest at 2% (.02) per month for late payment", lo_Font, lo_BrushB, lf_XTo, lf_YTo)

          lf_XTo = lf_XFrom + 155
          lf_YTo = lf_YFrom + 509
          .DrawLine(lo_PenW, lf_XTo, lf_YTo, lf_XTo + 458, lf_YTo)

          lo_Font = NextFont(lo_Font, New Font("Arial", 5.7, FontStyle.Regular))
          lf_XTo = lf_XFrom + 157
          lf_YTo = lf_YFrom + 497
          .DrawString("6B.", lo_Font, lo_BrushB, lf_XTo, lf_YTo)
          lf_XTo = lf_XFrom + 175
          lf_YTo = lf_YFrom + 497
          .DrawString("Add Penalty for late filing ($50 minimum)", lo_Font, lo_BrushB, lf_XTo, lf_YTo)

          lf_XTo = lf_XFrom + 155
          lf_YTo = lf_YFrom + 533
          .DrawLine(lo_PenW, lf_XTo, lf_YTo, lf_XTo + 458, lf_YTo)

          lo_Font = NextFont(lo_Font, New Font("Arial", 5.7, FontStyle.Regular))
          lf_XTo = lf_XFrom + 157
          lf_YTo = lf_YFrom + 521
          .DrawString("6C.", lo_Font, lo_BrushB, lf_XTo, lf_YTo)
          lf_XTo = lf_XFrom + 175
          lf_YTo = lf_YFrom + 521
          .DrawString("Add Previous Underpayment PLUS interest", lo_Font, lo_BrushB, lf_XTo, lf_YTo)

          lf_XTo = lf_XFrom + 155
          lf_YTo = lf_YFrom + 557
          .DrawLine(lo_PenW, lf_XTo, lf_YTo, lf_XTo + 458, lf_YTo)

          lo_Font = NextFont(lo_Font, New Font("Arial", 5.7, FontStyle.Regular))
          lf_XTo = lf_XFrom + 157
          lf_YTo = lf_YFrom + 545
          .DrawString("6D.", lo_Font, lo_BrushB, lf_XTo, lf_YTo)
          lf_XTo = lf_XFrom + 175
          lf_YTo = lf_YFrom + 545
          .DrawString("Deduct Previous Overpayment", lo_Font, lo_BrushB, lf_XTo, lf_YTo)

          lf_XTo = lf_XFrom + 155
          lf_YTo = lf_YFrom + 602
          .DrawLine(lo_PenW, lf_XTo, lf_YTo, lf_XTo + 458, lf_YTo)

          lo_Font = NextFont(lo_Font, New Font("Arial", 5.7, FontStyle.Regular))
          lf_XTo = lf_XFrom + 162
          lf_YTo = lf_YFrom + 559
          .DrawString("7.", lo_Font, lo_BrushB, lf_XTo, lf_YTo)
          lf_XTo = lf_XFrom + 175
          lf_YTo = lf_YFrom + 559
          .DrawString("TOTAL PAYMENT DUE", lo_Font, lo_BrushB, lf_XTo, lf_YTo)
          lo_Font = NextFont(lo_Font, New Font("Arial", 6.1, FontStyle.Bold))
          lf_XTo = lf_XFrom + 284
          lf_YTo = lf_YFrom + 561
          .DrawString("MAKE CHECK PAYABLE TO:", lo_Font, lo_BrushB, lf_XTo, lf_YTo)
          lf_XTo = lf_XFrom + 256
          lf_YTo = lf_YFrom + 571
          .DrawString("DIRECTOR OF EMPLOYMENT SECURITY", lo_Font, lo_BrushB, lf_XTo, lf_YTo)

          lo_Font = NextFont(lo_Font, New Font("Arial", 5.7, FontStyle.Regular))
          lf_XTo = lf_XFrom + 231
          lf_YTo = lf_YFrom + 588
          .DrawString("(If Less than $2.00 -- Send Report Only)", lo_Font, lo_BrushB, lf_XTo, lf_YTo)

          lo_Font = NextFont(lo_Font, New Font("Arial", 6.4, FontStyle.Regular))
          lf_XTo = lf_XFrom + 162
          lf_YTo = lf_YFrom + 608
          .DrawString("I hereby certify that the information contained in this", lo_Font, lo_BrushB, lf_XTo, lf_YTo)
          lf_XTo = lf_XFrom + 162
          lf_YTo = lf_YFrom + 619
          .DrawString("report and in all accompanying schedules is true and", lo_Font, lo_BrushB, lf_XTo, lf_YTo)
          lf_XTo = lf_XFrom + 162
          lf_YTo = lf_YFrom + 630
          .DrawString("correct to the best of my knowledge and belief, and", lo_Font, lo_BrushB, lf_XTo, lf_YTo)
          lf_XTo = lf_XFrom + 162
          lf_YTo = lf_YFrom + 641
          .DrawString("that no part of the contribution reported was or is to", lo_Font, lo_BrushB, lf_XTo, lf_YTo)
          lf_XTo = lf_XFrom + 162
          lf_YTo = lf_YFrom + 652
          .DrawString("be deducted from worker's wages", lo_Font, lo_BrushB, lf_XTo, lf_YTo)

          lf_XTo = lf_XFrom + 162
          lf_YTo = lf_YFrom + 672
          .DrawString("Signed", lo_Font, lo_BrushB, lf_XTo, lf_YTo)
          lf_XTo = lf_XFrom + 200
          lf_YTo = lf_YFrom + 682
          ' Each dotted signature rule starts just past its label but ends at x+371 (200+171,
          ' 190+181, 210+161, 190+181), so the four lines share a right edge. The data pass fills
          ' only Title and Telephone on these rules.
          .DrawLine(lo_DashN, lf_XTo, lf_YTo, lf_XTo + 171, lf_YTo)
          lf_XTo = lf_XFrom + 162
          lf_YTo = lf_YFrom + 693
          .DrawString("Title", lo_Font, lo_BrushB, lf_XTo, lf_YTo)
          lf_XTo = lf_XFrom + 190
          lf_YTo = lf_YFrom + 703
          .DrawLine(lo_DashN, lf_XTo, lf_YTo, lf_XTo + 181, lf_YTo)
          lf_XTo = lf_XFrom + 162
          lf_YTo = lf_YFrom + 714
          .DrawString("Telephone", lo_Font, lo_BrushB, lf_XTo, lf_YTo)
          lf_XTo = lf_XFrom + 210
          lf_YTo = lf_YFrom + 724
          .DrawLine(lo_DashN, lf_XTo, lf_YTo, lf_XTo + 161, lf_YTo)
          lf_XTo = lf_XFrom + 162
          lf_YTo = lf_YFrom + 735
          .DrawString("Date", lo_Font, lo_BrushB, lf_XTo, lf_YTo)
          lf_XTo = lf_XFrom + 190
          lf_YTo = lf_YFrom + 745
          .DrawLine(lo_DashN, lf_XTo, lf_YTo, lf_XTo + 181, lf_YTo)

          lo_Font = NextFont(lo_Font, New Font("Arial", 6.4, FontStyle.Italic))
          lf_XTo = lf_XFrom + 162
          lf_YTo = lf_YFrom + 750
          .DrawString("This report MUST be signed by owner, partner, officer or authorized agent within the employing enterprise.", lo_Font, lo_BrushB, lf_XTo, lf_YTo)
          lf_XTo = lf_XFrom + 162
          lf_YTo = lf_YFrom + 760
          .DrawString("If signed by any other person, a Power of Attorney must be attached.", lo_Font, lo_BrushB, lf_XTo, lf_YTo)

          lf_XTo = lf_XFrom + 340
          lf_YTo = lf_YFrom + 772
          .DrawString("(See instructions)", lo_Font, lo_BrushB, lf_XTo, lf_YTo)

          lf_XTo = lf_XFrom + 155
          lf_YTo = lf_YFrom + 783
          ' This thin rule spans both panels (864 units from x+155 to x+1019) and sits above the
          ' form-number footer.
          .DrawLine(lo_PenN, lf_XTo, lf_YTo, lf_XTo + 864, lf_YTo)

          lo_Font = NextFont(lo_Font, New Font("Arial", 6, FontStyle.Regular))
          lf_XTo = lf_XFrom + 162
          lf_YTo = lf_YFrom + 788
          .DrawString("UI-3/40 (Rev. 01/04)", lo_Font, lo_BrushB, lf_XTo, lf_YTo)

          lf_XTo = lf_XFrom + 614
          lf_YTo = lf_YFrom + 106
          ' Two thin rules two units apart make the double top border of the worker table, which
          ' is 418 units wide, from x+614 to x+1032.
          .DrawLine(lo_PenN, lf_XTo, lf_YTo, lf_XTo + 418, lf_YTo)
          lf_XTo = lf_XFrom + 614
          lf_YTo = lf_YFrom + 108
          .DrawLine(lo_PenN, lf_XTo, lf_YTo, lf_XTo + 418, lf_YTo)

          lf_XTo = lf_XFrom + 744
          lf_YTo = lf_YFrom + 105
          ' The verticals at x+744 and x+911 split the table into the SSN, worker-name and wages
          ' columns; the data pass prints names from x+750 and wages from x+911 rightward.
          .DrawLine(lo_PenN, lf_XTo, lf_YTo, lf_XTo, lf_YTo + 661)
          lf_XTo = lf_XFrom + 911
          lf_YTo = lf_YFrom + 105
          .DrawLine(lo_PenN, lf_XTo, lf_YTo, lf_XTo, lf_YTo + 661)

          ' Draws 39 rules (li_Lp 0 to 38) at a 15.7 pitch from y+170, so the last lands at 170 +
          ' 38 × 15.7 = 766.6, just above the total box at y+767. The F suffix keeps the multiply
          ' in Single. Employee rows in the data pass use the same pitch from y+189, so each
          ' worker falls inside one band.
          For li_Lp = 0 To 38
            lf_XTo = lf_XFrom + 614
            lf_YTo = lf_YFrom + 170 + (li_Lp * 15.7F)
            .DrawLine(lo_PenN, lf_XTo, lf_YTo, lf_XTo + 418, lf_YTo)
          Next

          ' The dotted verticals at x+656 and x+694 split the SSN column into 3-2-4 groups,
          ' matching the 000, 00 and 0000 headings at x+629, 672 and 705 and the data pieces at
          ' x+630, 670 and 705.
          lf_XTo = lf_XFrom + 656
          lf_YTo = lf_YFrom + 169
          .DrawLine(lo_DashN, lf_XTo, lf_YTo, lf_XTo, lf_YTo + 600)

          lf_XTo = lf_XFrom + 694
          lf_YTo = lf_YFrom + 169
          .DrawLine(lo_DashN, lf_XTo, lf_YTo, lf_XTo, lf_YTo + 600)

          lf_XTo = lf_XFrom + 984
          lf_YTo = lf_YFrom + 169
          ' This dotted line at x+984 separates dollars from cents. Data dollars are right-aligned
          ' to end at x+980, and cents start at x+990.
          .DrawLine(lo_DashN, lf_XTo, lf_YTo, lf_XTo, lf_YTo + 615)

          lo_Font = NextFont(lo_Font, New Font("Arial", 6.2, FontStyle.Bold))
          lf_XTo = lf_XFrom + 625
          lf_YTo = lf_YFrom + 110
          .DrawString("Worker's Social Security", lo_Font, lo_BrushB, lf_XTo, lf_YTo)
          lf_XTo = lf_XFrom + 643
          lf_YTo = lf_YFrom + 120
          .DrawString("Account Number", lo_Font, lo_BrushB, lf_XTo, lf_YTo)

          lf_XTo = lf_XFrom + 785
          lf_YTo = lf_YFrom + 110
          .DrawString("NAME OF WORKER", lo_Font, lo_BrushB, lf_XTo, lf_YTo)
          lf_XTo = lf_XFrom + 796
          lf_YTo = lf_YFrom + 120
          .DrawString("(Type or Print)", lo_Font, lo_BrushB, lf_XTo, lf_YTo)

          lf_XTo = lf_XFrom + 935
          lf_YTo = lf_YFrom + 110
          .DrawString("TOTAL Wages Paid", lo_Font, lo_BrushB, lf_XTo, lf_YTo)
          lf_XTo = lf_XFrom + 915
          lf_YTo = lf_YFrom + 120
          .DrawString("(Include wages in excess of", lo_Font, lo_BrushB, lf_XTo, lf_YTo)
          lf_XTo = lf_XFrom + 915
          lf_YTo = lf_YFrom + 130
          .DrawString("taxable wage base amount)", lo_Font, lo_BrushB, lf_XTo, lf_YTo)

          lf_XTo = lf_XFrom + 674
          lf_YTo = lf_YFrom + 157
          .DrawString("8.", lo_Font, lo_BrushB, lf_XTo, lf_YTo)
          lf_XTo = lf_XFrom + 825
          lf_YTo = lf_YFrom + 157
          .DrawString("9.", lo_Font, lo_BrushB, lf_XTo, lf_YTo)
          lf_XTo = lf_XFrom + 963
          lf_YTo = lf_YFrom + 157
          .DrawString("10.", lo_Font, lo_BrushB, lf_XTo, lf_YTo)

          lf_XTo = lf_XFrom + 629
          lf_YTo = lf_YFrom + 172
          .DrawString("000", lo_Font, lo_BrushB, lf_XTo, lf_YTo)
          lf_XTo = lf_XFrom + 672
          lf_YTo = lf_YFrom + 172
          .DrawString("00", lo_Font, lo_BrushB, lf_XTo, lf_YTo)
          lf_XTo = lf_XFrom + 705
          lf_YTo = lf_YFrom + 172
          .DrawString("0000", lo_Font, lo_BrushB, lf_XTo, lf_YTo)
          lf_XTo = lf_XFrom + 936
          lf_YTo = lf_YFrom + 172
          .DrawString("Dollars", lo_Font, lo_BrushB, lf_XTo, lf_YTo)
          lf_XTo = lf_XFrom + 1000
          lf_YTo = lf_YFrom + 172
          .DrawString("Cents", lo_Font, lo_BrushB, lf_XTo, lf_YTo)

          lo_Font = NextFont(lo_Font, New Font("Arial", 6.2, FontStyle.Regular))
          lf_XTo = lf_XFrom + 618
          lf_YTo = lf_YFrom + 771
          .DrawString("11.  TOTAL WAGES FOR THIS QUARTER", lo_Font, lo_BrushB, lf_XTo, lf_YTo)
          lf_XTo = lf_XFrom + 915
          lf_YTo = lf_YFrom + 770
          .DrawString("$", lo_Font, lo_BrushB, lf_XTo, lf_YTo)
          lf_XTo = lf_XFrom + 911
          lf_YTo = lf_YFrom + 767
          .DrawRectangle(lo_PenW, lf_XTo, lf_YTo, 120, 16)

          lo_Font = NextFont(lo_Font, New Font("Arial", 6.2, FontStyle.Regular))
          lf_XTo = lf_XFrom + 660
          lf_YTo = lf_YFrom + 786
          .DrawString("If more space is needed to list workers, use continuation sheets, Form UI-40A", lo_Font, lo_BrushB, lf_XTo, lf_YTo)

      End Select

      Select Case ao_Control.PrintOption

        ' Runs for every option except FormOnly. FormAndData reaches both Select blocks, so values
        ' are drawn on top of the artwork just produced.
        Case FormSupport.PrintOption.DataOnly, FormSupport.PrintOption.DataWithLabel, FormSupport.PrintOption.FormAndData
          'Print the data values onto the form

          ls_Data = ao_Data.SelectSingleNode("//GrandTotals/Pages").InnerText
          lf_XTo = lf_XData + 970
          lf_YTo = lf_YData + 52
          .DrawString(ls_Data, lo_FontSmallBold, lo_BrushB, lf_XTo, lf_YTo)


          ' The company name is upper-cased before drawing, as are the address parts below.
          ls_Data = ao_Data.SelectSingleNode("//CompanyIdentification/Company").InnerText.ToUpper
          lf_XTo = lf_XData + 235
          lf_YTo = lf_YData + 120
          .DrawString(ls_Data, ao_BodyFont, lo_BrushB, lf_XTo, lf_YTo)

          ' The five upper-cased address parts are loaded into a cAddress. Only the first two
          ' entries of its Lines2 result are drawn, on the Address and City, State Zip rows.
          lo_Address = New cAddress
          lo_Address.Street1 = ao_Data.SelectSingleNode("//CompanyIdentification/Street1").InnerText.ToUpper
          lo_Address.Street2 = ao_Data.SelectSingleNode("//CompanyIdentification/Street2").InnerText.ToUpper
          lo_Address.City = ao_Data.SelectSingleNode("//CompanyIdentification/City").InnerText.ToUpper
          lo_Address.State = ao_Data.SelectSingleNode("//CompanyIdentification/State").InnerText.ToUpper
          lo_Address.PostalCode = ao_Data.SelectSingleNode("//CompanyIdentification/PostalCode").InnerText.ToUpper

          lf_XTo = lf_XData + 235
          lf_YTo = lf_YData + 143
          .DrawString(lo_Address.Lines2(0), ao_BodyFont, lo_BrushB, lf_XTo, lf_YTo)
          lf_XTo = lf_XData + 235
          lf_YTo = lf_YData + 166
          .DrawString(lo_Address.Lines2(1), ao_BodyFont, lo_BrushB, lf_XTo, lf_YTo)


          ' The account number is printed at x+185, inside the first cell of the y+209 band.
          ls_Data = ao_Data.SelectSingleNode("//CompanyIdentification/StateAccountUI").InnerText
          lf_XTo = lf_XData + 185
          lf_YTo = lf_YData + 215
          .DrawString(ls_Data, ao_BodyFont, lo_BrushB, lf_XTo, lf_YTo)

          ' Substring(2, 2) keeps the third and fourth characters of the year text, so a
          ' four-digit year prints as its last two digits, then " / ", then the quarter; a quarter
          ' of 3 gives "YY / 3". The year text must have at least four characters, or Substring
          ' throws.
          ls_Data = ao_Data.SelectSingleNode("//ReportPeriod/Year").InnerText.Substring(2, 2)
          ls_Data = ls_Data & " / " & ao_Data.SelectSingleNode("//ReportPeriod/Quarter").InnerText
          lf_XTo = lf_XData + 305
          lf_YTo = lf_YData + 215
          .DrawString(ls_Data, ao_BodyFont, lo_BrushB, lf_XTo, lf_YTo)

          ' Assigning the text to a Date uses Visual Basic's implicit string-to-Date conversion,
          ' which follows the current culture and throws InvalidCastException on unparseable text.
          ' Format then rewrites the date as two-digit month, two-digit day and four-digit year.
          ld_Date = ao_Data.SelectSingleNode("//ReportPeriod/EndDate").InnerText
          ls_Data = Format(ld_Date, "MM/dd/yyyy")
          lf_XTo = lf_XData + 365
          lf_YTo = lf_YData + 215
          .DrawString(ls_Data, ao_BodyFont, lo_BrushB, lf_XTo, lf_YTo)

          ' The FEIN text is drawn exactly as stored, with no reformatting.
          ls_Data = ao_Data.SelectSingleNode("//CompanyIdentification/FEIN").InnerText
          lf_XTo = lf_XData + 430
          lf_YTo = lf_YData + 253
          .DrawString(ls_Data, ao_BodyFont, lo_BrushB, lf_XTo, lf_YTo)

          ls_Data = ao_Data.SelectSingleNode("//UIWageList/NumberOfEmployees/Month1").InnerText
          lf_XTo = lf_XData + 230
          lf_YTo = lf_YData + 320
          .DrawString(ls_Data, ao_BodyFont, lo_BrushB, lf_XTo, lf_YTo)
          ls_Data = ao_Data.SelectSingleNode("//UIWageList/NumberOfEmployees/Month2").InnerText
          lf_XTo = lf_XData + 330
          lf_YTo = lf_YData + 320
          .DrawString(ls_Data, ao_BodyFont, lo_BrushB, lf_XTo, lf_YTo)
          ls_Data = ao_Data.SelectSingleNode("//UIWageList/NumberOfEmployees/Month3").InnerText
          lf_XTo = lf_XData + 435
          lf_YTo = lf_YData + 320
          .DrawString(ls_Data, ao_BodyFont, lo_BrushB, lf_XTo, lf_YTo)

          ls_Data = ao_Data.SelectSingleNode("//UIData/SubjectWages").InnerText
          ld_Data = ls_Data
          lf_XTo = lf_XData + 590
          lo_SizeF = .MeasureString(ls_Data, ao_BodyFont)
          lf_XTo = lf_XTo - lo_SizeF.Width
          lf_YTo = lf_YData + 346
          .DrawString(ls_Data, ao_BodyFont, lo_BrushB, lf_XTo, lf_YTo)
          ls_Data = ao_Data.SelectSingleNode("//UIData/ExcessWages").InnerText
          lf_XTo = lf_XData + 590
          lo_SizeF = .MeasureString(ls_Data, ao_BodyFont)
          lf_XTo = lf_XTo - lo_SizeF.Width
          lf_YTo = lf_YData + 370
          .DrawString(ls_Data, ao_BodyFont, lo_BrushB, lf_XTo, lf_YTo)
          ls_Data = ao_Data.SelectSingleNode("//UIData/TaxableWages").InnerText
          lf_XTo = lf_XData + 590
          lo_SizeF = .MeasureString(ls_Data, ao_BodyFont)
          lf_XTo = lf_XTo - lo_SizeF.Width
          lf_YTo = lf_YData + 394
          .DrawString(ls_Data, ao_BodyFont, lo_BrushB, lf_XTo, lf_YTo)

          ls_Data = ao_Data.SelectSingleNode("//UIData/TaxDue").InnerText
          lf_XTo = lf_XData + 590
          lo_SizeF = .MeasureString(ls_Data, ao_BodyFont)
          lf_XTo = lf_XTo - lo_SizeF.Width
          If ld_Data < 50000 Then
            lf_YTo = lf_YData + 418
          Else
            lf_YTo = lf_YData + 442
          End If
          .DrawString(ls_Data, ao_BodyFont, lo_BrushB, lf_XTo, lf_YTo)

          ' The four adjustments 6A through 6D are printed as stored text on rows 24 units apart
          ' (466, 490, 514, 538), each right-aligned to x+590 like the lines above.
          ls_Data = ao_Data.SelectSingleNode("//UIAdjustments/Interest").InnerText
          lf_XTo = lf_XData + 590
          lo_SizeF = .MeasureString(ls_Data, ao_BodyFont)
          lf_XTo = lf_XTo - lo_SizeF.Width
          lf_YTo = lf_YData + 466
          .DrawString(ls_Data, ao_BodyFont, lo_BrushB, lf_XTo, lf_YTo)

          ls_Data = ao_Data.SelectSingleNode("//UIAdjustments/Penalty").InnerText
          lf_XTo = lf_XData + 590
          lo_SizeF = .MeasureString(ls_Data, ao_BodyFont)
          lf_XTo = lf_XTo - lo_SizeF.Width
          lf_YTo = lf_YData + 490
          .DrawString(ls_Data, ao_BodyFont, lo_BrushB, lf_XTo, lf_YTo)

          ls_Data = ao_Data.SelectSingleNode("//UIAdjustments/Underpayment").InnerText
          lf_XTo = lf_XData + 590
          lo_SizeF = .MeasureString(ls_Data, ao_BodyFont)
          lf_XTo = lf_XTo - lo_SizeF.Width
          lf_YTo = lf_YData + 514
          .DrawString(ls_Data, ao_BodyFont, lo_BrushB, lf_XTo, lf_YTo)

          ls_Data = ao_Data.SelectSingleNode("//UIAdjustments/Overpayment").InnerText
          lf_XTo = lf_XData + 590
          lo_SizeF = .MeasureString(ls_Data, ao_BodyFont)
          lf_XTo = lf_XTo - lo_SizeF.Width
          lf_YTo = lf_YData + 538
          .DrawString(ls_Data, ao_BodyFont, lo_BrushB, lf_XTo, lf_YTo)

          ls_Data = ao_Data.SelectSingleNode("//UIAdjustments/AmountDue").InnerText
          lf_XTo = lf_XData + 590
          lo_SizeF = .MeasureString(ls_Data, ao_BodyFont)
          lf_XTo = lf_XTo - lo_SizeF.Width
          lf_YTo = lf_YData + 572
          .DrawString(ls_Data, ao_BodyFont, lo_BrushB, lf_XTo, lf_YTo)

          ' Title and Telephone are printed just above their dotted rules; nothing is printed on
          ' the Signed or Date rules.
          ls_Data = ao_Data.SelectSingleNode("//Signatory/Title").InnerText
          lf_XTo = lf_XData + 200
          lf_YTo = lf_YData + 685
          .DrawString(ls_Data, ao_BodyFont, lo_BrushB, lf_XTo, lf_YTo)

          ls_Data = ao_Data.SelectSingleNode("//Signatory/Telephone").InnerText
          lf_XTo = lf_XData + 215
          lf_YTo = lf_YData + 707
          .DrawString(ls_Data, ao_BodyFont, lo_BrushB, lf_XTo, lf_YTo)


          ' Employees for page 1 come only from the //Page1 element, which must exist because
          ' SelectNodes is called on the result directly. Rows are placed by li_Idx in document
          ' order: row 0 at y+189, row 1 at y+204.7, row 2 at y+220.4. Nothing here limits the
          ' count, so the number of Employee nodes decides how far down the rows run.
          lo_SubNode = ao_Data.SelectSingleNode("//Page1")
          li_Idx = 0
          lo_Nodes = lo_SubNode.SelectNodes("Employee")
          For Each lo_Node In lo_Nodes
            ' li_Idx * 15.7 is computed in Double and converted to Single by CSng before being
            ' added to the origin.
            lf_YTo = lf_YData + 189 + CSng(li_Idx * 15.7)

            ' The SSN is drawn in three pieces only when the trimmed value is exactly 11
            ' characters. Substring(0,3), (4,2) and (7,4) skip whatever sits at indexes 3 and 6,
            ' so "123-45-6789" prints "123", "45" and "6789" between the dotted dividers. Any
            ' other length, such as nine undashed digits, leaves the SSN cells blank.
            ls_First = lo_Node.SelectSingleNode("SSAN").InnerText.Trim
            If ls_First.Trim.Length = 11 Then
              lf_XTo = lf_XData + 630
              .DrawString(ls_First.Substring(0, 3), lo_FontSmallBold, lo_BrushB, lf_XTo, lf_YTo)
              lf_XTo = lf_XData + 670
              .DrawString(ls_First.Substring(4, 2), lo_FontSmallBold, lo_BrushB, lf_XTo, lf_YTo)
              lf_XTo = lf_XData + 705
              .DrawString(ls_First.Substring(7, 4), lo_FontSmallBold, lo_BrushB, lf_XTo, lf_YTo)
            End If

            ' The name is built as the first name and a space, then the middle initial plus ". "
            ' when MiddleName is non-empty, then the last name. FIRST, MIDDLE, LAST gives "FIRST
            ' M. LAST"; an empty middle name gives "FIRST LAST". All three child elements must
            ' exist.
            ls_First = lo_Node.SelectSingleNode("FirstName").InnerText & " "
            If lo_Node.SelectSingleNode("MiddleName").InnerText.Length > 0 Then
              ls_First &= lo_Node.SelectSingleNode("MiddleName").InnerText.Substring(0, 1) & ". "
            End If
            ls_First &= lo_Node.SelectSingleNode("LastName").InnerText
            lf_XTo = lf_XData + 750
            .DrawString(ls_First, lo_FontSmallBold, lo_BrushB, lf_XTo, lf_YTo)

            ' UIWages is split at its first ".". The text before it is right-aligned to end at
            ' x+980, and exactly two characters after it are drawn from x+990, on either side of
            ' the dotted divider at x+984. For "1234.56", IndexOf returns 4, giving "1234" and
            ' "56". The value needs a "." followed by at least two characters; otherwise Substring
            ' throws.
            ls_Line = lo_Node.SelectSingleNode("UIWages").InnerText
            li_Pos = ls_Line.IndexOf(".")
            ls_Temp1 = ls_Line.Substring(0, li_Pos)
            lf_XTo = lf_XData + 980
            lo_SizeF = .MeasureString(ls_Temp1, lo_FontSmallBold)
            lf_XTo = lf_XTo - lo_SizeF.Width
            .DrawString(ls_Temp1, lo_FontSmallBold, lo_BrushB, lf_XTo, lf_YTo)
            ls_Temp1 = ls_Line.Substring(li_Pos + 1, 2)
            lf_XTo = lf_XData + 990
            .DrawString(ls_Temp1, lo_FontSmallBold, lo_BrushB, lf_XTo, lf_YTo)

            ' Advancing li_Idx only after a row is drawn keeps the first employee on row 0.
            li_Idx += 1
          Next

          lf_YTo = lf_YData + 770
          ls_Line = ao_Data.SelectSingleNode("//UIData/SubjectWages").InnerText
          li_Pos = ls_Line.IndexOf(".")
          ls_Temp1 = ls_Line.Substring(0, li_Pos)
          lf_XTo = lf_XData + 980
          lo_SizeF = .MeasureString(ls_Temp1, lo_FontSmallBold)
          lf_XTo = lf_XTo - lo_SizeF.Width
          .DrawString(ls_Temp1, lo_FontSmallBold, lo_BrushB, lf_XTo, lf_YTo)
          ls_Temp1 = ls_Line.Substring(li_Pos + 1, 2)
          lf_XTo = lf_XData + 990
          .DrawString(ls_Temp1, lo_FontSmallBold, lo_BrushB, lf_XTo, lf_YTo)

      End Select

    End With

    ' Cleanup runs once drawing completes. lo_Font holds only the most recent label font because
    ' NextFont disposed the earlier ones. lo_Font is still Nothing when the form pass was skipped,
    ' which is why it is checked before Dispose.
    lo_PenN.Dispose()
    lo_PenW.Dispose()
    lo_DashN.Dispose()
    lo_BrushB.Dispose()
    lo_BrushM.Dispose()
    lo_FontSmallBold.Dispose()
    If lo_Font IsNot Nothing Then lo_Font.Dispose()

  End Sub


  ''' <summary>
  ''' Draws continuation sheet ai_Page with its own narrower layout: header and employer block on
  ''' top, a three-column worker table of 17 ruled rows, and a page-total strip. The data pass
  ''' repeats the account number, employer name and address, quarter-end date and plant code, prints
  ''' ai_Page as the page number, and lists the Employee nodes under the matching PageN element.
  ''' </summary>
  Public Shared Sub PrintPageX(
      ByVal ao_Control As FormControlType,
      ByVal ao_Data As System.Xml.XmlDocument,
      ByVal ai_Page As Integer,
      ByVal ao_BodyFont As Font)

    'Variables to hold the Form's offset value
    Dim lf_XFrom As Single = 0 + ao_Control.FormOffset.X
    ' This layout shifts both origins up by 25 units, not 15 as on page 1. Because form and data
    ' get the same shift, their relative positions are unchanged.
    Dim lf_YFrom As Single = 0 + ao_Control.FormOffset.Y - 25

    'Variables to hold the Data's offset value
    Dim lf_XData As Single = 0 + ao_Control.DataOffset.X
    Dim lf_YData As Single = 0 + ao_Control.DataOffset.Y - 25

    Dim li_Idx As Integer
    Dim ld_Date As Date
    Dim li_Lp As Integer

    Dim lo_PenN As New Pen(System.Drawing.Color.Black)
    Dim lo_PenW As New Pen(System.Drawing.Color.Black)
    ' lo_PenS, in slate blue, draws the light writing lines of the worker table; the heavy pen on
    ' this page is 2 units wide instead of 3.
    Dim lo_PenS As Pen
    Dim lo_BrushB As Brush

    Dim lo_FontSmallBold As Font
    Dim lo_Font As Font = Nothing

    Dim lf_ZeroHeight As Single
    Dim lo_Nodes As XmlNodeList
    Dim lo_Node As XmlNode
    Dim lo_SubNode As XmlNode

    Dim ls_Data As String
    Dim ls_First As String

    Dim lf_XTo As Single
    Dim lf_YTo As Single
    Dim ls_Line As String
    Dim ls_Temp1 As String
    Dim li_Pos As Integer
    Dim lo_Address As cAddress
    Dim lo_SizeF As SizeF

    'Set up default pens that will be used. Pens are used to draw lines.
    lo_PenW.Width = 2
    lo_PenS = New Pen(System.Drawing.Color.MediumSlateBlue)

    'Setup some default brushes that will be used. Brushes are used to draw font, fill boxes, etc.
    lo_BrushB = New SolidBrush(System.Drawing.Color.Black)

    'Setup some default fonts that will usually be used
    lo_FontSmallBold = New Font(ao_BodyFont.Name, 7, FontStyle.Bold)

    With ao_Control.Surface

      ' Same option rule as page 1: only FormOnly and FormAndData draw the artwork.
      Select Case ao_Control.PrintOption

        Case PrintOption.FormOnly, PrintOption.FormAndData
          'Print the Form

          'Illinois Department of Employment Security

          lo_Font = NextFont(lo_Font, New Font("Arial", 6.7, FontStyle.Regular))
          ' The form identifiers are stacked at x+48 on rows 10 units apart (70, 80, 90).
          lf_XTo = lf_XFrom + 48
          lf_YTo = lf_YFrom + 70
          .DrawString("UI-40A (Rev 5/98)", lo_Font, lo_BrushB, lf_XTo, lf_YTo)
          lf_XTo = lf_XFrom + 48
          lf_YTo = lf_YFrom + 80
          .DrawString("IL 427-0380", lo_Font, lo_BrushB, lf_XTo, lf_YTo)
          lf_XTo = lf_XFrom + 48
          lf_YTo = lf_YFrom + 90
          .DrawString("Stock No. 4292", lo_Font, lo_BrushB, lf_XTo, lf_YTo)

          lo_Font = NextFont(lo_Font, New Font("Arial", 7.4, FontStyle.Bold))
          lf_XTo = lf_XFrom + 395
          lf_YTo = lf_YFrom + 70
          .DrawString("ILLINOIS", lo_Font, lo_BrushB, lf_XTo, lf_YTo)
          lf_XTo = lf_XFrom + 265
          lf_YTo = lf_YFrom + 82
          .DrawString("EMPLOYER'S REPORT OF WAGES PAID TO EACH WORKER", lo_Font, lo_BrushB, lf_XTo, lf_YTo)
          lf_XTo = lf_XFrom + 358
          lf_YTo = lf_YFrom + 94
          .DrawString("CONTINUATION SHEET", lo_Font, lo_BrushB, lf_XTo, lf_YTo)

          lo_Font = NextFont(lo_Font, New Font("Arial", 6.7, FontStyle.Regular))
          lf_XTo = lf_XFrom + 610
          lf_YTo = lf_YFrom + 80
          .DrawString("Department of Employment Security", lo_Font, lo_BrushB, lf_XTo, lf_YTo)
          lo_Font = NextFont(lo_Font, New Font("Arial", 7.4, FontStyle.Bold))
          lf_XTo = lf_XFrom + 651
          lf_YTo = lf_YFrom + 92
          .DrawString("REVENUE BUREAU", lo_Font, lo_BrushB, lf_XTo, lf_YTo)

          'Print the Agency's data information
          lf_XTo = lf_XFrom + 40
          lf_YTo = lf_YFrom + 120
          ' Heavy rules at y+120, y+282 and y+344 span x+40 to x+790. The vertical at x+493 from
          ' y+120 to y+283 splits the employer block on the left from the date, page and
          ' plant-code cells on the right.
          .DrawLine(lo_PenW, lf_XTo, lf_YTo, lf_XTo + 750, lf_YTo)

          lo_Font = NextFont(lo_Font, New Font("Arial", 7.4, FontStyle.Bold))
          lf_XTo = lf_XFrom + 50
          lf_YTo = lf_YFrom + 130
          .DrawString("ACCOUNT NUMBER", lo_Font, lo_BrushB, lf_XTo, lf_YTo)

          lf_XTo = lf_XFrom + 153
          lf_YTo = lf_YFrom + 140
          ' This underline runs from x+153 to x+341 at y+140; the data pass prints StateAccountUI
          ' at x+185, y+125, just above it.
          .DrawLine(lo_PenW, lf_XTo, lf_YTo, lf_XTo + 188, lf_YTo)

          lf_XTo = lf_XFrom + 40
          lf_YTo = lf_YFrom + 282
          .DrawLine(lo_PenW, lf_XTo, lf_YTo, lf_XTo + 750, lf_YTo)

          lf_XTo = lf_XFrom + 493
          lf_YTo = lf_YFrom + 120
          .DrawLine(lo_PenW, lf_XTo, lf_YTo, lf_XTo, lf_YTo + 163)

          lo_Font = NextFont(lo_Font, New Font("Arial", 7, FontStyle.Bold))
          lf_XTo = lf_XFrom + 114
          lf_YTo = lf_YFrom + 240
          .DrawString("Enter here employer's name, address and Illinois Unemployment", lo_Font, lo_BrushB, lf_XTo, lf_YTo)
          lf_XTo = lf_XFrom + 114
          lf_YTo = lf_YFrom + 251
          .DrawString("Insurance Account No. exactly as shown on top of Form UI-3/40.", lo_Font, lo_BrushB, lf_XTo, lf_YTo)

          lf_XTo = lf_XFrom + 493
          lf_YTo = lf_YFrom + 156
          .DrawLine(lo_PenW, lf_XTo, lf_YTo, lf_XTo + 297, lf_YTo)

          lo_Font = NextFont(lo_Font, New Font("Arial", 6.4, FontStyle.Regular))
          lf_XTo = lf_XFrom + 500
          lf_YTo = lf_YFrom + 125
          .DrawString("Date", lo_Font, lo_BrushB, lf_XTo, lf_YTo)

          lf_XTo = lf_XFrom + 500
          lf_YTo = lf_YFrom + 134
          .DrawString("Quarter", lo_Font, lo_BrushB, lf_XTo, lf_YTo)

          lf_XTo = lf_XFrom + 500
          lf_YTo = lf_YFrom + 143
          .DrawString("Ended", lo_Font, lo_BrushB, lf_XTo, lf_YTo)

          ' The vertical at x+662 divides the strip above y+156 into the Date Quarter Ended cell
          ' and the Page Number cell. The data pass prints the end date at x+550 and ai_Page at
          ' x+730, both on y+130.
          lf_XTo = lf_XFrom + 662
          lf_YTo = lf_YFrom + 120
          .DrawLine(lo_PenW, lf_XTo, lf_YTo, lf_XTo, lf_YTo + 36)

          lo_Font = NextFont(lo_Font, New Font("Arial", 6.4, FontStyle.Regular))
          lf_XTo = lf_XFrom + 670
          lf_YTo = lf_YFrom + 125
          .DrawString("Page", lo_Font, lo_BrushB, lf_XTo, lf_YTo)

          lf_XTo = lf_XFrom + 670
          lf_YTo = lf_YFrom + 135
          .DrawString("Number", lo_Font, lo_BrushB, lf_XTo, lf_YTo)

          lo_Font = NextFont(lo_Font, New Font("Arial", 7, FontStyle.Bold Or FontStyle.Italic))
          lf_XTo = lf_XFrom + 500
          lf_YTo = lf_YFrom + 176
          .DrawString("READ INSTRUCTIONS", lo_Font, lo_BrushB, lf_XTo, lf_YTo)
          lf_XTo = lf_XFrom + 500
          lf_YTo = lf_YFrom + 200
          .DrawString("Double space if possible.", lo_Font, lo_BrushB, lf_XTo, lf_YTo)

          lo_Font = NextFont(lo_Font, New Font("Arial", 7, FontStyle.Bold))
          lf_XTo = lf_XFrom + 500
          lf_YTo = lf_YFrom + 236
          .DrawString("FORM UI-3/40 MUST accompany this form.", lo_Font, lo_BrushB, lf_XTo, lf_YTo)

          lf_XTo = lf_XFrom + 685
          lf_YTo = lf_YFrom + 155
          ' The plant-code box spans x+685 to x+791 and y+155 to y+228. The data pass prints
          ' PlantCode at x+730, y+200, near the "No." blank drawn at y+212.
          .DrawLine(lo_PenW, lf_XTo, lf_YTo, lf_XTo, lf_YTo + 73)

          lf_XTo = lf_XFrom + 685
          lf_YTo = lf_YFrom + 228
          .DrawLine(lo_PenW, lf_XTo, lf_YTo, lf_XTo + 106, lf_YTo)
          lo_Font = NextFont(lo_Font, New Font("Arial", 7, FontStyle.Bold))
          lf_XTo = lf_XFrom + 705
          lf_YTo = lf_YFrom + 162
          .DrawString("PLANT CODE", lo_Font, lo_BrushB, lf_XTo, lf_YTo)
          lf_XTo = lf_XFrom + 692
          lf_YTo = lf_YFrom + 212
          .DrawString("No. _____________", lo_Font, lo_BrushB, lf_XTo, lf_YTo)

          lf_XTo = lf_XFrom + 40
          lf_YTo = lf_YFrom + 344
          .DrawLine(lo_PenW, lf_XTo, lf_YTo, lf_XTo + 750, lf_YTo)

          lf_XTo = lf_XFrom + 230
          lf_YTo = lf_YFrom + 282
          ' Column verticals at x+230 and x+500 run 670 units from y+282 to y+952, meeting the
          ' heavy rule at y+951 that tops the total strip.
          .DrawLine(lo_PenW, lf_XTo, lf_YTo, lf_XTo, lf_YTo + 670)
          lf_XTo = lf_XFrom + 500
          lf_YTo = lf_YFrom + 282
          .DrawLine(lo_PenW, lf_XTo, lf_YTo, lf_XTo, lf_YTo + 670)

          lo_Font = NextFont(lo_Font, New Font("Arial", 7.5, FontStyle.Bold))
          lf_XTo = lf_XFrom + 80
          lf_YTo = lf_YFrom + 288
          .DrawString("Workers Social Security", lo_Font, lo_BrushB, lf_XTo, lf_YTo)
          lf_XTo = lf_XFrom + 97
          lf_YTo = lf_YFrom + 300
          .DrawString("Account Number", lo_Font, lo_BrushB, lf_XTo, lf_YTo)

          lf_XTo = lf_XFrom + 133
          lf_YTo = lf_YFrom + 312
          .DrawString("8", lo_Font, lo_BrushB, lf_XTo, lf_YTo)

          lf_XTo = lf_XFrom + 80
          lf_YTo = lf_YFrom + 324
          .DrawString("000", lo_Font, lo_BrushB, lf_XTo, lf_YTo)
          lf_XTo = lf_XFrom + 130
          lf_YTo = lf_YFrom + 324
          .DrawString("00", lo_Font, lo_BrushB, lf_XTo, lf_YTo)
          lf_XTo = lf_XFrom + 163
          lf_YTo = lf_YFrom + 324
          .DrawString("0000", lo_Font, lo_BrushB, lf_XTo, lf_YTo)

          lf_XTo = lf_XFrom + 315
          lf_YTo = lf_YFrom + 288
          .DrawString("NAME OF WORKER", lo_Font, lo_BrushB, lf_XTo, lf_YTo)
          lf_XTo = lf_XFrom + 332
          lf_YTo = lf_YFrom + 300
          .DrawString("(Type or Print)", lo_Font, lo_BrushB, lf_XTo, lf_YTo)

          lf_XTo = lf_XFrom + 360
          lf_YTo = lf_YFrom + 312
          .DrawString("9", lo_Font, lo_BrushB, lf_XTo, lf_YTo)

          lf_XTo = lf_XFrom + 238
          lf_YTo = lf_YFrom + 324
          .DrawString("(First and Initial)", lo_Font, lo_BrushB, lf_XTo, lf_YTo)
          lf_XTo = lf_XFrom + 465
          lf_YTo = lf_YFrom + 324
          .DrawString("(Last)", lo_Font, lo_BrushB, lf_XTo, lf_YTo)

          lf_XTo = lf_XFrom + 530
          lf_YTo = lf_YFrom + 288
          .DrawString("TOTAL Wages Paid", lo_Font, lo_BrushB, lf_XTo, lf_YTo)
          lf_XTo = lf_XFrom + 508
          lf_YTo = lf_YFrom + 300
          .DrawString("(Include Non-Taxable Wages)", lo_Font, lo_BrushB, lf_XTo, lf_YTo)

          lf_XTo = lf_XFrom + 570
          lf_YTo = lf_YFrom + 312
          .DrawString("10", lo_Font, lo_BrushB, lf_XTo, lf_YTo)

          lf_XTo = lf_XFrom + 508
          lf_YTo = lf_YFrom + 324
          .DrawString("Dollars", lo_Font, lo_BrushB, lf_XTo, lf_YTo)
          lf_XTo = lf_XFrom + 615
          lf_YTo = lf_YFrom + 324
          .DrawString("Cents", lo_Font, lo_BrushB, lf_XTo, lf_YTo)

          ' Draws 17 rows of writing lines (li_Lp 0 to 16) at a 33.1 pitch from y+384, so the last
          ' lies at 384 + 16 × 33.1 = 913.6. Each row has three segments (x+40 to 214, 243 to 490,
          ' 510 to 735), leaving gaps where the column verticals at x+230 and x+500 pass. Employee
          ' row n is printed at y+361 + n × 33.1, 23 units above line n.
          For li_Lp = 0 To 16
            lf_YTo = lf_YFrom + 384 + (li_Lp * 33.1F)
            lf_XTo = lf_XFrom + 40
            .DrawLine(lo_PenS, lf_XTo, lf_YTo, lf_XTo + 174, lf_YTo)
            lf_XTo = lf_XFrom + 243
            .DrawLine(lo_PenS, lf_XTo, lf_YTo, lf_XTo + 247, lf_YTo)
            lf_XTo = lf_XFrom + 510
            .DrawLine(lo_PenS, lf_XTo, lf_YTo, lf_XTo + 225, lf_YTo)
          Next

          lf_XTo = lf_XFrom + 40
          lf_YTo = lf_YFrom + 951
          .DrawLine(lo_PenW, lf_XTo, lf_YTo, lf_XTo + 750, lf_YTo)

          lf_XTo = lf_XFrom + 40
          lf_YTo = lf_YFrom + 989
          .DrawLine(lo_PenW, lf_XTo, lf_YTo, lf_XTo + 750, lf_YTo)

          lf_XTo = lf_XFrom + 483
          lf_YTo = lf_YFrom + 951
          ' The total strip lies between the heavy rules at y+951 and y+989 and is split at x+483.
          ' The "$" is placed just past that split, and the data pass prints the page total at
          ' data y+965.
          .DrawLine(lo_PenW, lf_XTo, lf_YTo, lf_XTo, lf_YTo + 38)

          lo_Font = NextFont(lo_Font, New Font("Arial", 7.5, FontStyle.Bold))
          lf_XTo = lf_XFrom + 50
          lf_YTo = lf_YFrom + 972
          .DrawString("11. Total Wages Listed on this Page ____________________________________", lo_Font, lo_BrushB, lf_XTo, lf_YTo)
          lf_XTo = lf_XFrom + 490
          lf_YTo = lf_YFrom + 972
          .DrawString("$", lo_Font, lo_BrushB, lf_XTo, lf_YTo)

      End Select

      Select Case ao_Control.PrintOption

        ' Runs for every option except FormOnly, as on page 1.
        Case FormSupport.PrintOption.DataOnly, FormSupport.PrintOption.DataWithLabel, FormSupport.PrintOption.FormAndData
          'Print the data values onto the form

          ls_Data = ao_Data.SelectSingleNode("//CompanyIdentification/StateAccountUI").InnerText
          lf_XTo = lf_XData + 185
          lf_YTo = lf_YData + 125
          .DrawString(ls_Data, ao_BodyFont, lo_BrushB, lf_XTo, lf_YTo)

          ' The height of a single "X" in the body font sets the line spacing for the three
          ' employer lines, so they stay evenly spaced at any body font size. With a measured
          ' height of 14, the name, street and city lines land at y+160, y+174 and y+188.
          lo_SizeF = .MeasureString("X", ao_BodyFont)
          lf_ZeroHeight = lo_SizeF.Height


          lf_XTo = lf_XData + 75
          lf_YTo = lf_YData + 160
          ls_Data = ao_Data.SelectSingleNode("//CompanyIdentification/Company").InnerText.ToUpper
          .DrawString(ls_Data, ao_BodyFont, lo_BrushB, lf_XTo, lf_YTo)

          lo_Address = New cAddress
          lo_Address.Street1 = ao_Data.SelectSingleNode("//CompanyIdentification/Street1").InnerText.ToUpper
          lo_Address.Street2 = ao_Data.SelectSingleNode("//CompanyIdentification/Street2").InnerText.ToUpper
          lo_Address.City = ao_Data.SelectSingleNode("//CompanyIdentification/City").InnerText.ToUpper
          lo_Address.State = ao_Data.SelectSingleNode("//CompanyIdentification/State").InnerText.ToUpper
          lo_Address.PostalCode = ao_Data.SelectSingleNode("//CompanyIdentification/PostalCode").InnerText.ToUpper

          lf_XTo = lf_XData + 75
          lf_YTo = lf_YData + 160 + lf_ZeroHeight
          .DrawString(lo_Address.Lines2(0), ao_BodyFont, lo_BrushB, lf_XTo, lf_YTo)
          lf_XTo = lf_XData + 75
          lf_YTo = lf_YData + 160 + (lf_ZeroHeight * 2)
          .DrawString(lo_Address.Lines2(1), ao_BodyFont, lo_BrushB, lf_XTo, lf_YTo)

          ' Same implicit, culture-dependent date conversion and MM/dd/yyyy output as on page 1.
          ld_Date = ao_Data.SelectSingleNode("//ReportPeriod/EndDate").InnerText
          ls_Data = Format(ld_Date, "MM/dd/yyyy")
          lf_XTo = lf_XData + 550
          lf_YTo = lf_YData + 130
          .DrawString(ls_Data, ao_BodyFont, lo_BrushB, lf_XTo, lf_YTo)

          lf_XTo = lf_XData + 730
          lf_YTo = lf_YData + 130
          ' The page number comes from ai_Page itself, not from the data, so page 2 prints "2".
          .DrawString(ai_Page.ToString, ao_BodyFont, lo_BrushB, lf_XTo, lf_YTo)


          ' //AdditionalData/PlantCode must exist, because its InnerText is read directly.
          ls_Data = ao_Data.SelectSingleNode("//AdditionalData/PlantCode").InnerText
          lf_XTo = lf_XData + 730
          lf_YTo = lf_YData + 200
          .DrawString(ls_Data, ao_BodyFont, lo_BrushB, lf_XTo, lf_YTo)

          ' The employee list comes from the element named "Page" followed by ai_Page, such as
          ' //Page3 for page 3. If the document has no such element, SelectSingleNode returns
          ' Nothing and the SelectNodes call on it throws.
          lo_SubNode = ao_Data.SelectSingleNode("//Page" & ai_Page)
          li_Idx = 0
          lo_Nodes = lo_SubNode.SelectNodes("Employee")
          For Each lo_Node In lo_Nodes
            ' Rows use the 33.1 pitch of the writing lines: row 0 at y+361, row 2 at 361 + 66.2 =
            ' 427.2. As on page 1, the Employee count alone decides how many rows are drawn.
            lf_YTo = lf_YData + 361 + CSng(li_Idx * 33.1)

            ' Same 11-character SSN rule as page 1, drawn in the body font at x+80, 125 and 160,
            ' under the 000, 00 and 0000 headings at x+80, 130 and 163.
            ls_First = lo_Node.SelectSingleNode("SSAN").InnerText.Trim
            If ls_First.Trim.Length = 11 Then
              lf_XTo = lf_XData + 80
              .DrawString(ls_First.Substring(0, 3), ao_BodyFont, lo_BrushB, lf_XTo, lf_YTo)
              lf_XTo = lf_XData + 125
              .DrawString(ls_First.Substring(4, 2), ao_BodyFont, lo_BrushB, lf_XTo, lf_YTo)
              lf_XTo = lf_XData + 160
              .DrawString(ls_First.Substring(7, 4), ao_BodyFont, lo_BrushB, lf_XTo, lf_YTo)
            End If

            ' The name is built as on page 1 and drawn as one string from x+260 across the name
            ' column.
            ls_First = lo_Node.SelectSingleNode("FirstName").InnerText & " "
            If lo_Node.SelectSingleNode("MiddleName").InnerText.Length > 0 Then
              ls_First &= lo_Node.SelectSingleNode("MiddleName").InnerText.Substring(0, 1) & ". "
            End If
            ls_First &= lo_Node.SelectSingleNode("LastName").InnerText
            lf_XTo = lf_XData + 260
            .DrawString(ls_First, ao_BodyFont, lo_BrushB, lf_XTo, lf_YTo)

            ' Dollars are right-aligned to end at x+610 and the two cent characters start at
            ' x+625, under the Dollars and Cents headings. UIWages needs a "." followed by at
            ' least two characters, as on page 1.
            ls_Line = lo_Node.SelectSingleNode("UIWages").InnerText
            li_Pos = ls_Line.IndexOf(".")
            ls_Temp1 = ls_Line.Substring(0, li_Pos)
            lf_XTo = lf_XData + 610
            lo_SizeF = .MeasureString(ls_Temp1, ao_BodyFont)
            lf_XTo = lf_XTo - lo_SizeF.Width
            .DrawString(ls_Temp1, ao_BodyFont, lo_BrushB, lf_XTo, lf_YTo)
            ls_Temp1 = ls_Line.Substring(li_Pos + 1, 2)
            lf_XTo = lf_XData + 625
            .DrawString(ls_Temp1, ao_BodyFont, lo_BrushB, lf_XTo, lf_YTo)

            li_Idx += 1
          Next

          lf_YTo = lf_YData + 965
          ls_Line = lo_SubNode.SelectSingleNode("UIWages").InnerText
          li_Pos = ls_Line.IndexOf(".")
          ls_Temp1 = ls_Line.Substring(0, li_Pos)
          lf_XTo = lf_XData + 610
          lo_SizeF = .MeasureString(ls_Temp1, ao_BodyFont)
          lf_XTo = lf_XTo - lo_SizeF.Width
          .DrawString(ls_Temp1, ao_BodyFont, lo_BrushB, lf_XTo, lf_YTo)
          ls_Temp1 = ls_Line.Substring(li_Pos + 1, 2)
          lf_XTo = lf_XData + 625
          .DrawString(ls_Temp1, ao_BodyFont, lo_BrushB, lf_XTo, lf_YTo)

      End Select

    End With

    ' Same cleanup as page 1; lo_Font is Nothing when the form pass did not run.
    lo_PenN.Dispose()
    lo_PenW.Dispose()
    lo_PenS.Dispose()
    lo_BrushB.Dispose()
    lo_FontSmallBold.Dispose()
    If lo_Font IsNot Nothing Then lo_Font.Dispose()

  End Sub

  ''' <summary>
  ''' Disposes ao_Old when it is not Nothing and returns ao_New unchanged. Callers write lo_Font =
  ''' NextFont(lo_Font, New Font(...)), so one variable always holds the only live label font. The
  ''' first call in each routine passes Nothing, and the Dispose is skipped.
  ''' </summary>
  Private Shared Function NextFont(ByVal ao_Old As Font, ByVal ao_New As Font) As Font
    If ao_Old IsNot Nothing Then ao_Old.Dispose()
    Return ao_New
  End Function

End Class
