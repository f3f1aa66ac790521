' Draws the Oklahoma OES-3 quarterly contribution report onto the graphics surface held by a
' FormControlType, one page per call. Print sends page 1 to PrintPage1, which lays out the header,
' employee grid, summary items 5 through 13, company block and signature area. Every other page
' goes to PrintPageX, which draws a continuation layout with only the grid, page totals, company
' block and account line. Each page routine runs a form pass and a data pass chosen by
' PrintOption: FormAndData runs both, FormOnly runs only the first, and DataOnly and DataWithLabel
' run only the second. Form artwork is placed from FormOffset and data from DataOffset, both on a
' row grid of cell_step units, and every value is read by XPath from the XmlDocument.
Imports System.Windows.Forms
Imports System.Drawing
Imports System.Math
Imports System.Xml
Imports RenbeTix.FormSupport
Imports Neodynamic.WinControls.BarcodeProfessional

''' <summary>
''' All members are Shared, so the class is used without an instance, and the caller supplies the
''' surface, data and page number on each call.
''' </summary>
Public Class OK_OES3

   ''' <summary>
   ''' Builds a new FormInfoType on every call, so callers get a fresh object rather than shared
   ''' state; this includes both page routines, which read Approval from it. RevisionAlt is copied
   ''' after Revision is set, so the two always match.
   ''' </summary>
   Public Shared Function Description() As FormInfoType
      Dim lo_Info As New FormInfoType
      With lo_Info
         .Government = "Oklahoma"
         .Abbreviation = "OK"
         .Agency = "OES"
         .Number = "OES-3"
         .Title = "Employer's Quarterly Contribution Report"
         .Revision = "Rev 7/04"
         .RevisionAlt = .Revision
         .Approval = "PS64"
      End With
      Return lo_Info
   End Function

   ''' <summary>
   ''' Page numbering is one-based. Only ai_Page = 1 gets the full first-page layout. Every other
   ''' value, including 0 or a negative number, goes to PrintPageX, which then looks for a PageN
   ''' node with that same number.
   ''' </summary>
   Public Shared Sub Print(ByVal ao_Control As FormControlType, ByVal ao_Data As XmlDocument, ByVal ai_Page As Integer, ByVal ao_BodyFont As Font)
      If ai_Page = 1 Then
         PrintPage1(ao_Control, ao_Data, ao_BodyFont)
      Else   'remaining pages
         PrintPageX(ao_Control, ao_Data, ai_Page, ao_BodyFont)
      End If
   End Sub

   ' Releases the font being replaced and returns its successor.
   Private Shared Function NextFont(ByVal ao_Old As Font, ByVal ao_New As Font) As Font
      ' VB evaluates the arguments first, so the successor already exists when the old font is
      ' disposed, and the caller's variable moves straight from one live font to the next. Passing
      ' Nothing as ao_Old, as on the first call in each page routine, just returns ao_New. No
      ' other reference to the old font may be kept, because it is unusable once this returns.
      If ao_Old IsNot Nothing Then ao_Old.Dispose()
      Return ao_New
   End Function

#Region " Page 1 Procedures "
   ''' <summary>
   ''' Draws the first page in two passes that share one surface, two pens, one brush and the hFont
   ''' variable. The form pass places every label relative to FormOffset. The data pass reads
   ''' //UIData, //GrandTotals, //Page1, //NumberOfEmployees, //ReportPeriod,
   ''' //CompanyIdentification and //Signatory nodes and places values relative to DataOffset. Each
   ''' SelectSingleNode result is used directly, so any node the data pass reads must be present, or
   ''' the call throws before the cleanup at the end.
   ''' </summary>
   Public Shared Sub PrintPage1(ByVal ao_Control As FormControlType, ByVal ao_Data As XmlDocument, ByVal ao_BodyFont As Font)
      Dim Col, Row As Single       'physical location
      Dim lsng_Width As Single
      Dim lsng_Height As Single
      Dim lsng_Left As Single
      Dim lsng_Top As Single

      Dim ldec_Amount As Decimal
      Dim ldte_Date As Date
      Dim lint_Detail As Integer

      Dim lobj_Barcode As BarcodeProfessional
      Dim hFont As System.Drawing.Font = Nothing
      Dim lo_Brush As System.Drawing.Brush
      Dim lo_Pen, Thick_Pen As System.Drawing.Pen

      ' Vertical grid unit. Layout row n sits n * cell_step below the origin, so row 9 is about
      ' 150 units down and row 30 about 500. Every Row in both passes is built from this value, so
      ' changing it rescales the whole page vertically while the columns stay fixed.
      Dim cell_step As Single = 16.66667!

      'set form origin
      lsng_Left = 0 + ao_Control.FormOffset.X
      ' Both origins get the same extra 3 units downward, so form rows and data rows stay aligned
      ' with each other when FormOffset and DataOffset are equal.
      lsng_Top = 0 + ao_Control.FormOffset.Y + 3

      ' Despite their names, lsng_Width and lsng_Height hold the data origin, not a size. Every
      ' value in the data pass is placed at lsng_Width plus a column and lsng_Height plus a row,
      ' so DataOffset moves the printed data independently of the form artwork.
      lsng_Width = 0 + ao_Control.DataOffset.X
      lsng_Height = 0 + ao_Control.DataOffset.Y + 3

      'The default text color is black, and the default background color is white.
      'make pens
      lo_Pen = New System.Drawing.Pen(System.Drawing.Color.Black)
      ' The 3-unit pen draws the heavy rule under the page totals and the vertical divider. lo_Pen
      ' draws the thin signature lines. Both pens are created before the With block and disposed
      ' after it.
      Thick_Pen = New System.Drawing.Pen(System.Drawing.Color.Black)
      Thick_Pen.Width = 3

      'make brushes
      lo_Brush = New SolidBrush(Color.Black)

      ' Everything inside draws on ao_Control.Surface. The barcode and the FormSupport helpers are
      ' handed the same surface explicitly.
      With ao_Control.Surface

         '----------------
         'PRINT FORM
         '----------------
         Select Case ao_Control.PrintOption
            ' Runs for FormOnly and FormAndData. The data pass is a separate Select Case, so
            ' FormAndData goes through both, while a PrintOption in neither list draws nothing but
            ' still reaches the cleanup.
            Case PrintOption.FormOnly, PrintOption.FormAndData

               'line 2
               hFont = NextFont(hFont, New System.Drawing.Font("Arial", 7, Fontstyle.Bold))
               ' Each label is placed at FormOffset plus a fixed column and a row multiple. Row 2
               ' here is about 33.3 units down, plus the 3-unit top adjustment.
               Col = lsng_Left + 55 : Row = lsng_Top + (cell_step * 2)
               .DrawString("DO NOT STAPLE OR SUBMIT COPIES", hFont, lo_Brush, Col, Row)
               hFont = NextFont(hFont, New System.Drawing.Font("Arial", 7, Fontstyle.Regular))
               Col = lsng_Left + 692 : Row = lsng_Top + (cell_step * 2)
               .DrawString("OES-3 Rev 07/04", hFont, lo_Brush, Col, Row)

               'line 3
               hFont = NextFont(hFont, New System.Drawing.Font("Arial", 10.1, Fontstyle.Bold))
               Col = lsng_Left + 240 : Row = lsng_Top + (cell_step * 3)
               .DrawString("OKLAHOMA EMPLOYMENT SECURITY COMMISSION", hFont, lo_Brush, Col, Row)

               'line 4
               hFont = NextFont(hFont, New System.Drawing.Font("Arial", 8.5, Fontstyle.Regular))
               Col = lsng_Left + 260 : Row = lsng_Top + (cell_step * 4)
               .DrawString("Cashier:  P O Box 52004  Oklahoma City, OK  73152-2004", hFont, lo_Brush, Col, Row)

               'line 5
               hFont = NextFont(hFont, New System.Drawing.Font("Arial", 8.3, Fontstyle.Bold))
               Col = lsng_Left + 270 : Row = lsng_Top + (cell_step * 5)
               .DrawString("EMPLOYERS QUARTERLY CONTRIBUTION REPORT", hFont, lo_Brush, Col, Row)

               'line 6
               hFont = NextFont(hFont, New System.Drawing.Font("Arial", 8.5, Fontstyle.Regular))
               Col = lsng_Left + 210 : Row = lsng_Top + (cell_step * 6)
               .DrawString("To  File by  Diskette  or  Obtain  Form  Instructions  Visit:  www.oesc.state.ok.us", hFont, lo_Brush, Col, Row)

               ' top left corner mark
               Col = lsng_Left + 50 : Row = lsng_Top + (cell_step * 2) + 13
               ' Each corner mark is an L made of a 25 by 5 bar and a 5 by 25 bar. Here both bars
               ' start at the same point, about 46.3 units down (row 2 plus 13), so the L opens
               ' down and to the right.
               .FillRectangle(lo_Brush, Col, Row, 25, 5)
               .FillRectangle(lo_Brush, Col, Row, 5, 25)

               'fill 2nd box
               Col = lsng_Left + 775 : Row = lsng_Top + (cell_step * 2) + 13
               ' The right mark shifts its vertical bar 20 units right so it lines up with the end
               ' of the horizontal bar. The result is an L that opens down and to the left,
               ' mirroring the left mark.
               .FillRectangle(lo_Brush, Col, Row, 25, 5)
               .FillRectangle(lo_Brush, Col + 20, Row, 5, 25)

               'line 7
               hFont = NextFont(hFont, New System.Drawing.Font("Arial", 7.5, Fontstyle.Regular))
               Col = lsng_Left + 62 : Row = lsng_Top + (cell_step * 7)
               .DrawString("Cartridge / Diskette Submitted", hFont, lo_Brush, Col, Row)
               Col = lsng_Left + 662 : Row = lsng_Top + (cell_step * 7)
               .DrawString("Page", hFont, lo_Brush, Col, Row)
               Col = lsng_Left + 735 : Row = lsng_Top + (cell_step * 7)
               .DrawString("Of", hFont, lo_Brush, Col, Row)

               'line 9
               hFont = NextFont(hFont, New System.Drawing.Font("Arial", 7.5, Fontstyle.Regular))
               Col = lsng_Left + 62 : Row = lsng_Top + (cell_step * 9)
               .DrawString("1. Social Security No", hFont, lo_Brush, Col, Row)
               Col = lsng_Left + 192 : Row = lsng_Top + (cell_step * 9)
               .DrawString("2. Last Name", hFont, lo_Brush, Col, Row)
               Col = lsng_Left + 382 : Row = lsng_Top + (cell_step * 9)
               .DrawString("First Name", hFont, lo_Brush, Col, Row)
               Col = lsng_Left + 522 : Row = lsng_Top + (cell_step * 9)
               .DrawString("M.I.", hFont, lo_Brush, Col, Row)
               Col = lsng_Left + 572 : Row = lsng_Top + (cell_step * 9)
               .DrawString("3. Total Wage PD", hFont, lo_Brush, Col, Row)
               Col = lsng_Left + 692 : Row = lsng_Top + (cell_step * 9)
               .DrawString("4. Taxable Wage PD", hFont, lo_Brush, Col, Row)

               ' PAGE TOTALS   row 30
               hFont = NextFont(hFont, New System.Drawing.Font("Arial", 8, Fontstyle.Regular))
               ' Page totals sit at row 30. The employee grid starts at row 10, so rows 10 through
               ' 29 are left for detail lines on this page.
               Col = lsng_Left + 346 : Row = lsng_Top + (cell_step * 30)
               .DrawString("PAGE TOTALS", hFont, lo_Brush, Col, Row)

               Col = lsng_Left + 60 : Row = lsng_Top + (cell_step * 31) + 8
               ' The heavy rule sits 8 units below row 31, about 524.7 units down. It runs 730
               ' units from column 60 to column 790, the same right edge the taxable amounts use.
               .DrawLine(Thick_Pen, Col, Row, Col + 730, Row)   'hashmark line

               Col = lsng_Left + 310 : Row = lsng_Top + (cell_step * 31) + 8
               ' The divider starts where the rule is and runs 290 units down to about 814.7, past
               ' row 48. It separates the item 13 and account block on the left from items 5
               ' through 12, which start at column 320.
               .DrawLine(Thick_Pen, Col, Row, Col, Row + 290)   'Vertical line 310

               ' 13. <----row 32---->
               hFont = NextFont(hFont, New System.Drawing.Font("Arial", 8, Fontstyle.Regular))
               ' Item 13's caption is split across rows 32 to 35 by hand, because DrawString at a
               ' point does not wrap. The month labels follow at row 37, and the data pass prints
               ' the counts at row 38.
               Col = lsng_Left + 60 : Row = lsng_Top + (cell_step * 32)
               .DrawString("13. Monthly count of all full and part-time", hFont, lo_Brush, Col, Row)
               Col = lsng_Left + 60 : Row = lsng_Top + (cell_step * 33)
               .DrawString("workers who worked or received pay subject", hFont, lo_Brush, Col, Row)
               Col = lsng_Left + 60 : Row = lsng_Top + (cell_step * 34)
               .DrawString("to unemployment insurance for the payroll", hFont, lo_Brush, Col, Row)
               Col = lsng_Left + 60 : Row = lsng_Top + (cell_step * 35)
               .DrawString("period that includes the 12th of the month.", hFont, lo_Brush, Col, Row)

               hFont = NextFont(hFont, New System.Drawing.Font("Arial", 8, Fontstyle.Regular))
               Col = lsng_Left + 60 : Row = lsng_Top + (cell_step * 37)
               .DrawString("Month 1", hFont, lo_Brush, Col, Row)
               Col = lsng_Left + 130 : Row = lsng_Top + (cell_step * 37)
               .DrawString("Month 2", hFont, lo_Brush, Col, Row)
               Col = lsng_Left + 200 : Row = lsng_Top + (cell_step * 37)
               .DrawString("Month 3", hFont, lo_Brush, Col, Row)

               ' Okla row 39
               hFont = NextFont(hFont, New System.Drawing.Font("Arial", 8, Fontstyle.Regular))
               Col = lsng_Left + 60 : Row = lsng_Top + (cell_step * 39)
               .DrawString("Oklahoma Acct #", hFont, lo_Brush, Col, Row)
               Col = lsng_Left + 200 : Row = lsng_Top + (cell_step * 39)
               .DrawString("Qtr / Yr", hFont, lo_Brush, Col, Row)

               ' Fed I.D. row 41
               hFont = NextFont(hFont, New System.Drawing.Font("Arial", 8, Fontstyle.Regular))
               Col = lsng_Left + 60 : Row = lsng_Top + (cell_step * 41)
               .DrawString("Federal I.D. #", hFont, lo_Brush, Col, Row)
               Col = lsng_Left + 200 : Row = lsng_Top + (cell_step * 41)
               .DrawString("Due Date", hFont, lo_Brush, Col, Row)

               ' Taxable Amt row 44
               hFont = NextFont(hFont, New System.Drawing.Font("Arial", 8, Fontstyle.Regular))
               Col = lsng_Left + 60 : Row = lsng_Top + (cell_step * 44)
               .DrawString("Taxable Amount For", hFont, lo_Brush, Col, Row)
               Col = lsng_Left + 120 : Row = lsng_Top + (cell_step * 45)
               .DrawString("IS", hFont, lo_Brush, Col, Row)

               ' < --line 5-->
               hFont = NextFont(hFont, New System.Drawing.Font("Arial", 8, Fontstyle.Regular))
               ' Items 5 through 12 use the even rows 32 through 46, with each number at column
               ' 320 and each caption at 340. The data pass prints each value on the same row,
               ' right-anchored at column 790.
               Col = lsng_Left + 320 : Row = lsng_Top + (cell_step * 32)
               .DrawString("5.", hFont, lo_Brush, Col, Row)
               Col = lsng_Left + 340 : Row = lsng_Top + (cell_step * 32)
               .DrawString("TOTAL WAGES PAID    (All Pages)     If None, Enter Zero", hFont, lo_Brush, Col, Row)

               ' < --line 6-->
               Col = lsng_Left + 320 : Row = lsng_Top + (cell_step * 34)
               .DrawString("6.", hFont, lo_Brush, Col, Row)
               Col = lsng_Left + 340 : Row = lsng_Top + (cell_step * 34)
               .DrawString("TAXABLE WAGES PAID (All Pages)", hFont, lo_Brush, Col, Row)

               ' < --line 7-->
               Col = lsng_Left + 320 : Row = lsng_Top + (cell_step * 36)
               .DrawString("7.", hFont, lo_Brush, Col, Row)
               Col = lsng_Left + 340 : Row = lsng_Top + (cell_step * 36)
               .DrawString("Contribution Rate for This Calendar Quarter", hFont, lo_Brush, Col, Row)

               ' < --line 8-->
               Col = lsng_Left + 320 : Row = lsng_Top + (cell_step * 38)
               .DrawString("8.", hFont, lo_Brush, Col, Row)
               Col = lsng_Left + 340 : Row = lsng_Top + (cell_step * 38)
               .DrawString("Contributions Due (Taxable Wages #6 x Contributions Rate #7)", hFont, lo_Brush, Col, Row)

               ' < --line 9-->
               Col = lsng_Left + 320 : Row = lsng_Top + (cell_step * 40)
               .DrawString("9.", hFont, lo_Brush, Col, Row)
               Col = lsng_Left + 340 : Row = lsng_Top + (cell_step * 40)
               .DrawString("Interest Due (1% per month after due date)", hFont, lo_Brush, Col, Row)

               ' < --line 10-->
               Col = lsng_Left + 320 : Row = lsng_Top + (cell_step * 42)
               .DrawString("10.", hFont, lo_Brush, Col, Row)
               Col = lsng_Left + 340 : Row = lsng_Top + (cell_step * 42)
               .DrawString("10% Penalty Due + $100.00 Penalty Due =", hFont, lo_Brush, Col, Row)

               ' < --line 11-->
               Col = lsng_Left + 320 : Row = lsng_Top + (cell_step * 44)
               .DrawString("11.", hFont, lo_Brush, Col, Row)
               Col = lsng_Left + 340 : Row = lsng_Top + (cell_step * 44)
               .DrawString("Debit or Credit", hFont, lo_Brush, Col, Row)

               ' < --line 12-->
               Col = lsng_Left + 320 : Row = lsng_Top + (cell_step * 46)
               .DrawString("12.", hFont, lo_Brush, Col, Row)
               Col = lsng_Left + 340 : Row = lsng_Top + (cell_step * 46)
               .DrawString("PAY THIS AMOUNT", hFont, lo_Brush, Col, Row)

               ' Make Check row 48
               hFont = NextFont(hFont, New System.Drawing.Font("Arial", 9.5!, Fontstyle.Bold))
               Col = lsng_Left + 315 : Row = lsng_Top + (cell_step * 48)
               .DrawString("MAKE CHECK PAYABLE TO: Oklahoma Employment Security Commission", hFont, lo_Brush, Col, Row)

               ' Company Name top=49,51,53
               hFont = NextFont(hFont, New System.Drawing.Font("Arial", 8, Fontstyle.Regular))
               ' The company label repeats on rows 49, 51 and 53. The data pass prints the name
               ' one row lower on each, giving three copies of the same name.
               Col = lsng_Left + 60 : Row = lsng_Top + (cell_step * 49)
               .DrawString("Company Name", hFont, lo_Brush, Col, Row)
               Col = lsng_Left + 60 : Row = lsng_Top + (cell_step * 51)
               .DrawString("Company Name", hFont, lo_Brush, Col, Row)
               Col = lsng_Left + 60 : Row = lsng_Top + (cell_step * 53)
               .DrawString("Company Name", hFont, lo_Brush, Col, Row)

               ' Address top=49,51,53
               Col = lsng_Left + 440 : Row = lsng_Top + (cell_step * 49)
               .DrawString("Address Line #1", hFont, lo_Brush, Col, Row)
               Col = lsng_Left + 440 : Row = lsng_Top + (cell_step * 51)
               .DrawString("Address Line #2", hFont, lo_Brush, Col, Row)
               Col = lsng_Left + 440 : Row = lsng_Top + (cell_step * 53)
               .DrawString("City", hFont, lo_Brush, Col, Row)
               Col = lsng_Left + 660 : Row = lsng_Top + (cell_step * 53)
               .DrawString("State Zip + 4", hFont, lo_Brush, Col, Row)

               ' Barcode row 56
               Dim ls_Code As String = "G003"

               ' The barcode encodes the fixed ls_Code and nothing from the XmlDocument, so it is
               ' identical on every first page. Because DisplayCode is off, the same string is
               ' drawn separately as text below the bars.
               Col = lsng_Left + 67 : Row = lsng_Top + (cell_step * 56) + 0
               lobj_Barcode = New BarcodeProfessional
               lobj_Barcode.Text = ""
               lobj_Barcode.Code = ls_Code
               ' Code 39 is used with AddChecksum False, so the bars carry only the characters of
               ' ls_Code, with no check character.
               lobj_Barcode.Symbology = Neodynamic.WinControls.BarcodeProfessional.Symbology.Code39
               lobj_Barcode.DisplayCode = False
               lobj_Barcode.Size() = New System.Drawing.Size(192, 36)
               lobj_Barcode.BarHeight = 17
               lobj_Barcode.AddChecksum = False
               lobj_Barcode.AutoSize = True
               ' The barcode object is created, drawn and disposed inside this block. Only the
               ' bars left on the surface outlive it.
               lobj_Barcode.DrawOnCanvas(ao_Control.Surface, New PointF(Col, Row), 2.07)
               lobj_Barcode.Dispose()

               hFont = NextFont(hFont, New System.Drawing.Font("Arial", 8, Fontstyle.Regular))
               Col = lsng_Left + 163 : Row = lsng_Top + (cell_step * 59) + 4
               ' Printed at column 163 and row 59 plus 4, about 987.3 units down, below the bars
               ' that start at row 56.
               .DrawString(ls_Code, hFont, lo_Brush, Col, Row)

               ' I certify row 56-60
               hFont = NextFont(hFont, New System.Drawing.Font("Arial", 7, Fontstyle.Regular))
               Col = lsng_Left + 440 : Row = lsng_Top + (cell_step * 56)
               .DrawString("I certify this report is correct and that no contribution is paid by any employee", hFont, lo_Brush, Col, Row)

               hFont = NextFont(hFont, New System.Drawing.Font("Arial", 8, Fontstyle.Regular))
               Col = lsng_Left + 440 : Row = lsng_Top + (cell_step * 58)
               .DrawString("Signature", hFont, lo_Brush, Col, Row)
               Col = lsng_Left + 500 : Row = lsng_Top + (cell_step * 58) + 11
               ' Each line starts just right of its label. The 11 to 13 unit offsets put it under
               ' the label text of the same row, which is where the data pass later draws Title
               ' and Telephone.
               .DrawLine(lo_Pen, Col, Row, Col + 270, Row)

               Col = lsng_Left + 440 : Row = lsng_Top + (cell_step * 59)
               .DrawString("Title", hFont, lo_Brush, Col, Row)
               Col = lsng_Left + 470 : Row = lsng_Top + (cell_step * 59) + 12
               .DrawLine(lo_Pen, Col, Row, Col + 300, Row)

               Col = lsng_Left + 440 : Row = lsng_Top + (cell_step * 60)
               .DrawString("Date", hFont, lo_Brush, Col, Row)
               Col = lsng_Left + 470 : Row = lsng_Top + (cell_step * 60) + 13
               .DrawLine(lo_Pen, Col, Row, Col + 85, Row)

               Col = lsng_Left + 580 : Row = lsng_Top + (cell_step * 60)
               .DrawString("Phone", hFont, lo_Brush, Col, Row)
               Col = lsng_Left + 620 : Row = lsng_Top + (cell_step * 60) + 13
               .DrawLine(lo_Pen, Col, Row, Col + 145, Row)

               ' Box row 60 Thick
               hFont = NextFont(hFont, New System.Drawing.Font("Arial", 8, Fontstyle.Regular))
               Col = lsng_Left + 340 : Row = lsng_Top + (cell_step * 60)
               .DrawString("FDN", hFont, lo_Brush, Col, Row)
               ' The bottom corner marks are anchored at their bottom edge. Row is row 60 plus 13,
               ' about 1013, and the bars are drawn upward from Row - 5 and Row - 25, so both
               ' marks span roughly 988 to 1013.
               Col = lsng_Left + 50 : Row = lsng_Top + (cell_step * 60) + 13
               .FillRectangle(lo_Brush, Col, Row - 5, 25, 5)  'horizontal
               .FillRectangle(lo_Brush, Col, Row - 25, 5, 25)   'vertical

               'fill 2nd box
               Col = lsng_Left + 800 : Row = lsng_Top + (cell_step * 60) + 13
               ' This mark is anchored at column 800 and drawn leftward and upward, so its L opens
               ' up and to the left. Its outer edge meets the same column as the top-right mark
               ' (775 + 25).
               .FillRectangle(lo_Brush, Col - 25, Row - 5, 25, 5)    'horizontal
               .FillRectangle(lo_Brush, Col - 5, Row - 25, 5, 25)    'vertical

               ' Auxilliary row 61
               hFont = NextFont(hFont, New System.Drawing.Font("Arial", 7, Fontstyle.Regular))
               Col = lsng_Left + 220 : Row = lsng_Top + (cell_step * 61)
               .DrawString("Auxilliary aids and services are available, upon request, to individuals with disabilities.", hFont, lo_Brush, Col, Row)

         End Select


         '----------------
         'PRINT DATA
         '----------------
         Select Case ao_Control.PrintOption
            ' Runs for DataOnly, DataWithLabel and FormAndData. Values use Courier New 11, a
            ' fixed-pitch font, which is set once here and kept for every field in this pass.
            Case PrintOption.DataOnly, PrintOption.DataWithLabel, PrintOption.FormAndData
               Dim ls_Item As String
               Dim lnlst_Page As XmlNodeList
               Dim ln_Page, ln_Deatil As XmlNode

               'diskette mark, page and page count
               hFont = NextFont(hFont, New System.Drawing.Font("Courier New", 11, Fontstyle.Regular))
               ' The Disk node's text goes through CBool, so it must convert to a Boolean, such as
               ' True or 1. When it is true, an X is printed at column 230 of row 7; otherwise
               ' nothing is drawn there.
               If CBool(ao_Data.SelectSingleNode("//UIData/Disk").InnerText) Then
                  Col = lsng_Width + 230 : Row = lsng_Height + (cell_step * 7)
                  .DrawString("X", hFont, lo_Brush, Col, Row)
               End If

               Col = lsng_Width + 730 : Row = lsng_Height + (cell_step * 7)
               ls_Item = "1"
               ' Page 1 always prints 1 as its own number. PrintPageX prints ai_Page instead.
               Call FormSupport.PrintOddSpacing_Right(ao_Control.Surface, hFont, lo_Brush, ls_Item, Col, Row, 10)

               Col = lsng_Width + 790 : Row = lsng_Height + (cell_step * 7)
               ' The page count comes from //GrandTotals/Pages as raw text and is right-anchored
               ' at column 790, like the taxable amounts.
               ls_Item = ao_Data.SelectSingleNode("//GrandTotals/Pages").InnerText
               Call FormSupport.PrintOddSpacing_Right(ao_Control.Surface, hFont, lo_Brush, ls_Item, Col, Row, 10)

               ' Only the Employee children of the Page1 node are listed here. Employees on other
               ' pages are drawn by PrintPageX from their own PageN nodes.
               ln_Page = ao_Data.SelectSingleNode("//Page1")
               lint_Detail = 0
               lnlst_Page = ln_Page.SelectNodes("Employee")
               For Each ln_Deatil In lnlst_Page
                  ' Each employee takes the next row from row 10. The fourth employee (lint_Detail
                  ' 3) lands at row 13, about 216.7 units below the data origin. The loop sets no
                  ' limit, so a twenty-first employee would reach row 30, where the page totals
                  ' print.
                  Row = lsng_Height + (cell_step * 10) + (cell_step * lint_Detail)

                  'SSAN 9(9)
                  ls_Item = ln_Deatil.SelectSingleNode("SSAN").InnerText
                  Col = lsng_Width + 60
                  ' The SSAN text is printed as given, from column 60, with no truncation or
                  ' formatting.
                  Call FormSupport.PrintOddSpacing(ao_Control.Surface, hFont, lo_Brush, ls_Item, Col, Row, 10)

                  'Last Name   X(17)
                  ls_Item = ln_Deatil.SelectSingleNode("LastName").InnerText.ToUpper
                  ' Names are upper-cased and then cut to a fixed width: 17 characters here and 12
                  ' for the first name. This keeps a long name out of the next column; shorter
                  ' names print unchanged.
                  If ls_Item.Length > 17 Then ls_Item = ls_Item.Substring(0, 17)        'Truncate
                  Col = lsng_Width + 190
                  Call FormSupport.PrintOddSpacing(ao_Control.Surface, hFont, lo_Brush, ls_Item, Col, Row, 10)

                  'First Name   X(12)
                  ls_Item = ln_Deatil.SelectSingleNode("FirstName").InnerText.ToUpper
                  If ls_Item.Length > 12 Then ls_Item = ls_Item.Substring(0, 12)        'Truncate
                  Col = lsng_Width + 380
                  Call FormSupport.PrintOddSpacing(ao_Control.Surface, hFont, lo_Brush, ls_Item, Col, Row, 10)

                  'Middle Initial    X
                  ls_Item = ln_Deatil.SelectSingleNode("MiddleName").InnerText.ToUpper
                  ' An empty middle name prints nothing. Otherwise only its first character is
                  ' printed, so a full middle name and a bare initial give the same output.
                  If ls_Item.Length > 0 Then
                     ls_Item = ls_Item.Substring(0, 1)
                     Col = lsng_Width + 520
                     Call FormSupport.PrintOddSpacing(ao_Control.Surface, hFont, lo_Brush, ls_Item, Col, Row, 10)
                  End If

                  'amount    0.00
                  ldec_Amount = ln_Deatil.SelectSingleNode("UIWages").InnerText
                  ' The wage text is converted implicitly to Decimal, so it must parse as a
                  ' number. Format with 0.00 then always gives two decimals: 1234.5 becomes
                  ' 1234.50, and 0 becomes 0.00.
                  ls_Item = Format(ldec_Amount, "0.00")
                  Col = lsng_Width + 660
                  Call FormSupport.PrintOddSpacing_Right(ao_Control.Surface, hFont, lo_Brush, ls_Item, Col, Row, 10)

                  'amount    0.00
                  ldec_Amount = ln_Deatil.SelectSingleNode("UITaxableWages").InnerText
                  ls_Item = Format(ldec_Amount, "0.00")
                  Col = lsng_Width + 790
                  Call FormSupport.PrintOddSpacing_Right(ao_Control.Surface, hFont, lo_Brush, ls_Item, Col, Row, 10)
                  lint_Detail += 1
               Next

               'BOX 1
               'totalamount 0.00
               Row = lsng_Height + (cell_step * 30)
               ' Page totals come from the UIWages and UITaxableWages children of the Page1 node
               ' itself, not from summing the employees above. They print whatever the data
               ' supplies.
               ldec_Amount = ln_Page.SelectSingleNode("UIWages").InnerText
               ls_Item = Format(ldec_Amount, "0.00")
               Col = lsng_Width + 660
               Call FormSupport.PrintOddSpacing_Right(ao_Control.Surface, hFont, lo_Brush, ls_Item, Col, Row, 10)

               'taxableamount 0.00
               ldec_Amount = ln_Page.SelectSingleNode("UITaxableWages").InnerText
               ls_Item = Format(ldec_Amount, "0.00")
               Col = lsng_Width + 790
               Call FormSupport.PrintOddSpacing_Right(ao_Control.Surface, hFont, lo_Brush, ls_Item, Col, Row, 10)

               '13. monthly counts row 38
               Row = lsng_Height + (cell_step * 38)
               ' The three monthly counts print on row 38 as raw text. They are right-anchored at
               ' columns 110, 180 and 250, each 50 units right of the start of its Month label.
               ls_Item = ao_Data.SelectSingleNode("//NumberOfEmployees/Month1").InnerText
               Col = lsng_Width + 110
               Call FormSupport.PrintOddSpacing_Right(ao_Control.Surface, hFont, lo_Brush, ls_Item, Col, Row, 10)

               ls_Item = ao_Data.SelectSingleNode("//NumberOfEmployees/Month2").InnerText
               Col = lsng_Width + 180
               Call FormSupport.PrintOddSpacing_Right(ao_Control.Surface, hFont, lo_Brush, ls_Item, Col, Row, 10)

               ls_Item = ao_Data.SelectSingleNode("//NumberOfEmployees/Month3").InnerText
               Col = lsng_Width + 250
               Call FormSupport.PrintOddSpacing_Right(ao_Control.Surface, hFont, lo_Brush, ls_Item, Col, Row, 10)

               'Oklahoma Acct No X(9)
               Row = lsng_Height + (cell_step * 40)
               ' The state account and the period share row 40, one row below their labels. The
               ' period is built as the Quarter text, a slash and the Year text, with no padding.
               ls_Item = ao_Data.SelectSingleNode("//CompanyIdentification/StateAccountUI").InnerText
               Col = lsng_Width + 60
               Call FormSupport.PrintOddSpacing(ao_Control.Surface, hFont, lo_Brush, ls_Item, Col, Row, 10)
               ls_Item = ao_Data.SelectSingleNode("//ReportPeriod/Quarter").InnerText
               ls_Item += "/" & ao_Data.SelectSingleNode("//ReportPeriod/Year").InnerText
               Col = lsng_Width + 200
               Call FormSupport.PrintOddSpacing(ao_Control.Surface, hFont, lo_Brush, ls_Item, Col, Row, 10)

               'Fed ID No X(9)
               Row = lsng_Height + (cell_step * 42)
               ls_Item = ao_Data.SelectSingleNode("//CompanyIdentification/FEIN").InnerText
               Col = lsng_Width + 60
               Call FormSupport.PrintOddSpacing(ao_Control.Surface, hFont, lo_Brush, ls_Item, Col, Row, 10)
               ' The DueDate text is converted implicitly to Date, so it must be a date the
               ' current culture can parse. It is then reprinted as a two-digit month, two-digit
               ' day and four-digit year.
               ldte_Date = ao_Data.SelectSingleNode("//ReportPeriod/DueDate").InnerText
               ls_Item = Format(ldte_Date, "MM/dd/yyyy")
               Col = lsng_Width + 200
               Call FormSupport.PrintOddSpacing(ao_Control.Surface, hFont, lo_Brush, ls_Item, Col, Row, 10)

               '<------taxable amount row 45------->
               Row = lsng_Height + (cell_step * 45)
               ls_Item = ao_Data.SelectSingleNode("//ReportPeriod/Year").InnerText
               Col = lsng_Width + 60
               Call FormSupport.PrintOddSpacing(ao_Control.Surface, hFont, lo_Brush, ls_Item, Col, Row, 10)

               '$ XXXXX
               Col = lsng_Width + 150
               Call FormSupport.PrintOddSpacing(ao_Control.Surface, hFont, lo_Brush, "$", Col, Row, 10)
               ' Wagebase is converted to Decimal and formatted with #####, which rounds away any
               ' fraction: 18700.60 prints as 18701. A value of zero prints as an empty string,
               ' because # shows no digit for zero.
               ldec_Amount = ao_Data.SelectSingleNode("//UIData/Wagebase").InnerText
               ls_Item = Format(ldec_Amount, "#####")
               Col = lsng_Width + 170
               Call FormSupport.PrintOddSpacing(ao_Control.Surface, hFont, lo_Brush, ls_Item, Col, Row, 10)

               'Total Wages Paid
               ls_Item = ao_Data.SelectSingleNode("//UIData/SubjectWages").InnerText
               ' Items 5, 6 and 8 through 12 print their node text unchanged, so any number
               ' formatting must already be in the data. Only the rate in item 7 is reformatted.
               Col = lsng_Width + 790
               Row = lsng_Height + (cell_step * 32)
               Call FormSupport.PrintOddSpacing_Right(ao_Control.Surface, hFont, lo_Brush, ls_Item, Col, Row, 10)

               'Taxable Wages Paid
               ls_Item = ao_Data.SelectSingleNode("//UIData/TaxableWages").InnerText
               Col = lsng_Width + 790
               Row = lsng_Height + (cell_step * 34)
               Call FormSupport.PrintOddSpacing_Right(ao_Control.Surface, hFont, lo_Brush, ls_Item, Col, Row, 10)

               'Contribution Rate for This Calendar Quarter
               ldec_Amount = ao_Data.SelectSingleNode("//UIData/Rate").InnerText
               ' The backslash makes the percent sign literal, so the rate is not multiplied by
               ' 100: a stored 2.5 prints as 2.5000%. The data must therefore hold the rate
               ' already in percent form.
               ls_Item = Format(ldec_Amount, "0.0000\%")
               Col = lsng_Width + 790
               Row = lsng_Height + (cell_step * 36)
               Call FormSupport.PrintOddSpacing_Right(ao_Control.Surface, hFont, lo_Brush, ls_Item, Col, Row, 10)

               'Contributions Due (Taxable Wages #6 x Contributions Rate #7)
               ls_Item = ao_Data.SelectSingleNode("//UIData/TaxDue").InnerText
               Col = lsng_Width + 790
               Row = lsng_Height + (cell_step * 38)
               Call FormSupport.PrintOddSpacing_Right(ao_Control.Surface, hFont, lo_Brush, ls_Item, Col, Row, 10)

               'Interest Due (1% per month after due date)
               ls_Item = ao_Data.SelectSingleNode("//UIData/Interest").InnerText
               Col = lsng_Width + 790
               Row = lsng_Height + (cell_step * 40)
               Call FormSupport.PrintOddSpacing_Right(ao_Control.Surface, hFont, lo_Brush, ls_Item, Col, Row, 10)

               '10% Penalty Due + $100.00 Penalty Due =
               ls_Item = ao_Data.SelectSingleNode("//UIData/Penalty").InnerText
               Col = lsng_Width + 790
               Row = lsng_Height + (cell_step * 42)
               Call FormSupport.PrintOddSpacing_Right(ao_Control.Surface, hFont, lo_Brush, ls_Item, Col, Row, 10)

               'Debit or Credit
               ls_Item = ao_Data.SelectSingleNode("//UIData/DebitCredit").InnerText
               Col = lsng_Width + 790
               Row = lsng_Height + (cell_step * 44)
               Call FormSupport.PrintOddSpacing_Right(ao_Control.Surface, hFont, lo_Brush, ls_Item, Col, Row, 10)

               ' <--pay this amount-->
               ls_Item = ao_Data.SelectSingleNode("//UIData/PayThisAmount").InnerText
               Col = lsng_Width + 790
               Row = lsng_Height + (cell_step * 46)
               Call FormSupport.PrintOddSpacing_Right(ao_Control.Surface, hFont, lo_Brush, ls_Item, Col, Row, 10)

               ' Company Name X(35) row 50,52,54
               ls_Item = ao_Data.SelectSingleNode("//CompanyIdentification/Company").InnerText.ToUpper
               ' The company name is cut to 35 characters once, and that same string is printed on
               ' rows 50, 52 and 54, one row below each Company Name label.
               If ls_Item.Length > 35 Then ls_Item = ls_Item.Substring(0, 35)    'Truncate
               Col = lsng_Width + 60 : Row = lsng_Height + (cell_step * 50)
               Call FormSupport.PrintOddSpacing(ao_Control.Surface, hFont, lo_Brush, ls_Item, Col, Row, 10)
               Col = lsng_Width + 60 : Row = lsng_Height + (cell_step * 52)
               Call FormSupport.PrintOddSpacing(ao_Control.Surface, hFont, lo_Brush, ls_Item, Col, Row, 10)
               Col = lsng_Width + 60 : Row = lsng_Height + (cell_step * 54)
               Call FormSupport.PrintOddSpacing(ao_Control.Surface, hFont, lo_Brush, ls_Item, Col, Row, 10)

               ' Address X(35) row 50,52
               ls_Item = ao_Data.SelectSingleNode("//CompanyIdentification/Street1").InnerText.ToUpper
               ' Street1 goes on row 50 and Street2 on row 52. Each is upper-cased and cut to 35
               ' characters, so they fit the address column that starts at 440.
               If ls_Item.Length > 35 Then ls_Item = ls_Item.Substring(0, 35)    'Truncate
               Col = lsng_Width + 440 : Row = lsng_Height + (cell_step * 50)
               Call FormSupport.PrintOddSpacing(ao_Control.Surface, hFont, lo_Brush, ls_Item, Col, Row, 10)
               ls_Item = ao_Data.SelectSingleNode("//CompanyIdentification/Street2").InnerText.ToUpper
               If ls_Item.Length > 35 Then ls_Item = ls_Item.Substring(0, 35)    'Truncate
               Col = lsng_Width + 440 : Row = lsng_Height + (cell_step * 52)
               Call FormSupport.PrintOddSpacing(ao_Control.Surface, hFont, lo_Brush, ls_Item, Col, Row, 10)

               ' City X(20)  row 54
               ls_Item = ao_Data.SelectSingleNode("//CompanyIdentification/City").InnerText.ToUpper
               ' City is limited to 20 characters, so it ends before the state at column 660.
               ' State and PostalCode are upper-cased but not truncated.
               If ls_Item.Length > 20 Then ls_Item = ls_Item.Substring(0, 20)    'Truncate
               Col = lsng_Width + 440 : Row = lsng_Height + (cell_step * 54)
               Call FormSupport.PrintOddSpacing(ao_Control.Surface, hFont, lo_Brush, ls_Item, Col, Row, 10)

               ' State X(2) Zip X(9) row 54
               ls_Item = ao_Data.SelectSingleNode("//CompanyIdentification/State").InnerText.ToUpper
               Col = lsng_Width + 660 : Row = lsng_Height + (cell_step * 54)
               Call FormSupport.PrintOddSpacing(ao_Control.Surface, hFont, lo_Brush, ls_Item, Col, Row, 10)

               ls_Item = ao_Data.SelectSingleNode("//CompanyIdentification/PostalCode").InnerText.ToUpper
               Col = lsng_Width + 690 : Row = lsng_Height + (cell_step * 54)
               Call FormSupport.PrintOddSpacing(ao_Control.Surface, hFont, lo_Brush, ls_Item, Col, Row, 10)

               ' Title row 59
               ls_Item = ao_Data.SelectSingleNode("//Signatory/Title").InnerText
               Col = lsng_Width + 480
               Row = lsng_Height + (cell_step * 59) - 4
               ' Title and telephone use DrawString directly instead of the spacing helpers. They
               ' are nudged up 4 and 3 units so the text sits just above the signature lines the
               ' form pass draws at row 59 plus 12 and row 60 plus 13.
               .DrawString(ls_Item, hFont, lo_Brush, Col, Row)

               ' Phone row 60
               ls_Item = ao_Data.SelectSingleNode("//Signatory/Telephone").InnerText
               Col = lsng_Width + 620
               Row = lsng_Height + (cell_step * 60) - 3
               .DrawString(ls_Item, hFont, lo_Brush, Col, Row)

               Col = lsng_Width + 370
               Row = lsng_Height + (cell_step * 60)
               ' The Approval code from Description prints at column 370 of row 60, just right of
               ' the FDN label that the form pass draws at column 340.
               Call FormSupport.PrintOddSpacing(ao_Control.Surface, hFont, lo_Brush, Description.Approval, Col, Row, 10)
         End Select

      End With
      ' hFont holds only the last font created, because NextFont disposed each earlier one. It is
      ' Nothing only when neither pass ran, which this check covers.
      If hFont IsNot Nothing Then hFont.Dispose()
      Thick_Pen.Dispose()
      lo_Pen.Dispose()
      lo_Brush.Dispose()
   End Sub

#End Region
#Region " Page X Procedures "
   ''' <summary>
   ''' Draws any page after the first with the same setup and two-pass structure as PrintPage1, but
   ''' with a taller employee grid and no summary items, signature or monthly counts. ai_Page
   ''' selects both the printed page number and the PageN node, so page 2 reads //Page2. The company
   ''' block and account line repeat on every page from the same document-wide nodes.
   ''' </summary>
   Public Shared Sub PrintPageX(ByVal ao_Control As FormControlType, ByVal ao_Data As XmlDocument, ByVal ai_Page As Integer, ByVal ao_BodyFont As Font)
      Dim Col, Row As Single       'physical location
      Dim lsng_Width As Single
      Dim lsng_Height As Single
      Dim lsng_Left As Single
      Dim lsng_Top As Single

      Dim ldec_Amount As Decimal
      Dim lint_Detail As Integer

      Dim lobj_Barcode As BarcodeProfessional
      Dim hFont As System.Drawing.Font = Nothing
      Dim lo_Brush As System.Drawing.Brush
      Dim lo_Pen, Thick_Pen As System.Drawing.Pen

      ' Same grid unit as page 1. Here the totals move to row 47, so grid rows 10 through 46 hold
      ' up to 37 employees before reaching them.
      Dim cell_step As Single = 16.66667!  'cell step

      'set form origin
      lsng_Left = 0 + ao_Control.FormOffset.X
      lsng_Top = 0 + ao_Control.FormOffset.Y + 3

      lsng_Width = 0 + ao_Control.DataOffset.X
      lsng_Height = 0 + ao_Control.DataOffset.Y + 3

      'The default text color is black, and the default background color is white.
      'make pens
      lo_Pen = New System.Drawing.Pen(System.Drawing.Color.Black)
      Thick_Pen = New System.Drawing.Pen(System.Drawing.Color.Black)
      Thick_Pen.Width = 3

      'make brushes
      lo_Brush = New SolidBrush(Color.Black)

      With ao_Control.Surface

         '----------------
         'PRINT FORM
         '----------------
         Select Case ao_Control.PrintOption
            ' Same selection as the page 1 form pass. The header and top corner marks match page
            ' 1, except that this page prints a different revision label and no diskette caption.
            Case PrintOption.FormOnly, PrintOption.FormAndData

               'line 2
               hFont = NextFont(hFont, New System.Drawing.Font("Arial", 7, Fontstyle.Bold))
               Col = lsng_Left + 55 : Row = lsng_Top + (cell_step * 2)
               .DrawString("DO NOT STAPLE OR SUBMIT COPIES", hFont, lo_Brush, Col, Row)
               hFont = NextFont(hFont, New System.Drawing.Font("Arial", 7, Fontstyle.Regular))
               Col = lsng_Left + 692 : Row = lsng_Top + (cell_step * 2)
               .DrawString("OES-3A Rev 10/04", hFont, lo_Brush, Col, Row)

               'line 3
               hFont = NextFont(hFont, New System.Drawing.Font("Arial", 10.1, Fontstyle.Bold))
               Col = lsng_Left + 240 : Row = lsng_Top + (cell_step * 3)
               .DrawString("OKLAHOMA EMPLOYMENT SECURITY COMMISSION", hFont, lo_Brush, Col, Row)

               'line 4
               hFont = NextFont(hFont, New System.Drawing.Font("Arial", 8.5, Fontstyle.Regular))
               Col = lsng_Left + 260 : Row = lsng_Top + (cell_step * 4)
               .DrawString("Cashier:  P O Box 52004  Oklahoma City, OK  73152-2004", hFont, lo_Brush, Col, Row)

               'line 5
               hFont = NextFont(hFont, New System.Drawing.Font("Arial", 8.3, Fontstyle.Bold))
               Col = lsng_Left + 270 : Row = lsng_Top + (cell_step * 5)
               .DrawString("EMPLOYERS QUARTERLY CONTRIBUTION REPORT", hFont, lo_Brush, Col, Row)

               'line 6
               hFont = NextFont(hFont, New System.Drawing.Font("Arial", 8.5, Fontstyle.Regular))
               Col = lsng_Left + 210 : Row = lsng_Top + (cell_step * 6)
               .DrawString("To  File by  Diskette  or  Obtain  Form  Instructions  Visit:  www.oesc.state.ok.us", hFont, lo_Brush, Col, Row)

               ' top left corner mark
               Col = lsng_Left + 50 : Row = lsng_Top + (cell_step * 2) + 13
               .FillRectangle(lo_Brush, Col, Row, 25, 5)
               .FillRectangle(lo_Brush, Col, Row, 5, 25)

               'fill 2nd box
               Col = lsng_Left + 775 : Row = lsng_Top + (cell_step * 2) + 13
               .FillRectangle(lo_Brush, Col, Row, 25, 5)
               .FillRectangle(lo_Brush, Col + 20, Row, 5, 25)

               'line 7
               hFont = NextFont(hFont, New System.Drawing.Font("Arial", 7.5, Fontstyle.Regular))
               Col = lsng_Left + 662 : Row = lsng_Top + (cell_step * 7)
               .DrawString("Page", hFont, lo_Brush, Col, Row)
               Col = lsng_Left + 735 : Row = lsng_Top + (cell_step * 7)
               .DrawString("Of", hFont, lo_Brush, Col, Row)

               'line 9
               hFont = NextFont(hFont, New System.Drawing.Font("Arial", 7.5, Fontstyle.Regular))
               Col = lsng_Left + 62 : Row = lsng_Top + (cell_step * 9)
               .DrawString("1. Social Security No", hFont, lo_Brush, Col, Row)
               Col = lsng_Left + 192 : Row = lsng_Top + (cell_step * 9)
               .DrawString("2. Last Name", hFont, lo_Brush, Col, Row)
               Col = lsng_Left + 382 : Row = lsng_Top + (cell_step * 9)
               .DrawString("First Name", hFont, lo_Brush, Col, Row)
               Col = lsng_Left + 522 : Row = lsng_Top + (cell_step * 9)
               .DrawString("M.I.", hFont, lo_Brush, Col, Row)
               Col = lsng_Left + 572 : Row = lsng_Top + (cell_step * 9)
               .DrawString("3. Total Wage PD", hFont, lo_Brush, Col, Row)
               Col = lsng_Left + 692 : Row = lsng_Top + (cell_step * 9)
               .DrawString("4. Taxable Wage PD", hFont, lo_Brush, Col, Row)

               ' PAGE TOTALS   row 47
               hFont = NextFont(hFont, New System.Drawing.Font("Arial", 8, Fontstyle.Regular))
               Col = lsng_Left + 346 : Row = lsng_Top + (cell_step * 47)
               .DrawString("PAGE TOTALS", hFont, lo_Brush, Col, Row)

               ' With no summary items on this page, the heavy rule follows the totals at row 48
               ' plus 8, about 808 units down, and no vertical divider is drawn.
               Col = lsng_Left + 60 : Row = lsng_Top + (cell_step * 48) + 8
               .DrawLine(Thick_Pen, Col, Row, Col + 730, Row)   'hashmark line

               ' Company Name top=49,51,53
               hFont = NextFont(hFont, New System.Drawing.Font("Arial", 8, Fontstyle.Regular))
               Col = lsng_Left + 60 : Row = lsng_Top + (cell_step * 49)
               .DrawString("Company Name", hFont, lo_Brush, Col, Row)
               Col = lsng_Left + 60 : Row = lsng_Top + (cell_step * 51)
               .DrawString("Company Name", hFont, lo_Brush, Col, Row)
               Col = lsng_Left + 60 : Row = lsng_Top + (cell_step * 53)
               .DrawString("Company Name", hFont, lo_Brush, Col, Row)

               ' Address top=49,51,53
               Col = lsng_Left + 440 : Row = lsng_Top + (cell_step * 49)
               .DrawString("Address Line #1", hFont, lo_Brush, Col, Row)
               Col = lsng_Left + 440 : Row = lsng_Top + (cell_step * 51)
               .DrawString("Address Line #2", hFont, lo_Brush, Col, Row)
               Col = lsng_Left + 440 : Row = lsng_Top + (cell_step * 53)
               .DrawString("City", hFont, lo_Brush, Col, Row)
               Col = lsng_Left + 660 : Row = lsng_Top + (cell_step * 53)
               .DrawString("State Zip + 4", hFont, lo_Brush, Col, Row)

               ' < --Oklahoma Acct no  row 56-->
               Col = lsng_Left + 440 : Row = lsng_Top + (cell_step * 56)
               ' On this page the account and period labels sit at row 56, columns 440 and 590,
               ' where page 1 had its certification text. The values print one row lower, at row
               ' 57.
               .DrawString("Oklahoma Acct #", hFont, lo_Brush, Col, Row)
               Col = lsng_Left + 590 : Row = lsng_Top + (cell_step * 56)
               .DrawString("Qtr / Yr", hFont, lo_Brush, Col, Row)

               ' Barcode row 56
               Dim ls_Code As String = "G03A"

               ' This barcode sits 8 units further left and 2 units higher than page 1's and
               ' encodes a different fixed code. Its settings are otherwise the same, and its text
               ' copy still prints at column 163 of row 59.
               Col = lsng_Left + 59 : Row = lsng_Top + (cell_step * 56) - 2
               lobj_Barcode = New BarcodeProfessional
               lobj_Barcode.Text = ""
               lobj_Barcode.Code = ls_Code
               lobj_Barcode.Symbology = Neodynamic.WinControls.BarcodeProfessional.Symbology.Code39
               lobj_Barcode.DisplayCode = False
               lobj_Barcode.Size() = New System.Drawing.Size(192, 36)
               lobj_Barcode.BarHeight = 17
               lobj_Barcode.AddChecksum = False
               lobj_Barcode.AutoSize = True
               lobj_Barcode.DrawOnCanvas(ao_Control.Surface, New PointF(Col, Row), 2.07)
               lobj_Barcode.Dispose()

               hFont = NextFont(hFont, New System.Drawing.Font("Arial", 8, Fontstyle.Regular))
               Col = lsng_Left + 163 : Row = lsng_Top + (cell_step * 59) + 4
               .DrawString(ls_Code, hFont, lo_Brush, Col, Row)

               ' Box row 60 
               hFont = NextFont(hFont, New System.Drawing.Font("Arial", 8, Fontstyle.Regular))
               ' The FDN label and bottom corner marks are drawn at the same places as on page 1,
               ' so both layouts share the same bottom frame.
               Col = lsng_Left + 340 : Row = lsng_Top + (cell_step * 60)
               .DrawString("FDN", hFont, lo_Brush, Col, Row)
               Col = lsng_Left + 50 : Row = lsng_Top + (cell_step * 60) + 13
               .FillRectangle(lo_Brush, Col, Row - 5, 25, 5)     'horizontal 
               .FillRectangle(lo_Brush, Col, Row - 25, 5, 25)     'vertical

               'fill 2nd box
               Col = lsng_Left + 800 : Row = lsng_Top + (cell_step * 60) + 13
               .FillRectangle(lo_Brush, Col - 25, Row - 5, 25, 5)     'horizontal 
               .FillRectangle(lo_Brush, Col - 5, Row - 25, 5, 25)     'vertical

               ' Auxilliary row 61
               hFont = NextFont(hFont, New System.Drawing.Font("Arial", 7, Fontstyle.Regular))
               Col = lsng_Left + 220 : Row = lsng_Top + (cell_step * 61)
               .DrawString("Auxilliary aids and services are available, upon request, to individuals with disabilities.", hFont, lo_Brush, Col, Row)

         End Select


         '----------------
         'PRINT DATA
         '----------------
         Select Case ao_Control.PrintOption
            ' Same data options as page 1. The Courier New font set here serves every value on
            ' this page.
            Case PrintOption.DataOnly, PrintOption.DataWithLabel, PrintOption.FormAndData
               Dim ls_Item As String
               Dim lnlst_Page As XmlNodeList
               Dim ln_Page, ln_Detail As XmlNode

               'PAGE
               hFont = NextFont(hFont, New System.Drawing.Font("Courier New", 11, Fontstyle.Regular))
               Col = lsng_Width + 730 : Row = lsng_Height + (cell_step * 7)
               ' The Integer page number becomes text by assignment, so page 2 prints 2. The count
               ' beside it again comes from //GrandTotals/Pages.
               ls_Item = ai_Page
               Call FormSupport.PrintOddSpacing_Right(ao_Control.Surface, hFont, lo_Brush, ls_Item, Col, Row, 10)
               Col = lsng_Width + 790 : Row = lsng_Height + (cell_step * 7)
               ls_Item = ao_Data.SelectSingleNode("//GrandTotals/Pages").InnerText
               Call FormSupport.PrintOddSpacing_Right(ao_Control.Surface, hFont, lo_Brush, ls_Item, Col, Row, 10)

               ' The node name is built from ai_Page, so page 3 reads //Page3. If no such node
               ' exists, ln_Page is Nothing and the SelectNodes call below throws, so the data
               ' must hold a PageN node for every page requested.
               ln_Page = ao_Data.SelectSingleNode("//Page" & ai_Page)
               lint_Detail = 0
               lnlst_Page = ln_Page.SelectNodes("Employee")
               For Each ln_Detail In lnlst_Page
                  ' Rows start at 10, as on page 1. The ninth employee lands at row 18, about 300
                  ' units down, and a 38th would reach row 47, where the page totals print.
                  Row = lsng_Height + (cell_step * 10) + (cell_step * lint_Detail)

                  'SSAN 9(9)
                  ls_Item = ln_Detail.SelectSingleNode("SSAN").InnerText
                  Col = lsng_Width + 60
                  Call FormSupport.PrintOddSpacing(ao_Control.Surface, hFont, lo_Brush, ls_Item, Col, Row, 10)

                  'Last Name   X(17)
                  ls_Item = ln_Detail.SelectSingleNode("LastName").InnerText.ToUpper
                  If ls_Item.Length > 17 Then ls_Item = ls_Item.Substring(0, 17)        'Truncate
                  Col = lsng_Width + 190
                  Call FormSupport.PrintOddSpacing(ao_Control.Surface, hFont, lo_Brush, ls_Item, Col, Row, 10)

                  'First Name   X(12)
                  ls_Item = ln_Detail.SelectSingleNode("FirstName").InnerText.ToUpper
                  If ls_Item.Length > 12 Then ls_Item = ls_Item.Substring(0, 12)        'Truncate
                  Col = lsng_Width + 380
                  Call FormSupport.PrintOddSpacing(ao_Control.Surface, hFont, lo_Brush, ls_Item, Col, Row, 10)

                  'Middle Initial    X
                  ls_Item = ln_Detail.SelectSingleNode("MiddleName").InnerText.ToUpper
                  If ls_Item.Length > 0 Then
                     ls_Item = ls_Item.Substring(0, 1)
                     Col = lsng_Width + 520
                     Call FormSupport.PrintOddSpacing(ao_Control.Surface, hFont, lo_Brush, ls_Item, Col, Row, 10)
                  End If

                  'amount    0.00
                  ldec_Amount = ln_Detail.SelectSingleNode("UIWages").InnerText
                  ls_Item = Format(ldec_Amount, "0.00")
                  Col = lsng_Width + 660
                  Call FormSupport.PrintOddSpacing_Right(ao_Control.Surface, hFont, lo_Brush, ls_Item, Col, Row, 10)

                  'amount    0.00
                  ldec_Amount = ln_Detail.SelectSingleNode("UITaxableWages").InnerText
                  ls_Item = Format(ldec_Amount, "0.00")
                  Col = lsng_Width + 790
                  Call FormSupport.PrintOddSpacing_Right(ao_Control.Surface, hFont, lo_Brush, ls_Item, Col, Row, 10)
                  lint_Detail += 1
               Next

               'BOX 1
               'totalamount 0.00
               Row = lsng_Height + (cell_step * 47)
               ' Totals come from this page's own node, so each page shows its own figures rather
               ' than grand totals.
               ldec_Amount = ln_Page.SelectSingleNode("UIWages").InnerText
               ls_Item = Format(ldec_Amount, "0.00")
               Col = lsng_Width + 660
               Call FormSupport.PrintOddSpacing_Right(ao_Control.Surface, hFont, lo_Brush, ls_Item, Col, Row, 10)

               'taxableamount 0.00
               ldec_Amount = ln_Page.SelectSingleNode("UITaxableWages").InnerText
               ls_Item = Format(ldec_Amount, "0.00")
               Col = lsng_Width + 790
               Call FormSupport.PrintOddSpacing_Right(ao_Control.Surface, hFont, lo_Brush, ls_Item, Col, Row, 10)

               ' Company Name X(35) row 50,52,54
               ls_Item = ao_Data.SelectSingleNode("//CompanyIdentification/Company").InnerText.ToUpper
               ' The company block follows page 1's rows and truncation rules: the name is cut to
               ' 35 characters on rows 50, 52 and 54, the streets to 35, and the city to 20.
               If ls_Item.Length > 35 Then ls_Item = ls_Item.Substring(0, 35)    'Truncate
               Col = lsng_Width + 60 : Row = lsng_Height + (cell_step * 50)
               Call FormSupport.PrintOddSpacing(ao_Control.Surface, hFont, lo_Brush, ls_Item, Col, Row, 10)
               Col = lsng_Width + 60 : Row = lsng_Height + (cell_step * 52)
               Call FormSupport.PrintOddSpacing(ao_Control.Surface, hFont, lo_Brush, ls_Item, Col, Row, 10)
               Col = lsng_Width + 60 : Row = lsng_Height + (cell_step * 54)
               Call FormSupport.PrintOddSpacing(ao_Control.Surface, hFont, lo_Brush, ls_Item, Col, Row, 10)

               ' Address X(35) row 50,52
               ls_Item = ao_Data.SelectSingleNode("//CompanyIdentification/Street1").InnerText.ToUpper
               If ls_Item.Length > 35 Then ls_Item = ls_Item.Substring(0, 35)    'Truncate
               Col = lsng_Width + 440 : Row = lsng_Height + (cell_step * 50)
               Call FormSupport.PrintOddSpacing(ao_Control.Surface, hFont, lo_Brush, ls_Item, Col, Row, 10)
               ls_Item = ao_Data.SelectSingleNode("//CompanyIdentification/Street2").InnerText.ToUpper
               If ls_Item.Length > 35 Then ls_Item = ls_Item.Substring(0, 35)    'Truncate
               Col = lsng_Width + 440 : Row = lsng_Height + (cell_step * 52)
               Call FormSupport.PrintOddSpacing(ao_Control.Surface, hFont, lo_Brush, ls_Item, Col, Row, 10)

               ' City X(20)  row 54
               ls_Item = ao_Data.SelectSingleNode("//CompanyIdentification/City").InnerText.ToUpper
               If ls_Item.Length > 20 Then ls_Item = ls_Item.Substring(0, 20)    'Truncate
               Col = lsng_Width + 440 : Row = lsng_Height + (cell_step * 54)
               Call FormSupport.PrintOddSpacing(ao_Control.Surface, hFont, lo_Brush, ls_Item, Col, Row, 10)

               ' State X(2) Zip X(9) row 54
               ls_Item = ao_Data.SelectSingleNode("//CompanyIdentification/State").InnerText.ToUpper
               Col = lsng_Width + 660 : Row = lsng_Height + (cell_step * 54)
               Call FormSupport.PrintOddSpacing(ao_Control.Surface, hFont, lo_Brush, ls_Item, Col, Row, 10)

               ls_Item = ao_Data.SelectSingleNode("//CompanyIdentification/PostalCode").InnerText.ToUpper
               Col = lsng_Width + 690 : Row = lsng_Height + (cell_step * 54)
               Call FormSupport.PrintOddSpacing(ao_Control.Surface, hFont, lo_Brush, ls_Item, Col, Row, 10)

               ' Oklahoma Acct row 57
               Row = lsng_Height + (cell_step * 57)
               ' The account number and the Quarter/Year period print on row 57 at columns 440 and
               ' 590. They are built the same way as on page 1 but placed in the lower right.
               ls_Item = ao_Data.SelectSingleNode("//CompanyIdentification/StateAccountUI").InnerText
               Col = lsng_Width + 440
               Call FormSupport.PrintOddSpacing(ao_Control.Surface, hFont, lo_Brush, ls_Item, Col, Row, 10)
               ls_Item = ao_Data.SelectSingleNode("//ReportPeriod/Quarter").InnerText
               ls_Item += "/" & ao_Data.SelectSingleNode("//ReportPeriod/Year").InnerText
               Col = lsng_Width + 590
               Call FormSupport.PrintOddSpacing(ao_Control.Surface, hFont, lo_Brush, ls_Item, Col, Row, 10)

               ' Approval row 60
               Col = lsng_Width + 370
               Row = lsng_Height + (cell_step * 60)
               ' The Approval code lands in the same place as on page 1, beside the FDN label.
               Call FormSupport.PrintOddSpacing(ao_Control.Surface, hFont, lo_Brush, Description.Approval, Col, Row, 10)

         End Select

      End With
      ' Cleanup matches PrintPage1: the last font, both pens and the brush are disposed once
      ' drawing is done.
      If hFont IsNot Nothing Then hFont.Dispose()
      Thick_Pen.Dispose()
      lo_Pen.Dispose()
      lo_Brush.Dispose()
   End Sub
#End Region

End Class
