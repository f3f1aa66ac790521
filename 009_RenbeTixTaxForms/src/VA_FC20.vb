' Draws the FC-20 Virginia Employment Commission quarterly tax report onto a drawing surface that
' the caller supplies. It can draw the blank form artwork, the data values only, or both. A single
' shared Print routine makes two separate Select Case passes over the control's PrintOption. The
' first pass draws the fixed artwork (bars, headings, logos, grid, instructions and certification
' text) relative to FormOffset. The second pass reads values from the XML document and places them
' relative to DataOffset. When both are requested, the form is drawn first and the data lands on
' top of it, while one brush, one pen and one reused Font variable serve both passes.
Option Strict Off
Option Explicit On

Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing
Imports System.Xml
Imports System.Windows.Forms
Imports RenbeTix.FormSupport
Imports RenbeTix.CommonSupport

''' <summary>
''' Holds no state; all the work is done by the shared Print method, so callers invoke it on the
''' class without creating an instance.
''' </summary>
Public Class VA_FC20

  ''' <summary>
  ''' Renders one page onto ao_Control.Surface. ao_Control supplies the surface, both offsets and
  ''' the PrintOption, and ao_Data must contain every node the data pass selects. ao_BodyFont is
  ''' used for most data values and is neither created nor disposed here, so it stays owned by the
  ''' caller.
  ''' </summary>
  Public Shared Sub Print(ByVal ao_Control As FormSupport.FormControlType, ByVal ao_Data As XmlDocument, _
                          ByVal ao_BodyFont As Font)
    ' Description: FC-20, Virginia Quarterly Tax Report

    Dim lf_DataX As Single         ' Translated X coordinate for data
    Dim lf_DataY As Single         ' Translated Y coordinate for data
    Dim lf_TransX As Single        ' Translated X coordinate
    Dim lf_TransY As Single        ' Translated Y coordinate

    ' Calculate offsets to base printing
    lf_TransX = 0 + ao_Control.FormOffset.X + 1     ' hundredths of an inch
    ' The form origin is the caller's FormOffset plus a fixed 1 across and 9 down; for example, a
    ' FormOffset of (10, 20) gives an origin of (11, 29), and every piece of artwork below is
    ' placed at that origin plus a constant.
    lf_TransY = 0 + ao_Control.FormOffset.Y + 9     ' hundredths of an inch

    ' 7.5" X 10"
    lf_DataX = 0 + ao_Control.DataOffset.X + 1     ' hundredths of an inch
    ' Data gets its own origin, built the same way from DataOffset, so filled-in values can be
    ' shifted separately from the artwork; when the two offsets are equal, the two origins
    ' coincide and data constants can be compared directly with form constants.
    lf_DataY = 0 + ao_Control.DataOffset.Y + 9     ' hundredths of an inch

    Dim ldt_DateTemp As Date                ' General purpose date variable
    Dim lo_Bitmap As Bitmap
    Dim lo_Brush As Brush
    Dim lo_Font As Font
    ' Shared by every rectangle and rule in the form pass, and disposed in the clean-up at the
    ' end.
    Dim lo_Pen As Pen = New Pen(Color.Black)
    Dim lf_Height As Single
    Dim ls_ItemValue As String
    Dim lf_X As Single
    Dim lf_Y As Single
    ' Only the form pass creates this; it exists to lend its picture controls' images for the two
    ' logos.
    Dim lo_Image As frmImages               ' Entry form for support images
    Dim lo_Address As Support.cAddress
    Dim li_Index As Integer
    Dim lf_PrintWidth As Single
    Dim lo_Graphics As Graphics
    Dim lo_Size As SizeF

    ' The surface belongs to the caller; this method only draws on it and never disposes it, even
    ' though the local reference is cleared at the end.
    lo_Graphics = ao_Control.Surface
    ' One solid black brush fills the bars and paints every string in both passes.
    lo_Brush = New SolidBrush(Color.Black)

    ' Print the form, if necessary
    With ao_Control

      ' Form pass: runs only for FormOnly and FormAndData. For any other option, no artwork is
      ' drawn and lo_Font is still Nothing when the data pass begins.
      Select Case (.PrintOption)

        Case PrintOption.FormOnly, PrintOption.FormAndData

          ' Bar across the top
          lf_X = lf_TransX + 25
          lf_Y = lf_TransY + 10
          ' Filled bar 800 wide and 8 tall, starting 25 in from the form origin; the bottom bar
          ' near Y+1060 uses the same X and width, so the two frame the page.
          lo_Graphics.FillRectangle(lo_Brush, lf_X, lf_Y, 8 * 100, 8)

          ' Agency name
          lo_Font = New Font("Times New Roman", 12, FontStyle.Regular)
          ' DrawString treats the given point as the top-left corner of the text, so each X and Y
          ' pair below is a top-left anchor and not a baseline.
          lf_X = lf_TransX + 55
          lf_Y = lf_TransY + 32
          lo_Graphics.DrawString("VIRGINIA EMPLOYMENT COMMISSION", lo_Font, lo_Brush, lf_X, lf_Y)

          ' Form title
          lo_Font.Dispose()
          ' The previous Font is disposed before every new one is assigned, so only one Font
          ' object is alive at a time; keep this pattern when changing typefaces so no font is
          ' left for the finalizer.
          lo_Font = New Font("Times New Roman", 8, FontStyle.Regular)
          lf_X = lf_TransX + 95
          lf_Y = lf_TransY + 55
          lo_Graphics.DrawString("EMPLOYER'S QUARTERLY TAX REPORT", lo_Font, lo_Brush, lf_X, lf_Y)

          ' VEC return address box
          lf_X = lf_TransX + 380
          lf_Y = lf_TransY + 35
          ' Box 440 wide and 44 tall that encloses the two remittance rows drawn next; their text
          ' starts at X+386, 6 inside the box's left edge.
          lo_Graphics.DrawRectangle(lo_Pen, lf_X, lf_Y, 440, 44)

          ' VEC return address
          lo_Font.Dispose()
          lo_Font = New Font("Times New Roman", 8.7, FontStyle.Regular)
          lf_X = lf_TransX + 386
          lf_Y = lf_TransY + 41
          lo_Graphics.DrawString("If remitting payment:", lo_Font, lo_Brush, lf_X, lf_Y)
          ' Each caption and its address share a Y so they form one row; captions start at X+386
          ' and addresses at X+530, and the second row is 17 lower.
          lf_X = lf_TransX + 530
          lf_Y = lf_TransY + 41
          lo_Graphics.DrawString("VEC, PO BOX 27483, Richmond, VA 23261-7483", lo_Font, lo_Brush, lf_X, lf_Y)
          lf_X = lf_TransX + 386
          lf_Y = lf_TransY + 58
          lo_Graphics.DrawString("If no payment:", lo_Font, lo_Brush, lf_X, lf_Y)
          lf_X = lf_TransX + 530
          lf_Y = lf_TransY + 58
          lo_Graphics.DrawString("VEC, PO BOX 1174, Richmond, VA 23218-1174", lo_Font, lo_Brush, lf_X, lf_Y)

          ' VEC logo
          lo_Image = New frmImages
          ' New Bitmap makes a separate bitmap from the picture, so MakeTransparent, which turns
          ' white pixels transparent, changes only that bitmap; the transparency keeps the logo's
          ' white background from covering anything drawn beneath it.
          lo_Bitmap = New Bitmap(lo_Image.picVA_VEC_Logo.Image)
          lo_Bitmap.MakeTransparent(Color.White)
          lf_X = lf_TransX + 55
          lf_Y = lf_TransY + 85
          ' Passing a width and height makes DrawImage scale the bitmap into an 80 by 80 area,
          ' whatever its own pixel size.
          lo_Graphics.DrawImage(lo_Bitmap, lf_X, lf_Y, 80, 80)
          ' Each bitmap is disposed right after drawing, but the support form is kept until both
          ' logos are done because the second bitmap is also built from one of its controls.
          lo_Bitmap.Dispose()

          ' Workforce logo
          lo_Bitmap = New Bitmap(lo_Image.picVA_Workforce.Image)
          lo_Bitmap.MakeTransparent(Color.White)
          lf_X = lf_TransX + 180
          lf_Y = lf_TransY + 85
          ' Scaled into 175 by 80 and placed 125 to the right of the first logo, on the same row.
          lo_Graphics.DrawImage(lo_Bitmap, lf_X, lf_Y, 175, 80)
          lo_Bitmap.Dispose()
          lo_Image.Dispose()

          ' EMPLOYER'S NAME AND ADDRESS box
          lo_Font.Dispose()
          lo_Font = New Font("Arial", 9, FontStyle.Regular)
          lf_X = lf_TransX + 55
          lf_Y = lf_TransY + 182
          lo_Graphics.DrawString("EMPLOYER NAME AND ANDRESS", lo_Font, lo_Brush, lf_X, lf_Y)

          lf_X = lf_TransX + 55
          lf_Y = lf_TransY + 200
          ' Address box 306 wide and 131 tall; the data pass prints the company name at DataX+65,
          ' DataY+210 and stacks the address lines under it, which falls inside this box when the
          ' offsets match.
          lo_Graphics.DrawRectangle(lo_Pen, lf_X, lf_Y, 306, 131)

          ' Instruction for supplying quarter and year
          lo_Font.Dispose()
          lo_Font = New Font("Arial", 10, FontStyle.Bold)
          lf_X = lf_TransX + 55
          lf_Y = lf_TransY + 340
          lo_Graphics.DrawString("TAX REPORT FOR QUARTER ENDING:", lo_Font, lo_Brush, lf_X, lf_Y)

          lo_Font.Dispose()
          lo_Font = New Font("Arial", 9, FontStyle.Bold)
          lf_X = lf_TransX + 340
          lf_Y = lf_TransY + 342
          lo_Graphics.DrawString("Calendar Qtr. Ending, if different:", lo_Font, lo_Brush, lf_X, lf_Y)
          ' Box for supplying qtr year
          lf_X = lf_TransX + 348
          lf_Y = lf_TransY + 364
          ' Empty box 211 by 24 under the "if different" caption; the data pass writes nothing
          ' into it.
          lo_Graphics.DrawRectangle(lo_Pen, lf_X, lf_Y, 211, 24)

          ' Instruction for supplying due date
          lo_Font.Dispose()
          lo_Font = New Font("Arial", 10, FontStyle.Bold)
          lf_X = lf_TransX + 566
          lf_Y = lf_TransY + 340
          lo_Graphics.DrawString("TO AVOID PENALTY, FILE REPORT BY:", lo_Font, lo_Brush, lf_X, lf_Y)

          ' Main Body
          lf_X = lf_TransX + 55
          lf_Y = lf_TransY + 400
          ' Outer frame of the main grid, 765 wide and 410 tall, spanning X+55 to X+820 and Y+400
          ' to Y+810; every rule below stays within these bounds.
          lo_Graphics.DrawRectangle(lo_Pen, lf_X, lf_Y, 765, 410)
          lf_Y = lf_TransY + 420
          ' This header divider stops after 685, at X+740, where the TAX RATE column's vertical
          ' rule begins, so the rate heading and value share one undivided cell 40 tall.
          lo_Graphics.DrawLine(lo_Pen, lf_X, lf_Y, lf_X + 685, lf_Y)
          lf_Y = lf_TransY + 440
          lo_Graphics.DrawLine(lo_Pen, lf_X, lf_Y, lf_X + 765, lf_Y)
          lf_Y = lf_TransY + 460
          ' Rules that start 510 in (at X+565) cross only the right-hand amount column: this one
          ' closes the month-headings row, and the one at Y+515 closes the DOLLARS/CENTS row.
          lo_Graphics.DrawLine(lo_Pen, lf_X + 510, lf_Y, lf_X + 765, lf_Y)
          lf_Y = lf_TransY + 490
          lo_Graphics.DrawLine(lo_Pen, lf_X, lf_Y, lf_X + 765, lf_Y)
          lf_Y = lf_TransY + 515
          lo_Graphics.DrawLine(lo_Pen, lf_X + 510, lf_Y, lf_X + 765, lf_Y)
          lf_Y = lf_TransY + 540
          ' From here down, the rules start 80 in, at the X+135 vertical line, so the lettered
          ' A./B. column stays open while each numbered item of section B gets its own cell.
          lo_Graphics.DrawLine(lo_Pen, lf_X + 80, lf_Y, lf_X + 765, lf_Y)
          lf_Y = lf_TransY + 590
          lo_Graphics.DrawLine(lo_Pen, lf_X + 80, lf_Y, lf_X + 765, lf_Y)
          lf_Y = lf_TransY + 610
          lo_Graphics.DrawLine(lo_Pen, lf_X + 80, lf_Y, lf_X + 765, lf_Y)
          lf_Y = lf_TransY + 630
          lo_Graphics.DrawLine(lo_Pen, lf_X + 80, lf_Y, lf_X + 765, lf_Y)
          lf_Y = lf_TransY + 680
          lo_Graphics.DrawLine(lo_Pen, lf_X + 80, lf_Y, lf_X + 765, lf_Y)
          lf_Y = lf_TransY + 715
          lo_Graphics.DrawLine(lo_Pen, lf_X + 80, lf_Y, lf_X + 765, lf_Y)
          lf_Y = lf_TransY + 735
          lo_Graphics.DrawLine(lo_Pen, lf_X + 80, lf_Y, lf_X + 765, lf_Y)
          lf_Y = lf_TransY + 770
          lo_Graphics.DrawLine(lo_Pen, lf_X + 80, lf_Y, lf_X + 765, lf_Y)

          ' Every vertical rule starts at the frame top, Y+400. The rules at X+135 and X+565 run
          ' the full 410 height and separate the letter column, the instruction text and the
          ' amount column; the others only split the 40-tall identification header or the month
          ' row.
          lf_Y = lf_TransY + 400
          lf_X = lf_TransX + 135
          lo_Graphics.DrawLine(lo_Pen, lf_X, lf_Y, lf_X, lf_Y + 410)
          lf_X = lf_TransX + 250
          lo_Graphics.DrawLine(lo_Pen, lf_X, lf_Y, lf_X, lf_Y + 40)
          lf_X = lf_TransX + 365
          lo_Graphics.DrawLine(lo_Pen, lf_X, lf_Y, lf_X, lf_Y + 40)
          lf_X = lf_TransX + 460
          ' Starts 20 down, so it divides only the lower half of the header beneath the VEC USE
          ' ONLY heading.
          lo_Graphics.DrawLine(lo_Pen, lf_X, lf_Y + 20, lf_X, lf_Y + 40)
          lf_X = lf_TransX + 565
          lo_Graphics.DrawLine(lo_Pen, lf_X, lf_Y, lf_X, lf_Y + 410)
          lf_X = lf_TransX + 650
          ' This rule and the one at X+745 run only from Y+440 to Y+460, splitting the
          ' month-headings row into three cells that hold the three employee counts.
          lo_Graphics.DrawLine(lo_Pen, lf_X, lf_Y + 40, lf_X, lf_Y + 60)
          lf_X = lf_TransX + 740
          lo_Graphics.DrawLine(lo_Pen, lf_X, lf_Y, lf_X, lf_Y + 40)
          lf_X = lf_TransX + 745
          lo_Graphics.DrawLine(lo_Pen, lf_X, lf_Y + 40, lf_X, lf_Y + 60)

          lo_Font.Dispose()
          lo_Font = New Font("Arial", 9, FontStyle.Bold)
          lf_Y = lf_TransY + 403
          lf_X = lf_TransX + 60
          ' Header captions all sit at Y+403, three below the frame top, and each X places its
          ' caption within one header cell.
          lo_Graphics.DrawString("INDUSTRY", lo_Font, lo_Brush, lf_X, lf_Y)
          lf_X = lf_TransX + 175
          lo_Graphics.DrawString("AREA", lo_Font, lo_Brush, lf_X, lf_Y)
          lf_X = lf_TransX + 260
          lo_Graphics.DrawString("ACCOUNT NO.", lo_Font, lo_Brush, lf_X, lf_Y)
          lf_X = lf_TransX + 415
          lo_Graphics.DrawString("VEC USE ONLY", lo_Font, lo_Brush, lf_X, lf_Y)
          lf_X = lf_TransX + 610
          lo_Graphics.DrawString("FEDERAL I.D.", lo_Font, lo_Brush, lf_X, lf_Y)
          lf_X = lf_TransX + 745
          lo_Graphics.DrawString("TAX RATE", lo_Font, lo_Brush, lf_X, lf_Y)

          lf_Y = lf_TransY + 443
          lf_X = lf_TransX + 575
          ' Month captions sit in the row bounded by Y+440 and Y+460, one per cell created by the
          ' short rules at X+650 and X+745.
          lo_Graphics.DrawString("1st Month", lo_Font, lo_Brush, lf_X, lf_Y)
          lf_X = lf_TransX + 662
          lo_Graphics.DrawString("2nd Month", lo_Font, lo_Brush, lf_X, lf_Y)
          lf_X = lf_TransX + 751
          lo_Graphics.DrawString("3rd Month", lo_Font, lo_Brush, lf_X, lf_Y)

          lo_Font.Dispose()
          lo_Font = New Font("Arial", 9, FontStyle.Regular)
          lf_X = lf_TransX + 60
          lf_Y = lf_TransY + 443
          lo_Graphics.DrawString("A.", lo_Font, lo_Brush, lf_X, lf_Y)
          lf_X = lf_TransX + 143
          lf_Y = lf_TransY + 443
          lo_Graphics.DrawString("For each month, report the total number of covered employees (full- and", lo_Font, lo_Brush, lf_X, lf_Y)
          lf_Y = lf_TransY + 458
          lo_Graphics.DrawString("part-time) who worked during, or received pay for, any part of the payroll", lo_Font, lo_Brush, lf_X, lf_Y)
          lf_Y = lf_TransY + 473
          lo_Graphics.DrawString("period which includes the 12th of the month. If none, enter zero (0).", lo_Font, lo_Brush, lf_X, lf_Y)

          lf_X = lf_TransX + 60
          lf_Y = lf_TransY + 493
          lo_Graphics.DrawString("B.", lo_Font, lo_Brush, lf_X, lf_Y)
          lf_X = lf_TransX + 143
          lf_Y = lf_TransY + 493
          lo_Graphics.DrawString("1.", lo_Font, lo_Brush, lf_X, lf_Y)
          lf_X = lf_TransX + 156
          lf_Y = lf_TransY + 493
          lo_Graphics.DrawString("TOTAL WAGES paid this quarter. (Must equal total on payroll). If no", lo_Font, lo_Brush, lf_X, lf_Y)
          lf_Y = lf_TransY + 508
          lo_Graphics.DrawString("wages were paid during this quarter, enter ''numerical zeros (00) on", lo_Font, lo_Brush, lf_X, lf_Y)
          lf_Y = lf_TransY + 523
          lo_Graphics.DrawString("line 1, 3, & 4 and return this form.", lo_Font, lo_Brush, lf_X, lf_Y)
          lf_X = lf_TransX + 570
          lf_Y = lf_TransY + 493
          ' DOLLARS and CENTS head the amount column in the row closed by the rule at Y+515; the
          ' data values below are right-aligned under this column.
          lo_Graphics.DrawString("DOLLARS", lo_Font, lo_Brush, lf_X, lf_Y)
          lf_X = lf_TransX + 763
          lf_Y = lf_TransY + 493
          lo_Graphics.DrawString("CENTS", lo_Font, lo_Brush, lf_X, lf_Y)

          lf_X = lf_TransX + 143
          lf_Y = lf_TransY + 543
          lo_Graphics.DrawString("2.", lo_Font, lo_Brush, lf_X, lf_Y)
          lf_X = lf_TransX + 156
          lf_Y = lf_TransY + 543
          lo_Graphics.DrawString("WAGES paid during quarter to each employee in excess of $8,000,", lo_Font, lo_Brush, lf_X, lf_Y)
          lf_Y = lf_TransY + 558
          lo_Graphics.DrawString("since January 1. Precede this number with a minus sign, not to exceed", lo_Font, lo_Brush, lf_X, lf_Y)
          lf_Y = lf_TransY + 573
          lo_Graphics.DrawString("Line B. 1.", lo_Font, lo_Brush, lf_X, lf_Y)

          lf_X = lf_TransX + 143
          lf_Y = lf_TransY + 593
          lo_Graphics.DrawString("3.", lo_Font, lo_Brush, lf_X, lf_Y)
          lf_X = lf_TransX + 156
          lf_Y = lf_TransY + 593
          lo_Graphics.DrawString("WAGES subject to tax. (Line 1 minus Line 2)", lo_Font, lo_Brush, lf_X, lf_Y)

          lf_X = lf_TransX + 143
          lf_Y = lf_TransY + 613
          lo_Graphics.DrawString("4.", lo_Font, lo_Brush, lf_X, lf_Y)
          lf_X = lf_TransX + 156
          lf_Y = lf_TransY + 613
          lo_Graphics.DrawString("TAX (Multiply total of Line 3 by tax rate shown above)", lo_Font, lo_Brush, lf_X, lf_Y)

          lf_X = lf_TransX + 143
          lf_Y = lf_TransY + 633
          lo_Graphics.DrawString("5.", lo_Font, lo_Brush, lf_X, lf_Y)
          lf_X = lf_TransX + 156
          lf_Y = lf_TransY + 633
          ' Item 5's caption takes three rows at 15 apart, which is why its cell between the rules
          ' at Y+630 and Y+680 is taller than its neighbours.
          lo_Graphics.DrawString("ACCOUNT BALANCE: For current account status, call toll-free 1-800-", lo_Font, lo_Brush, lf_X, lf_Y)
          lf_Y = lf_TransY + 648
          lo_Graphics.DrawString("897-5630. If a debit, add to Total Due at line 8. If a credit, subtract from", lo_Font, lo_Brush, lf_X, lf_Y)
          lf_Y = lf_TransY + 663
          lo_Graphics.DrawString("Total Due at line 8.", lo_Font, lo_Brush, lf_X, lf_Y)

          lf_X = lf_TransX + 143
          lf_Y = lf_TransY + 683
          lo_Graphics.DrawString("6.", lo_Font, lo_Brush, lf_X, lf_Y)
          lf_X = lf_TransX + 156
          lf_Y = lf_TransY + 683
          lo_Graphics.DrawString("INTEREST--COMPUTED ON TAX (Line 4)--at rate of 1.5% per month", lo_Font, lo_Brush, lf_X, lf_Y)
          lf_Y = lf_TransY + 698
          lo_Graphics.DrawString("from due date.", lo_Font, lo_Brush, lf_X, lf_Y)

          lf_X = lf_TransX + 143
          lf_Y = lf_TransY + 718
          lo_Graphics.DrawString("7.", lo_Font, lo_Brush, lf_X, lf_Y)
          lf_X = lf_TransX + 156
          lf_Y = lf_TransY + 718
          lo_Graphics.DrawString("PENALTY--$75 for each report filed after due date. (See instructions)", lo_Font, lo_Brush, lf_X, lf_Y)

          lf_X = lf_TransX + 143
          lf_Y = lf_TransY + 738
          lo_Graphics.DrawString("8.", lo_Font, lo_Brush, lf_X, lf_Y)
          lf_X = lf_TransX + 156
          lf_Y = lf_TransY + 738
          lo_Graphics.DrawString("TOTAL DUE--if line 5 is a debit, add lines 4, 5, 6, & 7. If line 5 is a", lo_Font, lo_Brush, lf_X, lf_Y)
          lf_Y = lf_TransY + 751
          ' Item 8 steps 13 rather than 15, so both of its rows fit between the rules at Y+735 and
          ' Y+770.
          lo_Graphics.DrawString("credit, add lines 4, 6, & 7 and subtract line 5.", lo_Font, lo_Brush, lf_X, lf_Y)

          lf_X = lf_TransX + 143
          lf_Y = lf_TransY + 773
          lo_Graphics.DrawString("9.", lo_Font, lo_Brush, lf_X, lf_Y)
          lf_X = lf_TransX + 156
          lf_Y = lf_TransY + 773
          lo_Graphics.DrawString("AMOUNT ENCLOSED--Total amount of check; if no check, leave", lo_Font, lo_Brush, lf_X, lf_Y)
          lf_Y = lf_TransY + 788
          lo_Graphics.DrawString("blank.", lo_Font, lo_Brush, lf_X, lf_Y)

          ' Certification
          lo_Font.Dispose()
          lo_Font = New Font("Arial", 9, FontStyle.Bold)
          lf_X = lf_TransX + 390
          lf_Y = lf_TransY + 825
          ' The certification heading sits below the frame bottom at Y+810, and its 8-point body
          ' lines follow 12 apart.
          lo_Graphics.DrawString("CERTIFICATION", lo_Font, lo_Brush, lf_X, lf_Y)

          lo_Font.Dispose()
          lo_Font = New Font("Arial", 8, FontStyle.Regular)
          lf_X = lf_TransX + 55
          lf_Y = lf_TransY + 840
          lo_Graphics.DrawString("I (or we) certify that the information contained in this report, required by the Virginia Unemployment Compensation Act, is true and correct; and that no", lo_Font, lo_Brush, lf_X, lf_Y)
          lf_X = lf_TransX + 55
          lf_Y = lf_TransY + 852
          lo_Graphics.DrawString("part of the tax reported was, or is to be, deducted from the worker's wages. In the event any unemployment tax or reimbursable payments are unpaid on", lo_Font, lo_Brush, lf_X, lf_Y)
          lf_X = lf_TransX + 55
          lf_Y = lf_TransY + 864
          lo_Graphics.DrawString("the date they are due and payable, I am (or we are) liable for any late penalty, interest, as well as all fees and civil action costs incurred in their collection,", lo_Font, lo_Brush, lf_X, lf_Y)
          lf_X = lf_TransX + 55
          lf_Y = lf_TransY + 876
          lo_Graphics.DrawString("in addition to the unpaid taxes or reimburseable payments.", lo_Font, lo_Brush, lf_X, lf_Y)

          ' Sign line and title
          lo_Font.Dispose()
          lo_Font = New Font("Arial", 9, FontStyle.Regular)
          lf_X = lf_TransX + 55
          lf_Y = lf_TransY + 922
          ' Signature, Title and Date each get a rule at Y+922 with the caption one unit below it;
          ' the data pass fills only the title above its rule and leaves the signature and date
          ' blank.
          lo_Graphics.DrawLine(lo_Pen, lf_X, lf_Y, lf_X + 340, lf_Y)
          lf_X = lf_TransX + 55
          lf_Y = lf_TransY + 923
          lo_Graphics.DrawString("Signature", lo_Font, lo_Brush, lf_X, lf_Y)

          lf_X = lf_TransX + 423
          lf_Y = lf_TransY + 922
          lo_Graphics.DrawLine(lo_Pen, lf_X, lf_Y, lf_X + 200, lf_Y)
          lf_X = lf_TransX + 438
          lf_Y = lf_TransY + 923
          lo_Graphics.DrawString("Title", lo_Font, lo_Brush, lf_X, lf_Y)

          lf_X = lf_TransX + 656
          lf_Y = lf_TransY + 922
          lo_Graphics.DrawLine(lo_Pen, lf_X, lf_Y, lf_X + 155, lf_Y)
          lf_X = lf_TransX + 666
          lf_Y = lf_TransY + 923
          lo_Graphics.DrawString("Date", lo_Font, lo_Brush, lf_X, lf_Y)

          lf_X = lf_TransX + 55
          lf_Y = lf_TransY + 978
          ' The two telephone rules at Y+978 take the signatory's and preparer's numbers, which
          ' the data pass prints at Y+959, above these lines.
          lo_Graphics.DrawLine(lo_Pen, lf_X, lf_Y, lf_X + 362, lf_Y)
          lf_X = lf_TransX + 55
          lf_Y = lf_TransY + 979
          lo_Graphics.DrawString("Employer's telephone number", lo_Font, lo_Brush, lf_X, lf_Y)

          lf_X = lf_TransX + 460
          lf_Y = lf_TransY + 978
          lo_Graphics.DrawLine(lo_Pen, lf_X, lf_Y, lf_X + 350, lf_Y)
          lf_X = lf_TransX + 475
          lf_Y = lf_TransY + 979
          lo_Graphics.DrawString("Bookkeeper's telephone number", lo_Font, lo_Brush, lf_X, lf_Y)

          ' Fine print
          lo_Font.Dispose()
          lo_Font = New Font("Times New Roman", 8.5, FontStyle.Italic)
          lf_X = lf_TransX + 310
          lf_Y = lf_TransY + 1013
          lo_Graphics.DrawString("Equal Opportunity Employer/Program. Auxiliary", lo_Font, lo_Brush, lf_X, lf_Y)
          lf_X = lf_TransX + 322
          lf_Y = lf_TransY + 1028
          lo_Graphics.DrawString("aids and services are available upon request to", lo_Font, lo_Brush, lf_X, lf_Y)
          lf_X = lf_TransX + 367
          lf_Y = lf_TransY + 1043
          lo_Graphics.DrawString("individuals with disabilities", lo_Font, lo_Brush, lf_X, lf_Y)

          ' Form ID
          lo_Font.Dispose()
          lo_Font = New Font("Arial", 9, FontStyle.Bold)
          lf_X = lf_TransX + 665
          lf_Y = lf_TransY + 1043
          ' The form identifier sits on the same row as the last fine-print line, at the
          ' right-hand side.
          lo_Graphics.DrawString("FORM VEC-FC-20 (2/06)", lo_Font, lo_Brush, lf_X, lf_Y)


          ' Bar across the bottom
          lf_X = lf_TransX + 25
          lf_Y = lf_TransY + 1060
          ' The bottom bar is 6 tall against the top bar's 8, and it shares the top bar's X and
          ' width.
          lo_Graphics.FillRectangle(lo_Brush, lf_X, lf_Y, 8 * 100, 6)

      End Select

    End With

    ' Print the data, if desired
    With ao_Control

      ' Data pass: runs for DataOnly, DataWithLabel and FormAndData, while FormOnly ends after the
      ' artwork. Every SelectSingleNode below must find its node, since a missing node returns
      ' Nothing and reading InnerText then throws, ending the page part-way.
      Select Case (.PrintOption)

        Case PrintOption.DataOnly, PrintOption.DataWithLabel, PrintOption.FormAndData

          ' Calculate some general printing constants
          lf_Height = lo_Graphics.MeasureString("X", ao_BodyFont).Height

          '***********************************************************************
          '* Employer's name and address
          '***********************************************************************
          lf_X = lf_DataX + 65
          ' The name goes 10 right of and 10 below the address box's top-left corner when the two
          ' offsets match; lf_Height, measured from one character in the body font, is the line
          ' step used for the address rows.
          lf_Y = lf_DataY + 210
          ls_ItemValue = ao_Data.SelectSingleNode("//CompanyIdentification/Company").InnerText.ToUpper
          lo_Graphics.DrawString(ls_ItemValue, ao_BodyFont, lo_Brush, lf_X, lf_Y)

          ' Prepare company's address
          lo_Address = New Support.cAddress
          ' Each address part is upper-cased like the name and set on cAddress, whose Lines array
          ' is then printed one entry per row.
          lo_Address.Street1 = ao_Data.SelectSingleNode("//CompanyIdentification/Street1").InnerText.ToUpper
          lo_Address.Street2 = ao_Data.SelectSingleNode("//CompanyIdentification/Street2").InnerText.ToUpper
          lo_Address.City = ao_Data.SelectSingleNode("//CompanyIdentification/City").InnerText.ToUpper
          lo_Address.State = ao_Data.SelectSingleNode("//CompanyIdentification/State").InnerText.ToUpper
          lo_Address.PostalCode = ao_Data.SelectSingleNode("//CompanyIdentification/PostalCode").InnerText.ToUpper
          ' Runs from 0 to the last index of Lines, so an empty array, whose upper bound is -1,
          ' prints no address rows.
          For li_Index = 0 To UBound(lo_Address.Lines)
            lf_X = lf_DataX + 65
            ' Rows start one line height under the name: with a DataOffset of (0, 0) and a line
            ' height of 15, the name is at Y 219, index 0 at 234 and index 1 at 249.
            lf_Y = lf_DataY + 210 + lf_Height + (li_Index * lf_Height)
            lo_Graphics.DrawString(lo_Address.Lines(li_Index), ao_BodyFont, lo_Brush, lf_X, lf_Y)
          Next

          '***********************************************************************
          '* Quarter & year
          '***********************************************************************
          ldt_DateTemp = CDate(ao_Data.SelectSingleNode("//ReportPeriod/EndDate").InnerText)
          ' CDate parses the text using the current culture's rules and throws if it cannot;
          ' Format then writes a two-digit month, day and year separated by slashes.
          ls_ItemValue = Format(ldt_DateTemp, "MM/dd/yy")
          ' lo_Font is still Nothing when the form pass was skipped, hence the check; otherwise it
          ' holds the last form font, which must be disposed before it is replaced.
          If lo_Font IsNot Nothing Then lo_Font.Dispose()
          lo_Font = New Font("Arial", 13, FontStyle.Bold)
          ' The quarter-ending date is placed from the data offset like the other data, in its own
          ' bold 13-point font.
          lf_X = lf_DataX + 115
          lf_Y = lf_DataY + 366
          lo_Graphics.DrawString(ls_ItemValue, lo_Font, lo_Brush, lf_X, lf_Y)

          '***********************************************************************
          '* Due date
          '***********************************************************************
          ldt_DateTemp = CDate(ao_Data.SelectSingleNode("//ReportPeriod/DueDate").InnerText)
          ls_ItemValue = Format(ldt_DateTemp, "MM/dd/yy")
          ' The due date uses the body font and sits under the filing-deadline heading, which the
          ' form places at X+566.
          lf_X = lf_DataX + 650
          lf_Y = lf_DataY + 370
          lo_Graphics.DrawString(ls_ItemValue, ao_BodyFont, lo_Brush, lf_X, lf_Y)

          '***********************************************************************
          '* Identification area
          '***********************************************************************
          ' Account Number
          ls_ItemValue = ao_Data.SelectSingleNode("//CompanyIdentification/StateAccountUI").InnerText
          ' Identifiers and the rate are printed as stored, without upper-casing, all on row Y+423
          ' under their header captions.
          lf_X = lf_DataX + 260
          lf_Y = lf_DataY + 423
          lo_Graphics.DrawString(ls_ItemValue, ao_BodyFont, lo_Brush, lf_X, lf_Y)

          ' FEID
          ls_ItemValue = ao_Data.SelectSingleNode("//CompanyIdentification/FEIN").InnerText
          lf_X = lf_DataX + 590
          lf_Y = lf_DataY + 423
          lo_Graphics.DrawString(ls_ItemValue, ao_BodyFont, lo_Brush, lf_X, lf_Y)

          ' Rate
          ls_ItemValue = ao_Data.SelectSingleNode("//UIData/Rate").InnerText
          lf_X = lf_DataX + 755
          lf_Y = lf_DataY + 423
          lo_Graphics.DrawString(ls_ItemValue, ao_BodyFont, lo_Brush, lf_X, lf_Y)

          '***********************************************************************
          '* Basic Tax Information
          '***********************************************************************
          lf_Y = lf_DataY + 468

          ' Month 1
          ls_ItemValue = ao_Data.SelectSingleNode("//NumberOfEmployees/Month1").InnerText
          ' Counts and amounts are right-aligned: lf_PrintWidth is the right edge, and the
          ' measured text width is subtracted from it to get the left X. For example, with DataX
          ' at 1 the edge is 641, and a value 20 wide is drawn from X 621; these edges sit just
          ' inside each month cell's right rule.
          lf_PrintWidth = lf_DataX + 640
          lo_Size = lo_Graphics.MeasureString(ls_ItemValue, ao_BodyFont)
          lf_X = lf_PrintWidth - lo_Size.Width
          ' All three month counts share the Y set before Month 1, inside the row between the
          ' rules at Y+460 and Y+490.
          lo_Graphics.DrawString(ls_ItemValue, ao_BodyFont, lo_Brush, lf_X, lf_Y)

          ' Month 2
          ls_ItemValue = ao_Data.SelectSingleNode("//NumberOfEmployees/Month2").InnerText
          lf_PrintWidth = lf_DataX + 730
          lo_Size = lo_Graphics.MeasureString(ls_ItemValue, ao_BodyFont)
          lf_X = lf_PrintWidth - lo_Size.Width
          lo_Graphics.DrawString(ls_ItemValue, ao_BodyFont, lo_Brush, lf_X, lf_Y)

          ' Month 3
          ls_ItemValue = ao_Data.SelectSingleNode("//NumberOfEmployees/Month3").InnerText
          lf_PrintWidth = lf_DataX + 810
          lo_Size = lo_Graphics.MeasureString(ls_ItemValue, ao_BodyFont)
          lf_X = lf_PrintWidth - lo_Size.Width
          lo_Graphics.DrawString(ls_ItemValue, ao_BodyFont, lo_Brush, lf_X, lf_Y)

          ' Wages paid this quarter
          ls_ItemValue = ao_Data.SelectSingleNode("//UIData/SubjectWages").InnerText
          ' Every amount from here down uses the same right edge, DataX+810, which is 10 inside
          ' the frame's right side at X+820 when the offsets match, so the amounts line up at
          ' their right-hand digits.
          lf_PrintWidth = lf_DataX + 810
          lo_Size = lo_Graphics.MeasureString(ls_ItemValue, ao_BodyFont)
          lf_X = lf_PrintWidth - lo_Size.Width
          lf_Y = lf_DataY + 523
          lo_Graphics.DrawString(ls_ItemValue, ao_BodyFont, lo_Brush, lf_X, lf_Y)

          ' Wages paid to each employee in excess of
          ls_ItemValue = "-" & ao_Data.SelectSingleNode("//UIData/ExcessWages").InnerText
          lf_PrintWidth = lf_DataX + 810
          lo_Size = lo_Graphics.MeasureString(ls_ItemValue, ao_BodyFont)
          lf_X = lf_PrintWidth - lo_Size.Width
          lf_Y = lf_DataY + 573
          lo_Graphics.DrawString(ls_ItemValue, ao_BodyFont, lo_Brush, lf_X, lf_Y)

          ' Wages subject to tax
          ls_ItemValue = ao_Data.SelectSingleNode("//UIData/TaxableWages").InnerText
          lf_PrintWidth = lf_DataX + 810
          lo_Size = lo_Graphics.MeasureString(ls_ItemValue, ao_BodyFont)
          lf_X = lf_PrintWidth - lo_Size.Width
          lf_Y = lf_DataY + 593
          lo_Graphics.DrawString(ls_ItemValue, ao_BodyFont, lo_Brush, lf_X, lf_Y)

          ' TAX
          ls_ItemValue = ao_Data.SelectSingleNode("//UIData/TaxDue").InnerText
          lf_PrintWidth = lf_DataX + 810
          lo_Size = lo_Graphics.MeasureString(ls_ItemValue, ao_BodyFont)
          lf_X = lf_PrintWidth - lo_Size.Width
          lf_Y = lf_DataY + 613
          lo_Graphics.DrawString(ls_ItemValue, ao_BodyFont, lo_Brush, lf_X, lf_Y)

          ' Account balance
          ls_ItemValue = ao_Data.SelectSingleNode("//UIAdjustments/Balance").InnerText
          lf_PrintWidth = lf_DataX + 810
          lo_Size = lo_Graphics.MeasureString(ls_ItemValue, ao_BodyFont)
          lf_X = lf_PrintWidth - lo_Size.Width
          ' Each amount's Y matches the last caption row of its item, e.g. Y+663 is item 5's third
          ' row and Y+698 is item 6's second, so values sit at the bottom of their cells.
          lf_Y = lf_DataY + 663
          lo_Graphics.DrawString(ls_ItemValue, ao_BodyFont, lo_Brush, lf_X, lf_Y)

          ' Interest
          ls_ItemValue = ao_Data.SelectSingleNode("//UIAdjustments/Interest").InnerText
          lf_PrintWidth = lf_DataX + 810
          lo_Size = lo_Graphics.MeasureString(ls_ItemValue, ao_BodyFont)
          lf_X = lf_PrintWidth - lo_Size.Width
          lf_Y = lf_DataY + 698
          lo_Graphics.DrawString(ls_ItemValue, ao_BodyFont, lo_Brush, lf_X, lf_Y)

          ' Penalty
          ls_ItemValue = ao_Data.SelectSingleNode("//UIAdjustments/Penalty").InnerText
          lf_PrintWidth = lf_DataX + 810
          lo_Size = lo_Graphics.MeasureString(ls_ItemValue, ao_BodyFont)
          lf_X = lf_PrintWidth - lo_Size.Width
          lf_Y = lf_DataY + 718
          lo_Graphics.DrawString(ls_ItemValue, ao_BodyFont, lo_Brush, lf_X, lf_Y)

          ' Total amount due
          ls_ItemValue = ao_Data.SelectSingleNode("//UIAdjustments/AmountDue").InnerText
          lf_PrintWidth = lf_DataX + 810
          lo_Size = lo_Graphics.MeasureString(ls_ItemValue, ao_BodyFont)
          lf_X = lf_PrintWidth - lo_Size.Width
          lf_Y = lf_DataY + 753
          lo_Graphics.DrawString(ls_ItemValue, ao_BodyFont, lo_Brush, lf_X, lf_Y)

          ' Amount enclosed
          ls_ItemValue = ao_Data.SelectSingleNode("//UIAdjustments/Enclosed").InnerText
          If (ls_ItemValue.Trim <> "0.00") Then
            lf_PrintWidth = lf_DataX + 810
            lo_Size = lo_Graphics.MeasureString(ls_ItemValue, ao_BodyFont)
            lf_X = lf_PrintWidth - lo_Size.Width
            lf_Y = lf_DataY + 793
            lo_Graphics.DrawString(ls_ItemValue, ao_BodyFont, lo_Brush, lf_X, lf_Y)
          End If

          '***********************************************************************
          '* Signatory data
          '***********************************************************************
          ' Signatory title
          ls_ItemValue = ao_Data.SelectSingleNode("//Signatory/Title").InnerText
          ' The title goes 18 above the Title rule at Y+922; the signature and date are never
          ' filled in.
          lf_X = lf_DataX + 430
          lf_Y = lf_DataY + 904
          lo_Graphics.DrawString(ls_ItemValue, ao_BodyFont, lo_Brush, lf_X, lf_Y)

          '***********************************************************************
          '* Signatory's telephone #
          '***********************************************************************
          ls_ItemValue = ao_Data.SelectSingleNode("//Signatory/Telephone").InnerText
          ' The signatory's number goes over the employer telephone rule, and the preparer's over
          ' the bookkeeper telephone rule, both 19 above the rules at Y+978.
          lf_X = lf_DataX + 80
          lf_Y = lf_DataY + 959
          lo_Graphics.DrawString(ls_ItemValue, ao_BodyFont, lo_Brush, lf_X, lf_Y)

          '***********************************************************************
          '* Preparer's telephone #
          '***********************************************************************
          ls_ItemValue = ao_Data.SelectSingleNode("//Preparer/Telephone").InnerText
          lf_X = lf_DataX + 500
          lf_Y = lf_DataY + 959
          lo_Graphics.DrawString(ls_ItemValue, ao_BodyFont, lo_Brush, lf_X, lf_Y)


      End Select

    End With

    ' Clean up
    lo_Graphics = Nothing
    ' Only the objects created here are disposed: the brush, the pen and the current font. The
    ' surface and ao_BodyFont stay with the caller.
    lo_Brush.Dispose()
    lo_Pen.Dispose()
    ' lo_Font is Nothing only when neither pass ran, which happens for a PrintOption that neither
    ' Select Case lists.
    If lo_Font IsNot Nothing Then lo_Font.Dispose()

  End Sub

End Class
