' Renders the New York quarterly combined withholding, wage reporting and unemployment insurance
' return onto a Graphics surface the caller supplies, one physical page per call. Print sends page
' 1 to the front-page routine, page 2 to the back-page routine, and every other page number to the
' attachment routine, which reads its employee rows from the matching //PageN node. Each page
' routine has two passes. The first draws the static form artwork when the print option includes
' the form. The second overlays values read by XPath from the XmlDocument when the option includes
' data, positioning everything from the control's form and data offsets. FormatUI and FormatWH
' append check digits to the two employer numbers before they are drawn, and Description supplies
' the revision text and the barcode digits that all three page routines reuse.
Option Explicit On 

Imports System
Imports System.Diagnostics
Imports System.IO
Imports System.Math
Imports System.Net.Mail
Imports System.Windows.Forms
Imports System.Xml
Imports RenbeTix.XML
Imports RenbeTix.FormSupport

Imports RenbeTix.Support.CanvasWrapper
Imports RenbeTix.Support

Imports Neodynamic.WinControls.BarcodeProfessional

''' <summary>
''' Holds no state, because every member is Shared. Each page render depends only on the
''' FormControlType and XmlDocument passed in, so pages can be printed in any order and any number
''' of times without affecting one another.
''' </summary>
Public Class NY_NYS45

    ''' <summary>
    ''' Fills the function's implicit return value field by field and returns it. The page routines
    ''' call Description() again each time they need Revision, Sequence, Approval or Number. Editing
    ''' these strings therefore changes the printed revision text, the form number at the foot of
    ''' the back page and the digits encoded in all three barcodes at once.
    ''' </summary>
    Public Shared Function Description() As FormInfoType

        Description.Government = "New York"
        Description.Abbreviation = "NY"
        Description.Agency = "Dept of Taxation"
        Description.Number = "NYS-45-MN"
        Description.Title = "Quarterly Combined Withholding, Wage Reporting, and Unemployment Insurance Return"
        Description.Revision = "(1/05)"
        Description.RevisionAlt = Description.Revision
        ' Sequence and Approval are spliced into each page's barcode string. Every character of
        ' that string goes through CInt when its check digit is computed, so both must stay
        ' all-digit. The check-digit code reads fixed positions 0 to 6, so Sequence must stay one
        ' character and Approval two.
        Description.Sequence = "1"
        Description.Approval = "91"

    End Function

    ''' <summary>
    ''' Dispatches on the page number the caller is rendering. Page 1 is the front and page 2 is the
    ''' back. Every other value, including 0 or a negative number, goes to the attachment routine.
    ''' That routine subtracts 2, so print page 3 reads //Page1, page 4 reads //Page2, and so on.
    ''' </summary>
    Public Shared Sub Print(ByVal ao_Control As FormControlType, ByVal ao_Data As XmlDocument, ByVal ai_Page As Integer)

        Select Case ai_Page
            Case 1
                Print_Page1(ao_Control, ao_Data)
            Case 2
                Print_Page2(ao_Control, ao_Data)
            Case Else
                Print_PageATT(ao_Control, ao_Data, ai_Page)
        End Select

    End Sub

    ''' <summary>
    ''' Draws the front page in two independent passes on the same Graphics. The artwork pass runs
    ''' for FormAndData and FormOnly, and the data pass runs for FormAndData, DataOnly and
    ''' DataWithLabel, so FormAndData gets both. Every amount node read in the data pass must
    ''' contain a decimal point, because the dollars/cents split passes IndexOf(".") to Substring as
    ''' a length and would throw on -1. Pens, the brush and both fonts are disposed at the end. The
    ''' Graphics itself belongs to the caller, so only the local reference is cleared.
    ''' </summary>
    Private Shared Sub Print_Page1(ByVal ao_Control As FormControlType, ByVal ao_Data As XmlDocument)
        Dim lf_Left As Single
        Dim lf_Top As Single
        Dim lf_LeftData As Single
        Dim lf_TopData As Single
        Dim li_Ctr As Integer
        Dim lf_x As Single
        Dim lf_y As Single
        ' Set True only when the reported quarter is "4". It gates the annual columns d and e,
        ' both for each employee row and for the page totals in Part C.
        Dim lb_ThirdQuarter As Boolean
        Dim li_Employees As Integer
        Dim lx_Barcode As BarcodeProfessional
        ' Surface comes from the caller and stays owned by it. This routine draws on it but never
        ' disposes it, and the barcode control draws onto the same object.
        Dim lo_Graphic As Graphics = ao_Control.Surface
        Dim lo_BlackPen As New Pen(Color.Black)
        Dim lo_BlackPenThick As New Pen(Color.Black, 2)
        Dim lo_BlackDash As New Pen(Color.Black)
        Dim lo_BlackBrush As Brush = New SolidBrush(Color.Black)
        ' The dotted pen draws the leader lines that run from the end of each caption toward its
        ' entry box, and the dashed seasonal-employer pointer.
        lo_BlackDash.DashStyle = System.Drawing.Drawing2D.DashStyle.Dot
        Dim lo_page As XmlNode
        Dim lo_nodelist As XmlNodeList
        Dim lo_node As XmlNode
        Dim ls_Print As String
        Dim ls_Print2 As String
        Dim ls_Char As String
        Dim lf_Extend As Single
        Dim lf_WidthRequest As Single
        ' A single Font variable is reused for every caption. Each new Font is created only after
        ' the previous one is disposed, because Font is IDisposable, so at most one artwork font
        ' is live at any moment.
        Dim lo_Font As Font
        ' Smaller Courier face used only for the two UI rate digits, which sit in 16- and 50-unit
        ' boxes too small for the 12-point data font.
        Dim lo_FontTiny As Font
        Dim lo_FontTotal As Font

        'Top left corner of the form
        lf_Left = ao_Control.FormOffset.X + 30
        lf_Top = ao_Control.FormOffset.Y + 20
        'Top left custom item of the form.  Used for setting a top left target on data.
        lf_LeftData = ao_Control.DataOffset.X + 30
        ' Both origins add the same 30/20 margin. With equal FormOffset and DataOffset, every data
        ' coordinate below lines up with the artwork coordinate of the box it fills. A caller
        ' printing onto preprinted stock can then shift only the data without touching the artwork
        ' math.
        lf_TopData = ao_Control.DataOffset.Y + 20

        ' Artwork pass. It is skipped for DataOnly and DataWithLabel, which assume the form is
        ' already on the paper. Nothing in this pass reads the XML, so FormOnly can render a blank
        ' form from an empty document.
        If ao_Control.PrintOption = PrintOption.FormAndData Or ao_Control.PrintOption = PrintOption.FormOnly Then

            ' Header text and barcode are placed relative to lf_Left and lf_Top only, so changing
            ' FormOffset moves the whole artwork block as one piece.
            lo_Font = New Font("Arial", 20, FontStyle.Bold)
            lf_x = lf_Left
            lf_y = lf_Top
            lo_Graphic.DrawString("NYS-45-MN", lo_Font, lo_BlackBrush, lf_x, lf_y)

            ' Font is IDisposable, so each font is disposed before the variable is pointed at the
            ' next size or style. Skipping a dispose here would leave the GDI+ font alive until
            ' garbage collection.
            lo_Font.Dispose()
            lo_Font = New Font("Arial", 8, FontStyle.Regular)
            lf_x = lf_Left + 158
            lf_y = lf_Top + 14
            ' The revision string from Description is printed next to the large form number, so a
            ' new revision only needs to be changed in one place.
            lo_Graphic.DrawString(Description.Revision, lo_Font, lo_BlackBrush, lf_x, lf_y)

            lo_Font.Dispose()
            lo_Font = New Font("Arial", 10, FontStyle.Bold)
            lf_x = lf_Left + 215
            lf_y = lf_Top - 2
            ' The title is split by hand over two DrawString calls at different x positions,
            ' because DrawString at a point does not wrap text.
            lo_Graphic.DrawString("Quarterly Combined Withholding, Wage Reporting,", lo_Font, lo_BlackBrush, lf_x, lf_y)
            lf_x = lf_Left + 257
            lf_y = lf_Top + 17
            lo_Graphic.DrawString("And Unemployment Insurance Return", lo_Font, lo_BlackBrush, lf_x, lf_y)

            ' Builds a seven-digit page identifier from fixed digits, Description.Sequence,
            ' Description.Approval and the trailing page digit 1. With the current Description
            ' values the string is "4061911".
            ls_Print = "4" & "06" & Description.Sequence & Description.Approval & "1"
            ' Check digit: the digits at positions 0, 2, 4 and 6 are summed and tripled, the
            ' digits at 1, 3 and 5 are added, and the result is 10 minus the total mod 10. For
            ' "4061911" that is (4+6+9+1)×3 = 60, plus 0+1+1 = 62, and 10 − (62 mod 10) = 8. lf_x
            ' is just scratch space here before it becomes a coordinate again.
            lf_x = CInt(ls_Print.Substring(0, 1)) + CInt(ls_Print.Substring(2, 1)) + CInt(ls_Print.Substring(4, 1)) + CInt(ls_Print.Substring(6, 1))
            lf_x = lf_x * 3
            lf_x = lf_x + CInt(ls_Print.Substring(1, 1)) + CInt(ls_Print.Substring(3, 1)) + CInt(ls_Print.Substring(5, 1))
            lf_x = 10 - (lf_x Mod 10)
            ' CStr of the whole-number Single gives plain digits, so "40619118" is the
            ' eight-character code both encoded and printed below.
            ls_Print = ls_Print & CStr(lf_x)
            lf_x = lf_Left + 571
            lf_y = lf_Top - 8
            ' A new barcode control is configured for each render. Interleaved 2 of 5 encodes
            ' digits in pairs, and the eight-digit code (seven plus the check digit) meets that
            ' symbology's need for an even number of digits.
            lx_Barcode = New BarcodeProfessional
            lx_Barcode.Text = ""
            lx_Barcode.Code = ls_Print
            lx_Barcode.Symbology = Symbology.Interleaved25
            lx_Barcode.DisplayCode = False
            lx_Barcode.Size = New System.Drawing.Size(192, 36)
            lx_Barcode.BarHeight = 15
            ' AddChecksum is off because the check digit was already appended by hand above.
            ' Letting the control add its own would change the digits encoded in the bars and
            ' break the match with the printed text.
            lx_Barcode.AddChecksum = False
            lx_Barcode.AutoSize = True
            ' The bars are drawn straight onto the caller's surface at the top right of the page.
            ' DisplayCode is False, so the readable digits are drawn separately just below.
            lx_Barcode.DrawOnCanvas(ao_Control.Surface, New PointF(lf_x, lf_y), 2.6)

            lo_Font.Dispose()
            lo_Font = New Font("Arial", 9, FontStyle.Bold)
            lf_x = lf_Left + 674
            lf_y = lf_Top + 42
            ' Prints the same eight digits as text under the bars, using the 9-point bold font.
            lo_Graphic.DrawString(ls_Print, lo_Font, lo_BlackBrush, lf_x, lf_y)

            'Quadrant 1
            lf_x = lf_Left + 568
            lf_y = lf_Top + 5
            ' Solid 13-unit corner dot beside the barcode. The front page draws a second one at
            ' the bottom left below the signature block, and the back and attachment pages draw
            ' their own dots.
            lo_Graphic.FillEllipse(lo_BlackBrush, lf_x, lf_y, 13, 13)

            lo_Font.Dispose()
            lo_Font = New Font("Arial", 6.5, FontStyle.Regular)
            lf_x = lf_Left
            lf_y = lf_Top + 34
            ' The reference caption sits above the two identification-number captions. The data
            ' pass writes the UI number at x 140, y 59 and the withholding number at x 140, y 94,
            ' to the right of those captions.
            lo_Graphic.DrawString("Reference these numbers in all correspondence:", lo_Font, lo_BlackBrush, lf_x, lf_y)

            lo_Font.Dispose()
            lo_Font = New Font("Arial", 8, FontStyle.Regular)
            lf_x = lf_Left
            lf_y = lf_Top + 56
            lo_Graphic.DrawString("UI Employer", lo_Font, lo_BlackBrush, lf_x, lf_y)
            lf_x = lf_Left
            lf_y = lf_Top + 67
            lo_Graphic.DrawString("registration number", lo_Font, lo_BlackBrush, lf_x, lf_y)

            lf_x = lf_Left
            lf_y = lf_Top + 89
            lo_Graphic.DrawString("Withholding", lo_Font, lo_BlackBrush, lf_x, lf_y)
            lf_x = lf_Left
            lf_y = lf_Top + 100
            lo_Graphic.DrawString("identification number", lo_Font, lo_BlackBrush, lf_x, lf_y)

            lo_Font.Dispose()
            lo_Font = New Font("Arial", 7.5, FontStyle.Regular)
            lf_x = lf_Left + 362
            lf_y = lf_Top + 39
            ' The quarter instruction is assembled from runs in different styles, because one
            ' DrawString call uses one font. Each run's x offset is tuned to the width of the run
            ' before it, so changing any font size here means re-placing the runs that follow.
            lo_Graphic.DrawString("Mark an", lo_Font, lo_BlackBrush, lf_x, lf_y)
            lo_Font.Dispose()
            lo_Font = New Font("Arial", 7.5, FontStyle.Bold Or FontStyle.Italic)
            lf_x = lf_Left + 402
            lf_y = lf_Top + 39
            lo_Graphic.DrawString("X", lo_Font, lo_BlackBrush, lf_x, lf_y)
            lo_Font.Dispose()
            lo_Font = New Font("Arial", 7.5, FontStyle.Regular)
            lf_x = lf_Left + 411
            lf_y = lf_Top + 39
            lo_Graphic.DrawString("in only", lo_Font, lo_BlackBrush, lf_x, lf_y)
            lo_Font.Dispose()
            lo_Font = New Font("Arial", 7.5, FontStyle.Bold)
            lf_x = lf_Left + 443
            lf_y = lf_Top + 39
            lo_Graphic.DrawString("one", lo_Font, lo_BlackBrush, lf_x, lf_y)
            lo_Font.Dispose()
            lo_Font = New Font("Arial", 7.5, FontStyle.Regular)
            lf_x = lf_Left + 465
            lf_y = lf_Top + 39
            lo_Graphic.DrawString("box to indicate the", lo_Font, lo_BlackBrush, lf_x, lf_y)
            lf_x = lf_Left + 362
            lf_y = lf_Top + 51
            lo_Graphic.DrawString("quarter (a separate return must be completed", lo_Font, lo_BlackBrush, lf_x, lf_y)
            lf_x = lf_Left + 362
            lf_y = lf_Top + 63
            lo_Graphic.DrawString("for each quarter) and enter the tax year.", lo_Font, lo_BlackBrush, lf_x, lf_y)

            lo_Font.Dispose()
            lo_Font = New Font("Arial", 6, FontStyle.Regular)
            ' The four quarter captions start at 362, 418, 475 and 532 from the left, roughly 56
            ' apart. The data pass puts its X at 391, 445, 506 and 562, just left of the box
            ' numbers drawn at 395, 449, 510 and 566.
            lf_x = lf_Left + 362
            lf_y = lf_Top + 81
            lo_Graphic.DrawString("Jan 1 -", lo_Font, lo_BlackBrush, lf_x, lf_y)
            lf_x = lf_Left + 362
            lf_y = lf_Top + 91
            lo_Graphic.DrawString("Mar 31", lo_Font, lo_BlackBrush, lf_x, lf_y)

            lf_x = lf_Left + 418
            lf_y = lf_Top + 81
            lo_Graphic.DrawString("Apr 1 -", lo_Font, lo_BlackBrush, lf_x, lf_y)
            lf_x = lf_Left + 418
            lf_y = lf_Top + 91
            lo_Graphic.DrawString("Jun 30", lo_Font, lo_BlackBrush, lf_x, lf_y)

            lf_x = lf_Left + 475
            lf_y = lf_Top + 81
            lo_Graphic.DrawString("July 1 -", lo_Font, lo_BlackBrush, lf_x, lf_y)
            lf_x = lf_Left + 475
            lf_y = lf_Top + 91
            lo_Graphic.DrawString("Sep 30", lo_Font, lo_BlackBrush, lf_x, lf_y)

            lf_x = lf_Left + 532
            lf_y = lf_Top + 81
            lo_Graphic.DrawString("Oct 1 -", lo_Font, lo_BlackBrush, lf_x, lf_y)
            lf_x = lf_Left + 532
            lf_y = lf_Top + 91
            lo_Graphic.DrawString("Dec 31", lo_Font, lo_BlackBrush, lf_x, lf_y)

            lf_x = lf_Left + 583
            lf_y = lf_Top + 81
            ' The tax-year caption sits to the right of the quarter columns. The data pass writes
            ' the two-digit year at 608, just after the "Y   Y" guide drawn at 606.
            lo_Graphic.DrawString("Tax", lo_Font, lo_BlackBrush, lf_x, lf_y)
            lf_x = lf_Left + 583
            lf_y = lf_Top + 91
            lo_Graphic.DrawString("year", lo_Font, lo_BlackBrush, lf_x, lf_y)

            lo_Font.Dispose()
            lo_Font = New Font("Arial", 8, FontStyle.Bold)
            lf_x = lf_Left + 395
            lf_y = lf_Top + 98
            lo_Graphic.DrawString("1", lo_Font, lo_BlackBrush, lf_x, lf_y)
            lf_x = lf_Left + 449
            lf_y = lf_Top + 98
            lo_Graphic.DrawString("2", lo_Font, lo_BlackBrush, lf_x, lf_y)
            lf_x = lf_Left + 510
            lf_y = lf_Top + 98
            lo_Graphic.DrawString("3", lo_Font, lo_BlackBrush, lf_x, lf_y)
            lf_x = lf_Left + 566
            lf_y = lf_Top + 98
            lo_Graphic.DrawString("4", lo_Font, lo_BlackBrush, lf_x, lf_y)

            lo_Font.Dispose()
            lo_Font = New Font("Arial", 7.5, FontStyle.Regular)
            lf_x = lf_Left + 606
            lf_y = lf_Top + 98
            ' The two spaced Y letters are a printed guide for the two-digit year, not data. They
            ' are drawn in the artwork pass only, so they do not appear in DataOnly output.
            lo_Graphic.DrawString("Y   Y", lo_Font, lo_BlackBrush, lf_x, lf_y)

            lo_Font.Dispose()
            lo_Font = New Font("Arial", 8, FontStyle.Bold)
            lf_x = lf_Left
            lf_y = lf_Top + 118
            lo_Graphic.DrawString("Employer legal name:", lo_Font, lo_BlackBrush, lf_x, lf_y)
            ' Underline for the legal name. The data pass writes the upper-cased company name at
            ' vertical offset 132, just above this rule at 151.
            lo_Graphic.DrawLine(lo_BlackPen, lf_Left + 2, lf_Top + 151, lf_Left + 297, lf_Top + 151)

            lo_Font.Dispose()
            lo_Font = New Font("Arial", 8, FontStyle.Regular)
            lf_x = lf_Left + 375
            lf_y = lf_Top + 119
            lo_Graphic.DrawString("If", lo_Font, lo_BlackBrush, lf_x, lf_y)
            lo_Font.Dispose()
            lo_Font = New Font("Arial", 8, FontStyle.Bold)
            lf_x = lf_Left + 386
            lf_y = lf_Top + 119
            ' The seasonal instruction again mixes regular, bold and bold-italic runs placed one
            ' after another by hand. The dotted leader after it ends at 617, and the data pass
            ' writes the seasonal X at 620.
            lo_Graphic.DrawString("seasonal employer,", lo_Font, lo_BlackBrush, lf_x, lf_y)
            lo_Font.Dispose()
            lo_Font = New Font("Arial", 8, FontStyle.Regular)
            lf_x = lf_Left + 491
            lf_y = lf_Top + 119
            lo_Graphic.DrawString("mark an", lo_Font, lo_BlackBrush, lf_x, lf_y)
            lo_Font.Dispose()
            lo_Font = New Font("Arial", 8, FontStyle.Bold Or FontStyle.Italic)
            lf_x = lf_Left + 534
            lf_y = lf_Top + 119
            lo_Graphic.DrawString("X", lo_Font, lo_BlackBrush, lf_x, lf_y)
            lo_Font.Dispose()
            lo_Font = New Font("Arial", 8, FontStyle.Regular)
            lf_x = lf_Left + 544
            lf_y = lf_Top + 119
            lo_Graphic.DrawString("in the box", lo_Font, lo_BlackBrush, lf_x, lf_y)
            lo_Graphic.DrawLine(lo_BlackDash, lf_Left + 599, lf_Top + 128, lf_Left + 617, lf_Top + 128)

            lo_Font.Dispose()
            lo_Font = New Font("Arial", 8, FontStyle.Bold)
            lf_x = lf_Left + 35
            lf_y = lf_Top + 155
            lo_Graphic.DrawString("Number of employees", lo_Font, lo_BlackBrush, lf_x, lf_y)

            lo_Font.Dispose()
            lo_Font = New Font("Arial", 7, FontStyle.Regular)
            lf_x = lf_Left
            lf_y = lf_Top + 168
            ' The employee-count instruction is wrapped by hand into three lines at 11-unit
            ' spacing. The bold "12th" run is slotted into the third line at its own x offset.
            lo_Graphic.DrawString("Enter the number of full-time and part-time covered", lo_Font, lo_BlackBrush, lf_x, lf_y)
            lf_x = lf_Left
            lf_y = lf_Top + 179
            lo_Graphic.DrawString("employees who worked during or received pay for the", lo_Font, lo_BlackBrush, lf_x, lf_y)
            lf_x = lf_Left
            lf_y = lf_Top + 190
            lo_Graphic.DrawString("week that includes the", lo_Font, lo_BlackBrush, lf_x, lf_y)

            lo_Font.Dispose()
            lo_Font = New Font("Arial", 7, FontStyle.Bold)
            lf_x = lf_Left + 98
            lf_y = lf_Top + 190
            lo_Graphic.DrawString("12th", lo_Font, lo_BlackBrush, lf_x, lf_y)
            lo_Font.Dispose()
            lo_Font = New Font("Arial", 7, FontStyle.Regular)
            lf_x = lf_Left + 120
            lf_y = lf_Top + 190
            lo_Graphic.DrawString("day of each month.", lo_Font, lo_BlackBrush, lf_x, lf_y)

            lf_x = lf_Left + 263
            lf_y = lf_Top + 155
            ' Each monthly employee-count box is 115 wide and has a divider 20 below its top. The
            ' caption sits above the divider and the count below it. The data pass right-aligns
            ' counts at 373, 498 and 623, a few units inside the box edges at 378, 504 and 629.
            lo_Graphic.DrawRectangle(lo_BlackPenThick, lf_x, lf_y, 115, 41)
            lo_Graphic.DrawLine(lo_BlackPenThick, lf_x, lf_y + 20, lf_x + 115, lf_y + 20)
            lf_x = lf_Left + 288
            lf_y = lf_Top + 162
            lo_Graphic.DrawString("a. First month", lo_Font, lo_BlackBrush, lf_x, lf_y)

            lf_x = lf_Left + 389
            lf_y = lf_Top + 155
            lo_Graphic.DrawRectangle(lo_BlackPenThick, lf_x, lf_y, 115, 41)
            lo_Graphic.DrawLine(lo_BlackPenThick, lf_x, lf_y + 20, lf_x + 115, lf_y + 20)
            lf_x = lf_Left + 412
            lf_y = lf_Top + 162
            lo_Graphic.DrawString("b. Second month", lo_Font, lo_BlackBrush, lf_x, lf_y)

            lf_x = lf_Left + 514
            lf_y = lf_Top + 155
            lo_Graphic.DrawRectangle(lo_BlackPenThick, lf_x, lf_y, 115, 41)
            lo_Graphic.DrawLine(lo_BlackPenThick, lf_x, lf_y + 20, lf_x + 115, lf_y + 20)
            lf_x = lf_Left + 537
            lf_y = lf_Top + 162
            lo_Graphic.DrawString("c. Third month", lo_Font, lo_BlackBrush, lf_x, lf_y)

            ' Open-topped bracket around the office-use area. It has two short top ticks, both
            ' sides and the bottom, leaving a gap at the top for the italic caption.
            lf_x = lf_Left + 642
            lf_y = lf_Top + 75
            lo_Graphic.DrawLine(lo_BlackPen, lf_x, lf_y, lf_x + 10, lf_y)
            lo_Graphic.DrawLine(lo_BlackPen, lf_x, lf_y, lf_x, lf_y + 121)   'vert
            lo_Graphic.DrawLine(lo_BlackPen, lf_x, lf_y + 121, lf_x + 145, lf_y + 121)
            lo_Graphic.DrawLine(lo_BlackPen, lf_x + 135, lf_y, lf_x + 145, lf_y)
            lo_Graphic.DrawLine(lo_BlackPen, lf_x + 145, lf_y, lf_x + 145, lf_y + 121)   'vert

            lo_Font.Dispose()
            lo_Font = New Font("Arial", 7, FontStyle.Italic)
            lf_x = lf_Left + 672
            lf_y = lf_Top + 68
            lo_Graphic.DrawString("For office use only", lo_Font, lo_BlackBrush, lf_x, lf_y)
            lo_Font.Dispose()
            lo_Font = New Font("Arial", 7, FontStyle.Regular)
            lf_x = lf_Left + 692
            lf_y = lf_Top + 78
            lo_Graphic.DrawString("Postmark", lo_Font, lo_BlackBrush, lf_x, lf_y)

            lf_x = lf_Left + 660
            lf_y = lf_Top + 94
            ' Postmark grid: a 114-wide box split by five verticals 19 apart starting 19 in, which
            ' gives six cells. The received-date grid below uses the same geometry.
            lo_Graphic.DrawRectangle(lo_BlackPen, lf_x, lf_y, 114, 23)
            lf_x = lf_x + 19
            For li_Ctr = 0 To 4
                lo_Graphic.DrawLine(lo_BlackPen, lf_x + (li_Ctr * 19), lf_y, lf_x + (li_Ctr * 19), lf_y + 23)
            Next
            'received date
            lf_x = lf_Left + 685
            lf_y = lf_Top + 119
            lo_Graphic.DrawString("Received date", lo_Font, lo_BlackBrush, lf_x, lf_y)

            lf_x = lf_Left + 660
            lf_y = lf_Top + 135
            lo_Graphic.DrawRectangle(lo_BlackPen, lf_x, lf_y, 114, 23)
            lf_x = lf_x + 19
            For li_Ctr = 0 To 4
                lo_Graphic.DrawLine(lo_BlackPen, lf_x + (li_Ctr * 19), lf_y, lf_x + (li_Ctr * 19), lf_y + 23)
            Next

            lo_Font.Dispose()
            lo_Font = New Font("Arial", 6.5, FontStyle.Regular)
            lf_x = lf_Left + 644
            lf_y = lf_Top + 172
            lo_Graphic.DrawString("UI", lo_Font, lo_BlackBrush, lf_x, lf_y)
            lf_x = lf_Left + 644
            lf_y = lf_Top + 180
            lo_Graphic.DrawString("SK", lo_Font, lo_BlackBrush, lf_x, lf_y)

            lf_x = lf_Left + 660
            lf_y = lf_Top + 167
            ' Four 16 × 25 office-use boxes 33 apart at 660, 693, 726 and 759, each followed by
            ' its small caption. The data pass never writes into them.
            lo_Graphic.DrawRectangle(lo_BlackPen, lf_x, lf_y, 16, 25)
            lf_x = lf_Left + 678
            lf_y = lf_Top + 175
            lo_Graphic.DrawString("AI", lo_Font, lo_BlackBrush, lf_x, lf_y)

            lf_x = lf_Left + 693
            lf_y = lf_Top + 167
            lo_Graphic.DrawRectangle(lo_BlackPen, lf_x, lf_y, 16, 25)
            lf_x = lf_Left + 711
            lf_y = lf_Top + 175
            lo_Graphic.DrawString("SI", lo_Font, lo_BlackBrush, lf_x, lf_y)

            lf_x = lf_Left + 726
            lf_y = lf_Top + 167
            lo_Graphic.DrawRectangle(lo_BlackPen, lf_x, lf_y, 16, 25)
            lf_x = lf_Left + 743
            lf_y = lf_Top + 172
            lo_Graphic.DrawString("WT", lo_Font, lo_BlackBrush, lf_x, lf_y)
            lf_x = lf_Left + 743
            lf_y = lf_Top + 180
            lo_Graphic.DrawString("SK", lo_Font, lo_BlackBrush, lf_x, lf_y)

            lf_x = lf_Left + 759
            lf_y = lf_Top + 167
            lo_Graphic.DrawRectangle(lo_BlackPen, lf_x, lf_y, 16, 25)

            ' Full-width rule at 205 separating the header from Parts A and B. Both part headings
            ' start just below it at 213.
            lo_Graphic.DrawLine(lo_BlackPen, lf_Left, lf_Top + 205, lf_Left + 792, lf_Top + 205)

            lo_Font.Dispose()
            lo_Font = New Font("Arial", 9, FontStyle.Bold)
            lf_x = lf_Left
            lf_y = lf_Top + 213
            lo_Graphic.DrawString("Part A - Unemployment insurance (UI) information", lo_Font, lo_BlackBrush, lf_x, lf_y)

            lo_Font.Dispose()
            lo_Font = New Font("Arial", 10, FontStyle.Regular)
            ' First three Part A rows: a dollars box 168 wide, a 1-unit ellipse standing for the
            ' decimal point, and a 34-wide cents box with two printed zeros. Those three amounts
            ' are whole dollars, so the data pass prints only their dollar part.
            For li_Ctr = 0 To 2
                lo_Graphic.DrawRectangle(lo_BlackPenThick, lf_Left + 154, lf_Top + 238 + (li_Ctr * 34), 168, 23)
                lo_Graphic.DrawEllipse(lo_BlackPenThick, lf_Left + 325, lf_Top + 255 + (li_Ctr * 34), 1, 1)
                lo_Graphic.DrawRectangle(lo_BlackPenThick, lf_Left + 330, lf_Top + 238 + (li_Ctr * 34), 34, 23)
                lo_Graphic.DrawString("0", lo_Font, lo_BlackBrush, lf_Left + 335, lf_Top + 244 + (li_Ctr * 34))
                lo_Graphic.DrawString("0", lo_Font, lo_BlackBrush, lf_Left + 348, lf_Top + 244 + (li_Ctr * 34))
            Next
            ' The remaining Part A rows are narrower (152 wide, starting 16 units further right)
            ' and leave the cents box empty for data. Rows sit 34 apart in groups starting at 238,
            ' 338 and 437, and the data pass mirrors them with y offsets from 242 through 543.
            For li_Ctr = 0 To 2
                lo_Graphic.DrawRectangle(lo_BlackPenThick, lf_Left + 170, lf_Top + 338 + (li_Ctr * 34), 152, 23)
                lo_Graphic.DrawEllipse(lo_BlackPenThick, lf_Left + 325, lf_Top + 355 + (li_Ctr * 34), 1, 1)
                lo_Graphic.DrawRectangle(lo_BlackPenThick, lf_Left + 330, lf_Top + 338 + (li_Ctr * 34), 34, 23)
            Next
            For li_Ctr = 0 To 3
                lo_Graphic.DrawRectangle(lo_BlackPenThick, lf_Left + 170, lf_Top + 437 + (li_Ctr * 34), 152, 23)
                lo_Graphic.DrawEllipse(lo_BlackPenThick, lf_Left + 325, lf_Top + 454 + (li_Ctr * 34), 1, 1)
                lo_Graphic.DrawRectangle(lo_BlackPenThick, lf_Left + 330, lf_Top + 437 + (li_Ctr * 34), 34, 23)
            Next

            lo_Font.Dispose()
            lo_Font = New Font("Arial", 7, FontStyle.Bold)
            lf_x = lf_Left + 8
            lf_y = lf_Top + 241
            ' Single-digit line labels sit at x+8 and the two-digit labels further down start at
            ' x+0, so their periods line up in one column. The caption text always starts at x+17.
            lo_Graphic.DrawString("1.", lo_Font, lo_BlackBrush, lf_x, lf_y)
            lo_Font.Dispose()
            lo_Font = New Font("Arial", 7, FontStyle.Regular)
            lf_x = lf_Left + 17
            lf_y = lf_Top + 241
            lo_Graphic.DrawString("Total remuneration paid this", lo_Font, lo_BlackBrush, lf_x, lf_y)
            lf_x = lf_Left + 17
            lf_y = lf_Top + 251
            lo_Graphic.DrawString("quarter", lo_Font, lo_BlackBrush, lf_x, lf_y)
            ' Each leader starts where its caption text ends and stops near the entry box. The
            ' start offset is tuned to the caption's length, so rewording a caption means
            ' adjusting its leader too.
            lo_Graphic.DrawLine(lo_BlackDash, lf_x + 40, lf_y + 10, lf_x + 130, lf_y + 10)

            lo_Font.Dispose()
            lo_Font = New Font("Arial", 7, FontStyle.Bold)
            lf_x = lf_Left + 8
            lf_y = lf_Top + 265
            lo_Graphic.DrawString("2.", lo_Font, lo_BlackBrush, lf_x, lf_y)
            lo_Font.Dispose()
            lo_Font = New Font("Arial", 7, FontStyle.Regular)
            lf_x = lf_Left + 17
            lf_y = lf_Top + 265
            lo_Graphic.DrawString("Remuneration paid this quarter", lo_Font, lo_BlackBrush, lf_x, lf_y)
            lf_x = lf_Left + 17
            lf_y = lf_Top + 275
            lo_Graphic.DrawString("to each employee in excess of", lo_Font, lo_BlackBrush, lf_x, lf_y)
            lf_x = lf_Left + 17
            lf_y = lf_Top + 285
            lo_Graphic.DrawString("$8,500 since January 1", lo_Font, lo_BlackBrush, lf_x, lf_y)
            lo_Graphic.DrawLine(lo_BlackDash, lf_x + 105, lf_y + 10, lf_x + 130, lf_y + 10)

            lo_Font.Dispose()
            lo_Font = New Font("Arial", 7, FontStyle.Bold)
            lf_x = lf_Left + 8
            lf_y = lf_Top + 308
            lo_Graphic.DrawString("3.", lo_Font, lo_BlackBrush, lf_x, lf_y)
            lo_Font.Dispose()
            lo_Font = New Font("Arial", 7, FontStyle.Regular)
            lf_x = lf_Left + 17
            lf_y = lf_Top + 308
            lo_Graphic.DrawString("Wages subject to contribution", lo_Font, lo_BlackBrush, lf_x, lf_y)
            lo_Font.Dispose()
            lo_Font = New Font("Arial", 7, FontStyle.Italic)
            lf_x = lf_Left + 17
            lf_y = lf_Top + 318
            lo_Graphic.DrawString("(subtract line 2 from line 1)", lo_Font, lo_BlackBrush, lf_x, lf_y)
            lo_Graphic.DrawLine(lo_BlackDash, lf_x + 120, lf_y + 10, lf_x + 130, lf_y + 10)

            lo_Font.Dispose()
            lo_Font = New Font("Arial", 7, FontStyle.Bold)
            lf_x = lf_Left + 8
            lf_y = lf_Top + 330
            lo_Graphic.DrawString("4.", lo_Font, lo_BlackBrush, lf_x, lf_y)
            lo_Font.Dispose()
            lo_Font = New Font("Arial", 8, FontStyle.Regular)
            lf_x = lf_Left + 17
            lf_y = lf_Top + 330
            lo_Graphic.DrawString("UI contributions due", lo_Font, lo_BlackBrush, lf_x, lf_y)
            lo_Font.Dispose()
            lo_Font = New Font("Arial", 7, FontStyle.Regular)
            lf_x = lf_Left + 17
            lf_y = lf_Top + 341
            lo_Graphic.DrawString("Enter your", lo_Font, lo_BlackBrush, lf_x, lf_y)
            lf_x = lf_Left + 17
            lf_y = lf_Top + 351
            lo_Graphic.DrawString("Tax rate", lo_Font, lo_BlackBrush, lf_x, lf_y)
            ' UI rate entry: a 16-wide box for the whole-number digit, a 2-unit dot, and a 50-wide
            ' box for the decimals, then a percent sign. The data pass writes the two parts at 72
            ' and 102 using the smaller 10-point font.
            lo_Graphic.DrawRectangle(lo_BlackPen, lf_Left + 71, lf_Top + 346, 16, 16)
            lo_Graphic.DrawEllipse(lo_BlackPen, lf_Left + 92, lf_Top + 359, 2, 2)
            lo_Graphic.DrawRectangle(lo_BlackPen, lf_Left + 102, lf_Top + 346, 50, 16)
            lo_Font.Dispose()
            lo_Font = New Font("Arial", 8, FontStyle.Regular)
            lf_x = lf_Left + 153
            lf_y = lf_Top + 351
            lo_Graphic.DrawString("%", lo_Font, lo_BlackBrush, lf_x, lf_y)

            lo_Font.Dispose()
            lo_Font = New Font("Arial", 7, FontStyle.Bold)
            lf_x = lf_Left + 8
            lf_y = lf_Top + 370
            lo_Graphic.DrawString("5.", lo_Font, lo_BlackBrush, lf_x, lf_y)
            lo_Font.Dispose()
            lo_Font = New Font("Arial", 8, FontStyle.Regular)
            lf_x = lf_Left + 17
            lf_y = lf_Top + 370
            lo_Graphic.DrawString("Re-employment service fund", lo_Font, lo_BlackBrush, lf_x, lf_y)
            lo_Font.Dispose()
            lo_Font = New Font("Arial", 7, FontStyle.Italic)
            lf_x = lf_Left + 17
            lf_y = lf_Top + 381
            ' The multiplier in this caption is text only. Nothing in this routine computes the
            ' re-employment fund amount, which is read ready-made from RSFAmountDue.
            lo_Graphic.DrawString("(multiply line 3 x .00075)", lo_Font, lo_BlackBrush, lf_x, lf_y)
            lo_Graphic.DrawLine(lo_BlackDash, lf_x + 113, lf_y + 10, lf_x + 142, lf_y + 10)

            lo_Font.Dispose()
            lo_Font = New Font("Arial", 7, FontStyle.Bold)
            lf_x = lf_Left + 8
            lf_y = lf_Top + 405
            lo_Graphic.DrawString("6.", lo_Font, lo_BlackBrush, lf_x, lf_y)
            lo_Font.Dispose()
            lo_Font = New Font("Arial", 7, FontStyle.Regular)
            lf_x = lf_Left + 17
            lf_y = lf_Top + 405
            lo_Graphic.DrawString("UI previously underpaid with", lo_Font, lo_BlackBrush, lf_x, lf_y)
            lf_x = lf_Left + 17
            lf_y = lf_Top + 415
            lo_Graphic.DrawString("interest", lo_Font, lo_BlackBrush, lf_x, lf_y)

            lo_Font.Dispose()
            lo_Font = New Font("Arial", 7, FontStyle.Bold)
            lf_x = lf_Left + 8
            lf_y = lf_Top + 450
            lo_Graphic.DrawString("7.", lo_Font, lo_BlackBrush, lf_x, lf_y)
            lo_Font.Dispose()
            lo_Font = New Font("Arial", 7, FontStyle.Regular)
            lf_x = lf_Left + 17
            lf_y = lf_Top + 450
            lo_Graphic.DrawString("Total of lines 4, 5, and 6", lo_Font, lo_BlackBrush, lf_x, lf_y)
            lo_Graphic.DrawLine(lo_BlackDash, lf_x + 113, lf_y + 10, lf_x + 142, lf_y + 10)

            lo_Font.Dispose()
            lo_Font = New Font("Arial", 7, FontStyle.Bold)
            lf_x = lf_Left + 8
            lf_y = lf_Top + 485
            lo_Graphic.DrawString("8.", lo_Font, lo_BlackBrush, lf_x, lf_y)
            lo_Font.Dispose()
            lo_Font = New Font("Arial", 7, FontStyle.Regular)
            lf_x = lf_Left + 17
            lf_y = lf_Top + 485
            lo_Graphic.DrawString("Enter UI previously overpaid", lo_Font, lo_BlackBrush, lf_x, lf_y)
            lo_Graphic.DrawLine(lo_BlackDash, lf_x + 130, lf_y + 10, lf_x + 142, lf_y + 10)

            lo_Font.Dispose()
            lo_Font = New Font("Arial", 7, FontStyle.Bold)
            lf_x = lf_Left + 8
            lf_y = lf_Top + 505
            lo_Graphic.DrawString("9.", lo_Font, lo_BlackBrush, lf_x, lf_y)
            lo_Font.Dispose()
            lo_Font = New Font("Arial", 7, FontStyle.Bold)
            lf_x = lf_Left + 17
            lf_y = lf_Top + 505
            lo_Graphic.DrawString("Total UI amounts due", lo_Font, lo_BlackBrush, lf_x, lf_y)
            lo_Font.Dispose()
            lo_Font = New Font("Arial", 6, FontStyle.Italic)
            lf_x = lf_Left + 117
            lf_y = lf_Top + 505
            lo_Graphic.DrawString("(if line 7", lo_Font, lo_BlackBrush, lf_x, lf_y)
            lf_x = lf_Left + 17
            lf_y = lf_Top + 515
            lo_Graphic.DrawString("is greater than line 8, enter difference)", lo_Font, lo_BlackBrush, lf_x, lf_y)
            lo_Graphic.DrawLine(lo_BlackDash, lf_x + 137, lf_y + 10, lf_x + 142, lf_y + 10)

            lo_Font.Dispose()
            lo_Font = New Font("Arial", 7, FontStyle.Bold)
            lf_x = lf_Left + 0
            lf_y = lf_Top + 534
            ' The two-digit label starts at x+0 to keep its period aligned with the single-digit
            ' labels above. Its y is 3 units lower than the caption's to sit on the caption's
            ' second line.
            lo_Graphic.DrawString("10.", lo_Font, lo_BlackBrush, lf_x, lf_y)
            lo_Font.Dispose()
            lo_Font = New Font("Arial", 7, FontStyle.Regular)
            lf_x = lf_Left + 17
            lf_y = lf_Top + 531
            lo_Graphic.DrawString("Total UI overpaid", lo_Font, lo_BlackBrush, lf_x, lf_y)
            lo_Font.Dispose()
            lo_Font = New Font("Arial", 6, FontStyle.Italic)
            lf_x = lf_Left + 96
            lf_y = lf_Top + 531
            lo_Graphic.DrawString("(if line 8", lo_Font, lo_BlackBrush, lf_x, lf_y)
            lf_x = lf_Left + 17
            lf_y = lf_Top + 541
            lo_Graphic.DrawString("is greater than line 7, enter difference", lo_Font, lo_BlackBrush, lf_x, lf_y)
            lf_x = lf_Left + 17
            lf_y = lf_Top + 551
            ' The asterisk points to the bold footnote near the bottom of Parts A and B. That
            ' footnote says an overpayment of one tax cannot offset the other.
            lo_Graphic.DrawString("and mark box 11 below)*", lo_Font, lo_BlackBrush, lf_x, lf_y)
            lo_Graphic.DrawLine(lo_BlackDash, lf_x + 97, lf_y + 10, lf_x + 142, lf_y + 10)

            lo_Font.Dispose()
            lo_Font = New Font("Arial", 7, FontStyle.Bold)
            lf_x = lf_Left + 0
            lf_y = lf_Top + 575
            lo_Graphic.DrawString("11.", lo_Font, lo_BlackBrush, lf_x, lf_y)
            lo_Font.Dispose()
            lo_Font = New Font("Arial", 7, FontStyle.Regular)
            lf_x = lf_Left + 17
            lf_y = lf_Top + 575
            lo_Graphic.DrawString("Apply to outstanding liabilities", lo_Font, lo_BlackBrush, lf_x, lf_y)
            lf_x = lf_Left + 17
            lf_y = lf_Top + 585
            lo_Graphic.DrawString("and/or refund", lo_Font, lo_BlackBrush, lf_x, lf_y)
            lo_Graphic.DrawLine(lo_BlackDash, lf_x + 65, lf_y + 10, lf_x + 142, lf_y + 10)


            lo_Font.Dispose()
            lo_Font = New Font("Arial", 9, FontStyle.Bold)
            lf_x = lf_Left + 388
            lf_y = lf_Top + 213
            ' Part B starts at x 388 beside Part A, so both parts share the same vertical range
            ' below the rule at 205.
            lo_Graphic.DrawString("Part B - Withholding tax (WT) information", lo_Font, lo_BlackBrush, lf_x, lf_y)

            lo_Font.Dispose()
            lo_Font = New Font("Arial", 10, FontStyle.Regular)
            ' Part B boxes: five withholding rows from 238 and four from 407, all 34 apart. The
            ' dollars boxes end at 704 and 702 and the cents boxes start at 712. The data pass
            ' right-aligns dollars at 698 and starts cents at 718.
            For li_Ctr = 0 To 4
                lo_Graphic.DrawRectangle(lo_BlackPenThick, lf_Left + 552, lf_Top + 238 + (li_Ctr * 34), 152, 23)
                lo_Graphic.DrawEllipse(lo_BlackPenThick, lf_Left + 707, lf_Top + 255 + (li_Ctr * 34), 1, 1)
                lo_Graphic.DrawRectangle(lo_BlackPenThick, lf_Left + 712, lf_Top + 238 + (li_Ctr * 34), 34, 23)
            Next
            For li_Ctr = 0 To 3
                lo_Graphic.DrawRectangle(lo_BlackPenThick, lf_Left + 552, lf_Top + 407 + (li_Ctr * 34), 150, 23)
                lo_Graphic.DrawEllipse(lo_BlackPenThick, lf_Left + 707, lf_Top + 422 + (li_Ctr * 34), 1, 1)
                lo_Graphic.DrawRectangle(lo_BlackPenThick, lf_Left + 712, lf_Top + 407 + (li_Ctr * 34), 34, 23)
            Next

            lo_Font.Dispose()
            lo_Font = New Font("Arial", 7, FontStyle.Bold)
            lf_x = lf_Left + 388
            lf_y = lf_Top + 241
            ' Part B labels sit at 388 and their captions at 405. The "20a." label moves left to
            ' 380 to fit its extra character.
            lo_Graphic.DrawString("12.", lo_Font, lo_BlackBrush, lf_x, lf_y)
            lo_Font.Dispose()
            lo_Font = New Font("Arial", 7, FontStyle.Regular)
            lf_x = lf_Left + 405
            lf_y = lf_Top + 241
            lo_Graphic.DrawString("New York State", lo_Font, lo_BlackBrush, lf_x, lf_y)
            lf_x = lf_Left + 405
            lf_y = lf_Top + 251
            lo_Graphic.DrawString("tax withheld", lo_Font, lo_BlackBrush, lf_x, lf_y)
            lo_Graphic.DrawLine(lo_BlackDash, lf_x + 60, lf_y + 10, lf_x + 140, lf_y + 10)

            lo_Font.Dispose()
            lo_Font = New Font("Arial", 7, FontStyle.Bold)
            lf_x = lf_Left + 388
            lf_y = lf_Top + 275
            lo_Graphic.DrawString("13.", lo_Font, lo_BlackBrush, lf_x, lf_y)
            lo_Font.Dispose()
            lo_Font = New Font("Arial", 7, FontStyle.Regular)
            lf_x = lf_Left + 405
            lf_y = lf_Top + 275
            lo_Graphic.DrawString("City of New York", lo_Font, lo_BlackBrush, lf_x, lf_y)
            lf_x = lf_Left + 405
            lf_y = lf_Top + 285
            lo_Graphic.DrawString("tax withheld", lo_Font, lo_BlackBrush, lf_x, lf_y)
            lo_Graphic.DrawLine(lo_BlackDash, lf_x + 60, lf_y + 10, lf_x + 140, lf_y + 10)

            lo_Font.Dispose()
            lo_Font = New Font("Arial", 7, FontStyle.Bold)
            lf_x = lf_Left + 388
            lf_y = lf_Top + 309
            lo_Graphic.DrawString("14.", lo_Font, lo_BlackBrush, lf_x, lf_y)
            lo_Font.Dispose()
            lo_Font = New Font("Arial", 7, FontStyle.Regular)
            lf_x = lf_Left + 405
            lf_y = lf_Top + 309
            lo_Graphic.DrawString("City of Yonkers", lo_Font, lo_BlackBrush, lf_x, lf_y)
            lf_x = lf_Left + 405
            lf_y = lf_Top + 319
            lo_Graphic.DrawString("tax withheld", lo_Font, lo_BlackBrush, lf_x, lf_y)
            lo_Graphic.DrawLine(lo_BlackDash, lf_x + 60, lf_y + 10, lf_x + 140, lf_y + 10)

            lo_Font.Dispose()
            lo_Font = New Font("Arial", 7, FontStyle.Bold)
            lf_x = lf_Left + 388
            lf_y = lf_Top + 343
            lo_Graphic.DrawString("15.", lo_Font, lo_BlackBrush, lf_x, lf_y)
            lo_Font.Dispose()
            lo_Font = New Font("Arial", 7, FontStyle.Regular)
            lf_x = lf_Left + 405
            lf_y = lf_Top + 343
            lo_Graphic.DrawString("Total tax withheld", lo_Font, lo_BlackBrush, lf_x, lf_y)
            lo_Font.Dispose()
            lo_Font = New Font("Arial", 7, FontStyle.Italic)
            lf_x = lf_Left + 405
            lf_y = lf_Top + 353
            lo_Graphic.DrawString("(add lines 12, 13, and 14)", lo_Font, lo_BlackBrush, lf_x, lf_y)
            lo_Graphic.DrawLine(lo_BlackDash, lf_x + 120, lf_y + 10, lf_x + 140, lf_y + 10)

            lo_Font.Dispose()
            lo_Font = New Font("Arial", 7, FontStyle.Bold)
            lf_x = lf_Left + 388
            lf_y = lf_Top + 377
            lo_Graphic.DrawString("16.", lo_Font, lo_BlackBrush, lf_x, lf_y)
            lo_Font.Dispose()
            lo_Font = New Font("Arial", 7, FontStyle.Regular)
            lf_x = lf_Left + 405
            lf_y = lf_Top + 377
            lo_Graphic.DrawString("WT credit from", lo_Font, lo_BlackBrush, lf_x, lf_y)
            lo_Font.Dispose()
            lo_Font = New Font("Arial", 7, FontStyle.Bold)
            lf_x = lf_Left + 473
            lf_y = lf_Top + 377
            lo_Graphic.DrawString("previous", lo_Font, lo_BlackBrush, lf_x, lf_y)
            lf_x = lf_Left + 405
            lf_y = lf_Top + 387
            lo_Graphic.DrawString("quarter's", lo_Font, lo_BlackBrush, lf_x, lf_y)
            lo_Font.Dispose()
            lo_Font = New Font("Arial", 7, FontStyle.Regular)
            lf_x = lf_Left + 451
            lf_y = lf_Top + 387
            lo_Graphic.DrawString("return", lo_Font, lo_BlackBrush, lf_x, lf_y)
            lo_Font.Dispose()
            lo_Font = New Font("Arial", 7, FontStyle.Italic)
            lf_x = lf_Left + 480
            lf_y = lf_Top + 387
            lo_Graphic.DrawString("(see instr.)", lo_Font, lo_BlackBrush, lf_x, lf_y)
            ' This leader is anchored on the caption column (405) rather than on lf_x, because
            ' lf_x last moved to the italic "(see instr.)" note.
            lo_Graphic.DrawLine(lo_BlackDash, lf_Left + 405 + 128, lf_y + 10, lf_Left + 405 + 140, lf_y + 10)

            lo_Font.Dispose()
            lo_Font = New Font("Arial", 7, FontStyle.Bold)
            lf_x = lf_Left + 388
            lf_y = lf_Top + 411
            lo_Graphic.DrawString("17.", lo_Font, lo_BlackBrush, lf_x, lf_y)
            lo_Font.Dispose()
            lo_Font = New Font("Arial", 7, FontStyle.Regular)
            lf_x = lf_Left + 405
            lf_y = lf_Top + 411
            lo_Graphic.DrawString("Form NYS-1 payments made", lo_Font, lo_BlackBrush, lf_x, lf_y)
            lf_x = lf_Left + 405
            lf_y = lf_Top + 421
            lo_Graphic.DrawString("for quarter", lo_Font, lo_BlackBrush, lf_x, lf_y)
            lo_Graphic.DrawLine(lo_BlackDash, lf_x + 55, lf_y + 10, lf_x + 140, lf_y + 10)

            lo_Font.Dispose()
            lo_Font = New Font("Arial", 7, FontStyle.Bold)
            lf_x = lf_Left + 388
            lf_y = lf_Top + 442
            lo_Graphic.DrawString("18.", lo_Font, lo_BlackBrush, lf_x, lf_y)
            lo_Font.Dispose()
            lo_Font = New Font("Arial", 7, FontStyle.Regular)
            lf_x = lf_Left + 405
            lf_y = lf_Top + 442
            lo_Graphic.DrawString("Total payments", lo_Font, lo_BlackBrush, lf_x, lf_y)
            lo_Font.Dispose()
            lo_Font = New Font("Arial", 7, FontStyle.Italic)
            lf_x = lf_Left + 405
            lf_y = lf_Top + 452
            lo_Graphic.DrawString("(add lines 16 and 17)", lo_Font, lo_BlackBrush, lf_x, lf_y)
            lo_Graphic.DrawLine(lo_BlackDash, lf_x + 95, lf_y + 10, lf_x + 140, lf_y + 10)

            lo_Font.Dispose()
            lo_Font = New Font("Arial", 7, FontStyle.Bold)
            lf_x = lf_Left + 388
            lf_y = lf_Top + 476
            lo_Graphic.DrawString("19.", lo_Font, lo_BlackBrush, lf_x, lf_y)
            lf_x = lf_Left + 405
            lf_y = lf_Top + 476
            lo_Graphic.DrawString("Total WT amount due", lo_Font, lo_BlackBrush, lf_x, lf_y)
            lo_Font.Dispose()
            lo_Font = New Font("Arial", 6, FontStyle.Italic)
            lf_x = lf_Left + 505
            lf_y = lf_Top + 476
            lo_Graphic.DrawString("(if line 15", lo_Font, lo_BlackBrush, lf_x, lf_y)
            lf_x = lf_Left + 405
            lf_y = lf_Top + 486
            lo_Graphic.DrawString("is greater than line 18, enter difference)", lo_Font, lo_BlackBrush, lf_x, lf_y)

            lo_Font.Dispose()
            lo_Font = New Font("Arial", 7, FontStyle.Bold)
            lf_x = lf_Left + 388
            lf_y = lf_Top + 507
            lo_Graphic.DrawString("20.", lo_Font, lo_BlackBrush, lf_x, lf_y)
            lo_Font.Dispose()
            lo_Font = New Font("Arial", 7, FontStyle.Regular)
            lf_x = lf_Left + 405
            lf_y = lf_Top + 507
            lo_Graphic.DrawString("Total WT overpaid", lo_Font, lo_BlackBrush, lf_x, lf_y)
            lo_Font.Dispose()
            lo_Font = New Font("Arial", 6, FontStyle.Italic)
            lf_x = lf_Left + 487
            lf_y = lf_Top + 507
            lo_Graphic.DrawString("(if line 18", lo_Font, lo_BlackBrush, lf_x, lf_y)
            lf_x = lf_Left + 405
            lf_y = lf_Top + 517
            lo_Graphic.DrawString("is greater than line 15, enter difference", lo_Font, lo_BlackBrush, lf_x, lf_y)
            lf_x = lf_Left + 405
            lf_y = lf_Top + 527
            lo_Graphic.DrawString("here and mark an X in 20a or 20b)*", lo_Font, lo_BlackBrush, lf_x, lf_y)

            lo_Font.Dispose()
            lo_Font = New Font("Arial", 7, FontStyle.Bold)
            lf_x = lf_Left + 380
            lf_y = lf_Top + 542
            ' Two overpayment choices sit side by side with a large "or" between them. The data
            ' pass marks exactly one of them when the withholding overpayment is positive.
            lo_Graphic.DrawString("20a.", lo_Font, lo_BlackBrush, lf_x, lf_y)
            lo_Font.Dispose()
            lo_Font = New Font("Arial", 7, FontStyle.Regular)
            lf_x = lf_Left + 405
            lf_y = lf_Top + 542
            lo_Graphic.DrawString("Apply to outstanding", lo_Font, lo_BlackBrush, lf_x, lf_y)
            lf_x = lf_Left + 405
            lf_y = lf_Top + 552
            lo_Graphic.DrawString("liabilites and/or refund", lo_Font, lo_BlackBrush, lf_x, lf_y)
            lo_Graphic.DrawLine(lo_BlackDash, lf_x + 100, lf_y + 10, lf_x + 130, lf_y + 10)

            lo_Font.Dispose()
            lo_Font = New Font("Arial", 12, FontStyle.Bold)
            lf_x = lf_Left + 565
            lf_y = lf_Top + 543
            lo_Graphic.DrawString("or", lo_Font, lo_BlackBrush, lf_x, lf_y)

            lo_Font.Dispose()
            lo_Font = New Font("Arial", 7, FontStyle.Bold)
            lf_x = lf_Left + 600
            lf_y = lf_Top + 542
            lo_Graphic.DrawString("20b.", lo_Font, lo_BlackBrush, lf_x, lf_y)
            lo_Font.Dispose()
            lo_Font = New Font("Arial", 7, FontStyle.Regular)
            lf_x = lf_Left + 625
            lf_y = lf_Top + 542
            lo_Graphic.DrawString("Credit to next quarter", lo_Font, lo_BlackBrush, lf_x, lf_y)
            lf_x = lf_Left + 625
            lf_y = lf_Top + 552
            lo_Graphic.DrawString("withholding tax", lo_Font, lo_BlackBrush, lf_x, lf_y)
            lo_Graphic.DrawLine(lo_BlackDash, lf_x + 70, lf_y + 10, lf_x + 100, lf_y + 10)

            lo_Font.Dispose()
            lo_Font = New Font("Arial", 8, FontStyle.Bold)
            lf_x = lf_Left + 275
            lf_y = lf_Top + 588
            lo_Graphic.DrawString("21. Total payment due", lo_Font, lo_BlackBrush, lf_x, lf_y)
            lo_Font.Dispose()
            lo_Font = New Font("Arial", 7, FontStyle.Italic)
            lf_x = lf_Left + 395
            lf_y = lf_Top + 590
            lo_Graphic.DrawString("(add lines 9 and 19; make one", lo_Font, lo_BlackBrush, lf_x, lf_y)
            lf_x = lf_Left + 296
            lf_y = lf_Top + 603
            lo_Graphic.DrawString("remittance payable to", lo_Font, lo_BlackBrush, lf_x, lf_y)
            lo_Font.Dispose()
            lo_Font = New Font("Arial", 7, FontStyle.Bold)
            lf_x = lf_Left + 393
            lf_y = lf_Top + 603
            lo_Graphic.DrawString("NYS Employment Taxes)", lo_Font, lo_BlackBrush, lf_x, lf_y)
            lo_Graphic.DrawLine(lo_BlackDash, lf_x + 120, lf_y + 10, lf_x + 150, lf_y + 10)

            lo_Graphic.DrawRectangle(lo_BlackPenThick, lf_Left + 552, lf_Top + 590, 150, 23)
            lo_Graphic.DrawEllipse(lo_BlackPenThick, lf_Left + 707, lf_Top + 607, 1, 1)
            lo_Graphic.DrawRectangle(lo_BlackPenThick, lf_Left + 712, lf_Top + 590, 34, 23)

            lo_Font.Dispose()
            lo_Font = New Font("Arial", 10, FontStyle.Bold)
            lf_x = lf_Left + 98
            lf_y = lf_Top + 620
            ' The footnote matches the asterisks on the two overpayment captions above.
            lo_Graphic.DrawString("* An overpayment of either tax cannot be used to offset the amount due on the other tax.", lo_Font, lo_BlackBrush, lf_x, lf_y)

            lo_Font.Dispose()
            lo_Font = New Font("Arial", 9, FontStyle.Bold)
            lf_x = lf_Left + 90
            lf_y = lf_Top + 636
            lo_Graphic.DrawString("Complete Parts D and E on back of form, if required. This is a scannable form; please file the original.", lo_Font, lo_BlackBrush, lf_x, lf_y)

            lo_Graphic.DrawLine(lo_BlackPen, lf_Left, lf_Top + 654, lf_Left + 782, lf_Top + 654)
            lo_Font.Dispose()
            lo_Font = New Font("Arial", 9, FontStyle.Bold)
            lf_x = lf_Left + 232
            lf_y = lf_Top + 655
            lo_Graphic.DrawString("Part C - Employee wage and withholding information", lo_Font, lo_BlackBrush, lf_x, lf_y)
            ' The Part C frame runs from 670 to 730. It is split by the vertical at 535 into the
            ' quarterly section and the annual-totals section, and by the rule at 712 into titles
            ' and column captions.
            lo_Graphic.DrawRectangle(lo_BlackPen, lf_Left, lf_Top + 670, 782, 60)

            lo_Font.Dispose()
            lo_Font = New Font("Arial", 9, FontStyle.Bold)
            lf_x = lf_Left + 5
            lf_y = lf_Top + 675
            lo_Graphic.DrawString("Quarterly employee/payee wage reporting information", lo_Font, lo_BlackBrush, lf_x, lf_y)
            lo_Font.Dispose()
            lo_Font = New Font("Arial", 9, FontStyle.Italic)
            lf_x = lf_Left + 330
            lf_y = lf_Top + 675
            lo_Graphic.DrawString("(if more than five employees or if", lo_Font, lo_BlackBrush, lf_x, lf_y)
            lf_x = lf_Left + 5
            lf_y = lf_Top + 692
            lo_Graphic.DrawString("reporting other wages,", lo_Font, lo_BlackBrush, lf_x, lf_y)
            lo_Font.Dispose()
            lo_Font = New Font("Arial", 9, FontStyle.Bold Or FontStyle.Italic)
            lf_x = lf_Left + 135
            lf_y = lf_Top + 692
            lo_Graphic.DrawString("do not", lo_Font, lo_BlackBrush, lf_x, lf_y)
            lo_Font.Dispose()
            lo_Font = New Font("Arial", 9, FontStyle.Italic)
            lf_x = lf_Left + 180
            lf_y = lf_Top + 692
            ' The italic notice tells filers with more than five employees not to use Part C. This
            ' matches the data pass, which fills Part C only when EmployeeCount is 5 or fewer.
            lo_Graphic.DrawString("make entries in this section; complete Form NYS-45-ATT)", lo_Font, lo_BlackBrush, lf_x, lf_y)

            lo_Graphic.DrawLine(lo_BlackPen, lf_Left + 535, lf_Top + 670, lf_Left + 535, lf_Top + 730)   'vert
            lo_Graphic.DrawLine(lo_BlackPen, lf_Left, lf_Top + 712, lf_Left + 782, lf_Top + 712)
            lo_Font.Dispose()
            lo_Font = New Font("Arial", 9, FontStyle.Bold)
            lf_x = lf_Left + 540
            lf_y = lf_Top + 673
            lo_Graphic.DrawString("Annual wage and withholding totals", lo_Font, lo_BlackBrush, lf_x, lf_y)
            lo_Font.Dispose()
            lo_Font = New Font("Arial", 6, FontStyle.Regular)
            lf_x = lf_Left + 540
            lf_y = lf_Top + 690
            lo_Graphic.DrawString("If this return is for the 4th quarter or the last return you will be", lo_Font, lo_BlackBrush, lf_x, lf_y)
            lf_x = lf_Left + 540
            lf_y = lf_Top + 700
            lo_Graphic.DrawString("filing for the calendar year, complete columns d and e.", lo_Font, lo_BlackBrush, lf_x, lf_y)

            lo_Font.Dispose()
            lo_Font = New Font("Arial", 8, FontStyle.Bold)
            lf_x = lf_Left + 10
            lf_y = lf_Top + 715
            lo_Graphic.DrawString("a", lo_Font, lo_BlackBrush, lf_x, lf_y)
            lo_Font.Dispose()
            lo_Font = New Font("Arial", 8, FontStyle.Regular)
            lf_x = lf_Left + 20
            lf_y = lf_Top + 715
            lo_Graphic.DrawString("Social security number", lo_Font, lo_BlackBrush, lf_x, lf_y)
            lo_Graphic.DrawLine(lo_BlackPen, lf_Left + 150, lf_Top + 712, lf_Left + 150, lf_Top + 730)   'vert
            lo_Font.Dispose()
            lo_Font = New Font("Arial", 8, FontStyle.Bold)
            lf_x = lf_Left + 170
            lf_y = lf_Top + 715
            lo_Graphic.DrawString("b", lo_Font, lo_BlackBrush, lf_x, lf_y)
            lo_Font.Dispose()
            lo_Font = New Font("Arial", 8, FontStyle.Regular)
            lf_x = lf_Left + 180
            lf_y = lf_Top + 715
            lo_Graphic.DrawString("Last name, first name, middle initial", lo_Font, lo_BlackBrush, lf_x, lf_y)
            lo_Graphic.DrawLine(lo_BlackPen, lf_Left + 380, lf_Top + 712, lf_Left + 380, lf_Top + 730)   'vert
            lo_Font.Dispose()
            lo_Font = New Font("Arial", 8, FontStyle.Bold)
            lf_x = lf_Left + 400
            lf_y = lf_Top + 715
            lo_Graphic.DrawString("c", lo_Font, lo_BlackBrush, lf_x, lf_y)
            lo_Font.Dispose()
            lo_Font = New Font("Arial", 6.5, FontStyle.Regular)
            lf_x = lf_Left + 410
            lf_y = lf_Top + 712
            ' Column c's caption uses a 6.5-point font on two lines so it fits the 155-unit span
            ' between the verticals at 380 and 535.
            lo_Graphic.DrawString("UI total remuneration/gross", lo_Font, lo_BlackBrush, lf_x, lf_y)
            lf_x = lf_Left + 410
            lf_y = lf_Top + 719
            lo_Graphic.DrawString("wages paid this quarter", lo_Font, lo_BlackBrush, lf_x, lf_y)
            lo_Font.Dispose()
            lo_Font = New Font("Arial", 8, FontStyle.Bold)
            lf_x = lf_Left + 548
            lf_y = lf_Top + 715
            lo_Graphic.DrawString("d", lo_Font, lo_BlackBrush, lf_x, lf_y)
            lo_Font.Dispose()
            lo_Font = New Font("Arial", 6.5, FontStyle.Regular)
            lf_x = lf_Left + 558
            lf_y = lf_Top + 712
            lo_Graphic.DrawString("Gross wages or distribution", lo_Font, lo_BlackBrush, lf_x, lf_y)
            lo_Font.Dispose()
            lo_Font = New Font("Arial", 6.5, FontStyle.Italic)
            lf_x = lf_Left + 573
            lf_y = lf_Top + 719
            lo_Graphic.DrawString("(see instructions)", lo_Font, lo_BlackBrush, lf_x, lf_y)
            lo_Font.Dispose()
            lo_Font = New Font("Arial", 8, FontStyle.Bold)
            lf_x = lf_Left + 690
            lf_y = lf_Top + 715
            lo_Graphic.DrawString("e", lo_Font, lo_BlackBrush, lf_x, lf_y)
            lo_Font.Dispose()
            lo_Font = New Font("Arial", 6.5, FontStyle.Regular)
            lf_x = lf_Left + 700
            lf_y = lf_Top + 717
            lo_Graphic.DrawString("Total tax withheld", lo_Font, lo_BlackBrush, lf_x, lf_y)
            lo_Graphic.DrawLine(lo_BlackPen, lf_Left + 675, lf_Top + 712, lf_Left + 675, lf_Top + 930)   'vert

            ' 5 employee rows
            For li_Ctr = 0 To 4
                ' Rows are 34 apart starting at 737, matching the data pass's text y of 741 + 34 ×
                ' n. The SSN column gets heavy top and bottom rules. Column c gets a dollars box
                ' ending at 495, a filled decimal dot at 497 and a cents box at 503.
                lf_Extend = li_Ctr * 34
                lo_Graphic.DrawLine(lo_BlackPen, lf_Left, lf_Top + 760 + lf_Extend, lf_Left + 380, lf_Top + 760 + lf_Extend)   'horz
                lo_Graphic.DrawLine(lo_BlackPen, lf_Left + 535, lf_Top + 760 + lf_Extend, lf_Left + 782, lf_Top + 760 + lf_Extend)   'horz
                lo_Graphic.DrawLine(lo_BlackPenThick, lf_Left, lf_Top + 737 + lf_Extend, lf_Left + 150, lf_Top + 737 + lf_Extend)   'ssan top
                lo_Graphic.DrawLine(lo_BlackPenThick, lf_Left, lf_Top + 760 + lf_Extend, lf_Left + 150, lf_Top + 760 + lf_Extend)   'ssan bottom
                lo_Graphic.DrawRectangle(lo_BlackPenThick, lf_Left + 380, lf_Top + 737 + lf_Extend, 115, 23)     'UIwages
                lo_Graphic.FillEllipse(lo_BlackBrush, lf_Left + 497, lf_Top + 755 + lf_Extend, 4, 4)   'chad
                lo_Graphic.DrawRectangle(lo_BlackPenThick, lf_Left + 503, lf_Top + 737 + lf_Extend, 32, 23)
            Next
            ' The heavy column rules for a, b and c stop at 896, while the annual columns continue
            ' to 930. That leaves room for the totals row with its wider column c box.
            lo_Graphic.DrawLine(lo_BlackPenThick, lf_Left, lf_Top + 730, lf_Left, lf_Top + 896)   'vert
            lo_Graphic.DrawLine(lo_BlackPenThick, lf_Left + 150, lf_Top + 730, lf_Left + 150, lf_Top + 896)   'vert
            lo_Graphic.DrawLine(lo_BlackPenThick, lf_Left + 380, lf_Top + 730, lf_Left + 380, lf_Top + 896)   'vert
            lo_Graphic.DrawLine(lo_BlackPenThick, lf_Left + 535, lf_Top + 730, lf_Left + 535, lf_Top + 930)   'vert
            lo_Graphic.DrawLine(lo_BlackPen, lf_Left + 650, lf_Top + 730, lf_Left + 650, lf_Top + 930)   'vert
            lo_Graphic.DrawLine(lo_BlackPen, lf_Left + 760, lf_Top + 730, lf_Left + 760, lf_Top + 930)   'vert
            lo_Graphic.DrawLine(lo_BlackPen, lf_Left + 782, lf_Top + 730, lf_Left + 782, lf_Top + 930)   'vert

            lo_Font.Dispose()
            lo_Font = New Font("Arial", 8, FontStyle.Bold)
            lf_x = lf_Left + 15
            lf_y = lf_Top + 917
            lo_Graphic.DrawString("Totals", lo_Font, lo_BlackBrush, lf_x, lf_y)
            lo_Font.Dispose()
            lo_Font = New Font("Arial", 6, FontStyle.Italic)
            lf_x = lf_Left + 53
            lf_y = lf_Top + 919
            lo_Graphic.DrawString("(column c must equal remuneration on line 1; see instructions for exceptions)", lo_Font, lo_BlackBrush, lf_x, lf_y)
            lo_Graphic.DrawLine(lo_BlackDash, lf_x + 260, lf_y + 8, lf_x + 300, lf_y + 8)

            ' The totals box for column c is wider (132) and starts further left than the row
            ' boxes, but it ends at 494 like them. The data pass therefore uses the same right
            ' edge, 490, for totals as for rows.
            lo_Graphic.DrawRectangle(lo_BlackPenThick, lf_Left + 362, lf_Top + 907, 132, 23)        'UI wages 132 wide

            lo_Graphic.FillEllipse(lo_BlackBrush, lf_Left + 497, lf_Top + 922, 4, 4)   'chad
            lo_Graphic.DrawRectangle(lo_BlackPenThick, lf_Left + 503, lf_Top + 907, 32, 23)
            ' The rule at 896 closes the annual columns above their own totals row. The data pass
            ' writes both column c and the annual totals at y 911.
            lo_Graphic.DrawLine(lo_BlackPenThick, lf_Left + 535, lf_Top + 896, lf_Left + 782, lf_Top + 896)   'horz
            lo_Graphic.DrawRectangle(lo_BlackPen, lf_Left, lf_Top + 930, 782, 48)

            lo_Font.Dispose()
            lo_Font = New Font("Arial", 8, FontStyle.Bold)
            lf_x = lf_Left + 5
            lf_y = lf_Top + 935
            lo_Graphic.DrawString("Sign your return:", lo_Font, lo_BlackBrush, lf_x, lf_y)
            lo_Font.Dispose()
            lo_Font = New Font("Arial", 8, FontStyle.Regular)
            lf_x = lf_Left + 100
            lf_y = lf_Top + 935
            ' The certification text runs across the full 782 width in one DrawString call. The
            ' rule at 953 separates it from the signature, name and title boxes.
            lo_Graphic.DrawString("I certify that the information on this return and any attachments is to the best of my knowledge and belief true, correct, and complete.", lo_Font, lo_BlackBrush, lf_x, lf_y)
            lo_Graphic.DrawLine(lo_BlackPen, lf_Left, lf_Top + 953, lf_Left + 782, lf_Top + 953)
            lo_Font.Dispose()
            lo_Font = New Font("Arial", 7, FontStyle.Regular)
            lf_x = lf_Left + 5
            lf_y = lf_Top + 955
            lo_Graphic.DrawString("Taxpayer's signature", lo_Font, lo_BlackBrush, lf_x, lf_y)
            ' Verticals at 360 and 583 split the signature row into signature, name and title. The
            ' data pass writes the signer name at 360 and the title at 590, both at y 963.
            lo_Graphic.DrawLine(lo_BlackPen, lf_Left + 360, lf_Top + 953, lf_Left + 360, lf_Top + 978)
            lo_Font.Dispose()
            lo_Font = New Font("Arial", 7, FontStyle.Regular)
            lf_x = lf_Left + 365
            lf_y = lf_Top + 955
            lo_Graphic.DrawString("Signer's name", lo_Font, lo_BlackBrush, lf_x, lf_y)
            lo_Font.Dispose()
            lo_Font = New Font("Arial", 6.5, FontStyle.Italic)
            lf_x = lf_Left + 430
            lf_y = lf_Top + 955
            lo_Graphic.DrawString("(please print)", lo_Font, lo_BlackBrush, lf_x, lf_y)
            lo_Graphic.DrawLine(lo_BlackPen, lf_Left + 583, lf_Top + 953, lf_Left + 583, lf_Top + 978)
            lo_Font.Dispose()
            lo_Font = New Font("Arial", 7, FontStyle.Regular)
            lf_x = lf_Left + 588
            lf_y = lf_Top + 955
            lo_Graphic.DrawString("Title", lo_Font, lo_BlackBrush, lf_x, lf_y)

            lf_x = lf_Left + 8
            lf_y = lf_Top + 1000
            ' Bottom-left corner dot, paired with the top-right dot drawn beside the barcode.
            lo_Graphic.FillEllipse(lo_BlackBrush, lf_x, lf_y, 13, 13)
            lo_Font.Dispose()
            lo_Font = New Font("Arial", 7, FontStyle.Regular)
            lf_x = lf_Left + 45
            lf_y = lf_Top + 980
            ' Date and telephone captions sit below the signature block. The data pass writes the
            ' telephone digits at y 997 in groups at 158, 218 and 278.
            lo_Graphic.DrawString("Date", lo_Font, lo_BlackBrush, lf_x, lf_y)
            lf_x = lf_Left + 145
            lf_y = lf_Top + 980
            lo_Graphic.DrawString("Telephone number", lo_Font, lo_BlackBrush, lf_x, lf_y)
        End If

        ' Data pass. DataOnly prints amounts, employee counts, the seasonal mark, the overpayment
        ' marks, Part C rows and the signer details. The UI and withholding numbers, quarter,
        ' year, company name and UI rate are drawn only under FormAndData or DataWithLabel.
        If ao_Control.PrintOption = PrintOption.FormAndData Or ao_Control.PrintOption = PrintOption.DataOnly Or ao_Control.PrintOption = PrintOption.DataWithLabel Then
            ' lo_Font is Nothing here when the artwork pass was skipped, so it is disposed only
            ' when it exists.
            If Not lo_Font Is Nothing Then lo_Font.Dispose()
            ' A fixed-pitch font gives every digit the same width. Right alignment by
            ' MeasureString and the fixed offsets used for split digits both rely on that.
            lo_Font = New Font("Courier New", 12, FontStyle.Regular)
            lo_FontTiny = New Font("Courier New", 10, FontStyle.Regular)

            lf_x = lf_LeftData + 140
            lf_y = lf_TopData + 59
            ' SelectSingleNode returns Nothing for a missing element. Every path read in this pass
            ' must therefore exist in the document, or the InnerText access throws a
            ' NullReferenceException.
            ls_Print = ao_Data.SelectSingleNode("//CompanyIdentification/StateAccountUI").InnerText
            ' FormatUI returns eight characters only when the stripped number is exactly seven
            ' digits. Any other input comes back without a check digit and falls through to the
            ' plain DrawString branches below.
            ls_Print = FormatUI(ls_Print)
            If (ao_Control.PrintOption = PrintOption.FormAndData) Then
                'only fill with dash if from system
                If ls_Print.Length = 8 Then
                    ' Under FormAndData, two spaces push the check digit into its own box. For
                    ' example, "12345674" prints as "1234567  4".
                    ls_Print = ls_Print.Insert(7, "  ")
                End If
                lo_Graphic.DrawString(ls_Print, lo_Font, lo_BlackBrush, lf_x, lf_y)
            ElseIf ao_Control.PrintOption = PrintOption.DataWithLabel Then
                'System or eForms - in either case there is a separate location for the last digit of UI
                If ls_Print.Length = 8 Then
                    ' With a label, the seven base digits and the check digit are drawn
                    ' separately, the check digit 115 units to the right.
                    lo_Graphic.DrawString(ls_Print.Substring(0, 7), lo_Font, lo_BlackBrush, lf_x, lf_y)
                    lo_Graphic.DrawString(ls_Print.Substring(7, 1), lo_Font, lo_BlackBrush, lf_x + 115, lf_y)
                Else
                    lo_Graphic.DrawString(ls_Print, lo_Font, lo_BlackBrush, lf_x, lf_y)
                End If
            End If

            lf_x = lf_LeftData + 140
            lf_y = lf_TopData + 94
            ls_Print = ao_Data.SelectSingleNode("//CompanyIdentification/StateAccountWH").InnerText()
            ' FormatWH returns 10 characters for a 9-character base and 12 for an 11-character
            ' base. Those two lengths choose the split layouts below, and anything else prints
            ' unsplit.
            ls_Print = FormatWH(ls_Print)
            If (ao_Control.PrintOption = PrintOption.FormAndData) Then
                'only fill with dash if from system
                If ls_Print.Length = 10 Then
                    ' Four spaces before the lone check digit, or two before the last character of
                    ' a 12-character result, push the trailing characters into the form's
                    ' right-hand boxes. For example, "1234567893" becomes "123456789    3".
                    ls_Print = ls_Print.Insert(9, "    ")
                ElseIf ls_Print.Length = 12 Then
                    ls_Print = ls_Print.Insert(11, "  ")
                End If
                lo_Graphic.DrawString(ls_Print, lo_Font, lo_BlackBrush, lf_x, lf_y)
            ElseIf ao_Control.PrintOption = PrintOption.DataWithLabel Then
                'System or eForms - in either case there is a separate location for the last digits of WH
                If ls_Print.Length = 10 Then
                    ' The labelled layout draws the first nine characters. For 12-character
                    ' numbers it draws the two extra characters at +125. In both cases the check
                    ' digit goes at +190.
                    lo_Graphic.DrawString(ls_Print.Substring(0, 9), lo_Font, lo_BlackBrush, lf_x, lf_y)
                    lo_Graphic.DrawString(ls_Print.Substring(9, 1), lo_Font, lo_BlackBrush, lf_x + 190, lf_y)
                ElseIf ls_Print.Length = 12 Then
                    lo_Graphic.DrawString(ls_Print.Substring(0, 9), lo_Font, lo_BlackBrush, lf_x, lf_y)
                    lo_Graphic.DrawString(ls_Print.Substring(9, 2), lo_Font, lo_BlackBrush, lf_x + 125, lf_y)
                    lo_Graphic.DrawString(ls_Print.Substring(11, 1), lo_Font, lo_BlackBrush, lf_x + 190, lf_y)
                Else
                    lo_Graphic.DrawString(ls_Print, lo_Font, lo_BlackBrush, lf_x, lf_y)
                End If
            End If

            If ao_Control.PrintOption = PrintOption.FormAndData Or ao_Control.PrintOption = PrintOption.DataWithLabel Then
                ' The quarter X lands at 391, 445, 506 or 562 for "1" to "4", just left of each
                ' printed box number. The text must match exactly, with no padding.
                ls_Print = ao_Data.SelectSingleNode("//ReportPeriod/Quarter").InnerText
                Select Case ls_Print
                    Case "1"
                        lf_x = lf_LeftData + 391
                    Case "2"
                        lf_x = lf_LeftData + 445
                    Case "3"
                        lf_x = lf_LeftData + 506
                    Case "4"
                        lf_x = lf_LeftData + 562
                End Select
                lf_y = lf_TopData + 78
                lo_Graphic.DrawString("X", lo_Font, lo_BlackBrush, lf_x, lf_y)
            End If

            If ao_Control.PrintOption = PrintOption.FormAndData Or ao_Control.PrintOption = PrintOption.DataWithLabel Then
                ls_Print = ao_Data.SelectSingleNode("//ReportPeriod/Year").Innertext
                ' Keeps the characters at index 2 and 3, so a four-digit year prints as its last
                ' two digits. A year shorter than four characters makes Substring throw.
                ls_Print = ls_Print.Substring(2, 2)
                lf_x = lf_LeftData + 608
                lf_y = lf_TopData + 78
                lo_Graphic.DrawString(ls_Print, lo_Font, lo_BlackBrush, lf_x, lf_y)
            End If

            If ao_Control.PrintOption = PrintOption.FormAndData Or ao_Control.PrintOption = PrintOption.DataWithLabel Then
                ' The company name is upper-cased but not truncated. A long legal name will run
                ' past the 297-unit underline.
                ls_Print = ao_Data.SelectSingleNode("//CompanyIdentification/Company").InnerText.ToUpper
                lf_x = lf_LeftData + 0
                lf_y = lf_TopData + 132
                lo_Graphic.DrawString(ls_Print, lo_Font, lo_BlackBrush, lf_x, lf_y)
            End If

            ' Only the exact text "1" marks the seasonal box. ToUpper leaves digits unchanged, so
            ' it has no effect on that test.
            ls_Print = ao_Data.SelectSingleNode("//Options/Seasonal").InnerText.ToUpper
            If ls_Print = "1" Then
                lf_x = lf_LeftData + 620
                lf_y = lf_TopData + 110
                lo_Graphic.DrawString("X", lo_Font, lo_BlackBrush, lf_x, lf_y)
            End If

            ' Employee counts are right-aligned: the measured text width is subtracted from each
            ' box's right edge, so counts of any length end at the same x. A count measuring 30
            ' units wide is drawn at 373 − 30 = 343 from the data origin.
            ls_Print = ao_Data.SelectSingleNode("//NumberOfEmployees/Month1").InnerText.ToUpper
            lf_WidthRequest = lo_Graphic.MeasureString(ls_Print, lo_Font).Width
            lf_x = (lf_LeftData + 373) - lf_WidthRequest
            lf_y = lf_TopData + 178
            lo_Graphic.DrawString(ls_Print, lo_Font, lo_BlackBrush, lf_x, lf_y)
            ls_Print = ao_Data.SelectSingleNode("//NumberOfEmployees/Month2").InnerText.ToUpper
            lf_WidthRequest = lo_Graphic.MeasureString(ls_Print, lo_Font).Width
            lf_x = (lf_LeftData + 498) - lf_WidthRequest
            lf_y = lf_TopData + 178
            lo_Graphic.DrawString(ls_Print, lo_Font, lo_BlackBrush, lf_x, lf_y)
            ls_Print = ao_Data.SelectSingleNode("//NumberOfEmployees/Month3").InnerText.ToUpper
            lf_WidthRequest = lo_Graphic.MeasureString(ls_Print, lo_Font).Width
            lf_x = (lf_LeftData + 623) - lf_WidthRequest
            lf_y = lf_TopData + 178
            lo_Graphic.DrawString(ls_Print, lo_Font, lo_BlackBrush, lf_x, lf_y)
            'The dash and cents field will print in the data generated print

            ls_Print = ao_Data.SelectSingleNode("//TopPage/UITotalRemuneration").InnerText
            ls_Print = ls_Print.Substring(0, ls_Print.IndexOf("."))  'only the dollars
            lf_WidthRequest = lo_Graphic.MeasureString(ls_Print, lo_Font).Width
            lf_x = (lf_LeftData + 315) - lf_WidthRequest
            lf_y = lf_TopData + 242
            lo_Graphic.DrawString(ls_Print, lo_Font, lo_BlackBrush, lf_x, lf_y)

            ls_Print = ao_Data.SelectSingleNode("//TopPage/UIExcessWages").InnerText
            ls_Print = ls_Print.Substring(0, ls_Print.IndexOf("."))  'only the dollars
            lf_WidthRequest = lo_Graphic.MeasureString(ls_Print, lo_Font).Width
            lf_x = (lf_LeftData + 315) - lf_WidthRequest
            lf_y = lf_TopData + 276
            lo_Graphic.DrawString(ls_Print, lo_Font, lo_BlackBrush, lf_x, lf_y)

            ls_Print = ao_Data.SelectSingleNode("//TopPage/UISubjectWages").InnerText
            ls_Print = ls_Print.Substring(0, ls_Print.IndexOf("."))  'only the dollars
            lf_WidthRequest = lo_Graphic.MeasureString(ls_Print, lo_Font).Width
            lf_x = (lf_LeftData + 315) - lf_WidthRequest
            lf_y = lf_TopData + 310
            lo_Graphic.DrawString(ls_Print, lo_Font, lo_BlackBrush, lf_x, lf_y)

            If ao_Control.PrintOption = PrintOption.FormAndData Or ao_Control.PrintOption = PrintOption.DataWithLabel Then
                ls_Print = ao_Data.SelectSingleNode("//TopPage/UIRate").InnerText   'this is 2-decimal, 3.3 or 4.1 for example
                ' The rate is split on its decimal point. "3.3" gives "3" at x 72 and "3" at x
                ' 102, and "4.1" gives "4" and "1", filling the two rate boxes drawn in the
                ' artwork.
                ls_Print2 = ls_Print.Substring(0, ls_Print.IndexOf("."))  'only the dollars
                lf_x = lf_LeftData + 72
                lf_y = lf_TopData + 346
                lo_Graphic.DrawString(ls_Print2, lo_FontTiny, lo_BlackBrush, lf_x, lf_y)
                ls_Print2 = ls_Print.Substring(ls_Print.IndexOf(".") + 1)  'only the cents
                lf_x = lf_LeftData + 102
                lf_y = lf_TopData + 346
                lo_Graphic.DrawString(ls_Print2, lo_FontTiny, lo_BlackBrush, lf_x, lf_y)
            End If

            ls_Print = ao_Data.SelectSingleNode("//TopPage/UIAmountDue").InnerText   '25.00
            ls_Print2 = ls_Print.Substring(0, ls_Print.IndexOf("."))  'only the dollars
            lf_WidthRequest = lo_Graphic.MeasureString(ls_Print2, lo_Font).Width
            lf_x = (lf_LeftData + 315) - lf_WidthRequest
            lf_y = lf_TopData + 342
            lo_Graphic.DrawString(ls_Print2, lo_Font, lo_BlackBrush, lf_x, lf_y)
            ls_Print2 = ls_Print.Substring(ls_Print.IndexOf(".") + 1)  'only the cents
            lf_x = lf_LeftData + 335
            lf_y = lf_TopData + 342
            lo_Graphic.DrawString(ls_Print2, lo_Font, lo_BlackBrush, lf_x, lf_y)

            ls_Print = ao_Data.SelectSingleNode("//TopPage/RSFAmountDue").InnerText   '25.00
            ls_Print2 = ls_Print.Substring(0, ls_Print.IndexOf("."))  'only the dollars
            lf_WidthRequest = lo_Graphic.MeasureString(ls_Print2, lo_Font).Width
            lf_x = (lf_LeftData + 315) - lf_WidthRequest
            lf_y = lf_TopData + 376
            lo_Graphic.DrawString(ls_Print2, lo_Font, lo_BlackBrush, lf_x, lf_y)
            ls_Print2 = ls_Print.Substring(ls_Print.IndexOf(".") + 1)  'only the cents
            lf_x = lf_LeftData + 335
            lf_y = lf_TopData + 376
            lo_Graphic.DrawString(ls_Print2, lo_Font, lo_BlackBrush, lf_x, lf_y)

            ' The previously-underpaid amount is read from the Options section rather than
            ' TopPage. It still needs a decimal point for the split to work.
            ls_Print = ao_Data.SelectSingleNode("//Options/Underpaid").InnerText   '25.00
            ls_Print2 = ls_Print.Substring(0, ls_Print.IndexOf("."))  'only the dollars
            lf_WidthRequest = lo_Graphic.MeasureString(ls_Print2, lo_Font).Width
            lf_x = (lf_LeftData + 315) - lf_WidthRequest
            lf_y = lf_TopData + 410
            lo_Graphic.DrawString(ls_Print2, lo_Font, lo_BlackBrush, lf_x, lf_y)
            ls_Print2 = ls_Print.Substring(ls_Print.IndexOf(".") + 1)  'only the cents
            lf_x = lf_LeftData + 335
            lf_y = lf_TopData + 410
            lo_Graphic.DrawString(ls_Print2, lo_Font, lo_BlackBrush, lf_x, lf_y)

            ls_Print = ao_Data.SelectSingleNode("//TopPage/UISubTotal").InnerText
            ls_Print2 = ls_Print.Substring(0, ls_Print.IndexOf("."))  'only the dollars
            lf_WidthRequest = lo_Graphic.MeasureString(ls_Print2, lo_Font).Width
            lf_x = (lf_LeftData + 315) - lf_WidthRequest
            lf_y = lf_TopData + 441
            lo_Graphic.DrawString(ls_Print2, lo_Font, lo_BlackBrush, lf_x, lf_y)
            ls_Print2 = ls_Print.Substring(ls_Print.IndexOf(".") + 1)  'only the cents
            lf_x = lf_LeftData + 335
            lf_y = lf_TopData + 441
            lo_Graphic.DrawString(ls_Print2, lo_Font, lo_BlackBrush, lf_x, lf_y)

            ls_Print = ao_Data.SelectSingleNode("//TopPage/UIPreviousOverpayment").InnerText   '25.00
            ls_Print2 = ls_Print.Substring(0, ls_Print.IndexOf("."))  'only the dollars
            lf_WidthRequest = lo_Graphic.MeasureString(ls_Print2, lo_Font).Width
            lf_x = (lf_LeftData + 315) - lf_WidthRequest
            lf_y = lf_TopData + 475
            lo_Graphic.DrawString(ls_Print2, lo_Font, lo_BlackBrush, lf_x, lf_y)
            ls_Print2 = ls_Print.Substring(ls_Print.IndexOf(".") + 1)  'only the cents
            lf_x = lf_LeftData + 335
            lf_y = lf_TopData + 475
            lo_Graphic.DrawString(ls_Print2, lo_Font, lo_BlackBrush, lf_x, lf_y)

            ls_Print = ao_Data.SelectSingleNode("//TopPage/UITotal").InnerText   '25.00
            ls_Print2 = ls_Print.Substring(0, ls_Print.IndexOf("."))  'only the dollars
            lf_WidthRequest = lo_Graphic.MeasureString(ls_Print2, lo_Font).Width
            lf_x = (lf_LeftData + 315) - lf_WidthRequest
            lf_y = lf_TopData + 509
            lo_Graphic.DrawString(ls_Print2, lo_Font, lo_BlackBrush, lf_x, lf_y)
            ls_Print2 = ls_Print.Substring(ls_Print.IndexOf(".") + 1)  'only the cents
            lf_x = lf_LeftData + 335
            lf_y = lf_TopData + 509
            lo_Graphic.DrawString(ls_Print2, lo_Font, lo_BlackBrush, lf_x, lf_y)

            ls_Print = ao_Data.SelectSingleNode("//TopPage/UIOverPayment").InnerText   '25.00
            ls_Print2 = ls_Print.Substring(0, ls_Print.IndexOf("."))  'only the dollars
            lf_WidthRequest = lo_Graphic.MeasureString(ls_Print2, lo_Font).Width
            lf_x = (lf_LeftData + 315) - lf_WidthRequest
            lf_y = lf_TopData + 543
            lo_Graphic.DrawString(ls_Print2, lo_Font, lo_BlackBrush, lf_x, lf_y)
            ls_Print2 = ls_Print.Substring(ls_Print.IndexOf(".") + 1)  'only the cents
            lf_x = lf_LeftData + 335
            lf_y = lf_TopData + 543
            lo_Graphic.DrawString(ls_Print2, lo_Font, lo_BlackBrush, lf_x, lf_y)

            ' ls_Print still holds the UI overpayment. Box 11 is marked only when that amount is
            ' numeric and greater than zero and UIRefund is "1", so a zero overpayment never marks
            ' it. AndAlso keeps CDec from running on text that is not numeric.
            If IsNumeric(ls_Print) AndAlso CDec(ls_Print) > 0 AndAlso ao_Data.SelectSingleNode("//Options/UIRefund").InnerText = "1" Then
                lf_x = lf_LeftData + 182
                lf_y = lf_TopData + 578
                lo_Graphic.DrawString("X", lo_Font, lo_BlackBrush, lf_x, lf_y)
            End If

            ' Part B amounts use the right-hand column: dollars end at 698 and cents start at 718.
            ' The rows step 34 from 242, in line with the artwork boxes.
            ls_Print = ao_Data.SelectSingleNode("//TopPage/WHStateTax").InnerText
            ls_Print2 = ls_Print.Substring(0, ls_Print.IndexOf("."))
            lf_WidthRequest = lo_Graphic.MeasureString(ls_Print2, lo_Font).Width
            lf_x = (lf_LeftData + 698) - lf_WidthRequest
            lf_y = lf_TopData + 242
            lo_Graphic.DrawString(ls_Print2, lo_Font, lo_BlackBrush, lf_x, lf_y)
            ls_Print2 = ls_Print.Substring(ls_Print.IndexOf(".") + 1)
            lf_x = lf_LeftData + 718
            lf_y = lf_TopData + 242
            lo_Graphic.DrawString(ls_Print2, lo_Font, lo_BlackBrush, lf_x, lf_y)

            ls_Print = ao_Data.SelectSingleNode("//TopPage/WHCityTax").InnerText
            ls_Print2 = ls_Print.Substring(0, ls_Print.IndexOf("."))
            lf_WidthRequest = lo_Graphic.MeasureString(ls_Print2, lo_Font).Width
            lf_x = (lf_LeftData + 698) - lf_WidthRequest
            lf_y = lf_TopData + 276
            lo_Graphic.DrawString(ls_Print2, lo_Font, lo_BlackBrush, lf_x, lf_y)
            ls_Print2 = ls_Print.Substring(ls_Print.IndexOf(".") + 1)
            lf_x = lf_LeftData + 718
            lf_y = lf_TopData + 276
            lo_Graphic.DrawString(ls_Print2, lo_Font, lo_BlackBrush, lf_x, lf_y)

            ls_Print = ao_Data.SelectSingleNode("//TopPage/WHYonkersTax").InnerText
            ls_Print2 = ls_Print.Substring(0, ls_Print.IndexOf("."))
            lf_WidthRequest = lo_Graphic.MeasureString(ls_Print2, lo_Font).Width
            lf_x = (lf_LeftData + 698) - lf_WidthRequest
            lf_y = lf_TopData + 310
            lo_Graphic.DrawString(ls_Print2, lo_Font, lo_BlackBrush, lf_x, lf_y)
            ls_Print2 = ls_Print.Substring(ls_Print.IndexOf(".") + 1)
            lf_x = lf_LeftData + 718
            lf_y = lf_TopData + 310
            lo_Graphic.DrawString(ls_Print2, lo_Font, lo_BlackBrush, lf_x, lf_y)

            ls_Print = ao_Data.SelectSingleNode("//TopPage/WHTotalTax").InnerText
            ls_Print2 = ls_Print.Substring(0, ls_Print.IndexOf("."))
            lf_WidthRequest = lo_Graphic.MeasureString(ls_Print2, lo_Font).Width
            lf_x = (lf_LeftData + 698) - lf_WidthRequest
            lf_y = lf_TopData + 344
            lo_Graphic.DrawString(ls_Print2, lo_Font, lo_BlackBrush, lf_x, lf_y)
            ls_Print2 = ls_Print.Substring(ls_Print.IndexOf(".") + 1)
            lf_x = lf_LeftData + 718
            lf_y = lf_TopData + 344
            lo_Graphic.DrawString(ls_Print2, lo_Font, lo_BlackBrush, lf_x, lf_y)

            ls_Print = ao_Data.SelectSingleNode("//TopPage/WHCredit").InnerText
            ls_Print2 = ls_Print.Substring(0, ls_Print.IndexOf("."))
            lf_WidthRequest = lo_Graphic.MeasureString(ls_Print2, lo_Font).Width
            lf_x = (lf_LeftData + 698) - lf_WidthRequest
            lf_y = lf_TopData + 378
            lo_Graphic.DrawString(ls_Print2, lo_Font, lo_BlackBrush, lf_x, lf_y)
            ls_Print2 = ls_Print.Substring(ls_Print.IndexOf(".") + 1)
            lf_x = lf_LeftData + 718
            lf_y = lf_TopData + 378
            lo_Graphic.DrawString(ls_Print2, lo_Font, lo_BlackBrush, lf_x, lf_y)

            ls_Print = ao_Data.SelectSingleNode("//TopPage/WHDeposits").InnerText
            ls_Print2 = ls_Print.Substring(0, ls_Print.IndexOf("."))
            lf_WidthRequest = lo_Graphic.MeasureString(ls_Print2, lo_Font).Width
            lf_x = (lf_LeftData + 698) - lf_WidthRequest
            lf_y = lf_TopData + 411
            lo_Graphic.DrawString(ls_Print2, lo_Font, lo_BlackBrush, lf_x, lf_y)
            ls_Print2 = ls_Print.Substring(ls_Print.IndexOf(".") + 1)
            lf_x = lf_LeftData + 718
            lf_y = lf_TopData + 411
            lo_Graphic.DrawString(ls_Print2, lo_Font, lo_BlackBrush, lf_x, lf_y)

            ls_Print = ao_Data.SelectSingleNode("//TopPage/WHTotalDeposits").InnerText
            ls_Print2 = ls_Print.Substring(0, ls_Print.IndexOf("."))
            lf_WidthRequest = lo_Graphic.MeasureString(ls_Print2, lo_Font).Width
            lf_x = (lf_LeftData + 698) - lf_WidthRequest
            lf_y = lf_TopData + 445
            lo_Graphic.DrawString(ls_Print2, lo_Font, lo_BlackBrush, lf_x, lf_y)
            ls_Print2 = ls_Print.Substring(ls_Print.IndexOf(".") + 1)
            lf_x = lf_LeftData + 718
            lf_y = lf_TopData + 445
            lo_Graphic.DrawString(ls_Print2, lo_Font, lo_BlackBrush, lf_x, lf_y)

            ls_Print = ao_Data.SelectSingleNode("//TopPage/WHAmountDue").InnerText
            ls_Print2 = ls_Print.Substring(0, ls_Print.IndexOf("."))
            lf_WidthRequest = lo_Graphic.MeasureString(ls_Print2, lo_Font).Width
            lf_x = (lf_LeftData + 698) - lf_WidthRequest
            lf_y = lf_TopData + 479
            lo_Graphic.DrawString(ls_Print2, lo_Font, lo_BlackBrush, lf_x, lf_y)
            ls_Print2 = ls_Print.Substring(ls_Print.IndexOf(".") + 1)
            lf_x = lf_LeftData + 718
            lf_y = lf_TopData + 479
            lo_Graphic.DrawString(ls_Print2, lo_Font, lo_BlackBrush, lf_x, lf_y)

            ls_Print = ao_Data.SelectSingleNode("//TopPage/WHOverpaid").InnerText
            ls_Print2 = ls_Print.Substring(0, ls_Print.IndexOf("."))
            lf_WidthRequest = lo_Graphic.MeasureString(ls_Print2, lo_Font).Width
            lf_x = (lf_LeftData + 698) - lf_WidthRequest
            lf_y = lf_TopData + 513
            lo_Graphic.DrawString(ls_Print2, lo_Font, lo_BlackBrush, lf_x, lf_y)
            ls_Print2 = ls_Print.Substring(ls_Print.IndexOf(".") + 1)
            lf_x = lf_LeftData + 718
            lf_y = lf_TopData + 513
            lo_Graphic.DrawString(ls_Print2, lo_Font, lo_BlackBrush, lf_x, lf_y)

            ' A positive withholding overpayment marks exactly one of 20a and 20b. WTRefund "1"
            ' selects the apply-or-refund box at 540, and any other value selects the
            ' credit-to-next-quarter box at 730. A zero or non-numeric overpayment marks neither.
            If IsNumeric(ls_Print) AndAlso CDec(ls_Print) > 0 Then
                If ao_Data.SelectSingleNode("//Options/WTRefund").InnerText = "1" Then
                    lf_x = lf_LeftData + 540
                    lf_y = lf_TopData + 543
                    lo_Graphic.DrawString("X", lo_Font, lo_BlackBrush, lf_x, lf_y)
                Else
                    lf_x = lf_LeftData + 730
                    lf_y = lf_TopData + 543
                    lo_Graphic.DrawString("X", lo_Font, lo_BlackBrush, lf_x, lf_y)
                End If
            End If

            ls_Print = ao_Data.SelectSingleNode("//TopPage/TotalPaymentDue").InnerText
            ls_Print2 = ls_Print.Substring(0, ls_Print.IndexOf("."))
            lf_WidthRequest = lo_Graphic.MeasureString(ls_Print2, lo_Font).Width
            lf_x = (lf_LeftData + 698) - lf_WidthRequest
            lf_y = lf_TopData + 594
            lo_Graphic.DrawString(ls_Print2, lo_Font, lo_BlackBrush, lf_x, lf_y)
            ls_Print2 = ls_Print.Substring(ls_Print.IndexOf(".") + 1)
            lf_x = lf_LeftData + 718
            lf_y = lf_TopData + 594
            lo_Graphic.DrawString(ls_Print2, lo_Font, lo_BlackBrush, lf_x, lf_y)

            ' CInt throws if EmployeeCount is not numeric. The count decides whether employees are
            ' listed here or left entirely to the attachment pages.
            li_Employees = CInt(ao_Data.SelectSingleNode("//GrandTotals/EmployeeCount").Innertext)
            If ao_Data.SelectSingleNode("//ReportPeriod/Quarter").InnerText = "4" Then
                lb_ThirdQuarter = True
            Else
                lb_ThirdQuarter = False
            End If

            ' With five or fewer employees, Part C is filled from //Page0. With more, Part C stays
            ' empty and the attachment pages carry every row. The loop itself does not cap rows,
            ' so Page0 must hold at most five Employee nodes to stay inside the five ruled boxes.
            If li_Employees <= 5 Then
                lo_page = ao_Data.SelectSingleNode("//Page0")

                li_Ctr = 0

                lo_nodelist = lo_page.SelectNodes("Employee")
                For Each lo_node In lo_nodelist

                    ls_Print = lo_node.SelectSingleNode("SSAN").Innertext
                    ' Dashes are stripped, so "123-45-6789" and "123456789" both print as nine
                    ' plain digits in the SSN column.
                    ls_Print = ls_Print.Replace("-", "")
                    lf_x = lf_LeftData + 6
                    lf_y = lf_TopData + 741 + (34 * li_Ctr)
                    lo_Graphic.DrawString(ls_Print, lo_Font, lo_BlackBrush, lf_x, lf_y)

                    'last name & first name
                    ls_Print = lo_node.SelectSingleNode("LastName").InnerText.ToUpper
                    ' Builds "LAST, FIRST M". When MiddleName is empty the trailing space remains.
                    ' The whole string is then cut to 21 characters, the width of column b in the
                    ' 12-point Courier font.
                    ls_Print = ls_Print & ", "
                    ls_Print = ls_Print & lo_node.SelectSingleNode("FirstName").InnerText.ToUpper
                    ls_Print = ls_Print & " "
                    ls_Char = lo_node.SelectSingleNode("MiddleName").InnerText.ToUpper
                    If ls_Char.Length > 0 Then
                        ls_Print = ls_Print & ls_Char.Substring(0, 1)  'initial (1 character)
                    End If
                    If ls_Print.Length > 21 Then
                        ls_Print = ls_Print.Substring(0, 21)  'max of 21 characters
                    End If
                    lf_x = lf_LeftData + 151
                    lf_y = lf_TopData + 741 + (34 * li_Ctr)
                    lo_Graphic.DrawString(ls_Print, lo_Font, lo_BlackBrush, lf_x, lf_y)

                    'UI WAGES
                    ls_Print = lo_node.SelectSingleNode("UIWages").InnerText
                    ' Column c uses the same dollars/cents split as Part A, with the right edge at
                    ' 490 and cents at 507 inside the box that starts at 503.
                    ls_Print2 = ls_Print.Substring(0, ls_Print.IndexOf("."))
                    lf_WidthRequest = lo_Graphic.MeasureString(ls_Print2, lo_Font).Width
                    lf_x = (lf_LeftData + 490) - lf_WidthRequest
                    lf_y = lf_TopData + 741 + (34 * li_Ctr)
                    lo_Graphic.DrawString(ls_Print2, lo_Font, lo_BlackBrush, lf_x, lf_y)
                    ls_Print2 = ls_Print.Substring(ls_Print.IndexOf(".") + 1)
                    lf_x = lf_LeftData + 507
                    lf_y = lf_TopData + 741 + (34 * li_Ctr)
                    lo_Graphic.DrawString(ls_Print2, lo_Font, lo_BlackBrush, lf_x, lf_y)

                    ' Columns d and e are filled only for the fourth quarter, which follows the
                    ' artwork's instruction to complete them on the year's last return. Their
                    ' amounts use right edges 648 and 755.
                    If lb_ThirdQuarter Then
                        'WH WAGES
                        ls_Print = lo_node.SelectSingleNode("WHWages").InnerText
                        ls_Print2 = ls_Print.Substring(0, ls_Print.IndexOf("."))
                        lf_WidthRequest = lo_Graphic.MeasureString(ls_Print2, lo_Font).Width
                        lf_x = (lf_LeftData + 648) - lf_WidthRequest
                        lf_y = lf_TopData + 741 + (34 * li_Ctr)
                        lo_Graphic.DrawString(ls_Print2, lo_Font, lo_BlackBrush, lf_x, lf_y)
                        ls_Print2 = ls_Print.Substring(ls_Print.IndexOf(".") + 1)
                        lf_x = lf_LeftData + 650
                        lf_y = lf_TopData + 741 + (34 * li_Ctr)
                        lo_Graphic.DrawString(ls_Print2, lo_Font, lo_BlackBrush, lf_x, lf_y)

                        'WH TAX
                        ls_Print = lo_node.SelectSingleNode("WHTax").InnerText
                        ls_Print2 = ls_Print.Substring(0, ls_Print.IndexOf("."))
                        lf_WidthRequest = lo_Graphic.MeasureString(ls_Print2, lo_Font).Width
                        lf_x = (lf_LeftData + 755) - lf_WidthRequest
                        lf_y = lf_TopData + 741 + (34 * li_Ctr)
                        lo_Graphic.DrawString(ls_Print2, lo_Font, lo_BlackBrush, lf_x, lf_y)
                        ls_Print2 = ls_Print.Substring(ls_Print.IndexOf(".") + 1)
                        lf_x = lf_LeftData + 759
                        lf_y = lf_TopData + 741 + (34 * li_Ctr)
                        lo_Graphic.DrawString(ls_Print2, lo_Font, lo_BlackBrush, lf_x, lf_y)
                    End If

                    ' li_Ctr counts Employee nodes. It sets the 34-unit vertical step for the next
                    ' row, which keeps text aligned with the ruled rows drawn by the artwork loop.
                    li_Ctr = li_Ctr + 1
                Next

                'UI WAGES
                ls_Print = lo_page.SelectSingleNode("UIWages").InnerText
                ' The totals come from the UIWages, WHWages and WHTax children of the Page0 node
                ' itself, not from a sum computed here. The data must therefore supply totals that
                ' agree with the rows.
                ls_Print2 = ls_Print.Substring(0, ls_Print.IndexOf("."))
                lf_WidthRequest = lo_Graphic.MeasureString(ls_Print2, lo_Font).Width
                lf_x = (lf_LeftData + 490) - lf_WidthRequest
                lf_y = lf_TopData + 911
                lo_Graphic.DrawString(ls_Print2, lo_Font, lo_BlackBrush, lf_x, lf_y)
                ls_Print2 = ls_Print.Substring(ls_Print.IndexOf(".") + 1)
                lf_x = lf_LeftData + 507
                lf_y = lf_TopData + 911
                lo_Graphic.DrawString(ls_Print2, lo_Font, lo_BlackBrush, lf_x, lf_y)

                If lb_ThirdQuarter Then
                    'WH WAGES
                    ls_Print = lo_page.SelectSingleNode("WHWages").InnerText
                    ls_Print2 = ls_Print.Substring(0, ls_Print.IndexOf("."))
                    lf_WidthRequest = lo_Graphic.MeasureString(ls_Print2, lo_Font).Width
                    lf_x = (lf_LeftData + 648) - lf_WidthRequest
                    lf_y = lf_TopData + 911
                    lo_Graphic.DrawString(ls_Print2, lo_Font, lo_BlackBrush, lf_x, lf_y)
                    ls_Print2 = ls_Print.Substring(ls_Print.IndexOf(".") + 1)
                    lf_x = lf_LeftData + 650
                    lf_y = lf_TopData + 911
                    lo_Graphic.DrawString(ls_Print2, lo_Font, lo_BlackBrush, lf_x, lf_y)

                    'WH TAX
                    ls_Print = lo_page.SelectSingleNode("WHTax").InnerText
                    ls_Print2 = ls_Print.Substring(0, ls_Print.IndexOf("."))
                    lf_WidthRequest = lo_Graphic.MeasureString(ls_Print2, lo_Font).Width
                    lf_x = (lf_LeftData + 755) - lf_WidthRequest
                    lf_y = lf_TopData + 911
                    lo_Graphic.DrawString(ls_Print2, lo_Font, lo_BlackBrush, lf_x, lf_y)
                    ls_Print2 = ls_Print.Substring(ls_Print.IndexOf(".") + 1)
                    lf_x = lf_LeftData + 759
                    lf_y = lf_TopData + 911
                    lo_Graphic.DrawString(ls_Print2, lo_Font, lo_BlackBrush, lf_x, lf_y)
                End If

            End If

            ' The signer name is cut to 21 characters and the title to 17, the number of Courier
            ' characters that fit their boxes.
            ls_Print = ao_Data.SelectSingleNode("//Signatory/Name").InnerText.ToUpper
            If ls_Print.Length > 21 Then
                ls_Print = ls_Print.Substring(0, 21)  'max of 21 characters
            End If
            lf_x = lf_LeftData + 360
            lf_y = lf_TopData + 963
            lo_Graphic.DrawString(ls_Print, lo_Font, lo_BlackBrush, lf_x, lf_y)

            ls_Print = ao_Data.SelectSingleNode("//Signatory/Title").InnerText.ToUpper
            If ls_Print.Length > 17 Then
                ls_Print = ls_Print.Substring(0, 17)  'max of 17 characters
            End If
            lf_x = lf_LeftData + 590
            lf_y = lf_TopData + 963
            lo_Graphic.DrawString(ls_Print, lo_Font, lo_BlackBrush, lf_x, lf_y)

            ' Parentheses, dashes and spaces are removed before a layout is chosen. Ten digits
            ' split 3/3/4 into boxes at 158, 218 and 278. Seven digits skip the area-code box. Any
            ' other length prints unsplit at the area-code position. For example, "(123) 456-7890"
            ' becomes "123", "456" and "7890".
            ls_Print = ao_Data.SelectSingleNode("//Signatory/Telephone").InnerText.ToUpper
            ls_Print = ls_Print.Replace("(", "")
            ls_Print = ls_Print.Replace(")", "")
            ls_Print = ls_Print.Replace("-", "")
            ls_Print = ls_Print.Replace(" ", "")
            If ls_Print.Length = 10 Then
                ls_Print2 = ls_Print.Substring(0, 3)
                lf_x = lf_LeftData + 158
                lf_y = lf_TopData + 997
                lo_Graphic.DrawString(ls_Print2, lo_Font, lo_BlackBrush, lf_x, lf_y)
                ls_Print2 = ls_Print.Substring(3, 3)
                lf_x = lf_LeftData + 218
                lf_y = lf_TopData + 997
                lo_Graphic.DrawString(ls_Print2, lo_Font, lo_BlackBrush, lf_x, lf_y)
                ls_Print2 = ls_Print.Substring(6)
                lf_x = lf_LeftData + 278
                lf_y = lf_TopData + 997
                lo_Graphic.DrawString(ls_Print2, lo_Font, lo_BlackBrush, lf_x, lf_y)
            ElseIf ls_Print.Length = 7 Then
                ls_Print2 = ls_Print.Substring(0, 3)
                lf_x = lf_LeftData + 218
                lf_y = lf_TopData + 997
                lo_Graphic.DrawString(ls_Print2, lo_Font, lo_BlackBrush, lf_x, lf_y)
                ls_Print2 = ls_Print.Substring(3)
                lf_x = lf_LeftData + 278
                lf_y = lf_TopData + 997
                lo_Graphic.DrawString(ls_Print2, lo_Font, lo_BlackBrush, lf_x, lf_y)
            Else
                lf_x = lf_LeftData + 158
                lf_y = lf_TopData + 997
                lo_Graphic.DrawString(ls_Print, lo_Font, lo_BlackBrush, lf_x, lf_y)
            End If

        End If
        ' Cleanup runs for every print option. The surface reference is cleared but not disposed,
        ' because the caller owns it.
        lo_BlackPen.Dispose()
        lo_BlackPenThick.Dispose()
        lo_BlackDash.Dispose()
        lo_BlackBrush.Dispose()
        If Not lo_Font Is Nothing Then lo_Font.Dispose()
        If Not lo_FontTiny Is Nothing Then lo_FontTiny.Dispose()
        lo_Graphic = Nothing

    End Sub

    ''' <summary>
    ''' Draws the back of the return. The artwork pass draws the Part D correction grid, the Part E
    ''' change-of-business fields, the preparer and payroll-service block and the mailing checklist.
    ''' The data pass fills only the withholding number and the preparer and payroll-service
    ''' details, so the Part D and Part E boxes stay empty for hand entry. Offsets, pass conditions
    ''' and cleanup follow the same pattern as the front page.
    ''' </summary>
    Private Shared Sub Print_Page2(ByVal ao_Control As FormControlType, ByVal ao_Data As XmlDocument)
        Dim lf_Left As Single
        Dim lf_Top As Single
        Dim lf_LeftData As Single
        Dim lf_TopData As Single
        Dim li_Ctr As Integer
        Dim lf_x As Single
        Dim lf_y As Single
        Dim lf_Extend As Single
        Dim lf_WidthRequest As Single
        Dim lx_Barcode As BarcodeProfessional
        Dim lo_Graphic As Graphics = ao_Control.Surface
        Dim lo_BlackPen As New Pen(Color.Black)
        Dim lo_BlackPenThick As New Pen(Color.Black, 2)
        Dim lo_BlackDash As New Pen(Color.Black)
        Dim lo_BlackBrush As Brush = New SolidBrush(Color.Black)
        lo_BlackDash.DashStyle = System.Drawing.Drawing2D.DashStyle.Dot
        Dim ls_Print As String
        Dim ls_Print2 As String
        Dim lo_Font As Font
        ' Smaller Courier face used for the preparer's firm name and address, which need more
        ' characters per box than the 12-point font allows.
        Dim lo_FontFriend As Font

        'Top left corner of the form
        lf_Left = ao_Control.FormOffset.X + 30
        lf_Top = ao_Control.FormOffset.Y + 20
        'Top left custom item of the form.  Used for setting a top left target on data.
        lf_LeftData = ao_Control.DataOffset.X + 30
        lf_TopData = ao_Control.DataOffset.Y + 20

        If ao_Control.PrintOption = PrintOption.FormAndData Or ao_Control.PrintOption = PrintOption.FormOnly Then

            'Quadrant 4
            lf_x = lf_Left + 4
            lf_y = lf_Top + 14
            ' Top-left corner dot. The back page also draws a dot near the barcode and another
            ' near the bottom right.
            lo_Graphic.FillEllipse(lo_BlackBrush, lf_x, lf_y, 13, 13)

            ' The first font is created only after the corner dot, so lo_Font exists by the time
            ' the dispose before the barcode text runs.
            lo_Font = New Font("Arial", 8, FontStyle.Bold)
            lf_x = lf_Left + 53
            lf_y = lf_Top + 6
            lo_Graphic.DrawString("Withholding", lo_Font, lo_BlackBrush, lf_x, lf_y)
            lf_x = lf_Left + 53
            lf_y = lf_Top + 17
            lo_Graphic.DrawString("identification number", lo_Font, lo_BlackBrush, lf_x, lf_y)

            ' Same check-digit rule as the front, with trailing page digit 2. "4061912" gives
            ' (4+6+9+2)×3 = 63, plus 0+1+1 = 65, and 10 − 5 = 5, so the code is "40619125".
            ls_Print = "4" & "06" & Description.Sequence & Description.Approval & "2"
            lf_x = CInt(ls_Print.Substring(0, 1)) + CInt(ls_Print.Substring(2, 1)) + CInt(ls_Print.Substring(4, 1)) + CInt(ls_Print.Substring(6, 1))
            lf_x = lf_x * 3
            lf_x = lf_x + CInt(ls_Print.Substring(1, 1)) + CInt(ls_Print.Substring(3, 1)) + CInt(ls_Print.Substring(5, 1))
            lf_x = 10 - (lf_x Mod 10)
            ls_Print = ls_Print & CStr(lf_x)
            lf_x = lf_Left + 571
            lf_y = lf_Top - 8
            lx_Barcode = New BarcodeProfessional
            lx_Barcode.Text = ""
            lx_Barcode.Code = ls_Print
            lx_Barcode.Symbology = Symbology.Interleaved25
            lx_Barcode.DisplayCode = False
            lx_Barcode.Size = New System.Drawing.Size(192, 36)
            lx_Barcode.BarHeight = 15
            lx_Barcode.AddChecksum = False
            lx_Barcode.AutoSize = True
            ' The barcode is placed at the same offsets as on the front page, so both sides carry
            ' their identifier in the same corner.
            lx_Barcode.DrawOnCanvas(ao_Control.Surface, New PointF(lf_x, lf_y), 2.6)

            lo_Font.Dispose()
            lo_Font = New Font("Arial", 9, FontStyle.Bold)
            lf_x = lf_Left + 669
            lf_y = lf_Top + 41
            lo_Graphic.DrawString(ls_Print, lo_Font, lo_BlackBrush, lf_x, lf_y)

            'Quadrant 3
            lf_x = lf_Left + 563
            lf_y = lf_Top + 13
            lo_Graphic.FillEllipse(lo_BlackBrush, lf_x, lf_y, 13, 13)

            lo_Font.Dispose()
            lo_Font = New Font("Arial", 10, FontStyle.Bold)
            lf_x = lf_Left + 258
            lf_y = lf_Top + 42
            lo_Graphic.DrawString("Part D - Form NYS-1 Corrections/additions", lo_Font, lo_BlackBrush, lf_x, lf_y)

            lo_Font.Dispose()
            lo_Font = New Font("Arial", 9, FontStyle.Regular)
            lf_x = lf_Left + 3
            lf_y = lf_Top + 70
            ' The Part D instructions are built from regular and bold runs at hand-tuned x
            ' offsets. Each later run's position depends on the measured width of the runs before
            ' it in that font.
            lo_Graphic.DrawString("Use Part D", lo_Font, lo_BlackBrush, lf_x, lf_y)
            lo_Font.Dispose()
            lo_Font = New Font("Arial", 9, FontStyle.Bold)
            lf_x = lf_Left + 67
            lf_y = lf_Top + 70
            lo_Graphic.DrawString("only", lo_Font, lo_BlackBrush, lf_x, lf_y)
            lo_Font.Dispose()
            lo_Font = New Font("Arial", 9, FontStyle.Regular)
            lf_x = lf_Left + 97
            lf_y = lf_Top + 70
            lo_Graphic.DrawString("for corrections/additions for the quarter being reported in Part B of", lo_Font, lo_BlackBrush, lf_x, lf_y)
            lo_Font.Dispose()
            lo_Font = New Font("Arial", 9, FontStyle.Bold)
            lf_x = lf_Left + 470
            lf_y = lf_Top + 70
            lo_Graphic.DrawString("this", lo_Font, lo_BlackBrush, lf_x, lf_y)
            lo_Font.Dispose()
            lo_Font = New Font("Arial", 9, FontStyle.Regular)
            lf_x = lf_Left + 495
            lf_y = lf_Top + 70
            lo_Graphic.DrawString("return. To correct original withholding information", lo_Font, lo_BlackBrush, lf_x, lf_y)

            lf_x = lf_Left + 3
            lf_y = lf_Top + 85
            lo_Graphic.DrawString("reported on Form(s) NYS-1, complete columns a, b, c, and d. To report additional withholding information not previously submitted on", lo_Font, lo_BlackBrush, lf_x, lf_y)

            lf_x = lf_Left + 3
            lf_y = lf_Top + 100
            lo_Graphic.DrawString("Form(s) NYS-1, complete", lo_Font, lo_BlackBrush, lf_x, lf_y)
            lo_Font.Dispose()
            lo_Font = New Font("Arial", 9, FontStyle.Bold)
            lf_x = lf_Left + 149
            lf_y = lf_Top + 100
            lo_Graphic.DrawString("only", lo_Font, lo_BlackBrush, lf_x, lf_y)
            lo_Font.Dispose()
            lo_Font = New Font("Arial", 9, FontStyle.Regular)
            lf_x = lf_Left + 180
            lf_y = lf_Top + 100
            lo_Graphic.DrawString("columns c and d. Lines 12 through 15 on the front of this return", lo_Font, lo_BlackBrush, lf_x, lf_y)
            lo_Font.Dispose()
            lo_Font = New Font("Arial", 9, FontStyle.Bold)
            lf_x = lf_Left + 535
            lf_y = lf_Top + 100
            lo_Graphic.DrawString("must", lo_Font, lo_BlackBrush, lf_x, lf_y)
            lo_Font.Dispose()
            lo_Font = New Font("Arial", 9, FontStyle.Regular)
            lf_x = lf_Left + 568
            lf_y = lf_Top + 100
            lo_Graphic.DrawString("reflect these corrections/additions.", lo_Font, lo_BlackBrush, lf_x, lf_y)

            ' Header frame from 117 to 167. Verticals at 170, 405 and 520 divide it into the four
            ' column headings a to d that sit over the entry rows.
            lo_Graphic.DrawRectangle(lo_BlackPen, lf_Left + 3, lf_Top + 117, 751, 50)
            lo_Font.Dispose()
            lo_Font = New Font("Arial", 8, FontStyle.Bold)
            lf_x = lf_Left + 84
            lf_y = lf_Top + 120
            lo_Graphic.DrawString("a", lo_Font, lo_BlackBrush, lf_x, lf_y)
            lf_x = lf_Left + 64
            lf_y = lf_Top + 131
            lo_Graphic.DrawString("Original", lo_Font, lo_BlackBrush, lf_x, lf_y)

            lf_x = lf_Left + 286
            lf_y = lf_Top + 120
            lo_Graphic.DrawString("b", lo_Font, lo_BlackBrush, lf_x, lf_y)
            lf_x = lf_Left + 268
            lf_y = lf_Top + 131
            lo_Graphic.DrawString("Original", lo_Font, lo_BlackBrush, lf_x, lf_y)

            lf_x = lf_Left + 463
            lf_y = lf_Top + 120
            lo_Graphic.DrawString("c", lo_Font, lo_BlackBrush, lf_x, lf_y)
            lf_x = lf_Left + 445
            lf_y = lf_Top + 131
            lo_Graphic.DrawString("Correct", lo_Font, lo_BlackBrush, lf_x, lf_y)

            lf_x = lf_Left + 635
            lf_y = lf_Top + 120
            lo_Graphic.DrawString("d", lo_Font, lo_BlackBrush, lf_x, lf_y)
            lf_x = lf_Left + 619
            lf_y = lf_Top + 131
            lo_Graphic.DrawString("Correct", lo_Font, lo_BlackBrush, lf_x, lf_y)

            lo_Font.Dispose()
            lo_Font = New Font("Arial", 8, FontStyle.Regular)
            lf_x = lf_Left + 17
            lf_y = lf_Top + 142
            lo_Graphic.DrawString("last payroll date reported on", lo_Font, lo_BlackBrush, lf_x, lf_y)
            lf_x = lf_Left + 10
            lf_y = lf_Top + 153
            lo_Graphic.DrawString("Form NYS-1, line A    (MMDD)", lo_Font, lo_BlackBrush, lf_x, lf_y)

            lf_x = lf_Left + 255
            lf_y = lf_Top + 142
            lo_Graphic.DrawString("total withheld", lo_Font, lo_BlackBrush, lf_x, lf_y)
            lf_x = lf_Left + 210
            lf_y = lf_Top + 153
            lo_Graphic.DrawString("reported on Form NYS-1, line 4", lo_Font, lo_BlackBrush, lf_x, lf_y)

            lf_x = lf_Left + 425
            lf_y = lf_Top + 142
            lo_Graphic.DrawString("last payroll date", lo_Font, lo_BlackBrush, lf_x, lf_y)
            lf_x = lf_Left + 443
            lf_y = lf_Top + 153
            lo_Graphic.DrawString("(MMDD)", lo_Font, lo_BlackBrush, lf_x, lf_y)

            lf_x = lf_Left + 606
            lf_y = lf_Top + 142
            lo_Graphic.DrawString("total withheld", lo_Font, lo_BlackBrush, lf_x, lf_y)

            lo_Graphic.DrawLine(lo_BlackPen, lf_Left + 170, lf_Top + 117, lf_Left + 170, lf_Top + 167)
            lo_Graphic.DrawLine(lo_BlackPen, lf_Left + 405, lf_Top + 117, lf_Left + 405, lf_Top + 167)
            lo_Graphic.DrawLine(lo_BlackPen, lf_Left + 520, lf_Top + 117, lf_Left + 520, lf_Top + 167)

            ' Six Part D rows 33.3 apart starting at 192. Each row has a MMDD box (a), an original
            ' withholding box with decimal dot and cents (b), a corrected-date box (c) and a
            ' corrected-amount box with cents (d).
            For li_Ctr = 0 To 5
                ' Here lf_Extend holds an absolute y that includes lf_Top, unlike elsewhere, where
                ' it is a relative offset added to lf_Top.
                lf_Extend = lf_Top + 192 + (li_Ctr * 33.3)
                'line
                FormSupport.DrawTriangle(ao_Control.Surface, lf_Left + 3, lf_Extend + 5, 14)

                'a
                lo_Graphic.DrawRectangle(lo_BlackPenThick, lf_Left + 53, lf_Extend, 65, 23)

                'b
                lo_Graphic.DrawRectangle(lo_BlackPenThick, lf_Left + 188, lf_Extend, 150, 23)
                'chad
                lo_Graphic.FillEllipse(lo_BlackBrush, lf_Left + 340, lf_Extend + 17, 3, 3)
                '.00
                lo_Graphic.DrawRectangle(lo_BlackPenThick, lf_Left + 345, lf_Extend, 35, 23)

                'c
                lo_Graphic.DrawRectangle(lo_BlackPenThick, lf_Left + 433, lf_Extend, 68, 23)

                'd
                lo_Graphic.DrawRectangle(lo_BlackPenThick, lf_Left + 538, lf_Extend, 150, 23)
                lo_Graphic.FillEllipse(lo_BlackBrush, lf_Left + 690, lf_Extend + 17, 3, 3)  'chad
                lo_Graphic.DrawRectangle(lo_BlackPenThick, lf_Left + 695, lf_Extend, 35, 23)
            Next

            lo_Font.Dispose()
            lo_Font = New Font("Arial", 10, FontStyle.Bold)
            lf_x = lf_Left + 265
            lf_y = lf_Top + 392
            lo_Graphic.DrawString("Part E - Change of business information", lo_Font, lo_BlackBrush, lf_x, lf_y)

            lo_Font.Dispose()
            lo_Font = New Font("Arial", 8, FontStyle.Bold)
            lf_x = lf_Left + 0
            lf_y = lf_Top + 432
            lo_Graphic.DrawString("22.", lo_Font, lo_BlackBrush, lf_x, lf_y)
            lo_Font.Dispose()
            lo_Font = New Font("Arial", 8, FontStyle.Regular)
            lf_x = lf_Left + 28
            lf_y = lf_Top + 432
            lo_Graphic.DrawString("Enter below the address at which you want to receive this form if different from the preprinted address.", lo_Font, lo_BlackBrush, lf_x, lf_y)

            ' Five address rules 33.3 apart starting at 448 enclose four writing bands for trade
            ' name, c/o or attn, street, and city/state/ZIP. The short verticals at 570 and 610
            ' split the last band into its three fields.
            For li_Ctr = 0 To 4
                lo_Graphic.DrawLine(lo_BlackPen, lf_Left + 395, lf_Top + 448 + (li_Ctr * 33.3F), lf_Left + 780, lf_Top + 448 + (li_Ctr * 33.3F))
            Next
            lo_Graphic.DrawLine(lo_BlackPen, lf_Left + 395, lf_Top + 448, lf_Left + 395, lf_Top + 581)
            lo_Graphic.DrawLine(lo_BlackPen, lf_Left + 780, lf_Top + 448, lf_Left + 780, lf_Top + 559)
            lo_Graphic.DrawLine(lo_BlackPen, lf_Left + 570, lf_Top + 548, lf_Left + 570, lf_Top + 581)
            lo_Graphic.DrawLine(lo_BlackPen, lf_Left + 610, lf_Top + 548, lf_Left + 610, lf_Top + 559)

            lo_Graphic.DrawLine(lo_BlackPen, lf_Left + 570, lf_Top + 559, lf_Left + 780, lf_Top + 559)

            lo_Font.Dispose()
            lo_Font = New Font("Arial", 7, FontStyle.Regular)
            lf_x = lf_Left + 400
            lf_y = lf_Top + 449
            lo_Graphic.DrawString("Taxpayer's trade name", lo_Font, lo_BlackBrush, lf_x, lf_y)

            lf_x = lf_Left + 400
            lf_y = lf_Top + 482
            lo_Graphic.DrawString("c/o:", lo_Font, lo_BlackBrush, lf_x, lf_y)
            ' Two small boxes for c/o and attn. The italic runs after them are placed piecewise to
            ' mix bold and italic.
            lo_Graphic.DrawRectangle(lo_BlackPen, lf_Left + 420, lf_Top + 486, 13, 8)
            lf_x = lf_Left + 455
            lf_y = lf_Top + 482
            lo_Graphic.DrawString("attn:", lo_Font, lo_BlackBrush, lf_x, lf_y)
            lo_Graphic.DrawRectangle(lo_BlackPen, lf_Left + 478, lf_Top + 486, 13, 8)

            lo_Font.Dispose()
            lo_Font = New Font("Arial", 7, FontStyle.Italic)
            lf_x = lf_Left + 497
            lf_y = lf_Top + 482
            lo_Graphic.DrawString("(if applicable, mark", lo_Font, lo_BlackBrush, lf_x, lf_y)
            lo_Font.Dispose()
            lo_Font = New Font("Arial", 7, FontStyle.Italic Or FontStyle.Bold)
            lf_x = lf_Left + 581
            lf_y = lf_Top + 482
            lo_Graphic.DrawString("either", lo_Font, lo_BlackBrush, lf_x, lf_y)
            lo_Font.Dispose()
            lo_Font = New Font("Arial", 7, FontStyle.Italic)
            lf_x = lf_Left + 610
            lf_y = lf_Top + 482
            lo_Graphic.DrawString("box", lo_Font, lo_BlackBrush, lf_x, lf_y)
            lo_Font.Dispose()
            lo_Font = New Font("Arial", 7, FontStyle.Italic Or FontStyle.Bold)
            lf_x = lf_Left + 629
            lf_y = lf_Top + 482
            lo_Graphic.DrawString("and", lo_Font, lo_BlackBrush, lf_x, lf_y)
            lo_Font.Dispose()
            lo_Font = New Font("Arial", 7, FontStyle.Italic)
            lf_x = lf_Left + 653
            lf_y = lf_Top + 482
            lo_Graphic.DrawString("enter name)", lo_Font, lo_BlackBrush, lf_x, lf_y)

            lo_Font.Dispose()
            lo_Font = New Font("Arial", 7, FontStyle.Regular)
            lf_x = lf_Left + 400
            lf_y = lf_Top + 516
            lo_Graphic.DrawString("Number and street or PO box", lo_Font, lo_BlackBrush, lf_x, lf_y)

            lf_x = lf_Left + 400
            lf_y = lf_Top + 549
            lo_Graphic.DrawString("City", lo_Font, lo_BlackBrush, lf_x, lf_y)
            lf_x = lf_Left + 580
            lf_y = lf_Top + 549
            lo_Graphic.DrawString("State", lo_Font, lo_BlackBrush, lf_x, lf_y)
            lf_x = lf_Left + 670
            lf_y = lf_Top + 549
            lo_Graphic.DrawString("ZIP code", lo_Font, lo_BlackBrush, lf_x, lf_y)

            lo_Font.Dispose()
            lo_Font = New Font("Arial", 6.5, FontStyle.Regular)
            lf_x = lf_Left + 392
            lf_y = lf_Top + 589
            lo_Graphic.DrawString("If the above address is for your paid preparer, mark this box and the c/o", lo_Font, lo_BlackBrush, lf_x, lf_y)
            lf_x = lf_Left + 392
            lf_y = lf_Top + 603
            lo_Graphic.DrawString("box, and enter preparer's name on the second line above", lo_Font, lo_BlackBrush, lf_x, lf_y)
            lo_Graphic.DrawLine(lo_BlackDash, lf_x + 235, lf_y + 10, lf_x + 300, lf_y + 10)
            ' An 18-unit checkbox for marking the address as the paid preparer's. The data pass
            ' never writes into it.
            lo_Graphic.DrawRectangle(lo_BlackPen, lf_Left + 713, lf_Top + 595, 18, 18)

            lo_Font.Dispose()
            lo_Font = New Font("Arial", 8, FontStyle.Bold)
            lf_x = lf_Left + 0
            lf_y = lf_Top + 620
            lo_Graphic.DrawString("23.", lo_Font, lo_BlackBrush, lf_x, lf_y)
            lo_Font.Dispose()
            lo_Font = New Font("Arial", 8, FontStyle.Regular)
            lf_x = lf_Left + 28
            lf_y = lf_Top + 620
            lo_Graphic.DrawString("If you", lo_Font, lo_BlackBrush, lf_x, lf_y)

            lo_Font.Dispose()
            lo_Font = New Font("Arial", 8, FontStyle.Bold)
            lf_x = lf_Left + 58
            lf_y = lf_Top + 620
            lo_Graphic.DrawString("permanently ceased paying wages,", lo_Font, lo_BlackBrush, lf_x, lf_y)

            lo_Font.Dispose()
            lo_Font = New Font("Arial", 8, FontStyle.Regular)
            lf_x = lf_Left + 251
            lf_y = lf_Top + 620
            lo_Graphic.DrawString("enter the date (MMDDYY) of the final payroll", lo_Font, lo_BlackBrush, lf_x, lf_y)
            lo_Font.Dispose()
            lo_Font = New Font("Arial", 8, FontStyle.Italic)
            lf_x = lf_Left + 38
            lf_y = lf_Top + 638
            lo_Graphic.DrawString("(see", lo_Font, lo_BlackBrush, lf_x, lf_y)
            lo_Font.Dispose()
            lo_Font = New Font("Arial", 8, FontStyle.Regular)
            lf_x = lf_Left + 62
            lf_y = lf_Top + 638
            lo_Graphic.DrawString("Note", lo_Font, lo_BlackBrush, lf_x, lf_y)
            lo_Font.Dispose()
            lo_Font = New Font("Arial", 8, FontStyle.Italic)
            lf_x = lf_Left + 88
            lf_y = lf_Top + 638
            lo_Graphic.DrawString("below)", lo_Font, lo_BlackBrush, lf_x, lf_y)
            ' The long dotted leader runs from the note reference to the final-payroll-date box at
            ' 537.
            lo_Graphic.DrawLine(lo_BlackDash, lf_x + 40, lf_y + 11, lf_x + 440, lf_y + 11)

            lo_Graphic.DrawRectangle(lo_BlackPenThick, lf_Left + 537, lf_Top + 625, 100, 23)

            lo_Font.Dispose()
            lo_Font = New Font("Arial", 8, FontStyle.Bold)
            lf_x = lf_Left + 0
            lf_y = lf_Top + 668
            lo_Graphic.DrawString("24.", lo_Font, lo_BlackBrush, lf_x, lf_y)
            lo_Font.Dispose()
            lo_Font = New Font("Arial", 8, FontStyle.Regular)
            lf_x = lf_Left + 28
            lf_y = lf_Top + 668
            lo_Graphic.DrawString("Did you sell or transfer all or part of your business?", lo_Font, lo_BlackBrush, lf_x, lf_y)
            ' Yes and No boxes for a business sale or transfer, then Whole and Part boxes below.
            ' All four are artwork only.
            lo_Graphic.DrawRectangle(lo_BlackPenThick, lf_Left + 319, lf_Top + 662, 16, 16)
            lf_x = lf_Left + 360
            lf_y = lf_Top + 668
            lo_Graphic.DrawString("Yes", lo_Font, lo_BlackBrush, lf_x, lf_y)
            lo_Graphic.DrawRectangle(lo_BlackPenThick, lf_Left + 404, lf_Top + 662, 16, 16)
            lf_x = lf_Left + 445
            lf_y = lf_Top + 668
            lo_Graphic.DrawString("No", lo_Font, lo_BlackBrush, lf_x, lf_y)

            lo_Font.Dispose()
            lo_Font = New Font("Arial", 8, FontStyle.Regular)
            lf_x = lf_Left + 28
            lf_y = lf_Top + 701
            lo_Graphic.DrawString("If", lo_Font, lo_BlackBrush, lf_x, lf_y)
            lo_Font.Dispose()
            lo_Font = New Font("Arial", 8, FontStyle.Italic)
            lf_x = lf_Left + 37
            lf_y = lf_Top + 701
            lo_Graphic.DrawString("Yes,", lo_Font, lo_BlackBrush, lf_x, lf_y)
            lo_Font.Dispose()
            lo_Font = New Font("Arial", 8, FontStyle.Regular)
            lf_x = lf_Left + 62
            lf_y = lf_Top + 701
            lo_Graphic.DrawString("indicate if sale or transfer was in", lo_Font, lo_BlackBrush, lf_x, lf_y)
            lo_Graphic.DrawRectangle(lo_BlackPenThick, lf_Left + 268, lf_Top + 695, 16, 16)
            lf_x = lf_Left + 300
            lf_y = lf_Top + 701
            lo_Graphic.DrawString("Whole", lo_Font, lo_BlackBrush, lf_x, lf_y)
            lf_x = lf_Left + 350
            lf_y = lf_Top + 701
            lo_Graphic.DrawString("or", lo_Font, lo_BlackBrush, lf_x, lf_y)
            lo_Graphic.DrawRectangle(lo_BlackPenThick, lf_Left + 378, lf_Top + 695, 16, 16)
            lf_x = lf_Left + 413
            lf_y = lf_Top + 701
            lo_Graphic.DrawString("Part", lo_Font, lo_BlackBrush, lf_x, lf_y)

            lo_Font.Dispose()
            lo_Font = New Font("Arial", 8, FontStyle.Bold)
            lf_x = lf_Left + 0
            lf_y = lf_Top + 732
            lo_Graphic.DrawString("Note:", lo_Font, lo_BlackBrush, lf_x, lf_y)
            lo_Font.Dispose()
            lo_Font = New Font("Arial", 8, FontStyle.Regular)
            lf_x = lf_Left + 35
            lf_y = lf_Top + 732
            lo_Graphic.DrawString("Complete Form DTF-95,", lo_Font, lo_BlackBrush, lf_x, lf_y)

            lo_Font.Dispose()
            lo_Font = New Font("Arial", 8, FontStyle.Italic)
            lf_x = lf_Left + 165
            lf_y = lf_Top + 732
            lo_Graphic.DrawString("Business Tax Account Update,", lo_Font, lo_BlackBrush, lf_x, lf_y)

            lo_Font.Dispose()
            lo_Font = New Font("Arial", 8, FontStyle.Regular)
            lf_x = lf_Left + 328
            lf_y = lf_Top + 732
            lo_Graphic.DrawString("to report changes in federal identification number/withholding ID number, ownership,", lo_Font, lo_BlackBrush, lf_x, lf_y)
            lf_x = lf_Left + 0
            lf_y = lf_Top + 746
            ' The DTF-95 note is wrapped by hand over three full-width lines at 14-unit spacing.
            lo_Graphic.DrawString("business name, business activity, telephone number, owner/officer/partner/responsible person information, or changes that affect any other tax", lo_Font, lo_BlackBrush, lf_x, lf_y)
            lf_x = lf_Left + 0
            lf_y = lf_Top + 760
            lo_Graphic.DrawString("administered by the NYS Tax Department. For questions regarding additional changes to your unemployment insurance account, call (518) 485-8589.", lo_Font, lo_BlackBrush, lf_x, lf_y)

            lf_x = lf_Left + 0
            lf_y = lf_Top + 788
            lo_Graphic.DrawString("If you are using a paid preparer or a payroll service, the section below must be completed.", lo_Font, lo_BlackBrush, lf_x, lf_y)

            ' Paid-preparer frame, 782 × 66. The rule at 838 divides it into a
            ' signature/phone/date/self-employed/ID row and a firm/address/EIN row. The data pass
            ' writes into those rows at y 820 and 853.
            lo_Graphic.DrawRectangle(lo_BlackPen, lf_Left + 5, lf_Top + 805, 782, 66)    'all

            'draw columns
            lo_Graphic.DrawLine(lo_BlackPen, lf_Left + 95, lf_Top + 805, lf_Left + 95, lf_Top + 871) 'all vert
            lo_Graphic.DrawLine(lo_BlackPen, lf_Left + 95, lf_Top + 838, lf_Left + 787, lf_Top + 838)
            ' Top-row verticals at 322, 473, 548 and 639 separate signature, telephone, date,
            ' self-employed and SSN/PTIN. The bottom row has its own verticals at 340 and 574 for
            ' firm, address and EIN.
            lo_Graphic.DrawLine(lo_BlackPen, lf_Left + 322, lf_Top + 805, lf_Left + 322, lf_Top + 838)
            lo_Graphic.DrawLine(lo_BlackPen, lf_Left + 473, lf_Top + 805, lf_Left + 473, lf_Top + 838)
            lo_Graphic.DrawLine(lo_BlackPen, lf_Left + 548, lf_Top + 805, lf_Left + 548, lf_Top + 838)
            lo_Graphic.DrawLine(lo_BlackPen, lf_Left + 639, lf_Top + 805, lf_Left + 639, lf_Top + 838)
            lo_Graphic.DrawLine(lo_BlackPen, lf_Left + 340, lf_Top + 838, lf_Left + 340, lf_Top + 871)
            lo_Graphic.DrawLine(lo_BlackPen, lf_Left + 574, lf_Top + 838, lf_Left + 574, lf_Top + 871)
            lo_Font.Dispose()
            lo_Font = New Font("Arial", 10, FontStyle.Bold)
            lf_x = lf_Left + 5
            lf_y = lf_Top + 812
            lo_Graphic.DrawString("Paid", lo_Font, lo_BlackBrush, lf_x, lf_y)
            lf_x = lf_Left + 5
            lf_y = lf_Top + 826
            lo_Graphic.DrawString("preparer's", lo_Font, lo_BlackBrush, lf_x, lf_y)
            lf_x = lf_Left + 5
            lf_y = lf_Top + 840
            lo_Graphic.DrawString("use", lo_Font, lo_BlackBrush, lf_x, lf_y)

            lo_Font.Dispose()
            lo_Font = New Font("Arial", 7, FontStyle.Regular)
            lf_x = lf_Left + 100
            lf_y = lf_Top + 807
            lo_Graphic.DrawString("Preparer's signature", lo_Font, lo_BlackBrush, lf_x, lf_y)
            lf_x = lf_Left + 327
            lf_y = lf_Top + 807
            lo_Graphic.DrawString("Telephone number", lo_Font, lo_BlackBrush, lf_x, lf_y)
            lf_x = lf_Left + 478
            lf_y = lf_Top + 807
            lo_Graphic.DrawString("Date", lo_Font, lo_BlackBrush, lf_x, lf_y)
            lf_x = lf_Left + 550
            lf_y = lf_Top + 807
            lo_Graphic.DrawString("Mark an", lo_Font, lo_BlackBrush, lf_x, lf_y)
            lo_Font.Dispose()
            lo_Font = New Font("Arial", 7, FontStyle.Bold Or FontStyle.Italic)
            lf_x = lf_Left + 587
            lf_y = lf_Top + 807
            lo_Graphic.DrawString("X", lo_Font, lo_BlackBrush, lf_x, lf_y)
            lo_Font.Dispose()
            lo_Font = New Font("Arial", 7, FontStyle.Regular)
            lf_x = lf_Left + 597
            lf_y = lf_Top + 807
            lo_Graphic.DrawString("if", lo_Font, lo_BlackBrush, lf_x, lf_y)
            lf_x = lf_Left + 550
            lf_y = lf_Top + 816
            lo_Graphic.DrawString("self-employed", lo_Font, lo_BlackBrush, lf_x, lf_y)
            lf_x = lf_Left + 644
            lf_y = lf_Top + 807
            lo_Graphic.DrawString("Preparer's SSN or PTIN", lo_Font, lo_BlackBrush, lf_x, lf_y)

            lf_x = lf_Left + 100
            lf_y = lf_Top + 840
            lo_Graphic.DrawString("Preparer's firm name", lo_Font, lo_BlackBrush, lf_x, lf_y)
            lo_Font.Dispose()
            lo_Font = New Font("Arial", 7, FontStyle.Italic)
            lf_x = lf_Left + 195
            lf_y = lf_Top + 840
            lo_Graphic.DrawString("(or yours, if self-employed)", lo_Font, lo_BlackBrush, lf_x, lf_y)

            lo_Font.Dispose()
            lo_Font = New Font("Arial", 7, FontStyle.Regular)
            lf_x = lf_Left + 345
            lf_y = lf_Top + 840
            lo_Graphic.DrawString("Address", lo_Font, lo_BlackBrush, lf_x, lf_y)

            lf_x = lf_Left + 579
            lf_y = lf_Top + 840
            lo_Graphic.DrawString("Preparer's EIN", lo_Font, lo_BlackBrush, lf_x, lf_y)

            ' The payroll-service frame is open at the top. It has left, bottom and right edges up
            ' to 530, with a separate EIN box at 570 that the data pass fills at x 590.
            lo_Graphic.DrawLine(lo_BlackPen, lf_Left + 5, lf_Top + 871, lf_Left + 5, lf_Top + 904)   'all
            lo_Graphic.DrawLine(lo_BlackPen, lf_Left + 5, lf_Top + 904, lf_Left + 530, lf_Top + 904)
            lo_Graphic.DrawLine(lo_BlackPen, lf_Left + 530, lf_Top + 871, lf_Left + 530, lf_Top + 904)

            lo_Graphic.DrawRectangle(lo_BlackPenThick, lf_Left + 570, lf_Top + 892, 150, 23)

            lo_Font.Dispose()
            lo_Font = New Font("Arial", 7, FontStyle.Bold)
            lf_x = lf_Left + 5
            lf_y = lf_Top + 873
            lo_Graphic.DrawString("Payroll service name", lo_Font, lo_BlackBrush, lf_x, lf_y)
            lo_Font.Dispose()
            lo_Font = New Font("Arial", 7, FontStyle.Regular)
            lf_x = lf_Left + 535
            lf_y = lf_Top + 873
            lo_Graphic.DrawString("Payroll service's EIN", lo_Font, lo_BlackBrush, lf_x, lf_y)

            lo_Font.Dispose()
            lo_Font = New Font("Arial", 8, FontStyle.Regular)
            lf_x = lf_Left + 0
            lf_y = lf_Top + 913
            lo_Graphic.DrawString("Checklist for mailing:", lo_Font, lo_BlackBrush, lf_x, lf_y)

            lo_Font.Dispose()
            lo_Font = New Font("Arial", 7.5, FontStyle.Bold)
            ' The checklist bullets are 6-unit dots, each 2 units below its text line's y so they
            ' sit mid-line beside the bold 7.5-point text.
            lo_Graphic.FillEllipse(lo_BlackBrush, lf_Left + 20, lf_Top + 930, 6, 6)
            lf_x = lf_Left + 30
            lf_y = lf_Top + 928
            lo_Graphic.DrawString("File original return and keep a copy for your records", lo_Font, lo_BlackBrush, lf_x, lf_y)
            lo_Graphic.FillEllipse(lo_BlackBrush, lf_Left + 20, lf_Top + 943, 6, 6)
            lf_x = lf_Left + 30
            lf_y = lf_Top + 941
            lo_Graphic.DrawString("Complete lines 9 and 19 to ensure proper credit of payment", lo_Font, lo_BlackBrush, lf_x, lf_y)
            lo_Graphic.FillEllipse(lo_BlackBrush, lf_Left + 20, lf_Top + 956, 6, 6)
            lf_x = lf_Left + 30
            lf_y = lf_Top + 954
            lo_Graphic.DrawString("Enter your withholding ID number on your remittance", lo_Font, lo_BlackBrush, lf_x, lf_y)
            lo_Graphic.FillEllipse(lo_BlackBrush, lf_Left + 20, lf_Top + 969, 6, 6)
            lf_x = lf_Left + 30
            lf_y = lf_Top + 967
            lo_Graphic.DrawString("Make remittance payable to", lo_Font, lo_BlackBrush, lf_x, lf_y)
            lo_Font.Dispose()
            lo_Font = New Font("Arial", 7.5, FontStyle.Bold Or FontStyle.Italic)
            lf_x = lf_Left + 171
            lf_y = lf_Top + 967
            lo_Graphic.DrawString("NYS Employment Taxes", lo_Font, lo_BlackBrush, lf_x, lf_y)

            lo_Font.Dispose()
            lo_Font = New Font("Arial", 7.5, FontStyle.Bold)
            lo_Graphic.FillEllipse(lo_BlackBrush, lf_Left + 20, lf_Top + 982, 6, 6)
            lf_x = lf_Left + 30
            lf_y = lf_Top + 980
            lo_Graphic.DrawString("Enter your telephone number in boxes below your signature", lo_Font, lo_BlackBrush, lf_x, lf_y)

            lf_x = lf_Left + 100
            lf_y = lf_Top + 993
            lo_Graphic.DrawString("Need help or forms? Call 1 800 972-1233", lo_Font, lo_BlackBrush, lf_x, lf_y)

            lo_Font.Dispose()
            lo_Font = New Font("Arial", 8, FontStyle.Regular)
            lf_x = lf_Left + 408
            lf_y = lf_Top + 916
            ' Mail-to block on the right side of the checklist, drawn as four separate lines.
            lo_Graphic.DrawString("Mail to:", lo_Font, lo_BlackBrush, lf_x, lf_y)
            lo_Font.Dispose()
            lo_Font = New Font("Arial", 8, FontStyle.Bold)
            lf_x = lf_Left + 408
            lf_y = lf_Top + 930
            lo_Graphic.DrawString("NYS EMPLOYMENT TAXES", lo_Font, lo_BlackBrush, lf_x, lf_y)
            lf_x = lf_Left + 408
            lf_y = lf_Top + 944
            lo_Graphic.DrawString("PO BOX 4119", lo_Font, lo_BlackBrush, lf_x, lf_y)
            lf_x = lf_Left + 408
            lf_y = lf_Top + 958
            lo_Graphic.DrawString("BINGHAMTON NY 13902-4119", lo_Font, lo_BlackBrush, lf_x, lf_y)

            lf_x = lf_Left + 644
            lf_y = lf_Top + 950
            ' Bottom-right corner dot of the back page.
            lo_Graphic.FillEllipse(lo_BlackBrush, lf_x, lf_y, 13, 13)

            lo_Font.Dispose()
            lo_Font = New Font("Arial", 9, FontStyle.Bold)
            lf_x = lf_Left + 0
            lf_y = lf_Top + 1025
            ' The form number and revision at the foot both come from Description, with " (back)"
            ' appended to the revision.
            lo_Graphic.DrawString(Description.Number, lo_Font, lo_BlackBrush, lf_x, lf_y)

            lo_Font.Dispose()
            lo_Font = New Font("Arial", 9, FontStyle.Regular)
            lf_x = lf_Left + 70
            lf_y = lf_Top + 1025
            lo_Graphic.DrawString(Description.Revision & " (back)", lo_Font, lo_BlackBrush, lf_x, lf_y)

        End If

        ' Data pass for the back page. It reads only the withholding number and the Preparer and
        ' Service sections, and every path it reads must exist in the document.
        If ao_Control.PrintOption = PrintOption.FormAndData Or ao_Control.PrintOption = PrintOption.DataOnly Or ao_Control.PrintOption = PrintOption.DataWithLabel Then
            If Not lo_Font Is Nothing Then lo_Font.Dispose()
            lo_Font = New Font("Courier New", 12, FontStyle.Regular)
            ' lo_FontFriend is created only here, so the final cleanup disposes it only when it is
            ' not Nothing.
            lo_FontFriend = New Font("Courier New", 10, FontStyle.Regular)


            ' The withholding number uses the same length-based layouts as the front page, but at
            ' the back page's header position (200, 10).
            lf_x = lf_LeftData + 200
            lf_y = lf_TopData + 10
            ls_Print = ao_Data.SelectSingleNode("//CompanyIdentification/StateAccountWH").InnerText()
            ls_Print = FormatWH(ls_Print)
            If (ao_Control.PrintOption = PrintOption.FormAndData) Then
                'only fill with dash if from system
                If ls_Print.Length = 10 Then
                    ls_Print = ls_Print.Insert(9, "    ")
                ElseIf ls_Print.Length = 12 Then
                    ls_Print = ls_Print.Insert(11, "  ")
                End If
                lo_Graphic.DrawString(ls_Print, lo_Font, lo_BlackBrush, lf_x, lf_y)
            ElseIf ao_Control.PrintOption = PrintOption.DataWithLabel Then
                'System or eForms - in either case there is a separate location for the last digits of WH
                If ls_Print.Length = 10 Then
                    lo_Graphic.DrawString(ls_Print.Substring(0, 9), lo_Font, lo_BlackBrush, lf_x, lf_y)
                    lo_Graphic.DrawString(ls_Print.Substring(9, 1), lo_Font, lo_BlackBrush, lf_x + 190, lf_y)
                ElseIf ls_Print.Length = 12 Then
                    lo_Graphic.DrawString(ls_Print.Substring(0, 9), lo_Font, lo_BlackBrush, lf_x, lf_y)
                    lo_Graphic.DrawString(ls_Print.Substring(9, 2), lo_Font, lo_BlackBrush, lf_x + 125, lf_y)
                    lo_Graphic.DrawString(ls_Print.Substring(11, 1), lo_Font, lo_BlackBrush, lf_x + 190, lf_y)
                Else
                    lo_Graphic.DrawString(ls_Print, lo_Font, lo_BlackBrush, lf_x, lf_y)
                End If
            End If

            ls_Print = ao_Data.SelectSingleNode("//Preparer/Telephone").Innertext
            ls_Print = ls_Print.Replace("(", "")
            ls_Print = ls_Print.Replace(")", "")
            ' Dashes become spaces instead of being removed, so "(123) 456-7890" prints as "123
            ' 456 7890" in one string with no per-box split.
            ls_Print = ls_Print.Replace("-", " ")
            lf_x = lf_LeftData + 325
            lf_y = lf_TopData + 820
            lo_Graphic.DrawString(ls_Print, lo_Font, lo_BlackBrush, lf_x, lf_y)

            ' When the preparer is not self-employed, an empty string is drawn, which keeps the
            ' call unconditional but leaves the box blank.
            ls_Print = ao_Data.SelectSingleNode("//Preparer/SelfEmployed").Innertext
            If ls_Print = "1" Then
                ls_Print = ("X")
            Else
                ls_Print = ("")
            End If
            lf_x = lf_LeftData + 622
            lf_y = lf_TopData + 820
            lo_Graphic.DrawString(ls_Print, lo_Font, lo_BlackBrush, lf_x, lf_y)

            ' The preparer SSN or PTIN prints exactly as stored, dashes included, unlike the FEIN
            ' values below.
            ls_Print = ao_Data.SelectSingleNode("//Preparer/SSAN").Innertext
            lf_x = lf_LeftData + 660
            lf_y = lf_TopData + 820
            lo_Graphic.DrawString(ls_Print, lo_Font, lo_BlackBrush, lf_x, lf_y)

            ' The firm name uses the 10-point font and is cut to 28 characters. Its x of 95 sits
            ' just left of the caption column at 100.
            ls_Print = ao_Data.SelectSingleNode("//Preparer/Firm").Innertext.ToUpper
            If ls_Print.Length > 28 Then
                ls_Print = ls_Print.Substring(0, 28)  'max of 28 characters
            End If
            lf_x = lf_LeftData + 95
            lf_y = lf_TopData + 853
            lo_Graphic.DrawString(ls_Print, lo_FontFriend, lo_BlackBrush, lf_x, lf_y)

            'combine preparer address
            ls_Print = ao_Data.SelectSingleNode("//Preparer/Street1").Innertext.ToUpper
            ' The two street lines are joined with a space even when Street2 is empty, then cut to
            ' 21 characters.
            ls_Print = ls_Print & " " & ao_Data.SelectSingleNode("//Preparer/Street2").Innertext.ToUpper
            If ls_Print.Length > 21 Then
                ls_Print = ls_Print.Substring(0, 21)  'max of 21 characters
            End If
            lf_x = lf_LeftData + 385
            lf_y = lf_TopData + 840
            lo_Graphic.DrawString(ls_Print, lo_FontFriend, lo_BlackBrush, lf_x, lf_y)

            ' City is cut to 18 characters before state and ZIP are appended, and the ZIP keeps
            ' only its first five characters. A ZIP+4 value therefore prints without its
            ' extension.
            ls_Print = ao_Data.SelectSingleNode("//Preparer/City").Innertext.ToUpper
            If ls_Print.Length > 18 Then
                ls_Print = ls_Print.Substring(0, 18)  'max of 18 characters
            End If
            ls_Print = ls_Print & " " & ao_Data.SelectSingleNode("//Preparer/State").Innertext.ToUpper
            ls_Print2 = ao_Data.SelectSingleNode("//Preparer/PostalCode").Innertext.ToUpper
            If ls_Print2.Length > 5 Then
                ls_Print2 = ls_Print2.Substring(0, 5)  'max of 5 characters
            End If
            ls_Print = ls_Print & " " & ls_Print2
            lf_x = lf_LeftData + 340
            lf_y = lf_TopData + 853
            lo_Graphic.DrawString(ls_Print, lo_FontFriend, lo_BlackBrush, lf_x, lf_y)

            ' Dashes are removed from both EINs so they print as plain digit strings in their
            ' boxes.
            ls_Print = ao_Data.SelectSingleNode("//Preparer/FEIN").Innertext
            ls_Print = ls_Print.Replace("-", "")
            lf_x = lf_LeftData + 660
            lf_y = lf_TopData + 853
            lo_Graphic.DrawString(ls_Print, lo_Font, lo_BlackBrush, lf_x, lf_y)

            ' The service name is upper-cased but not truncated, and is written across the open
            ' payroll-service frame.
            ls_Print = ao_Data.SelectSingleNode("//Service/Name").Innertext.ToUpper
            lf_x = lf_LeftData + 10
            lf_y = lf_TopData + 886
            lo_Graphic.DrawString(ls_Print, lo_Font, lo_BlackBrush, lf_x, lf_y)

            ls_Print = ao_Data.SelectSingleNode("//Service/FEIN").Innertext
            ls_Print = ls_Print.Replace("-", "")
            lf_x = lf_LeftData + 590
            lf_y = lf_TopData + 896
            lo_Graphic.DrawString(ls_Print, lo_Font, lo_BlackBrush, lf_x, lf_y)

        End If

        lo_BlackPen.Dispose()
        lo_BlackPenThick.Dispose()
        lo_BlackDash.Dispose()
        lo_BlackBrush.Dispose()
        If Not lo_Font Is Nothing Then lo_Font.Dispose()
        If Not lo_FontFriend Is Nothing Then lo_FontFriend.Dispose()
        lo_Graphic = Nothing

    End Sub

    ''' <summary>
    ''' Draws one attachment sheet. ai_Page minus 2 selects the //PageN node, so print page 3 is
    ''' attachment 1, and only attachment 1 also prints the grand totals for all pages. Offsets here
    ''' are 45/13 instead of 30/20. The artwork fonts pass GraphicsUnit.Point explicitly, which
    ''' matches the default unit of the shorter Font constructor used on the other pages.
    ''' </summary>
    Private Shared Sub Print_PageATT(ByVal ao_Control As FormControlType, ByVal ao_Data As XmlDocument, ByVal ai_Page As Integer)
        Dim lf_Left As Single
        Dim lf_Top As Single
        Dim lf_LeftData As Single
        Dim lf_TopData As Single
        Dim li_Ctr As Integer
        Dim lf_x As Single
        Dim lf_y As Single
        Dim lb_ThirdQuarter As Boolean
        Dim li_Page As Integer
        Dim lx_Barcode As BarcodeProfessional
        Dim lo_Graphic As Graphics = ao_Control.Surface
        Dim lo_BlackPen As New Pen(Color.Black)
        Dim lo_BlackPenThick As New Pen(Color.Black, 2)
        Dim lo_BlackDash As New Pen(Color.Black)
        Dim lo_BlackBrush As Brush = New SolidBrush(Color.Black)
        lo_BlackDash.DashStyle = System.Drawing.Drawing2D.DashStyle.Dot
        Dim lo_page As XmlNode
        Dim lo_nodelist As XmlNodeList
        Dim lo_node As XmlNode
        Dim lf_Extend As Single
        Dim ls_Print As String
        Dim ls_Print2 As String
        Dim lf_WidthRequest As Single
        Dim lo_Font As Font

        'Top left corner of the form
        lf_Left = ao_Control.FormOffset.X + 45
        lf_Top = ao_Control.FormOffset.Y + 13
        'Top left custom item of the form.  Used for setting a top left target on data.
        lf_LeftData = ao_Control.DataOffset.X + 45
        lf_TopData = ao_Control.DataOffset.Y + 13

        If ao_Control.PrintOption = PrintOption.FormAndData Or ao_Control.PrintOption = PrintOption.FormOnly Then

            ' The attachment title is drawn in 14-point instead of the front's 20-point, because
            ' the title row also holds the barcode and the two-line heading.
            lo_Font = New Font("Arial", 14, FontStyle.Bold, GraphicsUnit.Point)
            lf_x = lf_Left + 5
            lf_y = lf_Top + 0
            lo_Graphic.DrawString("NYS-45-ATT-MN", lo_Font, lo_BlackBrush, lf_x, lf_y)

            lo_Font.Dispose()
            lo_Font = New Font("Arial", 9, FontStyle.Regular, GraphicsUnit.Point)
            lf_x = lf_Left + 124
            lf_y = lf_Top + 20
            lo_Graphic.DrawString(Description.Revision, lo_Font, lo_BlackBrush, lf_x, lf_y)

            'Quadrant 4
            lf_x = lf_Left + 5
            lf_y = lf_Top + 41
            ' Top-left corner dot of the attachment. Another is drawn near the razor mark and one
            ' at the bottom right.
            lo_Graphic.FillEllipse(lo_BlackBrush, lf_x, lf_y, 13, 13)

            ' The attachment barcode uses leading digit 6 and trailing 1 on every attachment
            ' sheet, whatever its page number. "6061911" gives (6+6+9+1)×3 = 66, plus 0+1+1 = 68,
            ' and 10 − 8 = 2, so the code is "60619112".
            ls_Print = "6" & "06" & Description.Sequence & Description.Approval & "1"
            lf_x = CInt(ls_Print.Substring(0, 1)) + CInt(ls_Print.Substring(2, 1)) + CInt(ls_Print.Substring(4, 1)) + CInt(ls_Print.Substring(6, 1))
            lf_x = lf_x * 3
            lf_x = lf_x + CInt(ls_Print.Substring(1, 1)) + CInt(ls_Print.Substring(3, 1)) + CInt(ls_Print.Substring(5, 1))
            lf_x = 10 - (lf_x Mod 10)
            ls_Print = ls_Print & CStr(lf_x)
            lf_x = lf_Left + 540
            lf_y = lf_Top + 0 - 4
            lx_Barcode = New BarcodeProfessional
            lx_Barcode.Text = ""
            lx_Barcode.Code = ls_Print
            lx_Barcode.Symbology = Symbology.Interleaved25
            lx_Barcode.DisplayCode = False
            lx_Barcode.Size = New System.Drawing.Size(192, 36)
            lx_Barcode.BarHeight = 15
            lx_Barcode.AddChecksum = False
            lx_Barcode.AutoSize = True
            lx_Barcode.DrawOnCanvas(ao_Control.Surface, New PointF(lf_x, lf_y), 2.6)

            lo_Font.Dispose()
            lo_Font = New Font("Arial", 8, FontStyle.Bold, GraphicsUnit.Point)
            lf_x = lf_Left + 638
            lf_y = lf_Top + 47
            ' The readable barcode digits are placed below the bars at 638, 47, in 8-point bold.
            lo_Graphic.DrawString(ls_Print, lo_Font, lo_BlackBrush, lf_x, lf_y)

            'Quadrant 3
            lo_Font.Dispose()
            lo_Font = New Font("Arial", 11.5, FontStyle.Bold, GraphicsUnit.Point)
            lf_x = lf_Left + 165
            lf_y = lf_Top + 0
            lo_Graphic.DrawString("Quarterly Combined Withholding, Wage Reporting,", lo_Font, lo_BlackBrush, lf_x, lf_y)
            lf_x = lf_Left + 165
            lf_y = lf_Top + 27
            lo_Graphic.DrawString("And Unemployment Insurance Return-Attachment", lo_Font, lo_BlackBrush, lf_x, lf_y)

            'Quadrant 2
            lo_Font.Dispose()
            lo_Font = New Font("Arial", 7.5, FontStyle.Regular, GraphicsUnit.Point)
            lf_x = lf_Left + 4
            lf_y = lf_Top + 80
            ' Withholding number caption. The data pass writes the formatted number at 180, 76 to
            ' its right.
            lo_Graphic.DrawString("Withholding identification number:", lo_Font, lo_BlackBrush, lf_x, lf_y)

            lo_Font.Dispose()
            lo_Font = New Font("Arial", 8.5, FontStyle.Bold, GraphicsUnit.Point)
            lf_x = lf_Left + 4
            lf_y = lf_Top + 125
            lo_Graphic.DrawString("Employer legal name:", lo_Font, lo_BlackBrush, lf_x, lf_y)
            ' Underline 46 units below the caption. The company name is written at data offset
            ' 150, above this rule at 171.
            lo_Graphic.DrawLine(lo_BlackPen, lf_x, lf_y + 46, lf_x + 300, lf_y + 46)

            lo_Font.Dispose()
            lo_Font = New Font("Arial", 8, FontStyle.Regular, GraphicsUnit.Point)
            lf_x = lf_Left + 455
            lf_y = lf_Top + 70
            lo_Graphic.DrawString("Mark an", lo_Font, lo_BlackBrush, lf_x, lf_y)
            lo_Font.Dispose()
            lo_Font = New Font("Arial", 8, FontStyle.Bold Or FontStyle.Italic, GraphicsUnit.Point)
            lf_x = lf_Left + 502
            lf_y = lf_Top + 70
            lo_Graphic.DrawString("X", lo_Font, lo_BlackBrush, lf_x, lf_y)
            lo_Font.Dispose()
            lo_Font = New Font("Arial", 8, FontStyle.Regular, GraphicsUnit.Point)
            lf_x = lf_Left + 515
            lf_y = lf_Top + 70
            lo_Graphic.DrawString("in the applicable box(es):", lo_Font, lo_BlackBrush, lf_x, lf_y)

            lo_Font.Dispose()
            lo_Font = New Font("Arial", 9, FontStyle.Bold, GraphicsUnit.Point)
            lf_x = lf_Left + 455
            lf_y = lf_Top + 87
            ' Box A offers Original or Amended. The data pass always marks one of them: x 550 for
            ' Original and x 720 for Amended.
            lo_Graphic.DrawString("A.", lo_Font, lo_BlackBrush, lf_x, lf_y)
            lo_Font.Dispose()
            lo_Font = New Font("Arial", 9, FontStyle.Regular, GraphicsUnit.Point)
            lf_x = lf_Left + 475
            lf_y = lf_Top + 87
            lo_Graphic.DrawString("Original", lo_Font, lo_BlackBrush, lf_x, lf_y)
            lo_Font.Dispose()
            lo_Font = New Font("Arial", 9, FontStyle.Bold, GraphicsUnit.Point)
            lf_x = lf_Left + 580
            lf_y = lf_Top + 87
            lo_Graphic.DrawString("or", lo_Font, lo_BlackBrush, lf_x, lf_y)
            lo_Font.Dispose()
            lo_Font = New Font("Arial", 9, FontStyle.Regular, GraphicsUnit.Point)
            lf_x = lf_Left + 605
            lf_y = lf_Top + 87
            lo_Graphic.DrawString("Amended return", lo_Font, lo_BlackBrush, lf_x, lf_y)

            lo_Font.Dispose()
            lo_Font = New Font("Arial", 6, FontStyle.Regular, GraphicsUnit.Point)
            lf_x = lf_Left + 460
            lf_y = lf_Top + 119
            ' Quarter captions start at 460, 518, 580 and 639, and box numbers at 495, 554, 619
            ' and 680. The data pass puts its X at 492, 550, 616 and 677, just left of each
            ' number.
            lo_Graphic.DrawString("Jan 1 -", lo_Font, lo_BlackBrush, lf_x, lf_y)
            lf_x = lf_Left + 460
            lf_y = lf_Top + 129
            lo_Graphic.DrawString("Mar 31", lo_Font, lo_BlackBrush, lf_x, lf_y)

            lf_x = lf_Left + 518
            lf_y = lf_Top + 119
            lo_Graphic.DrawString("Apr 1 -", lo_Font, lo_BlackBrush, lf_x, lf_y)
            lf_x = lf_Left + 518
            lf_y = lf_Top + 129
            lo_Graphic.DrawString("Jun 30", lo_Font, lo_BlackBrush, lf_x, lf_y)

            lf_x = lf_Left + 580
            lf_y = lf_Top + 119
            lo_Graphic.DrawString("July 1 -", lo_Font, lo_BlackBrush, lf_x, lf_y)
            lf_x = lf_Left + 580
            lf_y = lf_Top + 129
            lo_Graphic.DrawString("Sep 30", lo_Font, lo_BlackBrush, lf_x, lf_y)

            lf_x = lf_Left + 639
            lf_y = lf_Top + 119
            lo_Graphic.DrawString("Oct 1 -", lo_Font, lo_BlackBrush, lf_x, lf_y)
            lf_x = lf_Left + 639
            lf_y = lf_Top + 129
            lo_Graphic.DrawString("Dec 31", lo_Font, lo_BlackBrush, lf_x, lf_y)

            lf_x = lf_Left + 698
            lf_y = lf_Top + 119
            lo_Graphic.DrawString("Tax", lo_Font, lo_BlackBrush, lf_x, lf_y)
            lf_x = lf_Left + 698
            lf_y = lf_Top + 129
            lo_Graphic.DrawString("year", lo_Font, lo_BlackBrush, lf_x, lf_y)

            lo_Font.Dispose()
            lo_Font = New Font("Arial", 8, FontStyle.Bold, GraphicsUnit.Point)
            lf_x = lf_Left + 495
            lf_y = lf_Top + 136
            lo_Graphic.DrawString("1", lo_Font, lo_BlackBrush, lf_x, lf_y)
            lf_x = lf_Left + 554
            lf_y = lf_Top + 136
            lo_Graphic.DrawString("2", lo_Font, lo_BlackBrush, lf_x, lf_y)
            lf_x = lf_Left + 619
            lf_y = lf_Top + 136
            lo_Graphic.DrawString("3", lo_Font, lo_BlackBrush, lf_x, lf_y)
            lf_x = lf_Left + 680
            lf_y = lf_Top + 136
            lo_Graphic.DrawString("4", lo_Font, lo_BlackBrush, lf_x, lf_y)
            lo_Font.Dispose()
            lo_Font = New Font("Arial", 7.5, FontStyle.Regular, GraphicsUnit.Point)
            lf_x = lf_Left + 726
            lf_y = lf_Top + 136
            ' Year guide letters at 726. The data pass writes the two-digit year at 725, over the
            ' same area.
            lo_Graphic.DrawString("Y   Y", lo_Font, lo_BlackBrush, lf_x, lf_y)

            lo_Font.Dispose()
            lo_Font = New Font("Arial", 9, FontStyle.Bold, GraphicsUnit.Point)
            lf_x = lf_Left + 455
            lf_y = lf_Top + 157
            lo_Graphic.DrawString("B.", lo_Font, lo_BlackBrush, lf_x, lf_y)
            lo_Font.Dispose()
            lo_Font = New Font("Arial", 8.5, FontStyle.Regular, GraphicsUnit.Point)
            lf_x = lf_Left + 475
            lf_y = lf_Top + 158
            ' Box B has a dotted pointer but nothing in the data pass marks it.
            lo_Graphic.DrawString("Other wages only reported on this page", lo_Font, lo_BlackBrush, lf_x, lf_y)
            lo_Graphic.DrawLine(lo_BlackDash, lf_x + 220, lf_y + 14, lf_x + 230, lf_y + 14)

            lo_Font.Dispose()
            lo_Font = New Font("Arial", 9, FontStyle.Bold, GraphicsUnit.Point)
            lf_x = lf_Left + 455
            lf_y = lf_Top + 190
            lo_Graphic.DrawString("C.", lo_Font, lo_BlackBrush, lf_x, lf_y)
            lo_Font.Dispose()
            lo_Font = New Font("Arial", 8.5, FontStyle.Bold, GraphicsUnit.Point)
            lf_x = lf_Left + 475
            lf_y = lf_Top + 191
            ' Box C is the seasonal-employer box. The data pass writes its X at 725, 190 when
            ' Seasonal is "1".
            lo_Graphic.DrawString("Seasonal employer", lo_Font, lo_BlackBrush, lf_x, lf_y)
            lo_Graphic.DrawLine(lo_BlackDash, lf_x + 115, lf_y + 14, lf_x + 230, lf_y + 14)

            'data box before title
            lo_Graphic.DrawRectangle(lo_BlackPen, lf_Left + 5, lf_Top + 210, 750, 83)
            lo_Graphic.DrawLine(lo_BlackPen, lf_Left + 5, lf_Top + 268, lf_Left + 755, lf_Top + 268) 'make blank box

            lo_Font.Dispose()
            lo_Font = New Font("Arial", 10, FontStyle.Bold, GraphicsUnit.Point)
            lf_x = lf_Left + 75
            lf_y = lf_Top + 230
            lo_Graphic.DrawString("Quarterly employee/payee wage reporting information", lo_Font, lo_BlackBrush, lf_x, lf_y)

            lo_Font.Dispose()
            lo_Font = New Font("Arial", 9, FontStyle.Bold, GraphicsUnit.Point)
            lf_x = lf_Left + 525
            lf_y = lf_Top + 213
            lo_Graphic.DrawString("Annual wage and withholding totals", lo_Font, lo_BlackBrush, lf_x, lf_y)
            lo_Font.Dispose()
            lo_Font = New Font("Arial", 8, FontStyle.Regular, GraphicsUnit.Point)
            lf_x = lf_Left + 525
            lf_y = lf_Top + 233
            lo_Graphic.DrawString("If this return is for the 4th quarter or the last", lo_Font, lo_BlackBrush, lf_x, lf_y)
            lf_x = lf_Left + 525
            lf_y = lf_Top + 243
            lo_Graphic.DrawString("return you will be filing for the calendar year,", lo_Font, lo_BlackBrush, lf_x, lf_y)
            lf_x = lf_Left + 525
            lf_y = lf_Top + 253
            lo_Graphic.DrawString("complete columns d and e.", lo_Font, lo_BlackBrush, lf_x, lf_y)

            lo_Font.Dispose()
            lo_Font = New Font("Arial", 8, FontStyle.Bold, GraphicsUnit.Point)
            lf_x = lf_Left + 8
            lf_y = lf_Top + 280
            ' Column captions a to e sit between 268 and 293 with two-line captions starting at
            ' 270. Their x positions follow the column verticals drawn below.
            lo_Graphic.DrawString("a", lo_Font, lo_BlackBrush, lf_x, lf_y)
            lo_Font.Dispose()
            lo_Font = New Font("Arial", 8, FontStyle.Regular, GraphicsUnit.Point)
            lf_x = lf_Left + 18
            lf_y = lf_Top + 280
            lo_Graphic.DrawString("Social security number", lo_Font, lo_BlackBrush, lf_x, lf_y)

            lo_Font.Dispose()
            lo_Font = New Font("Arial", 8, FontStyle.Bold, GraphicsUnit.Point)
            lf_x = lf_Left + 163
            lf_y = lf_Top + 280
            lo_Graphic.DrawString("b", lo_Font, lo_BlackBrush, lf_x, lf_y)
            lo_Font.Dispose()
            lo_Font = New Font("Arial", 8, FontStyle.Regular, GraphicsUnit.Point)
            lf_x = lf_Left + 173
            lf_y = lf_Top + 280
            lo_Graphic.DrawString("Last name, first name, middle initial", lo_Font, lo_BlackBrush, lf_x, lf_y)

            lo_Font.Dispose()
            lo_Font = New Font("Arial", 8, FontStyle.Bold, GraphicsUnit.Point)
            lf_x = lf_Left + 360
            lf_y = lf_Top + 280
            lo_Graphic.DrawString("c", lo_Font, lo_BlackBrush, lf_x, lf_y)
            lo_Font.Dispose()
            lo_Font = New Font("Arial", 8, FontStyle.Regular, GraphicsUnit.Point)
            lf_x = lf_Left + 370
            lf_y = lf_Top + 270
            lo_Graphic.DrawString("UI total remuneration/gross", lo_Font, lo_BlackBrush, lf_x, lf_y)
            lf_x = lf_Left + 370
            lf_y = lf_Top + 280
            lo_Graphic.DrawString("wages paid this quarter", lo_Font, lo_BlackBrush, lf_x, lf_y)

            lo_Font.Dispose()
            lo_Font = New Font("Arial", 8, FontStyle.Bold, GraphicsUnit.Point)
            lf_x = lf_Left + 525
            lf_y = lf_Top + 280
            lo_Graphic.DrawString("d", lo_Font, lo_BlackBrush, lf_x, lf_y)
            lo_Font.Dispose()
            lo_Font = New Font("Arial", 8, FontStyle.Regular, GraphicsUnit.Point)
            lf_x = lf_Left + 535
            lf_y = lf_Top + 270
            lo_Graphic.DrawString("Gross wages or", lo_Font, lo_BlackBrush, lf_x, lf_y)
            lf_x = lf_Left + 535
            lf_y = lf_Top + 280
            lo_Graphic.DrawString("distribution", lo_Font, lo_BlackBrush, lf_x, lf_y)
            lo_Font.Dispose()
            lo_Font = New Font("Arial", 8, FontStyle.Italic, GraphicsUnit.Point)
            lf_x = lf_Left + 590
            lf_y = lf_Top + 280
            lo_Graphic.DrawString("(see instr.)", lo_Font, lo_BlackBrush, lf_x, lf_y)

            lo_Font.Dispose()
            lo_Font = New Font("Arial", 8, FontStyle.Bold, GraphicsUnit.Point)
            lf_x = lf_Left + 675
            lf_y = lf_Top + 280
            lo_Graphic.DrawString("e", lo_Font, lo_BlackBrush, lf_x, lf_y)
            lo_Font.Dispose()
            lo_Font = New Font("Arial", 8, FontStyle.Regular, GraphicsUnit.Point)
            lf_x = lf_Left + 685
            lf_y = lf_Top + 270
            lo_Graphic.DrawString("Total tax", lo_Font, lo_BlackBrush, lf_x, lf_y)
            lf_x = lf_Left + 685
            lf_y = lf_Top + 280
            lo_Graphic.DrawString("withheld", lo_Font, lo_BlackBrush, lf_x, lf_y)

            'draw horiz lines
            For li_Ctr = 0 To 15
                ' Sixteen rules from 325 to 827.5 (15 × 33.5 = 502.5) bound the employee rows.
                ' With the header frame ending at 293, the first row runs from 293 to 325, giving
                ' 16 rows. The data pass places their text at 306 + 33.5 × n.
                lo_Graphic.DrawLine(lo_BlackPen, lf_Left + 5, lf_Top + 325 + (li_Ctr * 33.5F), lf_Left + 755, lf_Top + 325 + (li_Ctr * 33.5F))
            Next

            'draw vertical lines from top (lowest on page) down
            lf_Extend = 502.5
            ' lf_Extend is 502.5 here so these verticals stop exactly on the last row rule. The
            ' columns that continue below use the larger extents set next.
            lo_Graphic.DrawLine(lo_BlackPen, lf_Left + 5, lf_Top + 293, lf_Left + 5, lf_Top + 325 + lf_Extend)
            lo_Graphic.DrawLine(lo_BlackPen, lf_Left + 160, lf_Top + 268, lf_Left + 160, lf_Top + 325 + lf_Extend)
            lo_Graphic.DrawLine(lo_BlackPen, lf_Left + 359, lf_Top + 268, lf_Left + 359, lf_Top + 325 + lf_Extend)
            ' Below the rows only columns c to e continue, down to 894.5 (325 + 569.5, where 569.5
            ' = 502.5 + 2 × 33.5). This forms a page-total row from 827.5 to 861 and a grand-total
            ' row from 861 to 894.5, which the data pass fills at y 842 and 875.
            lo_Graphic.DrawLine(lo_BlackPen, lf_Left + 325, lf_Top + 325 + lf_Extend, lf_Left + 325, lf_Top + 325 + 569.5F)   'chad columnwheld
            lf_Extend = 536
            lo_Graphic.DrawLine(lo_BlackPen, lf_Left + 325, lf_Top + 325 + lf_Extend, lf_Left + 755, lf_Top + 325 + lf_Extend)
            lf_Extend = 569.5
            lo_Graphic.DrawLine(lo_BlackPen, lf_Left + 325, lf_Top + 325 + lf_Extend, lf_Left + 755, lf_Top + 325 + lf_Extend)  'totals horz line
            lo_Graphic.DrawLine(lo_BlackPen, lf_Left + 521, lf_Top + 210, lf_Left + 521, lf_Top + 325 + lf_Extend)  'total page only
            lo_Graphic.DrawLine(lo_BlackPen, lf_Left + 620, lf_Top + 293, lf_Left + 620, lf_Top + 325 + lf_Extend)
            lo_Graphic.DrawLine(lo_BlackPen, lf_Left + 650, lf_Top + 268, lf_Left + 650, lf_Top + 325 + lf_Extend)
            lo_Graphic.DrawLine(lo_BlackPen, lf_Left + 728, lf_Top + 293, lf_Left + 728, lf_Top + 325 + lf_Extend)         'tax withheld
            lo_Graphic.DrawLine(lo_BlackPen, lf_Left + 755, lf_Top + 293, lf_Left + 755, lf_Top + 325 + lf_Extend)         'tax withheld


            lo_Font.Dispose()
            lo_Font = New Font("Arial", 9, FontStyle.Regular, GraphicsUnit.Point)
            lf_x = lf_Left + 5
            lf_y = lf_Top + 845
            ' Page No. and "of" blanks. The data pass writes the attachment number at 62 and the
            ' total page count at 120, both at y 840.
            lo_Graphic.DrawString("Page No.", lo_Font, lo_BlackBrush, lf_x, lf_y)
            lo_Graphic.DrawLine(lo_BlackPen, lf_x + 60, lf_y + 11, lf_x + 90, lf_y + 11)

            lf_x = lf_Left + 100
            lf_y = lf_Top + 845
            lo_Graphic.DrawString("of", lo_Font, lo_BlackBrush, lf_x, lf_y)
            lo_Graphic.DrawLine(lo_BlackPen, lf_x + 20, lf_y + 11, lf_x + 55, lf_y + 11)

            lo_Font.Dispose()
            lo_Font = New Font("Arial", 10, FontStyle.Bold, GraphicsUnit.Point)
            lf_x = lf_Left + 160
            lf_y = lf_Top + 843
            ' The two total captions sit left of the totals rows, with dotted leaders running
            ' toward column c.
            lo_Graphic.DrawString("Total this page only", lo_Font, lo_BlackBrush, lf_x, lf_y)
            lo_Graphic.DrawLine(lo_BlackDash, lf_x + 140, lf_y + 12, lf_x + 155, lf_y + 12)

            lf_x = lf_Left + 110
            lf_y = lf_Top + 862
            lo_Graphic.DrawString("If first page, enter grand totals", lo_Font, lo_BlackBrush, lf_x, lf_y)
            lf_x = lf_Left + 110
            lf_y = lf_Top + 877
            lo_Graphic.DrawString("of all pages", lo_Font, lo_BlackBrush, lf_x, lf_y)
            lo_Graphic.DrawLine(lo_BlackDash, lf_x + 85, lf_y + 13, lf_x + 205, lf_y + 13)

            lf_x = lf_Left + 6
            lf_y = lf_Top + 917
            lo_Graphic.FillEllipse(lo_BlackBrush, lf_x, lf_y, 13, 13)  'razor (must be above box line)
            ' Contact box 705 × 33.5 with dividers at 150 and 574. The data pass writes the
            ' contact name at 160 and the telephone at 580, both at y 921.
            lo_Graphic.DrawRectangle(lo_BlackPen, lf_Left + 50, lf_Top + 905, 705, 33.5F)
            lo_Font.Dispose()
            lo_Font = New Font("Arial", 8, FontStyle.Regular, GraphicsUnit.Point)
            lf_x = lf_Left + 50
            lf_y = lf_Top + 907
            lo_Graphic.DrawString("Contact information", lo_Font, lo_BlackBrush, lf_x, lf_y)
            lo_Font.Dispose()
            lo_Font = New Font("Arial", 7, FontStyle.Italic, GraphicsUnit.Point)
            lf_x = lf_Left + 62
            lf_y = lf_Top + 917
            lo_Graphic.DrawString("(see instructions)", lo_Font, lo_BlackBrush, lf_x, lf_y)
            lo_Graphic.DrawLine(lo_BlackPen, lf_Left + 150, lf_Top + 905, lf_Left + 150, lf_Top + 905 + 33.5F)   'letter box divider
            lo_Font.Dispose()
            lo_Font = New Font("Arial", 8, FontStyle.Regular, GraphicsUnit.Point)
            lf_x = lf_Left + 152
            lf_y = lf_Top + 907
            lo_Graphic.DrawString("Name", lo_Font, lo_BlackBrush, lf_x, lf_y)
            lo_Graphic.DrawLine(lo_BlackPen, lf_Left + 574, lf_Top + 905, lf_Left + 574, lf_Top + 905 + 33.5F)   'letter box divider
            lf_x = lf_Left + 576
            lf_y = lf_Top + 907
            lo_Graphic.DrawString("Daytime telephone number", lo_Font, lo_BlackBrush, lf_x, lf_y)


            lo_Font.Dispose()
            lo_Font = New Font("Arial", 6, FontStyle.Italic, GraphicsUnit.Point)
            lf_x = lf_Left + 10
            lf_y = lf_Top + 963
            lo_Graphic.DrawString("For office use only", lo_Font, lo_BlackBrush, lf_x, lf_y)

            'Office Use Only Boxes
            lo_Font.Dispose()
            lo_Font = New Font("Arial", 6, FontStyle.Regular, GraphicsUnit.Point)
            lf_x = lf_Left + 10
            lf_y = lf_Top + 970
            lo_Graphic.DrawString("Postmark", lo_Font, lo_BlackBrush, lf_x, lf_y)
            ' Postmark grid: a 100-wide box split by five verticals 17 apart starting 17 in. The
            ' received-date grid beside it repeats the same geometry 110 units to the right.
            lo_Graphic.DrawRectangle(lo_BlackPenThick, lf_Left + 11, lf_Top + 980, 100, 25)
            For li_Ctr = 0 To 4
                lo_Graphic.DrawLine(lo_BlackPenThick, lf_Left + 28 + (li_Ctr * 17), lf_Top + 980, lf_Left + 28 + (li_Ctr * 17), lf_Top + 1005)
            Next

            'received date
            lo_Font.Dispose()
            lo_Font = New Font("Arial", 6, FontStyle.Regular, GraphicsUnit.Point)
            lf_x = lf_Left + 120
            lf_y = lf_Top + 970
            lo_Graphic.DrawString("Received date", lo_Font, lo_BlackBrush, lf_x, lf_y)
            lo_Graphic.DrawRectangle(lo_BlackPenThick, lf_Left + 121, lf_Top + 980, 100, 25)
            For li_Ctr = 0 To 4
                lo_Graphic.DrawLine(lo_BlackPenThick, lf_Left + 138 + (li_Ctr * 17), lf_Top + 980, lf_Left + 138 + (li_Ctr * 17), lf_Top + 1005)
            Next

            'MailTo box
            lo_Font.Dispose()
            lo_Font = New Font("Arial", 8, FontStyle.Regular, GraphicsUnit.Point)
            lf_x = lf_Left + 247
            lf_y = lf_Top + 963
            ' Mail-to block in the footer, drawn as four separate bold lines.
            lo_Graphic.DrawString("Mail to:", lo_Font, lo_BlackBrush, lf_x, lf_y)

            lo_Font.Dispose()
            lo_Font = New Font("Arial", 8, FontStyle.Bold, GraphicsUnit.Point)
            lf_x = lf_Left + 295
            lf_y = lf_Top + 963
            lo_Graphic.DrawString("NYS EMPLOYMENT TAXES", lo_Font, lo_BlackBrush, lf_x, lf_y)
            lf_x = lf_Left + 295
            lf_y = lf_Top + 973
            lo_Graphic.DrawString("PO BOX 4119", lo_Font, lo_BlackBrush, lf_x, lf_y)
            lf_x = lf_Left + 295
            lf_y = lf_Top + 983
            lo_Graphic.DrawString("BINGHAMTON NY 13902-4119", lo_Font, lo_BlackBrush, lf_x, lf_y)

            lf_x = lf_Left + 728
            lf_y = lf_Top + 990
            ' Bottom-right corner dot of the attachment page.
            lo_Graphic.FillEllipse(lo_BlackBrush, lf_x, lf_y, 13, 13)
        End If


        ' Data pass for the attachment. Unlike the front page, the company name, Original/Amended
        ' mark, quarter and year print under DataOnly too. Only the withholding number still
        ' depends on FormAndData or DataWithLabel.
        If ao_Control.PrintOption = PrintOption.FormAndData Or ao_Control.PrintOption = PrintOption.DataOnly Or ao_Control.PrintOption = PrintOption.DataWithLabel Then

            If Not lo_Font Is Nothing Then lo_Font.Dispose()
            lo_Font = New Font("Courier New", 12, FontStyle.Regular)

            ' li_Page is the attachment's own number: print page 3 becomes 1 and page 4 becomes 2.
            ' It selects the XML page node, fills the Page No. box and decides whether grand
            ' totals print.
            li_Page = ai_Page - 2

            lf_x = lf_LeftData + 180
            lf_y = lf_TopData + 76
            ls_Print = ao_Data.SelectSingleNode("//CompanyIdentification/StateAccountWH").InnerText()
            ls_Print = FormatWH(ls_Print)
            If (ao_Control.PrintOption = PrintOption.FormAndData) Then
                'only fill with dash if from system
                If ls_Print.Length = 10 Then
                    ls_Print = ls_Print.Insert(9, "    ")
                ElseIf ls_Print.Length = 12 Then
                    ls_Print = ls_Print.Insert(11, "  ")
                End If
                lo_Graphic.DrawString(ls_Print, lo_Font, lo_BlackBrush, lf_x, lf_y)
            ElseIf ao_Control.PrintOption = PrintOption.DataWithLabel Then
                'System or eForms - in either case there is a separate location for the last digits of WH
                If ls_Print.Length = 10 Then
                    lo_Graphic.DrawString(ls_Print.Substring(0, 9), lo_Font, lo_BlackBrush, lf_x, lf_y)
                    lo_Graphic.DrawString(ls_Print.Substring(9, 1), lo_Font, lo_BlackBrush, lf_x + 190, lf_y)
                ElseIf ls_Print.Length = 12 Then
                    lo_Graphic.DrawString(ls_Print.Substring(0, 9), lo_Font, lo_BlackBrush, lf_x, lf_y)
                    lo_Graphic.DrawString(ls_Print.Substring(9, 2), lo_Font, lo_BlackBrush, lf_x + 125, lf_y)
                    lo_Graphic.DrawString(ls_Print.Substring(11, 1), lo_Font, lo_BlackBrush, lf_x + 190, lf_y)
                Else
                    lo_Graphic.DrawString(ls_Print, lo_Font, lo_BlackBrush, lf_x, lf_y)
                End If
            End If

            ls_Print = ao_Data.SelectSingleNode("//CompanyIdentification/Company").InnerText.ToUpper
            lf_x = lf_LeftData + 0
            lf_y = lf_TopData + 150
            lo_Graphic.DrawString(ls_Print, lo_Font, lo_BlackBrush, lf_x, lf_y)

            'X on Amended/Original box
            ls_Print = ao_Data.SelectSingleNode("//Options/Amended").InnerText.ToUpper
            If ls_Print = "1" Then
                lf_x = lf_LeftData + 720
            Else
                lf_x = lf_LeftData + 550
            End If
            lf_y = lf_TopData + 85
            lo_Graphic.DrawString("X", lo_Font, lo_BlackBrush, lf_x, lf_y)

            'X on quarter box
            ls_Print = ao_Data.SelectSingleNode("//ReportPeriod/Quarter").InnerText
            Select Case ls_Print
                Case "1"
                    lf_x = lf_LeftData + 492
                Case "2"
                    lf_x = lf_LeftData + 550
                Case "3"
                    lf_x = lf_LeftData + 616
                Case "4"
                    lf_x = lf_LeftData + 677
            End Select
            lf_y = lf_TopData + 117
            lo_Graphic.DrawString("X", lo_Font, lo_BlackBrush, lf_x, lf_y)
            ls_Print = ao_Data.SelectSingleNode("//ReportPeriod/Year").Innertext
            ' As on the front, a four-digit year prints as its last two characters, and a shorter
            ' year throws.
            ls_Print = ls_Print.Substring(2, 2)
            lf_x = lf_LeftData + 725
            lf_y = lf_TopData + 117
            lo_Graphic.DrawString(ls_Print, lo_Font, lo_BlackBrush, lf_x, lf_y)

            'X    supplemental or Seasonal Employer Box
            ls_Print = ao_Data.SelectSingleNode("//Options/Seasonal").InnerText.ToUpper
            If ls_Print = "1" Then
                lf_x = lf_LeftData + 725
                lf_y = lf_TopData + 190
                lo_Graphic.DrawString("X", lo_Font, lo_BlackBrush, lf_x, lf_y)
            End If

            ' SelectSingleNode returns Nothing when no //PageN exists for this number. The caller
            ' must only ask for attachment pages the document contains, or the SelectNodes call
            ' below fails.
            lo_page = ao_Data.SelectSingleNode("//Page" & CStr(li_Page))

            If ao_Data.SelectSingleNode("//ReportPeriod/Quarter").InnerText = "4" Then
                lb_ThirdQuarter = True
            Else
                lb_ThirdQuarter = False
            End If

            li_Ctr = 0
            lo_nodelist = lo_page.SelectNodes("Employee")
            For Each lo_node In lo_nodelist
                ' Rows step 33.5 to match the ruled grid, starting 13 below the header frame
                ' bottom. The grid has room for 16 rows, so a page node with more Employee nodes
                ' would run into the totals rows.
                lf_y = lf_TopData + 306 + (li_Ctr * 33.5)

                'SSAN
                ls_Print = lo_node.SelectSingleNode("SSAN").Innertext
                ls_Print = ls_Print.Replace("-", "")
                lf_x = lf_LeftData + 10
                lo_Graphic.DrawString(ls_Print, lo_Font, lo_BlackBrush, lf_x, lf_y)

                'last name & first name
                ls_Print = lo_node.SelectSingleNode("LastName").InnerText.ToUpper
                ls_Print = ls_Print & ", "
                ls_Print = ls_Print & lo_node.SelectSingleNode("FirstName").InnerText.ToUpper
                ls_Print = ls_Print & " "
                ls_Print2 = lo_node.SelectSingleNode("MiddleName").InnerText.ToUpper
                If ls_Print2.Length > 0 Then
                    ls_Print = ls_Print & ls_Print2.Substring(0, 1)  'initial (1 character)
                End If
                ' Names are cut to 18 characters here, three fewer than on the front page, to fit
                ' column b between 160 and 359.
                If ls_Print.Length > 18 Then
                    ls_Print = ls_Print.Substring(0, 18)  'max of 18 characters
                End If
                lf_x = lf_LeftData + 163
                lo_Graphic.DrawString(ls_Print, lo_Font, lo_BlackBrush, lf_x, lf_y)

                'UI WAGES
                ls_Print = lo_node.SelectSingleNode("UIWages").InnerText
                ' Column c dollars end at 490 and cents start at 497, inside column c, which ends
                ' at 521. Every amount must contain a decimal point for the split.
                ls_Print2 = ls_Print.Substring(0, ls_Print.IndexOf("."))
                lf_WidthRequest = lo_Graphic.MeasureString(ls_Print2, lo_Font).Width
                lf_x = (lf_LeftData + 490) - lf_WidthRequest
                lo_Graphic.DrawString(ls_Print2, lo_Font, lo_BlackBrush, lf_x, lf_y)
                ls_Print2 = ls_Print.Substring(ls_Print.IndexOf(".") + 1)
                lf_x = lf_LeftData + 497
                lo_Graphic.DrawString(ls_Print2, lo_Font, lo_BlackBrush, lf_x, lf_y)

                ' Columns d and e are filled only for the fourth quarter, as on the front page. WH
                ' wages end at 618 with cents at 622, and WH tax ends at 725 with cents at 729.
                If lb_ThirdQuarter Then
                    'WH WAGES
                    ls_Print = lo_node.SelectSingleNode("WHWages").InnerText
                    ls_Print2 = ls_Print.Substring(0, ls_Print.IndexOf("."))
                    lf_WidthRequest = lo_Graphic.MeasureString(ls_Print2, lo_Font).Width
                    lf_x = (lf_LeftData + 618) - lf_WidthRequest
                    lo_Graphic.DrawString(ls_Print2, lo_Font, lo_BlackBrush, lf_x, lf_y)
                    ls_Print2 = ls_Print.Substring(ls_Print.IndexOf(".") + 1)
                    lf_x = lf_LeftData + 622
                    lo_Graphic.DrawString(ls_Print2, lo_Font, lo_BlackBrush, lf_x, lf_y)

                    'WH TAX
                    ls_Print = lo_node.SelectSingleNode("WHTax").InnerText
                    ls_Print2 = ls_Print.Substring(0, ls_Print.IndexOf("."))
                    lf_WidthRequest = lo_Graphic.MeasureString(ls_Print2, lo_Font).Width
                    lf_x = (lf_LeftData + 725) - lf_WidthRequest
                    lo_Graphic.DrawString(ls_Print2, lo_Font, lo_BlackBrush, lf_x, lf_y)
                    ls_Print2 = ls_Print.Substring(ls_Print.IndexOf(".") + 1)
                    lf_x = lf_LeftData + 729
                    lo_Graphic.DrawString(ls_Print2, lo_Font, lo_BlackBrush, lf_x, lf_y)
                End If

                li_Ctr = li_Ctr + 1
            Next

            '"TOTALS"
            lf_y = lf_TopData + 842

            'UI WAGES
            ls_Print = lo_page.SelectSingleNode("UIWages").InnerText
            ' Page totals come from the page node's own UIWages, WHWages and WHTax children, not
            ' from a sum computed in the loop. They print on every attachment sheet.
            ls_Print2 = ls_Print.Substring(0, ls_Print.IndexOf("."))
            lf_WidthRequest = lo_Graphic.MeasureString(ls_Print2, lo_Font).Width
            lf_x = (lf_LeftData + 490) - lf_WidthRequest
            lo_Graphic.DrawString(ls_Print2, lo_Font, lo_BlackBrush, lf_x, lf_y)
            ls_Print2 = ls_Print.Substring(ls_Print.IndexOf(".") + 1)
            lf_x = lf_LeftData + 497
            lo_Graphic.DrawString(ls_Print2, lo_Font, lo_BlackBrush, lf_x, lf_y)

            If lb_ThirdQuarter Then
                'WH WAGES
                ls_Print = lo_page.SelectSingleNode("WHWages").InnerText
                ls_Print2 = ls_Print.Substring(0, ls_Print.IndexOf("."))
                lf_WidthRequest = lo_Graphic.MeasureString(ls_Print2, lo_Font).Width
                lf_x = (lf_LeftData + 618) - lf_WidthRequest
                lo_Graphic.DrawString(ls_Print2, lo_Font, lo_BlackBrush, lf_x, lf_y)
                ls_Print2 = ls_Print.Substring(ls_Print.IndexOf(".") + 1)
                lf_x = lf_LeftData + 622
                lo_Graphic.DrawString(ls_Print2, lo_Font, lo_BlackBrush, lf_x, lf_y)

                'WH TAX
                ls_Print = lo_page.SelectSingleNode("WHTax").InnerText
                ls_Print2 = ls_Print.Substring(0, ls_Print.IndexOf("."))
                lf_WidthRequest = lo_Graphic.MeasureString(ls_Print2, lo_Font).Width
                lf_x = (lf_LeftData + 725) - lf_WidthRequest
                lo_Graphic.DrawString(ls_Print2, lo_Font, lo_BlackBrush, lf_x, lf_y)
                ls_Print2 = ls_Print.Substring(ls_Print.IndexOf(".") + 1)
                lf_x = lf_LeftData + 729
                lo_Graphic.DrawString(ls_Print2, lo_Font, lo_BlackBrush, lf_x, lf_y)
            End If

            'Page 1 only Grand Totals.  Use internal Page Number check
            If li_Page = 1 Then
                ' Grand totals come from //GrandTotals and print one row below the page totals,
                ' only on attachment 1, in the same column positions.
                lf_y = lf_TopData + 875

                'UI WAGES
                ls_Print = ao_Data.SelectSingleNode("//GrandTotals/UIWages").InnerText
                ls_Print2 = ls_Print.Substring(0, ls_Print.IndexOf("."))
                lf_WidthRequest = lo_Graphic.MeasureString(ls_Print2, lo_Font).Width
                lf_x = (lf_LeftData + 490) - lf_WidthRequest
                lo_Graphic.DrawString(ls_Print2, lo_Font, lo_BlackBrush, lf_x, lf_y)
                ls_Print2 = ls_Print.Substring(ls_Print.IndexOf(".") + 1)
                lf_x = lf_LeftData + 497
                lo_Graphic.DrawString(ls_Print2, lo_Font, lo_BlackBrush, lf_x, lf_y)

                If lb_ThirdQuarter Then
                    'WH WAGES
                    ls_Print = ao_Data.SelectSingleNode("//GrandTotals/WHWages").InnerText
                    ls_Print2 = ls_Print.Substring(0, ls_Print.IndexOf("."))
                    lf_WidthRequest = lo_Graphic.MeasureString(ls_Print2, lo_Font).Width
                    lf_x = (lf_LeftData + 618) - lf_WidthRequest
                    lo_Graphic.DrawString(ls_Print2, lo_Font, lo_BlackBrush, lf_x, lf_y)
                    ls_Print2 = ls_Print.Substring(ls_Print.IndexOf(".") + 1)
                    lf_x = lf_LeftData + 622
                    lo_Graphic.DrawString(ls_Print2, lo_Font, lo_BlackBrush, lf_x, lf_y)

                    'WH TAX
                    ls_Print = ao_Data.SelectSingleNode("//GrandTotals/WHTax").InnerText
                    ls_Print2 = ls_Print.Substring(0, ls_Print.IndexOf("."))
                    lf_WidthRequest = lo_Graphic.MeasureString(ls_Print2, lo_Font).Width
                    lf_x = (lf_LeftData + 725) - lf_WidthRequest
                    lo_Graphic.DrawString(ls_Print2, lo_Font, lo_BlackBrush, lf_x, lf_y)
                    ls_Print2 = ls_Print.Substring(ls_Print.IndexOf(".") + 1)
                    lf_x = lf_LeftData + 729
                    lo_Graphic.DrawString(ls_Print2, lo_Font, lo_BlackBrush, lf_x, lf_y)
                End If
            End If

            'PageX of PageY
            ls_Print = CStr(li_Page)
            lf_x = lf_LeftData + 62
            lf_y = lf_TopData + 840
            lo_Graphic.DrawString(ls_Print, lo_Font, lo_BlackBrush, lf_x, lf_y)

            ' The total page count is printed as stored, not derived from the number of Page nodes
            ' in the document.
            ls_Print = ao_Data.SelectSingleNode("//GrandTotals/Pages").InnerText
            lf_x = lf_LeftData + 120
            lf_y = lf_TopData + 840
            lo_Graphic.DrawString(ls_Print, lo_Font, lo_BlackBrush, lf_x, lf_y)

            'contact
            ls_Print = ao_Data.SelectSingleNode("//Contact/Name").Innertext.ToUpper
            ' The contact name is upper-cased but not truncated, while the contact telephone
            ' prints exactly as stored.
            lf_x = lf_LeftData + 160
            lf_y = lf_TopData + 921
            lo_Graphic.DrawString(ls_Print, lo_Font, lo_BlackBrush, lf_x, lf_y)

            'telephone
            ls_Print = ao_Data.SelectSingleNode("//Contact/Telephone").Innertext
            lf_x = lf_LeftData + 580
            lf_y = lf_TopData + 921
            lo_Graphic.DrawString(ls_Print, lo_Font, lo_BlackBrush, lf_x, lf_y)

        End If

        ' Cleanup runs for every print option. The caller's surface is released from the local but
        ' not disposed.
        lo_BlackPen.Dispose()
        lo_BlackPenThick.Dispose()
        lo_BlackDash.Dispose()
        lo_BlackBrush.Dispose()
        If Not lo_Font Is Nothing Then lo_Font.Dispose()
        lo_Graphic = Nothing
    End Sub

    ''' <summary>
    ''' Strips dashes and spaces, then appends a check digit only when exactly seven characters
    ''' remain. The digits at even positions are summed and doubled, the odd-position digits are
    ''' added, and the total is taken mod 10. For "1-234-567": (1+3+5+7)×2 = 32, plus 2+4+6 = 12,
    ''' and 44 mod 10 = 4, giving "12345674". Other lengths come back stripped but unchanged. A
    ''' non-digit among the seven characters makes CInt throw.
    ''' </summary>
    Private Shared Function FormatUI(ByVal as_UINumber As String) As String
        'if generated from eFORMS, UI number (x-xxx-xxx) will be in XML which has a "-" in it
        Dim ls_Print As String = as_UINumber.Replace("-", "")
        ls_Print = ls_Print.Replace(" ", "")
        Dim li_Total As Integer

        If ls_Print.Length <> 7 Then
            'Didn't pass the validations.
            Return ls_Print
        End If
        li_Total = CInt(ls_Print.Substring(0, 1)) + CInt(ls_Print.Substring(2, 1)) + CInt(ls_Print.Substring(4, 1)) + CInt(ls_Print.Substring(6, 1))
        li_Total = li_Total * 2
        li_Total += CInt(ls_Print.Substring(1, 1)) + CInt(ls_Print.Substring(3, 1)) + CInt(ls_Print.Substring(5, 1))
        li_Total = li_Total Mod 10
        ' The mod-10 result is always a single digit from 0 to 9, so the result is exactly eight
        ' characters. That is the length the front page tests before splitting off the check
        ' digit.
        ls_Print = ls_Print & CStr(li_Total)

        Return ls_Print

    End Function

    ''' <summary>
    ''' Strips dashes and spaces and, when the result is 9 or 11 characters, appends one check
    ''' digit. Other lengths return stripped with no digit. A 9-character number is weighted as if
    ''' padded with "00", but the padding is not returned. The output is therefore 10 characters for
    ''' a 9-character input and 12 for an 11-character one, the two lengths the page routines test
    ''' for.
    ''' </summary>
    Private Shared Function FormatWH(ByVal as_WHNumber As String) As String
        'if generated from eFORMS, WH number (x-xxx-xxx) will be in XML which has a "-" in it

        Dim ls_Print As String = as_WHNumber.Replace("-", "")
        ls_Print = ls_Print.Replace(" ", "")
        'Add two digits back to company even though state only prints 9 number and last two are added on
        Dim ls_Print2 As String = ls_Print
        If ls_Print.Length = 9 Then
            ls_Print2 = ls_Print & "00"
        End If
        ' ls_Print2 is 11 characters only for a 9-character input after padding or an 11-character
        ' input as given. Every other length exits here without a check digit.
        If ls_Print2.Length <> 11 Then
            Return ls_Print
        End If

        Dim li_Total As Integer = 0
        Dim ls_Char As String
        Dim li_Ctr As Integer

        'add up the number casting letters NYS style
        For li_Ctr = 0 To 10
            ls_Char = ls_Print2.Substring(li_Ctr, 1)
            If IsNumeric(ls_Char) Then
                li_Total = li_Total + (CInt(ls_Char) * (li_Ctr + 1))
            ElseIf ls_Char = " " Then
                li_Total = li_Total + 0
            Else
                ' Lowercase letters do not match these uppercase cases and fall to Case Else, so
                ' they add nothing. The caller must pass letters in upper case for them to count.
                Select Case ls_Char
                    Case "A"
                        li_Total = li_Total + (10 * (li_Ctr + 1))
                    Case "B"
                        li_Total = li_Total + (11 * (li_Ctr + 1))
                    Case "C"
                        li_Total = li_Total + (12 * (li_Ctr + 1))
                    Case "D"
                        li_Total = li_Total + (13 * (li_Ctr + 1))
                    Case "E"
                        li_Total = li_Total + (14 * (li_Ctr + 1))
                    Case "F"
                        li_Total = li_Total + (15 * (li_Ctr + 1))
                    Case "G"
                        li_Total = li_Total + (16 * (li_Ctr + 1))
                    Case "H"
                        li_Total = li_Total + (17 * (li_Ctr + 1))
                    Case "I"
                        li_Total = li_Total + (18 * (li_Ctr + 1))
                    Case "J"
                        li_Total = li_Total + (19 * (li_Ctr + 1))
                    Case "K"
                        li_Total = li_Total + (20 * (li_Ctr + 1))
                    Case "L"
                        li_Total = li_Total + (21 * (li_Ctr + 1))
                    Case "M"
                        li_Total = li_Total + (22 * (li_Ctr + 1))
                    Case "N"
                        li_Total = li_Total + (23 * (li_Ctr + 1))
                    Case "O"
                        li_Total = li_Total + (24 * (li_Ctr + 1))
                    Case "P"
                        li_Total = li_Total + (25 * (li_Ctr + 1))
                    Case "Q"
                        li_Total = li_Total + (26 * (li_Ctr + 1))
                    Case "R"
                        li_Total = li_Total + (27 * (li_Ctr + 1))
                    Case "S"
                        li_Total = li_Total + (28 * (li_Ctr + 1))
                    Case "T"
                        li_Total = li_Total + (29 * (li_Ctr + 1))
                    Case "U"
                        li_Total = li_Total + (30 * (li_Ctr + 1))
                    Case "V"
                        li_Total = li_Total + (31 * (li_Ctr + 1))
                    Case "W"
                        li_Total = li_Total + (32 * (li_Ctr + 1))
                    Case "X"
                        li_Total = li_Total + (33 * (li_Ctr + 1))
                    Case "Y"
                        li_Total = li_Total + (34 * (li_Ctr + 1))
                    Case "Z"
                        li_Total = li_Total + (35 * (li_Ctr + 1))
                    Case Else
                        li_Total = li_Total + 0
                End Select
            End If
        Next

        'final calculation for check digit
        li_Total = 9 - (li_Total Mod 9)
        ls_Print = ls_Print & CStr(li_Total)

        Return ls_Print

    End Function

End Class
