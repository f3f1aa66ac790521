' Describes the Massachusetts unemployment insurance contribution report and draws it onto the
' surface held in the caller's FormControlType. Description returns fixed identifying text and
' never reads the data document. Print reads values from an XML document by XPath and draws in up
' to three passes chosen by PrintOption: the blank layout, then the company details, account
' numbers, wage base, UI rate, previous deferral and credit, then the employee counts, amounts and
' signatory fields. FormAndData runs all three passes in that order, so data is painted over the
' finished layout; DataWithLabel runs the last two, DataOnly only the last, and FormOnly only the
' first. Every item is placed at a fixed distance from the form or data origin, so moving one item
' never shifts another.
Imports System.Drawing
Imports RenbeTix.Support

''' <summary>
''' Has only Shared members and no fields. Print keeps every pen, brush, font and position in
''' locals, so successive calls share no state and can be made in any order.
''' </summary>
Public Class MA_Form1
    '''<Summary>
    ''' Form File "MA_Form1.vb"
    '''
    ''' Massachusetts Form 1, Unemployment Insurance Contribution Report.
    ''' Describes the form and prints the form layout and/or its data.
    '''</Summary>
    Public Shared Function Description() As FormSupport.FormInfoType
        Dim FormInfo As New FormSupport.FormInfoType

        FormInfo.Government = "Massachusetts"
        FormInfo.Abbreviation = "MA"
        FormInfo.Agency = "Division of Unemployment Assistance"
        FormInfo.Number = "Form 1"
        FormInfo.Title = "Unemployment Insurance Contribution Report"
        FormInfo.Revision = "Rev. 05/05"
        FormInfo.RevisionAlt = FormInfo.Revision
        FormInfo.Sequence = ""
        FormInfo.Approval = ""

        Return FormInfo
    End Function

    ''' <summary>
    ''' Draws on ao_Control.Surface according to ao_Control.PrintOption. The data document must
    ''' contain every node read for the chosen option: SelectSingleNode returns Nothing for a
    ''' missing node, and reading InnerText from Nothing throws NullReferenceException, which stops
    ''' drawing partway down the page. FormOnly still needs ReportPeriod/Quarter,
    ''' ReportPeriod/DueDate and UIData/WTFRate, because the layout itself shows the quarter, the
    ''' due date and the workforce fund rate. ao_BodyFont sets the address line height, and its
    ''' family is used for the amounts and signatory text.
    ''' </summary>
    Public Shared Sub Print(ByVal ao_Control As FormSupport.FormControlType, ByVal ao_Data As Xml.XmlDocument, ByVal ao_BodyFont As System.Drawing.Font)
        Dim lf_OffsetX As Single = 0.0 + ao_Control.FormOffset.X
        ' The form origin is lifted 23 units before anything is drawn, so every fixed Y below
        ' lands 23 units higher than its written value. For example, the top-left bracket written
        ' at Y 55 is drawn at FormOffset.Y + 32. Changing the 23 moves the whole layout as one
        ' block.
        Dim lf_OffsetY As Single = 0.0 + ao_Control.FormOffset.Y - 23
        Dim lx_DataOffsetWorking As Single = 0.0 + ao_Control.DataOffset.X
        ' The data origin gets the same 23-unit lift. Data positions are written in the same
        ' coordinate numbers as the layout, so when FormOffset and DataOffset are equal each value
        ' falls inside the box the layout draws. A different DataOffset moves all the data
        ' together and leaves the layout where it is.
        Dim ly_DataOffsetWorking As Single = 0.0 + ao_Control.DataOffset.Y - 23
        Dim lx_Pen As New System.Drawing.Pen(System.Drawing.Color.Black)
        ' The thin black pen draws signature lines and check boxes, the 2-unit pen draws section
        ' frames and the heading rule, and the 3-unit pen draws only the account box. The green
        ' pen draws the pointer lines into the sample check and the short divider beside DOLLARS.
        Dim lx_Pen_MED As New System.Drawing.Pen(System.Drawing.Color.Black, 2.0)
        Dim lx_Pen_THICK As New System.Drawing.Pen(System.Drawing.Color.Black, 3.0)
        Dim lx_Pen2 As New System.Drawing.Pen(System.Drawing.Color.Green)
        ' The black brush draws text and solid marks. The white brush is used only to cut letters
        ' out of the black heading blocks. The green brush marks line letters and cross-references
        ' such as A., B and C. in the instructions.
        Dim lx_Brush As System.Drawing.Brush = New System.Drawing.SolidBrush(Drawing.Color.Black)
        Dim lx_Brush2 As System.Drawing.Brush = New System.Drawing.SolidBrush(Drawing.Color.White)
        Dim lx_Brush3 As System.Drawing.Brush = New System.Drawing.SolidBrush(Drawing.Color.Green)
        Dim lx_Font As System.Drawing.Font
        ' Set once from the body font before any pass. It is used only to step the address block
        ' down one row per printed line.
        Dim lf_YInc As Single
        Dim ls_Data As String
        Dim lf As Single, ly As Single
        ' Created fresh in the label pass from five CompanyIdentification nodes. Only its Lines
        ' array is read back.
        Dim la_Address As cAddress
        Dim llp_Loop As Int32
        Dim ld_Date As Date
        ' General scratch string. It holds in turn the heading phrase, the quarter code, the due
        ' date text, the rate sentence and finally the organization type. Each use assigns it
        ' before reading, so nothing carries over from one use to the next.
        Dim ls_s1 As String
        ' Read before any pass because the layout and both data passes branch on it. Every
        ' comparison below is against the exact strings "1" to "4", so text such as "03" or " 3"
        ' matches none of the month, deferral, H or data cases. The heading Select sends such text
        ' to its fourth-quarter branch.
        Dim ls_Quarter As String = ao_Data.SelectSingleNode("//ReportPeriod/Quarter").InnerText
        ' Shared scratch Decimal. In the layout pass it holds the workforce fund rate, and in the
        ' entry pass it holds each rounded amount in turn. Every use assigns it first, so no value
        ' leaks from one box into the next.
        Dim ll_Amount As Decimal


        ' Line height of the body font
        lf_YInc = ao_Control.Surface.MeasureString("X", ao_BodyFont).Height


        ' Print Form --------------------------------------------------------------
        Select Case ao_Control.PrintOption

            ' Layout pass. It draws the headings, frames, fixed instructions and preprinted zero
            ' cents. It also reads the quarter, the due date and WTFRate from the data, so the
            ' blank form looks different for each quarter.
            Case FormSupport.PrintOption.FormOnly, FormSupport.PrintOption.FormAndData
                Dim lf_Gov_X1 As Single, lf_Gov_Y1 As Single

                ' MASSACHUSETTS Form 1
                lf_Gov_X1 = lf_OffsetX + 55  ' +0.0208 Inch
                lf_Gov_Y1 = lf_OffsetY + 55    ' +0.0208 Inch

                ' Top-left corner bracket: a 30x6 horizontal bar and a 6x30 vertical bar share one
                ' origin, forming an L.
                ao_Control.Surface.FillRectangle(lx_Brush, lf_Gov_X1, lf_Gov_Y1, 30, 6)
                ao_Control.Surface.FillRectangle(lx_Brush, lf_Gov_X1, lf_Gov_Y1, 6, 30)

                ' The agency mark is three black 25x38 blocks at X 70, 97 and 124, each with a
                ' 26-point letter drawn on it in white. Each block must be filled before its
                ' letter is drawn, or the fill would paint over the white glyph.
                lx_Font = New Font("Arial", 26, FontStyle.Bold)
                lf_Gov_X1 = lf_OffsetX + 70
                lf_Gov_Y1 = lf_OffsetY + 66
                ao_Control.Surface.FillRectangle(lx_Brush, lf_Gov_X1, lf_Gov_Y1, 25, 38)

                lf_Gov_X1 = lf_OffsetX + 64
                lf_Gov_Y1 = lf_OffsetY + 64
                ' Each letter starts 6 or 7 units left of its block and 2 units above it, which
                ' puts the glyph's visible body inside the block.
                ao_Control.Surface.DrawString("D", lx_Font, lx_Brush2, lf_Gov_X1, lf_Gov_Y1)

                lf_Gov_X1 = lf_OffsetX + 97
                lf_Gov_Y1 = lf_OffsetY + 66
                ao_Control.Surface.FillRectangle(lx_Brush, lf_Gov_X1, lf_Gov_Y1, 25, 38)

                lf_Gov_X1 = lf_OffsetX + 91
                lf_Gov_Y1 = lf_OffsetY + 64
                ao_Control.Surface.DrawString("U", lx_Font, lx_Brush2, lf_Gov_X1, lf_Gov_Y1)

                lf_Gov_X1 = lf_OffsetX + 124
                lf_Gov_Y1 = lf_OffsetY + 66
                ao_Control.Surface.FillRectangle(lx_Brush, lf_Gov_X1, lf_Gov_Y1, 25, 38)

                lf_Gov_X1 = lf_OffsetX + 117
                lf_Gov_Y1 = lf_OffsetY + 64
                ao_Control.Surface.DrawString("A", lx_Font, lx_Brush2, lf_Gov_X1, lf_Gov_Y1)

                lx_Font = New Font("Arial", 6.0, FontStyle.Regular)
                lf_Gov_X1 = lf_OffsetX + 155
                lf_Gov_Y1 = lf_OffsetY + 65
                ' Four 6-point agency name lines are stacked 11 units apart from Y 65. The 7-point
                ' department lines to their right at X 245 use a 15-unit step instead.
                ao_Control.Surface.DrawString("MASSACHUSETTS", lx_Font, lx_Brush, lf_Gov_X1, lf_Gov_Y1)

                lf_Gov_X1 = lf_OffsetX + 155
                lf_Gov_Y1 = lf_OffsetY + 76
                ao_Control.Surface.DrawString("DIVISION OF", lx_Font, lx_Brush, lf_Gov_X1, lf_Gov_Y1)

                lf_Gov_X1 = lf_OffsetX + 155
                lf_Gov_Y1 = lf_OffsetY + 87
                ao_Control.Surface.DrawString("UNEMPLOYMENT", lx_Font, lx_Brush, lf_Gov_X1, lf_Gov_Y1)

                lf_Gov_X1 = lf_OffsetX + 155
                lf_Gov_Y1 = lf_OffsetY + 98
                ao_Control.Surface.DrawString("ASSISTANCE", lx_Font, lx_Brush, lf_Gov_X1, lf_Gov_Y1)

                lx_Font = New Font("Arial", 7.0, FontStyle.Regular)
                lf_Gov_X1 = lf_OffsetX + 245
                lf_Gov_Y1 = lf_OffsetY + 67
                ao_Control.Surface.DrawString("Department", lx_Font, lx_Brush, lf_Gov_X1, lf_Gov_Y1)

                lf_Gov_X1 = lf_OffsetX + 245
                lf_Gov_Y1 = lf_OffsetY + 82
                ao_Control.Surface.DrawString("of Workforce", lx_Font, lx_Brush, lf_Gov_X1, lf_Gov_Y1)

                lf_Gov_X1 = lf_OffsetX + 245
                lf_Gov_Y1 = lf_OffsetY + 97
                ao_Control.Surface.DrawString("Development", lx_Font, lx_Brush, lf_Gov_X1, lf_Gov_Y1)

                lx_Font = New Font("Arial", 14.0, FontStyle.Regular)
                lf_Gov_X1 = lf_OffsetX + 375    ' +0.0005 Inch
                lf_Gov_Y1 = lf_OffsetY + 62    ' +0.0005 Inch
                ' Both 14-point title lines share X 375; only Y changes, 22 units apart.
                ao_Control.Surface.DrawString("Unemployment", lx_Font, lx_Brush, lf_Gov_X1, lf_Gov_Y1)

                lf_Gov_Y1 = lf_OffsetY + 84    ' +0.0005 Inch
                ao_Control.Surface.DrawString("Insurance", lx_Font, lx_Brush, lf_Gov_X1, lf_Gov_Y1)

                lf_Gov_X1 = lf_OffsetX + 503
                lf_Gov_Y1 = lf_OffsetY + 55

                ao_Control.Surface.FillRectangle(lx_Brush, lf_Gov_X1, lf_Gov_Y1, 30, 6)
                ' Top-right bracket: the vertical bar is placed at X + 24, so it meets the right
                ' end of the 30-unit horizontal bar and the L opens to the left.
                ao_Control.Surface.FillRectangle(lx_Brush, lf_Gov_X1 + 24, lf_Gov_Y1, 6, 30)


                ' Horizontal Lines
                lf_Gov_X1 = lf_OffsetX + 65
                lf_Gov_Y1 = lf_OffsetY + 112

                ' A 345-unit rule at Y 112 spans the business name area above its caption.
                ao_Control.Surface.DrawLine(lx_Pen_MED, lf_Gov_X1, lf_Gov_Y1, lf_Gov_X1 + 345, lf_Gov_Y1)

                lx_Font = New Font("Arial", 10.0, FontStyle.Bold)
                lf_Gov_X1 = lf_OffsetX + 68
                lf_Gov_Y1 = lf_OffsetY + 117
                ' Caption for the name and address block. In the label pass the company name
                ' starts at Y 162, below this caption.
                ao_Control.Surface.DrawString("BUSINESS NAME/ADDRESS", lx_Font, lx_Brush, lf_Gov_X1, lf_Gov_Y1)


                ' Chooses the heading phrase for the quarter. Only "1", "2" and "3" are tested, so
                ' "4", an empty string or any unexpected text all fall to Case Else and get the
                ' fourth-quarter wording.
                Select Case ls_Quarter
                    Case "1"
                        ls_s1 = "First Quarter 2006"
                    Case "2"
                        ls_s1 = "Second Quarter 2006"
                    Case "3"
                        ls_s1 = "Third Quarter 2006"
                    Case Else
                        ls_s1 = "Fourth Quarter 2006"
                End Select

                lx_Font = New Font("Arial", 14.5, FontStyle.Regular)

                lf_Gov_X1 = lf_OffsetX + 560    ' +0.0067 Inch
                lf_Gov_Y1 = lf_OffsetY + 72    ' +0.0005 Inch
                ' The quarter phrase and "Contribution Report" share X 560, 20 units apart, just
                ' above the account box that starts at Y 119.
                ao_Control.Surface.DrawString(ls_s1, lx_Font, lx_Brush, lf_Gov_X1, lf_Gov_Y1)

                lf_Gov_X1 = lf_OffsetX + 560    ' +0.0067 Inch
                lf_Gov_Y1 = lf_OffsetY + 92    ' +0.0005 Inch
                ao_Control.Surface.DrawString("Contribution Report", lx_Font, lx_Brush, lf_Gov_X1, lf_Gov_Y1)

                ' The heading phrase has already been drawn, so ls_s1 is reused to hold "06"
                ' followed by the quarter text; quarter "3" gives "063". The same string is drawn
                ' twice: in the 14.5-point heading font at X 775, Y 72, and in the OCR font at X
                ' 767, Y 260, below the notices.
                ls_s1 = "06" + ls_Quarter

                lf_Gov_X1 = lf_OffsetX + 775    ' +0.0067 Inch
                lf_Gov_Y1 = lf_OffsetY + 72    ' +0.0005 Inch
                ao_Control.Surface.DrawString(ls_s1, lx_Font, lx_Brush, lf_Gov_X1, lf_Gov_Y1)

                ' If the named OCR family is not installed, the GDI+ Font constructor substitutes
                ' a default family rather than throwing, so the code still prints but in a
                ' different face.
                lx_Font = New Font("RenbeTix OCR", 11, FontStyle.Regular)

                lf_Gov_X1 = lf_OffsetX + 767    ' +0.0067 Inch
                lf_Gov_Y1 = lf_OffsetY + 260   ' +0.0005 Inch
                ao_Control.Surface.DrawString(ls_s1, lx_Font, lx_Brush, lf_Gov_X1, lf_Gov_Y1)

                ' Rectangle - Account and federal numbers
                lf_Gov_X1 = lf_OffsetX + 560
                lf_Gov_Y1 = lf_OffsetY + 119

                ' The account box is 235 wide and 74 high. Rules at 25 and 50 split it into three
                ' rows, so its right edge is at X 795.
                ao_Control.Surface.DrawRectangle(lx_Pen_THICK, lf_Gov_X1, lf_Gov_Y1, 235, 74)

                ' Horizontal Lines
                ao_Control.Surface.DrawLine(lx_Pen_THICK, lf_Gov_X1, lf_Gov_Y1 + 25, lf_Gov_X1 + 235, lf_Gov_Y1 + 25)
                ' Only the bottom row is split again, 105 units in, which separates the Due Date
                ' label from the date itself.
                ao_Control.Surface.DrawLine(lx_Pen_THICK, lf_Gov_X1, lf_Gov_Y1 + 50, lf_Gov_X1 + 235, lf_Gov_Y1 + 50)

                ' Vertical Lines
                ao_Control.Surface.DrawLine(lx_Pen_THICK, lf_Gov_X1 + 105, lf_Gov_Y1 + 50, lf_Gov_X1 + 105, lf_Gov_Y1 + 74)

                lx_Font = New Font("Times New Roman", 12, FontStyle.Bold)

                lf_Gov_X1 = lf_OffsetX + 568
                lf_Gov_Y1 = lf_OffsetY + 121
                ' Labels start 8 units inside the box and 2 units below each row's top edge. The
                ' label pass fills the first two rows at Y 124 and 149, right-aligned to X 790.
                ao_Control.Surface.DrawString("DUA Account #", lx_Font, lx_Brush, lf_Gov_X1, lf_Gov_Y1)

                lf_Gov_X1 = lf_OffsetX + 568
                lf_Gov_Y1 = lf_OffsetY + 146
                ao_Control.Surface.DrawString("Federal ID #", lx_Font, lx_Brush, lf_Gov_X1, lf_Gov_Y1)

                lf_Gov_X1 = lf_OffsetX + 568
                lf_Gov_Y1 = lf_OffsetY + 171
                ao_Control.Surface.DrawString("Due Date:", lx_Font, lx_Brush, lf_Gov_X1, lf_Gov_Y1)

                lx_Font = New Font("Times New Roman", 9.5, FontStyle.Bold)
                ' CDate parses the node text using the current culture, and Format then writes the
                ' full month name, a two-digit day and a four-digit year. Trim is applied to the
                ' formatted text.
                ld_Date = CDate(ao_Data.SelectSingleNode("//ReportPeriod/DueDate").InnerText)
                ls_s1 = Format(ld_Date, "MMMM dd, yyyy").Trim

                lf = lf_OffsetX + 800
                ' Right-aligned so the text ends at X 800: its measured width is subtracted from
                ' 800. A date measuring 110 wide therefore starts at 690.
                lf = lf - ao_Control.Surface.MeasureString(ls_s1, lx_Font).Width
                ly = lf_OffsetY + 177
                ao_Control.Surface.DrawString(ls_s1, lx_Font, lx_Brush, lf, ly)

                lx_Font = New Font("Times New Roman", 8, FontStyle.Italic)

                lf_Gov_X1 = lf_OffsetX + 565  '+0.0008 inch
                lf_Gov_Y1 = lf_OffsetY + 202  '+0.0005 inch
                ' Three italic notice lines are stacked 12 units apart below the account box.
                ao_Control.Surface.DrawString("File your report even when you owe nothing.", lx_Font, lx_Brush, lf_Gov_X1, lf_Gov_Y1)

                lf_Gov_X1 = lf_OffsetX + 565  '+0.0008 inch
                lf_Gov_Y1 = lf_OffsetY + 214  '+0.0005 inch
                ao_Control.Surface.DrawString("12% interest is charged for late payments.", lx_Font, lx_Brush, lf_Gov_X1, lf_Gov_Y1)

                lf_Gov_X1 = lf_OffsetX + 565  '+0.0008 inch
                lf_Gov_Y1 = lf_OffsetY + 226  '+0.0005 inch
                ao_Control.Surface.DrawString("Other penalties may apply for late filings.", lx_Font, lx_Brush, lf_Gov_X1, lf_Gov_Y1)

                lx_Font = New Font("Times New Roman", 9.0, FontStyle.Bold)
                lf_Gov_X1 = lf_OffsetX + 65
                lf_Gov_Y1 = lf_OffsetY + 278
                ao_Control.Surface.DrawString("Use Black or Blue Ink ONLY!", lx_Font, lx_Brush, lf_Gov_X1, lf_Gov_Y1)

                lx_Font = New Font("Times New Roman", 7, FontStyle.Regular)
                lf_Gov_X1 = lf_OffsetX + 310
                lf_Gov_Y1 = lf_OffsetY + 282
                ao_Control.Surface.DrawString("File online at https://wfb.dor.state.ma.us/Webfile", lx_Font, lx_Brush, lf_Gov_X1, lf_Gov_Y1)


                ' Employee Count Box Rectangle 
                lf_Gov_X1 = lf_OffsetX + 67
                lf_Gov_Y1 = lf_OffsetY + 299

                ' The employee count section is a 732x52 frame with a divider at X 170 that
                ' separates the title column from the instructions. Every later section repeats
                ' this 67/170/732 frame pattern, so a width change has to be made in each one.
                ao_Control.Surface.DrawRectangle(lx_Pen_MED, lf_Gov_X1, lf_Gov_Y1, 732, 52)

                ' Employee Vertical Line
                lf_Gov_X1 = lf_OffsetX + 170
                lf_Gov_Y1 = lf_OffsetY + 299

                ao_Control.Surface.DrawLine(lx_Pen_MED, lf_Gov_X1, lf_Gov_Y1, lf_Gov_X1, lf_Gov_Y1 + 52)

                ' Employee Count Titles 
                lx_Font = New Font("Arial", 10, FontStyle.Bold)

                lf_Gov_X1 = lf_OffsetX + 74
                lf_Gov_Y1 = lf_OffsetY + 305
                ao_Control.Surface.DrawString("Employee", lx_Font, lx_Brush, lf_Gov_X1, lf_Gov_Y1)

                lf_Gov_X1 = lf_OffsetX + 74
                lf_Gov_Y1 = lf_OffsetY + 321
                ao_Control.Surface.DrawString("Count", lx_Font, lx_Brush, lf_Gov_X1, lf_Gov_Y1)

                ' Employee Count Info Lines
                lx_Font = New Font("Times New Roman", 7, FontStyle.Regular)

                lf_Gov_X1 = lf_OffsetX + 180
                lf_Gov_Y1 = lf_OffsetY + 306
                ao_Control.Surface.DrawString("For each month during the quarter enter the number of covered", lx_Font, lx_Brush, lf_Gov_X1, lf_Gov_Y1)

                lf_Gov_X1 = lf_OffsetX + 180
                lf_Gov_Y1 = lf_OffsetY + 320
                ao_Control.Surface.DrawString("employees who worked during", lx_Font, lx_Brush, lf_Gov_X1, lf_Gov_Y1)

                ' The second instruction line is built from three strings so that "OR" can be
                ' bold. The pieces sit at fixed X positions 180, 305 and 325, so changing the
                ' wording or font size of one piece means moving the ones after it.
                lx_Font = New Font("Times New Roman", 7, FontStyle.Bold)

                lf_Gov_X1 = lf_OffsetX + 305
                lf_Gov_Y1 = lf_OffsetY + 320
                ao_Control.Surface.DrawString("OR", lx_Font, lx_Brush, lf_Gov_X1, lf_Gov_Y1)

                lx_Font = New Font("Times New Roman", 7, FontStyle.Regular)

                lf_Gov_X1 = lf_OffsetX + 325
                lf_Gov_Y1 = lf_OffsetY + 320
                ao_Control.Surface.DrawString("received pay for the payroll", lx_Font, lx_Brush, lf_Gov_X1, lf_Gov_Y1)

                lf_Gov_X1 = lf_OffsetX + 180
                lf_Gov_Y1 = lf_OffsetY + 334
                ' This line includes the form's instruction to enter 0. The entry pass prints each
                ' count exactly as read and supplies no zero when a node is empty.
                ao_Control.Surface.DrawString("period which includes the 12th day of the month. If none, enter 0.", lx_Font, lx_Brush, lf_Gov_X1, lf_Gov_Y1)

                ' Draws month names above the three count columns for quarters "1" to "4"; any
                ' other quarter text leaves the columns untitled. The entry pass right-aligns the
                ' counts at X 570, 675 and 780, under these names.
                Select Case ls_Quarter
                    Case "1"
                        lf_Gov_X1 = lf_OffsetX + 520
                        lf_Gov_Y1 = lf_OffsetY + 305
                        ao_Control.Surface.DrawString("January", lx_Font, lx_Brush, lf_Gov_X1, lf_Gov_Y1)
                        lf_Gov_X1 = lf_OffsetX + 635
                        lf_Gov_Y1 = lf_OffsetY + 305
                        ao_Control.Surface.DrawString("February", lx_Font, lx_Brush, lf_Gov_X1, lf_Gov_Y1)
                        lf_Gov_X1 = lf_OffsetX + 737
                        lf_Gov_Y1 = lf_OffsetY + 305
                        ao_Control.Surface.DrawString("March", lx_Font, lx_Brush, lf_Gov_X1, lf_Gov_Y1)
                    Case "2"
                        lf_Gov_X1 = lf_OffsetX + 525
                        lf_Gov_Y1 = lf_OffsetY + 305
                        ao_Control.Surface.DrawString("April", lx_Font, lx_Brush, lf_Gov_X1, lf_Gov_Y1)
                        lf_Gov_X1 = lf_OffsetX + 645
                        lf_Gov_Y1 = lf_OffsetY + 305
                        ao_Control.Surface.DrawString("May", lx_Font, lx_Brush, lf_Gov_X1, lf_Gov_Y1)
                        lf_Gov_X1 = lf_OffsetX + 739
                        lf_Gov_Y1 = lf_OffsetY + 305
                        ao_Control.Surface.DrawString("June", lx_Font, lx_Brush, lf_Gov_X1, lf_Gov_Y1)

                    Case "3"
                        lf_Gov_X1 = lf_OffsetX + 527
                        lf_Gov_Y1 = lf_OffsetY + 305
                        ao_Control.Surface.DrawString("July", lx_Font, lx_Brush, lf_Gov_X1, lf_Gov_Y1)
                        lf_Gov_X1 = lf_OffsetX + 636
                        lf_Gov_Y1 = lf_OffsetY + 305
                        ao_Control.Surface.DrawString("August", lx_Font, lx_Brush, lf_Gov_X1, lf_Gov_Y1)
                        lf_Gov_X1 = lf_OffsetX + 725
                        lf_Gov_Y1 = lf_OffsetY + 305
                        ao_Control.Surface.DrawString("September", lx_Font, lx_Brush, lf_Gov_X1, lf_Gov_Y1)

                    Case "4"
                        lf_Gov_X1 = lf_OffsetX + 520
                        lf_Gov_Y1 = lf_OffsetY + 305
                        ao_Control.Surface.DrawString("October", lx_Font, lx_Brush, lf_Gov_X1, lf_Gov_Y1)
                        lf_Gov_X1 = lf_OffsetX + 635
                        lf_Gov_Y1 = lf_OffsetY + 305
                        ao_Control.Surface.DrawString("November", lx_Font, lx_Brush, lf_Gov_X1, lf_Gov_Y1)
                        lf_Gov_X1 = lf_OffsetX + 740
                        lf_Gov_Y1 = lf_OffsetY + 305
                        ao_Control.Surface.DrawString("December", lx_Font, lx_Brush, lf_Gov_X1, lf_Gov_Y1)

                End Select

                ' Round to nearest Whole Dollar
                lx_Font = New Font("Arial", 7.5, FontStyle.Bold)
                lf_Gov_X1 = lf_OffsetX + 575
                lf_Gov_Y1 = lf_OffsetY + 354
                ' Green note above the amount column. It states that amounts are whole dollars,
                ' which the entry pass produces by rounding before printing.
                ao_Control.Surface.DrawString("Round to nearest whole dollar", lx_Font, lx_Brush3, lf_Gov_X1, lf_Gov_Y1)
                ' Arrow Down
                lf_Gov_X1 = lf_OffsetX + 736
                lf_Gov_Y1 = lf_OffsetY + 354
                ' The downward triangle at X 736 points into the amount column. It is drawn by the
                ' FormSupport helper with the surface, the position and the arguments 10 and 1 as
                ' given.
                FormSupport.DrawTriangleDown(ao_Control.Surface, lf_Gov_X1, lf_Gov_Y1, 10, 1)

                '**********************************************************************
                ' Quarterly Contribution Section Box Rectangle 
                lf_Gov_X1 = lf_OffsetX + 67    ' +0.0244 Inch
                lf_Gov_Y1 = lf_OffsetY + 368    ' +0.0244 Inch

                ' The quarterly contribution section is 198 high and holds lines A to E. Every
                ' line follows the same pattern: a black letter at X 178, instruction text from X
                ' 198, a green letter at X 536 marking the amount box, a 3x3 dot at X 752 serving
                ' as the decimal point, and two zero cents at X 761 and 778.
                ao_Control.Surface.DrawRectangle(lx_Pen_MED, lf_Gov_X1, lf_Gov_Y1, 732, 198)

                ' Section Vertical Line
                lf_Gov_X1 = lf_OffsetX + 170
                lf_Gov_Y1 = lf_OffsetY + 368

                ao_Control.Surface.DrawLine(lx_Pen_MED, lf_Gov_X1, lf_Gov_Y1, lf_Gov_X1, lf_Gov_Y1 + 198)

                ' Section Titles 
                lx_Font = New Font("Arial", 10, FontStyle.Bold)

                lf_Gov_X1 = lf_OffsetX + 74
                lf_Gov_Y1 = lf_OffsetY + 379
                ao_Control.Surface.DrawString("Quarterly", lx_Font, lx_Brush, lf_Gov_X1, lf_Gov_Y1)

                lf_Gov_X1 = lf_OffsetX + 74
                lf_Gov_Y1 = lf_OffsetY + 395
                ao_Control.Surface.DrawString("Contribution", lx_Font, lx_Brush, lf_Gov_X1, lf_Gov_Y1)

                lx_Font = New Font("Arial", 10.5, FontStyle.Bold)

                lf_Gov_X1 = lf_OffsetX + 178
                lf_Gov_Y1 = lf_OffsetY + 379
                ao_Control.Surface.DrawString("A.", lx_Font, lx_Brush, lf_Gov_X1, lf_Gov_Y1)

                ' Enter Total Wage Description
                lx_Font = New Font("Times New Roman", 9.5, FontStyle.Regular)

                lf_Gov_X1 = lf_OffsetX + 198
                lf_Gov_Y1 = lf_OffsetY + 381
                ' The instruction for A has no gap to fill. The entry pass writes SubjectWages
                ' into box A at Y 382.
                ao_Control.Surface.DrawString("Enter Total Gross Wages Paid this quarter.", lx_Font, lx_Brush, lf_Gov_X1, lf_Gov_Y1)

                ' Amount box A
                lx_Font = New Font("Arial", 10.5, FontStyle.Bold)

                lf_Gov_X1 = lf_OffsetX + 536
                lf_Gov_Y1 = lf_OffsetY + 379
                ' The green box letter repeats the line letter at X 536, to the left of where the
                ' amount will be printed.
                ao_Control.Surface.DrawString("A.", lx_Font, lx_Brush3, lf_Gov_X1, lf_Gov_Y1)

                lf_Gov_X1 = lf_OffsetX + 752
                lf_Gov_Y1 = lf_OffsetY + 400
                ' The dot sits about 20 units below the line's text top, level with the bottom of
                ' the cents. Amounts are right-aligned to X 745, so they end just left of this
                ' dot.
                ao_Control.Surface.FillEllipse(lx_Brush, lf_Gov_X1, lf_Gov_Y1, 3, 3)

                lx_Font = New Font("Times New Roman", 10, FontStyle.Bold)
                lf_Gov_X1 = lf_OffsetX + 761
                lf_Gov_Y1 = lf_OffsetY + 380
                ' The cents are preprinted as two separate zeros because the entry pass writes
                ' whole dollars only and never fills them.
                ao_Control.Surface.DrawString("0", lx_Font, lx_Brush, lf_Gov_X1, lf_Gov_Y1)

                lf_Gov_X1 = lf_OffsetX + 778
                lf_Gov_Y1 = lf_OffsetY + 380
                ao_Control.Surface.DrawString("0", lx_Font, lx_Brush, lf_Gov_X1, lf_Gov_Y1)


                ' Letter B
                lx_Font = New Font("Arial", 10.5, FontStyle.Bold)

                ' Line B. Its first sentence ends at "in excess of" and leaves room at X 423 on
                ' that line, where the label pass writes the wage base; FormOnly and DataOnly
                ' output leave it blank.
                lf_Gov_X1 = lf_OffsetX + 178
                lf_Gov_Y1 = lf_OffsetY + 417
                ao_Control.Surface.DrawString("B.", lx_Font, lx_Brush, lf_Gov_X1, lf_Gov_Y1)

                lx_Font = New Font("Times New Roman", 9.5, FontStyle.Regular)

                lf_Gov_X1 = lf_OffsetX + 198
                lf_Gov_Y1 = lf_OffsetY + 411
                ' The first and second instruction lines are 16 units apart. The italic pointer to
                ' the reverse side shares the second line at X 330.
                ao_Control.Surface.DrawString("Enter wages paid this quarter in excess of", lx_Font, lx_Brush, lf_Gov_X1, lf_Gov_Y1)

                lf_Gov_X1 = lf_OffsetX + 198
                lf_Gov_Y1 = lf_OffsetY + 427
                ao_Control.Surface.DrawString("per employee this year", lx_Font, lx_Brush, lf_Gov_X1, lf_Gov_Y1)

                ' Explanation
                lx_Font = New Font("Times New Roman", 9, FontStyle.Italic)

                lf_Gov_X1 = lf_OffsetX + 330
                lf_Gov_Y1 = lf_OffsetY + 427
                ao_Control.Surface.DrawString("(see explanation on reverse side)", lx_Font, lx_Brush, lf_Gov_X1, lf_Gov_Y1)

                ' Amount box B
                lx_Font = New Font("Arial", 10.5, FontStyle.Bold)

                lf_Gov_X1 = lf_OffsetX + 536
                lf_Gov_Y1 = lf_OffsetY + 418
                ao_Control.Surface.DrawString("B.", lx_Font, lx_Brush3, lf_Gov_X1, lf_Gov_Y1)

                lf_Gov_X1 = lf_OffsetX + 752
                lf_Gov_Y1 = lf_OffsetY + 439
                ao_Control.Surface.FillEllipse(lx_Brush, lf_Gov_X1, lf_Gov_Y1, 3, 3)

                lx_Font = New Font("Times New Roman", 10, FontStyle.Bold)
                lf_Gov_X1 = lf_OffsetX + 761
                lf_Gov_Y1 = lf_OffsetY + 419
                ao_Control.Surface.DrawString("0", lx_Font, lx_Brush, lf_Gov_X1, lf_Gov_Y1)

                lf_Gov_X1 = lf_OffsetX + 778
                lf_Gov_Y1 = lf_OffsetY + 419
                ao_Control.Surface.DrawString("0", lx_Font, lx_Brush, lf_Gov_X1, lf_Gov_Y1)

                ' Letter C
                lx_Font = New Font("Arial", 10.5, FontStyle.Bold)

                ' Line C mixes regular text with green bold B, A and C. as separate strings, each
                ' at its own fixed X. The sequence reads as one sentence only while the fonts keep
                ' their current widths.
                lf_Gov_X1 = lf_OffsetX + 178
                lf_Gov_Y1 = lf_OffsetY + 449
                ao_Control.Surface.DrawString("C.", lx_Font, lx_Brush, lf_Gov_X1, lf_Gov_Y1)

                lx_Font = New Font("Times New Roman", 9.5, FontStyle.Regular)

                lf_Gov_X1 = lf_OffsetX + 198
                lf_Gov_Y1 = lf_OffsetY + 451
                ' The operand letters use 12-point Arial set 2 units above the 9.5-point text, so
                ' their tops line up with the words.
                ao_Control.Surface.DrawString("Subtract", lx_Font, lx_Brush, lf_Gov_X1, lf_Gov_Y1)

                lx_Font = New Font("Arial", 12, FontStyle.Bold)

                lf_Gov_X1 = lf_OffsetX + 245
                lf_Gov_Y1 = lf_OffsetY + 449
                ao_Control.Surface.DrawString("B", lx_Font, lx_Brush3, lf_Gov_X1, lf_Gov_Y1)


                lx_Font = New Font("Times New Roman", 9.5, FontStyle.Regular)

                lf_Gov_X1 = lf_OffsetX + 260
                lf_Gov_Y1 = lf_OffsetY + 451
                ao_Control.Surface.DrawString("from", lx_Font, lx_Brush, lf_Gov_X1, lf_Gov_Y1)

                lx_Font = New Font("Arial", 12, FontStyle.Bold)

                lf_Gov_X1 = lf_OffsetX + 286
                lf_Gov_Y1 = lf_OffsetY + 449
                ao_Control.Surface.DrawString("A", lx_Font, lx_Brush3, lf_Gov_X1, lf_Gov_Y1)


                lx_Font = New Font("Times New Roman", 9.5, FontStyle.Regular)

                lf_Gov_X1 = lf_OffsetX + 300
                lf_Gov_Y1 = lf_OffsetY + 451
                ao_Control.Surface.DrawString("and enter amount in", lx_Font, lx_Brush, lf_Gov_X1, lf_Gov_Y1)

                lx_Font = New Font("Arial", 12, FontStyle.Bold)

                lf_Gov_X1 = lf_OffsetX + 412
                lf_Gov_Y1 = lf_OffsetY + 449
                ao_Control.Surface.DrawString("C.", lx_Font, lx_Brush3, lf_Gov_X1, lf_Gov_Y1)

                ' Description
                lx_Font = New Font("Times New Roman", 8.7, FontStyle.Italic)

                lf_Gov_X1 = lf_OffsetX + 205
                lf_Gov_Y1 = lf_OffsetY + 470
                ' The italic explanation under each line starts at X 205, about 19 units below the
                ' instruction.
                ao_Control.Surface.DrawString("These are your Wages Subject to Contribution", lx_Font, lx_Brush, lf_Gov_X1, lf_Gov_Y1)

                ' Amount box C
                lx_Font = New Font("Arial", 10.5, FontStyle.Bold)

                lf_Gov_X1 = lf_OffsetX + 536
                lf_Gov_Y1 = lf_OffsetY + 459
                ao_Control.Surface.DrawString("C.", lx_Font, lx_Brush3, lf_Gov_X1, lf_Gov_Y1)

                lf_Gov_X1 = lf_OffsetX + 752
                lf_Gov_Y1 = lf_OffsetY + 478
                ao_Control.Surface.FillEllipse(lx_Brush, lf_Gov_X1, lf_Gov_Y1, 3, 3)

                lx_Font = New Font("Times New Roman", 10, FontStyle.Bold)
                lf_Gov_X1 = lf_OffsetX + 761
                lf_Gov_Y1 = lf_OffsetY + 459
                ao_Control.Surface.DrawString("0", lx_Font, lx_Brush, lf_Gov_X1, lf_Gov_Y1)

                lf_Gov_X1 = lf_OffsetX + 778
                lf_Gov_Y1 = lf_OffsetY + 459
                ao_Control.Surface.DrawString("0", lx_Font, lx_Brush, lf_Gov_X1, lf_Gov_Y1)

                ' Letter D
                lx_Font = New Font("Arial", 10.5, FontStyle.Bold)

                lf_Gov_X1 = lf_OffsetX + 178
                lf_Gov_Y1 = lf_OffsetY + 489
                ao_Control.Surface.DrawString("D.", lx_Font, lx_Brush, lf_Gov_X1, lf_Gov_Y1)

                lx_Font = New Font("Times New Roman", 9.5, FontStyle.Regular)

                lf_Gov_X1 = lf_OffsetX + 198
                lf_Gov_Y1 = lf_OffsetY + 492
                ao_Control.Surface.DrawString("Multiply", lx_Font, lx_Brush, lf_Gov_X1, lf_Gov_Y1)

                lx_Font = New Font("Arial", 12, FontStyle.Bold)

                lf_Gov_X1 = lf_OffsetX + 245
                lf_Gov_Y1 = lf_OffsetY + 490
                ao_Control.Surface.DrawString("C", lx_Font, lx_Brush3, lf_Gov_X1, lf_Gov_Y1)

                lx_Font = New Font("Times New Roman", 9.5, FontStyle.Regular)

                lf_Gov_X1 = lf_OffsetX + 260
                lf_Gov_Y1 = lf_OffsetY + 492
                ao_Control.Surface.DrawString("by", lx_Font, lx_Brush, lf_Gov_X1, lf_Gov_Y1)

                ' The workforce fund rate is read as a percentage and shown both as a decimal
                ' factor and as a percent. CDec parses the text using the current culture's
                ' decimal separator.
                ll_Amount = CDec(ao_Data.SelectSingleNode("//UIData/WTFRate").InnerText)
                ' Worked example: WTFRate 0.06 divided by 100 gives 0.0006, which ".000#" formats
                ' as ".0006", and 0.06 formatted with ".0#" gives ".06". The line reads "by .0006
                ' (.06%) and enter amount in". Neither pattern has a digit before the point, so
                ' values below 1 print without a leading zero.
                ls_s1 = Format((ll_Amount / 100), ".000#") + " ("
                ls_s1 = ls_s1 + Format(ll_Amount, ".0#") + "%) and enter amount in"
                lf_Gov_X1 = lf_OffsetX + 276
                lf_Gov_Y1 = lf_OffsetY + 492
                ao_Control.Surface.DrawString(ls_s1, lx_Font, lx_Brush, lf_Gov_X1, lf_Gov_Y1)


                lx_Font = New Font("Arial", 12, FontStyle.Bold)

                lf_Gov_X1 = lf_OffsetX + 460
                lf_Gov_Y1 = lf_OffsetY + 490
                ao_Control.Surface.DrawString("D.", lx_Font, lx_Brush3, lf_Gov_X1, lf_Gov_Y1)

                ' Description
                lx_Font = New Font("Times New Roman", 8.7, FontStyle.Italic)

                lf_Gov_X1 = lf_OffsetX + 205
                lf_Gov_Y1 = lf_OffsetY + 508
                ao_Control.Surface.DrawString("This is your Workforce Training Fund Contribution", lx_Font, lx_Brush, lf_Gov_X1, lf_Gov_Y1)

                ' Amount box D
                lx_Font = New Font("Arial", 10.5, FontStyle.Bold)

                lf_Gov_X1 = lf_OffsetX + 536
                lf_Gov_Y1 = lf_OffsetY + 500
                ao_Control.Surface.DrawString("D.", lx_Font, lx_Brush3, lf_Gov_X1, lf_Gov_Y1)

                lf_Gov_X1 = lf_OffsetX + 752
                lf_Gov_Y1 = lf_OffsetY + 518
                ao_Control.Surface.FillEllipse(lx_Brush, lf_Gov_X1, lf_Gov_Y1, 3, 3)

                lx_Font = New Font("Times New Roman", 10, FontStyle.Bold)
                lf_Gov_X1 = lf_OffsetX + 761
                lf_Gov_Y1 = lf_OffsetY + 501
                ao_Control.Surface.DrawString("0", lx_Font, lx_Brush, lf_Gov_X1, lf_Gov_Y1)

                lf_Gov_X1 = lf_OffsetX + 778
                lf_Gov_Y1 = lf_OffsetY + 501
                ao_Control.Surface.DrawString("0", lx_Font, lx_Brush, lf_Gov_X1, lf_Gov_Y1)

                ' Letter E
                lx_Font = New Font("Arial", 10.5, FontStyle.Bold)

                lf_Gov_X1 = lf_OffsetX + 178
                lf_Gov_Y1 = lf_OffsetY + 528
                ao_Control.Surface.DrawString("E.", lx_Font, lx_Brush, lf_Gov_X1, lf_Gov_Y1)

                lx_Font = New Font("Times New Roman", 9.5, FontStyle.Regular)

                lf_Gov_X1 = lf_OffsetX + 198
                lf_Gov_Y1 = lf_OffsetY + 532
                ao_Control.Surface.DrawString("Multiply", lx_Font, lx_Brush, lf_Gov_X1, lf_Gov_Y1)

                lx_Font = New Font("Arial", 12, FontStyle.Bold)

                lf_Gov_X1 = lf_OffsetX + 245
                lf_Gov_Y1 = lf_OffsetY + 530
                ao_Control.Surface.DrawString("C", lx_Font, lx_Brush3, lf_Gov_X1, lf_Gov_Y1)

                lx_Font = New Font("Times New Roman", 9.5, FontStyle.Regular)

                lf_Gov_X1 = lf_OffsetX + 260
                lf_Gov_Y1 = lf_OffsetY + 532
                ao_Control.Surface.DrawString("by", lx_Font, lx_Brush, lf_Gov_X1, lf_Gov_Y1)

                ' The gap between "by" at X 260 and this text at X 369 is where the label pass
                ' writes the UI rate, at X 276, Y 532. It stays empty in FormOnly and DataOnly
                ' output.
                lf_Gov_X1 = lf_OffsetX + 369
                lf_Gov_Y1 = lf_OffsetY + 532
                ao_Control.Surface.DrawString("and enter amount in", lx_Font, lx_Brush, lf_Gov_X1, lf_Gov_Y1)

                lx_Font = New Font("Arial", 12, FontStyle.Bold)

                lf_Gov_X1 = lf_OffsetX + 480
                lf_Gov_Y1 = lf_OffsetY + 530
                ao_Control.Surface.DrawString("E.", lx_Font, lx_Brush3, lf_Gov_X1, lf_Gov_Y1)

                ' Description
                lx_Font = New Font("Times New Roman", 8.7, FontStyle.Italic)

                lf_Gov_X1 = lf_OffsetX + 205
                lf_Gov_Y1 = lf_OffsetY + 548
                ao_Control.Surface.DrawString("This is your Unemployment Insurance Contribution.", lx_Font, lx_Brush, lf_Gov_X1, lf_Gov_Y1)

                ' Amount box E
                lx_Font = New Font("Arial", 10.5, FontStyle.Bold)

                lf_Gov_X1 = lf_OffsetX + 536
                lf_Gov_Y1 = lf_OffsetY + 540
                ao_Control.Surface.DrawString("E.", lx_Font, lx_Brush3, lf_Gov_X1, lf_Gov_Y1)

                lf_Gov_X1 = lf_OffsetX + 752
                lf_Gov_Y1 = lf_OffsetY + 558
                ao_Control.Surface.FillEllipse(lx_Brush, lf_Gov_X1, lf_Gov_Y1, 3, 3)

                lx_Font = New Font("Times New Roman", 10, FontStyle.Bold)
                lf_Gov_X1 = lf_OffsetX + 761
                lf_Gov_Y1 = lf_OffsetY + 540
                ao_Control.Surface.DrawString("0", lx_Font, lx_Brush, lf_Gov_X1, lf_Gov_Y1)

                lf_Gov_X1 = lf_OffsetX + 778
                lf_Gov_Y1 = lf_OffsetY + 540
                ao_Control.Surface.DrawString("0", lx_Font, lx_Brush, lf_Gov_X1, lf_Gov_Y1)

                '**********************************************************************
                ' Quarterly Deferral Section Box Rectangle 
                lf_Gov_X1 = lf_OffsetX + 67    ' +0.0244 Inch
                lf_Gov_Y1 = lf_OffsetY + 572    ' +0.0244 Inch

                ' The quarterly deferral section holds lines F and G, and what it draws depends on
                ' the quarter. F shows a previous deferral only in quarters 2 and 3, and G offers
                ' a deferral entry only in quarters 1 and 2. Where an option does not apply, the
                ' layout prints 000000.00 instead of leaving a box to fill.
                ao_Control.Surface.DrawRectangle(lx_Pen_MED, lf_Gov_X1, lf_Gov_Y1, 732, 106)

                ' Section Vertical Line
                lf_Gov_X1 = lf_OffsetX + 170
                lf_Gov_Y1 = lf_OffsetY + 572

                ao_Control.Surface.DrawLine(lx_Pen_MED, lf_Gov_X1, lf_Gov_Y1, lf_Gov_X1, lf_Gov_Y1 + 106)

                ' Section Titles 
                lx_Font = New Font("Arial", 10, FontStyle.Bold)

                lf_Gov_X1 = lf_OffsetX + 74
                lf_Gov_Y1 = lf_OffsetY + 579
                ao_Control.Surface.DrawString("Quarterly", lx_Font, lx_Brush, lf_Gov_X1, lf_Gov_Y1)

                lf_Gov_X1 = lf_OffsetX + 74
                lf_Gov_Y1 = lf_OffsetY + 596
                ao_Control.Surface.DrawString("Deferral", lx_Font, lx_Brush, lf_Gov_X1, lf_Gov_Y1)

                lf_Gov_X1 = lf_OffsetX + 74
                lf_Gov_Y1 = lf_OffsetY + 613
                ao_Control.Surface.DrawString("Option", lx_Font, lx_Brush, lf_Gov_X1, lf_Gov_Y1)

                lx_Font = New Font("Arial", 8, FontStyle.Bold)

                lf_Gov_X1 = lf_OffsetX + 74
                lf_Gov_Y1 = lf_OffsetY + 630
                ao_Control.Surface.DrawString("(see reverse)", lx_Font, lx_Brush, lf_Gov_X1, lf_Gov_Y1)

                ' Letter F
                lx_Font = New Font("Arial", 10.5, FontStyle.Bold)

                lf_Gov_X1 = lf_OffsetX + 178
                lf_Gov_Y1 = lf_OffsetY + 580
                ao_Control.Surface.DrawString("F.", lx_Font, lx_Brush, lf_Gov_X1, lf_Gov_Y1)

                ' Amount box F
                lx_Font = New Font("Arial", 10.5, FontStyle.Bold)

                lf_Gov_X1 = lf_OffsetX + 536
                lf_Gov_Y1 = lf_OffsetY + 588
                ao_Control.Surface.DrawString("F.", lx_Font, lx_Brush3, lf_Gov_X1, lf_Gov_Y1)

                lx_Font = New Font("Times New Roman", 9.5, FontStyle.Regular)

                ' Quarters "1" and "4" print a fixed zero amount and say no deferral was
                ' available. Quarters "2" and "3" print only the cents and leave room at X 745 for
                ' PreviousDeferral, which is drawn only by the label pass. Any other quarter text
                ' draws no F wording or amount at all.
                Select Case ls_Quarter
                    Case "1", "4"
                        lf_Gov_X1 = lf_OffsetX + 198
                        lf_Gov_Y1 = lf_OffsetY + 585
                        ao_Control.Surface.DrawString("The Previous Quarter Deferral Amount equals zero. The", lx_Font, lx_Brush, lf_Gov_X1, lf_Gov_Y1)
                        lf_Gov_X1 = lf_OffsetX + 198
                        lf_Gov_Y1 = lf_OffsetY + 600
                        ao_Control.Surface.DrawString("option to defer was not available in the previous quarter.", lx_Font, lx_Brush, lf_Gov_X1, lf_Gov_Y1)
                        lx_Font = New Font("Arial", 10, FontStyle.Bold)
                        lf_Gov_X1 = lf_OffsetX + 710
                        lf_Gov_Y1 = lf_OffsetY + 590
                        ' A fixed zero in 10-point Arial at X 710. Unlike the other boxes it has
                        ' no separate dot, because the string carries its own point.
                        ao_Control.Surface.DrawString("000000.00", lx_Font, lx_Brush, lf_Gov_X1, lf_Gov_Y1)
                    Case "2", "3"
                        lf_Gov_X1 = lf_OffsetX + 198
                        lf_Gov_Y1 = lf_OffsetY + 585
                        ao_Control.Surface.DrawString("This is your Previous Quarter Deferral Amount.", lx_Font, lx_Brush, lf_Gov_X1, lf_Gov_Y1)

                        lx_Font = New Font("Times New Roman", 10, FontStyle.Bold)
                        lf_Gov_X1 = lf_OffsetX + 758
                        lf_Gov_Y1 = lf_OffsetY + 589
                        ' The spaced dot and zeros stand in for the separate dot and cents used in
                        ' the other boxes, as one string starting at X 758.
                        ao_Control.Surface.DrawString(". 0 0", lx_Font, lx_Brush, lf_Gov_X1, lf_Gov_Y1)
                End Select

                ' Letter G
                lx_Font = New Font("Arial", 10.5, FontStyle.Bold)

                lf_Gov_X1 = lf_OffsetX + 178
                lf_Gov_Y1 = lf_OffsetY + 620
                ao_Control.Surface.DrawString("G.", lx_Font, lx_Brush, lf_Gov_X1, lf_Gov_Y1)

                ' Amount box G
                lx_Font = New Font("Arial", 10.5, FontStyle.Bold)

                lf_Gov_X1 = lf_OffsetX + 536
                lf_Gov_Y1 = lf_OffsetY + 640
                ao_Control.Surface.DrawString("G.", lx_Font, lx_Brush3, lf_Gov_X1, lf_Gov_Y1)

                lx_Font = New Font("Times New Roman", 9.5, FontStyle.Regular)

                ' G's wording depends on the quarter. Quarter 1 bases the 34% maximum on E alone,
                ' quarter 2 on E plus F, and quarters 3 and 4 say the option is unavailable and
                ' print zero. The maximum itself is never computed here; the entry pass prints
                ' MaxDeferral from the data for quarters "1" and "2", the same two cases that draw
                ' a dot and cents.
                Select Case ls_Quarter
                    Case "1"
                        lf_Gov_X1 = lf_OffsetX + 198
                        lf_Gov_Y1 = lf_OffsetY + 625
                        ao_Control.Surface.DrawString("Multiply", lx_Font, lx_Brush, lf_Gov_X1, lf_Gov_Y1)

                        lx_Font = New Font("Arial", 10.5, FontStyle.Bold)

                        lf_Gov_X1 = lf_OffsetX + 248
                        lf_Gov_Y1 = lf_OffsetY + 623
                        ao_Control.Surface.DrawString("E", lx_Font, lx_Brush3, lf_Gov_X1, lf_Gov_Y1)

                        lx_Font = New Font("Times New Roman", 9.5, FontStyle.Regular)

                        lf_Gov_X1 = lf_OffsetX + 265
                        lf_Gov_Y1 = lf_OffsetY + 625
                        ao_Control.Surface.DrawString("by .34 (34%). This is your maximum deferral", lx_Font, lx_Brush, lf_Gov_X1, lf_Gov_Y1)

                        lf_Gov_X1 = lf_OffsetX + 198
                        lf_Gov_Y1 = lf_OffsetY + 640
                        ' The two apostrophes on each side of 0 are literal characters. Only a
                        ' double-quote mark needs doubling inside a VB string literal, so the form
                        ' shows ''0'' exactly as written.
                        ao_Control.Surface.DrawString("amount. Enter ''0'' or any amount that does not exceed your", lx_Font, lx_Brush, lf_Gov_X1, lf_Gov_Y1)

                        lf_Gov_X1 = lf_OffsetX + 198
                        lf_Gov_Y1 = lf_OffsetY + 655
                        ao_Control.Surface.DrawString("maximum deferral amount in", lx_Font, lx_Brush, lf_Gov_X1, lf_Gov_Y1)

                        lx_Font = New Font("Arial", 10.5, FontStyle.Bold)

                        lf_Gov_X1 = lf_OffsetX + 354
                        lf_Gov_Y1 = lf_OffsetY + 655
                        ao_Control.Surface.DrawString("G.", lx_Font, lx_Brush3, lf_Gov_X1, lf_Gov_Y1)

                        lf_Gov_X1 = lf_OffsetX + 752
                        lf_Gov_Y1 = lf_OffsetY + 658
                        ' In quarters 1 and 2 the G dot is drawn at Y 658 and the cents at Y 640,
                        ' and the entry pass places MaxDeferral at Y 642 to the left of them.
                        ao_Control.Surface.FillEllipse(lx_Brush, lf_Gov_X1, lf_Gov_Y1, 3, 3)

                        lx_Font = New Font("Times New Roman", 10, FontStyle.Bold)
                        lf_Gov_X1 = lf_OffsetX + 761
                        lf_Gov_Y1 = lf_OffsetY + 640
                        ao_Control.Surface.DrawString("0", lx_Font, lx_Brush, lf_Gov_X1, lf_Gov_Y1)

                        lf_Gov_X1 = lf_OffsetX + 778
                        lf_Gov_Y1 = lf_OffsetY + 640
                        ao_Control.Surface.DrawString("0", lx_Font, lx_Brush, lf_Gov_X1, lf_Gov_Y1)

                    Case "2"
                        lf_Gov_X1 = lf_OffsetX + 198
                        lf_Gov_Y1 = lf_OffsetY + 625
                        ao_Control.Surface.DrawString("Add", lx_Font, lx_Brush, lf_Gov_X1, lf_Gov_Y1)

                        lx_Font = New Font("Arial", 10.5, FontStyle.Bold)

                        lf_Gov_X1 = lf_OffsetX + 225
                        lf_Gov_Y1 = lf_OffsetY + 623
                        ao_Control.Surface.DrawString("E", lx_Font, lx_Brush3, lf_Gov_X1, lf_Gov_Y1)

                        lx_Font = New Font("Times New Roman", 9.5, FontStyle.Regular)

                        lf_Gov_X1 = lf_OffsetX + 242
                        lf_Gov_Y1 = lf_OffsetY + 625
                        ao_Control.Surface.DrawString("and", lx_Font, lx_Brush, lf_Gov_X1, lf_Gov_Y1)

                        lx_Font = New Font("Arial", 10.5, FontStyle.Bold)

                        lf_Gov_X1 = lf_OffsetX + 265
                        lf_Gov_Y1 = lf_OffsetY + 623
                        ao_Control.Surface.DrawString("F", lx_Font, lx_Brush3, lf_Gov_X1, lf_Gov_Y1)


                        lx_Font = New Font("Times New Roman", 9.5, FontStyle.Regular)

                        lf_Gov_X1 = lf_OffsetX + 276
                        lf_Gov_Y1 = lf_OffsetY + 625
                        ao_Control.Surface.DrawString(". Multiply the total by .34 (34%). This is your", lx_Font, lx_Brush, lf_Gov_X1, lf_Gov_Y1)

                        lf_Gov_X1 = lf_OffsetX + 198
                        lf_Gov_Y1 = lf_OffsetY + 640
                        ao_Control.Surface.DrawString("maximum deferral amount. Enter ''0'' or any amount that does", lx_Font, lx_Brush, lf_Gov_X1, lf_Gov_Y1)

                        lf_Gov_X1 = lf_OffsetX + 198
                        lf_Gov_Y1 = lf_OffsetY + 655
                        ao_Control.Surface.DrawString("not exceed your maximum deferral amount in", lx_Font, lx_Brush, lf_Gov_X1, lf_Gov_Y1)

                        lx_Font = New Font("Arial", 10.5, FontStyle.Bold)

                        lf_Gov_X1 = lf_OffsetX + 442
                        lf_Gov_Y1 = lf_OffsetY + 653
                        ao_Control.Surface.DrawString("G.", lx_Font, lx_Brush3, lf_Gov_X1, lf_Gov_Y1)

                        lf_Gov_X1 = lf_OffsetX + 752
                        lf_Gov_Y1 = lf_OffsetY + 658
                        ao_Control.Surface.FillEllipse(lx_Brush, lf_Gov_X1, lf_Gov_Y1, 3, 3)

                        lx_Font = New Font("Times New Roman", 10, FontStyle.Bold)
                        lf_Gov_X1 = lf_OffsetX + 761
                        lf_Gov_Y1 = lf_OffsetY + 640
                        ao_Control.Surface.DrawString("0", lx_Font, lx_Brush, lf_Gov_X1, lf_Gov_Y1)

                        lf_Gov_X1 = lf_OffsetX + 778
                        lf_Gov_Y1 = lf_OffsetY + 640
                        ao_Control.Surface.DrawString("0", lx_Font, lx_Brush, lf_Gov_X1, lf_Gov_Y1)

                    Case "3"
                        lf_Gov_X1 = lf_OffsetX + 198
                        lf_Gov_Y1 = lf_OffsetY + 625
                        ' Quarters 3 and 4 differ only in the quarter named in the sentence; both
                        ' print the same zero amount at X 710, Y 645.
                        ao_Control.Surface.DrawString("This deferral option is not available in the Third Quarter.", lx_Font, lx_Brush, lf_Gov_X1, lf_Gov_Y1)

                        lf_Gov_X1 = lf_OffsetX + 198
                        lf_Gov_Y1 = lf_OffsetY + 640
                        ao_Control.Surface.DrawString("The Quarterly Deferral Amount will equal zero.", lx_Font, lx_Brush, lf_Gov_X1, lf_Gov_Y1)

                        lx_Font = New Font("Arial", 10, FontStyle.Bold)
                        lf_Gov_X1 = lf_OffsetX + 710
                        lf_Gov_Y1 = lf_OffsetY + 645
                        ao_Control.Surface.DrawString("000000.00", lx_Font, lx_Brush, lf_Gov_X1, lf_Gov_Y1)

                    Case "4"
                        lf_Gov_X1 = lf_OffsetX + 198
                        lf_Gov_Y1 = lf_OffsetY + 625
                        ao_Control.Surface.DrawString("This deferral option is not available in the Fourth Quarter.", lx_Font, lx_Brush, lf_Gov_X1, lf_Gov_Y1)

                        lf_Gov_X1 = lf_OffsetX + 198
                        lf_Gov_Y1 = lf_OffsetY + 640
                        ao_Control.Surface.DrawString("The Quarterly Deferral Amount will equal zero.", lx_Font, lx_Brush, lf_Gov_X1, lf_Gov_Y1)

                        lx_Font = New Font("Arial", 10, FontStyle.Bold)
                        lf_Gov_X1 = lf_OffsetX + 710
                        lf_Gov_Y1 = lf_OffsetY + 645
                        ao_Control.Surface.DrawString("000000.00", lx_Font, lx_Brush, lf_Gov_X1, lf_Gov_Y1)

                End Select

                ' End Quarterly
                ' ***************************************************************
                ' Total Payment Section Box Rectangle 

                lf_Gov_X1 = lf_OffsetX + 67    ' +0.0244 Inch
                lf_Gov_Y1 = lf_OffsetY + 685    ' +0.0244 Inch

                ao_Control.Surface.DrawRectangle(lx_Pen_MED, lf_Gov_X1, lf_Gov_Y1, 732, 112)

                ' Section Vertical Line
                lf_Gov_X1 = lf_OffsetX + 170
                lf_Gov_Y1 = lf_OffsetY + 685

                ao_Control.Surface.DrawLine(lx_Pen_MED, lf_Gov_X1, lf_Gov_Y1, lf_Gov_X1, lf_Gov_Y1 + 112)

                ' Section Titles 
                lx_Font = New Font("Arial", 10, FontStyle.Bold)

                lf_Gov_X1 = lf_OffsetX + 74
                lf_Gov_Y1 = lf_OffsetY + 696
                ao_Control.Surface.DrawString("Calculate", lx_Font, lx_Brush, lf_Gov_X1, lf_Gov_Y1)

                lf_Gov_X1 = lf_OffsetX + 74
                lf_Gov_Y1 = lf_OffsetY + 713
                ao_Control.Surface.DrawString("Total", lx_Font, lx_Brush, lf_Gov_X1, lf_Gov_Y1)

                lf_Gov_X1 = lf_OffsetX + 74
                lf_Gov_Y1 = lf_OffsetY + 730
                ao_Control.Surface.DrawString("Payment Due", lx_Font, lx_Brush, lf_Gov_X1, lf_Gov_Y1)

                ' Letter H
                lx_Font = New Font("Arial", 10.5, FontStyle.Bold)

                lf_Gov_X1 = lf_OffsetX + 178
                lf_Gov_Y1 = lf_OffsetY + 700
                ao_Control.Surface.DrawString("H.", lx_Font, lx_Brush, lf_Gov_X1, lf_Gov_Y1)


                ' Any quarter text other than "1" to "4" leaves line H with only its black letter
                ' and its box.
                Select Case ls_Quarter
                    Case "1"
                        lx_Font = New Font("Times New Roman", 9.5, FontStyle.Regular)

                        lf_Gov_X1 = lf_OffsetX + 198
                        lf_Gov_Y1 = lf_OffsetY + 702
                        ao_Control.Surface.DrawString("Add", lx_Font, lx_Brush, lf_Gov_X1, lf_Gov_Y1)

                        lx_Font = New Font("Arial", 10.5, FontStyle.Bold)

                        lf_Gov_X1 = lf_OffsetX + 226
                        lf_Gov_Y1 = lf_OffsetY + 700
                        ao_Control.Surface.DrawString("D", lx_Font, lx_Brush3, lf_Gov_X1, lf_Gov_Y1)

                        lx_Font = New Font("Times New Roman", 9.5, FontStyle.Regular)

                        lf_Gov_X1 = lf_OffsetX + 240
                        lf_Gov_Y1 = lf_OffsetY + 702
                        ao_Control.Surface.DrawString("and", lx_Font, lx_Brush, lf_Gov_X1, lf_Gov_Y1)

                        lx_Font = New Font("Arial", 10.5, FontStyle.Bold)

                        lf_Gov_X1 = lf_OffsetX + 263
                        lf_Gov_Y1 = lf_OffsetY + 700
                        ao_Control.Surface.DrawString("E", lx_Font, lx_Brush3, lf_Gov_X1, lf_Gov_Y1)

                        lx_Font = New Font("Times New Roman", 9.5, FontStyle.Regular)

                        lf_Gov_X1 = lf_OffsetX + 275
                        lf_Gov_Y1 = lf_OffsetY + 702
                        ao_Control.Surface.DrawString("then subtract", lx_Font, lx_Brush, lf_Gov_X1, lf_Gov_Y1)

                        lx_Font = New Font("Arial", 10.5, FontStyle.Bold)

                        lf_Gov_X1 = lf_OffsetX + 345
                        lf_Gov_Y1 = lf_OffsetY + 700
                        ao_Control.Surface.DrawString("G", lx_Font, lx_Brush3, lf_Gov_X1, lf_Gov_Y1)

                        lx_Font = New Font("Times New Roman", 9.5, FontStyle.Regular)

                        lf_Gov_X1 = lf_OffsetX + 360
                        lf_Gov_Y1 = lf_OffsetY + 702
                        ao_Control.Surface.DrawString("and enter this amount in", lx_Font, lx_Brush, lf_Gov_X1, lf_Gov_Y1)


                        lx_Font = New Font("Arial", 10.5, FontStyle.Bold)

                        lf_Gov_X1 = lf_OffsetX + 491
                        lf_Gov_Y1 = lf_OffsetY + 700
                        ao_Control.Surface.DrawString("H.", lx_Font, lx_Brush3, lf_Gov_X1, lf_Gov_Y1)

                    Case "2"

                        lx_Font = New Font("Times New Roman", 9.5, FontStyle.Regular)

                        lf_Gov_X1 = lf_OffsetX + 198
                        lf_Gov_Y1 = lf_OffsetY + 702
                        ao_Control.Surface.DrawString("Add", lx_Font, lx_Brush, lf_Gov_X1, lf_Gov_Y1)

                        lx_Font = New Font("Arial", 10.5, FontStyle.Bold)

                        lf_Gov_X1 = lf_OffsetX + 226
                        lf_Gov_Y1 = lf_OffsetY + 700
                        ao_Control.Surface.DrawString("D, E", lx_Font, lx_Brush3, lf_Gov_X1, lf_Gov_Y1)


                        lx_Font = New Font("Times New Roman", 9.5, FontStyle.Regular)

                        lf_Gov_X1 = lf_OffsetX + 256
                        lf_Gov_Y1 = lf_OffsetY + 702
                        ao_Control.Surface.DrawString("and", lx_Font, lx_Brush, lf_Gov_X1, lf_Gov_Y1)

                        lx_Font = New Font("Arial", 10.5, FontStyle.Bold)

                        lf_Gov_X1 = lf_OffsetX + 278
                        lf_Gov_Y1 = lf_OffsetY + 700
                        ao_Control.Surface.DrawString("F", lx_Font, lx_Brush3, lf_Gov_X1, lf_Gov_Y1)

                        lx_Font = New Font("Times New Roman", 9.5, FontStyle.Regular)

                        lf_Gov_X1 = lf_OffsetX + 290
                        lf_Gov_Y1 = lf_OffsetY + 702
                        ao_Control.Surface.DrawString("then subtract", lx_Font, lx_Brush, lf_Gov_X1, lf_Gov_Y1)

                        lx_Font = New Font("Arial", 10.5, FontStyle.Bold)

                        lf_Gov_X1 = lf_OffsetX + 361
                        lf_Gov_Y1 = lf_OffsetY + 700
                        ao_Control.Surface.DrawString("G", lx_Font, lx_Brush3, lf_Gov_X1, lf_Gov_Y1)

                        lx_Font = New Font("Times New Roman", 9.5, FontStyle.Regular)

                        lf_Gov_X1 = lf_OffsetX + 375
                        lf_Gov_Y1 = lf_OffsetY + 702
                        ao_Control.Surface.DrawString("and enter this amount in", lx_Font, lx_Brush, lf_Gov_X1, lf_Gov_Y1)

                        lx_Font = New Font("Arial", 10.5, FontStyle.Bold)

                        ' In quarter 2 the green H. is not placed after the sentence; it starts a
                        ' second line at X 198, Y 714.
                        lf_Gov_X1 = lf_OffsetX + 198
                        lf_Gov_Y1 = lf_OffsetY + 714
                        ao_Control.Surface.DrawString("H.", lx_Font, lx_Brush3, lf_Gov_X1, lf_Gov_Y1)

                    Case "3"

                        lx_Font = New Font("Times New Roman", 9.5, FontStyle.Regular)

                        lf_Gov_X1 = lf_OffsetX + 198
                        lf_Gov_Y1 = lf_OffsetY + 702
                        ao_Control.Surface.DrawString("Add", lx_Font, lx_Brush, lf_Gov_X1, lf_Gov_Y1)

                        lx_Font = New Font("Arial", 10.5, FontStyle.Bold)

                        lf_Gov_X1 = lf_OffsetX + 226
                        lf_Gov_Y1 = lf_OffsetY + 700
                        ao_Control.Surface.DrawString("D, E", lx_Font, lx_Brush3, lf_Gov_X1, lf_Gov_Y1)


                        lx_Font = New Font("Times New Roman", 9.5, FontStyle.Regular)

                        lf_Gov_X1 = lf_OffsetX + 257
                        lf_Gov_Y1 = lf_OffsetY + 702
                        ao_Control.Surface.DrawString("and", lx_Font, lx_Brush, lf_Gov_X1, lf_Gov_Y1)

                        lx_Font = New Font("Arial", 10.5, FontStyle.Bold)

                        lf_Gov_X1 = lf_OffsetX + 279
                        lf_Gov_Y1 = lf_OffsetY + 700
                        ao_Control.Surface.DrawString("F", lx_Font, lx_Brush3, lf_Gov_X1, lf_Gov_Y1)


                        lx_Font = New Font("Times New Roman", 9.5, FontStyle.Regular)

                        lf_Gov_X1 = lf_OffsetX + 291
                        lf_Gov_Y1 = lf_OffsetY + 702
                        ao_Control.Surface.DrawString("and enter this amount in", lx_Font, lx_Brush, lf_Gov_X1, lf_Gov_Y1)

                        lx_Font = New Font("Arial", 10.5, FontStyle.Bold)

                        lf_Gov_X1 = lf_OffsetX + 425
                        lf_Gov_Y1 = lf_OffsetY + 700
                        ao_Control.Surface.DrawString("H.", lx_Font, lx_Brush3, lf_Gov_X1, lf_Gov_Y1)


                    Case "4"

                        lx_Font = New Font("Times New Roman", 9.5, FontStyle.Regular)

                        lf_Gov_X1 = lf_OffsetX + 198
                        lf_Gov_Y1 = lf_OffsetY + 702
                        ao_Control.Surface.DrawString("Add", lx_Font, lx_Brush, lf_Gov_X1, lf_Gov_Y1)

                        lx_Font = New Font("Arial", 10.5, FontStyle.Bold)

                        lf_Gov_X1 = lf_OffsetX + 226
                        lf_Gov_Y1 = lf_OffsetY + 700
                        ao_Control.Surface.DrawString("D", lx_Font, lx_Brush3, lf_Gov_X1, lf_Gov_Y1)

                        lx_Font = New Font("Times New Roman", 9.5, FontStyle.Regular)

                        lf_Gov_X1 = lf_OffsetX + 243
                        lf_Gov_Y1 = lf_OffsetY + 702
                        ao_Control.Surface.DrawString("and", lx_Font, lx_Brush, lf_Gov_X1, lf_Gov_Y1)

                        ' Letter E
                        lx_Font = New Font("Arial", 10.5, FontStyle.Bold)

                        lf_Gov_X1 = lf_OffsetX + 265
                        lf_Gov_Y1 = lf_OffsetY + 700
                        ao_Control.Surface.DrawString("E", lx_Font, lx_Brush3, lf_Gov_X1, lf_Gov_Y1)


                        lx_Font = New Font("Times New Roman", 9.5, FontStyle.Regular)

                        lf_Gov_X1 = lf_OffsetX + 277
                        lf_Gov_Y1 = lf_OffsetY + 702
                        ao_Control.Surface.DrawString("and enter this amount in", lx_Font, lx_Brush, lf_Gov_X1, lf_Gov_Y1)

                        lx_Font = New Font("Arial", 10.5, FontStyle.Bold)

                        lf_Gov_X1 = lf_OffsetX + 410
                        lf_Gov_Y1 = lf_OffsetY + 700
                        ao_Control.Surface.DrawString("H.", lx_Font, lx_Brush3, lf_Gov_X1, lf_Gov_Y1)


                End Select

                ' Amount box H
                lx_Font = New Font("Arial", 10.5, FontStyle.Bold)

                lf_Gov_X1 = lf_OffsetX + 536
                lf_Gov_Y1 = lf_OffsetY + 700
                ' From here the H box is the same in every quarter: green letter, dot at Y 715 and
                ' preprinted zero cents.
                ao_Control.Surface.DrawString("H.", lx_Font, lx_Brush3, lf_Gov_X1, lf_Gov_Y1)


                lf_Gov_X1 = lf_OffsetX + 752
                lf_Gov_Y1 = lf_OffsetY + 715
                ao_Control.Surface.FillEllipse(lx_Brush, lf_Gov_X1, lf_Gov_Y1, 3, 3)

                lx_Font = New Font("Times New Roman", 10, FontStyle.Bold)
                lf_Gov_X1 = lf_OffsetX + 761
                lf_Gov_Y1 = lf_OffsetY + 698
                ao_Control.Surface.DrawString("0", lx_Font, lx_Brush, lf_Gov_X1, lf_Gov_Y1)

                lf_Gov_X1 = lf_OffsetX + 778
                lf_Gov_Y1 = lf_OffsetY + 698
                ' The H cents sit at Y 698, and the entry pass draws SubTotalH at the same Y.
                ao_Control.Surface.DrawString("0", lx_Font, lx_Brush, lf_Gov_X1, lf_Gov_Y1)


                ' Letter I
                lx_Font = New Font("Arial", 10.5, FontStyle.Bold)

                lf_Gov_X1 = lf_OffsetX + 178
                lf_Gov_Y1 = lf_OffsetY + 733
                ao_Control.Surface.DrawString("I.", lx_Font, lx_Brush, lf_Gov_X1, lf_Gov_Y1)

                lx_Font = New Font("Times New Roman", 9.5, FontStyle.Regular)

                lf_Gov_X1 = lf_OffsetX + 198
                lf_Gov_Y1 = lf_OffsetY + 735
                ao_Control.Surface.DrawString("This is your DUA Approved Credit amount.", lx_Font, lx_Brush, lf_Gov_X1, lf_Gov_Y1)


                lx_Font = New Font("Arial", 10.5, FontStyle.Bold)

                lf_Gov_X1 = lf_OffsetX + 536
                lf_Gov_Y1 = lf_OffsetY + 733
                ao_Control.Surface.DrawString("I.", lx_Font, lx_Brush3, lf_Gov_X1, lf_Gov_Y1)

                lx_Font = New Font("Times New Roman", 10, FontStyle.Bold)
                lf_Gov_X1 = lf_OffsetX + 758
                lf_Gov_Y1 = lf_OffsetY + 735
                ' As in box F, this one string supplies both the point and the cents for box I.
                ao_Control.Surface.DrawString(". 0 0", lx_Font, lx_Brush, lf_Gov_X1, lf_Gov_Y1)

                lx_Font = New Font("Arial", 10.5, FontStyle.Bold)

                lf_Gov_X1 = lf_OffsetX + 178
                lf_Gov_Y1 = lf_OffsetY + 766
                ao_Control.Surface.DrawString("J.", lx_Font, lx_Brush, lf_Gov_X1, lf_Gov_Y1)

                ' Total Payment Due Calculation
                lx_Font = New Font("Times New Roman", 9.5, FontStyle.Regular)

                lf_Gov_X1 = lf_OffsetX + 198
                lf_Gov_Y1 = lf_OffsetY + 768
                ao_Control.Surface.DrawString("Subtract", lx_Font, lx_Brush, lf_Gov_X1, lf_Gov_Y1)

                lx_Font = New Font("Arial", 12, FontStyle.Bold)

                lf_Gov_X1 = lf_OffsetX + 245
                lf_Gov_Y1 = lf_OffsetY + 765
                ao_Control.Surface.DrawString("I", lx_Font, lx_Brush3, lf_Gov_X1, lf_Gov_Y1)

                lx_Font = New Font("Times New Roman", 9.5, FontStyle.Regular)

                lf_Gov_X1 = lf_OffsetX + 254
                lf_Gov_Y1 = lf_OffsetY + 768
                ao_Control.Surface.DrawString("from", lx_Font, lx_Brush, lf_Gov_X1, lf_Gov_Y1)

                lx_Font = New Font("Arial", 12, FontStyle.Bold)

                lf_Gov_X1 = lf_OffsetX + 280
                lf_Gov_Y1 = lf_OffsetY + 765
                ao_Control.Surface.DrawString("H", lx_Font, lx_Brush3, lf_Gov_X1, lf_Gov_Y1)

                lx_Font = New Font("Times New Roman", 9.5, FontStyle.Regular)

                lf_Gov_X1 = lf_OffsetX + 295
                lf_Gov_Y1 = lf_OffsetY + 768
                ao_Control.Surface.DrawString("and enter your", lx_Font, lx_Brush, lf_Gov_X1, lf_Gov_Y1)

                lx_Font = New Font("Times New Roman", 12, FontStyle.Bold)

                lf_Gov_X1 = lf_OffsetX + 372
                lf_Gov_Y1 = lf_OffsetY + 765
                ' "Total Payment Due" is the only 12-point Times bold text in the section and is
                ' drawn in green like the line letters.
                ao_Control.Surface.DrawString("Total Payment Due", lx_Font, lx_Brush3, lf_Gov_X1, lf_Gov_Y1)

                ' Total Payment Instruction
                lx_Font = New Font("Arial", 9, FontStyle.Italic)

                lf_Gov_X1 = lf_OffsetX + 210
                lf_Gov_Y1 = lf_OffsetY + 782
                ao_Control.Surface.DrawString("If", lx_Font, lx_Brush, lf_Gov_X1, lf_Gov_Y1)

                lx_Font = New Font("Arial", 12, FontStyle.Bold)

                lf_Gov_X1 = lf_OffsetX + 222
                lf_Gov_Y1 = lf_OffsetY + 779
                ao_Control.Surface.DrawString("I", lx_Font, lx_Brush3, lf_Gov_X1, lf_Gov_Y1)

                lx_Font = New Font("Arial", 9, FontStyle.Italic)

                lf_Gov_X1 = lf_OffsetX + 232
                lf_Gov_Y1 = lf_OffsetY + 782
                ao_Control.Surface.DrawString("is greater than", lx_Font, lx_Brush, lf_Gov_X1, lf_Gov_Y1)

                lx_Font = New Font("Arial", 12, FontStyle.Bold)

                lf_Gov_X1 = lf_OffsetX + 315
                lf_Gov_Y1 = lf_OffsetY + 779
                ao_Control.Surface.DrawString("H", lx_Font, lx_Brush3, lf_Gov_X1, lf_Gov_Y1)

                lx_Font = New Font("Arial", 9, FontStyle.Italic)

                lf_Gov_X1 = lf_OffsetX + 328
                lf_Gov_Y1 = lf_OffsetY + 782
                ao_Control.Surface.DrawString(", enter zero.", lx_Font, lx_Brush, lf_Gov_X1, lf_Gov_Y1)


                ' Amount box J
                lx_Font = New Font("Arial", 10.5, FontStyle.Bold)

                lf_Gov_X1 = lf_OffsetX + 536
                lf_Gov_Y1 = lf_OffsetY + 765
                ao_Control.Surface.DrawString("J.", lx_Font, lx_Brush3, lf_Gov_X1, lf_Gov_Y1)

                lf_Gov_X1 = lf_OffsetX + 752
                lf_Gov_Y1 = lf_OffsetY + 790
                ' The J dot is drawn at Y 790, lower than the other boxes, and its cents and the
                ' AmountDue value both use Y 770.
                ao_Control.Surface.FillEllipse(lx_Brush, lf_Gov_X1, lf_Gov_Y1, 3, 3)

                lx_Font = New Font("Times New Roman", 10, FontStyle.Bold)
                lf_Gov_X1 = lf_OffsetX + 761
                lf_Gov_Y1 = lf_OffsetY + 770
                ao_Control.Surface.DrawString("0", lx_Font, lx_Brush, lf_Gov_X1, lf_Gov_Y1)

                lf_Gov_X1 = lf_OffsetX + 778
                lf_Gov_Y1 = lf_OffsetY + 770
                ao_Control.Surface.DrawString("0", lx_Font, lx_Brush, lf_Gov_X1, lf_Gov_Y1)

                ' End Total Payment
                ' ***************************************************************
                ' Signature Box Rectangle
                lf_Gov_X1 = lf_OffsetX + 67
                lf_Gov_Y1 = lf_OffsetY + 805

                ' The signature section holds a certification line, four labelled blank lines for
                ' signature, title, phone and date, and six check boxes for organization type. The
                ' entry pass writes the title and phone and marks one box; the signature and date
                ' lines stay blank in every mode.
                ao_Control.Surface.DrawRectangle(lx_Pen_MED, lf_Gov_X1, lf_Gov_Y1, 732, 78)

                ' Section Vertical Line
                lf_Gov_X1 = lf_OffsetX + 170
                lf_Gov_Y1 = lf_OffsetY + 805

                ao_Control.Surface.DrawLine(lx_Pen_MED, lf_Gov_X1, lf_Gov_Y1, lf_Gov_X1, lf_Gov_Y1 + 78)

                ' Sign and Certify Titles 
                lx_Font = New Font("Arial", 10, FontStyle.Bold)

                lf_Gov_X1 = lf_OffsetX + 74
                lf_Gov_Y1 = lf_OffsetY + 820
                ao_Control.Surface.DrawString("Sign", lx_Font, lx_Brush, lf_Gov_X1, lf_Gov_Y1)

                lf_Gov_X1 = lf_OffsetX + 74
                lf_Gov_Y1 = lf_OffsetY + 836
                ao_Control.Surface.DrawString("and Certify", lx_Font, lx_Brush, lf_Gov_X1, lf_Gov_Y1)

                lx_Font = New Font("Times New Roman", 7.5, FontStyle.Italic)

                lf_Gov_X1 = lf_OffsetX + 178
                lf_Gov_Y1 = lf_OffsetY + 814
                ' The certification sentence spans the section in 7.5-point italic, on one line
                ' that is not wrapped.
                ao_Control.Surface.DrawString("I certify this report is true and correct. No part of contributions was deducted from any employee's wages.", lx_Font, lx_Brush, lf_Gov_X1, lf_Gov_Y1)

                lf_Gov_X1 = lf_OffsetX + 178
                lf_Gov_Y1 = lf_OffsetY + 836
                ao_Control.Surface.DrawString("Signature:", lx_Font, lx_Brush, lf_Gov_X1, lf_Gov_Y1)

                lf_Gov_X1 = lf_OffsetX + 230
                lf_Gov_Y1 = lf_OffsetY + 847
                ' The blank lines are 180 units long for the signature, 106 for the title, 90 for
                ' the phone and 55 for the date, each drawn 11 units below its label's top.
                ao_Control.Surface.DrawLine(lx_Pen, lf_Gov_X1, lf_Gov_Y1, lf_Gov_X1 + 180, lf_Gov_Y1)

                lf_Gov_X1 = lf_OffsetX + 418
                lf_Gov_Y1 = lf_OffsetY + 836
                ao_Control.Surface.DrawString("Title:", lx_Font, lx_Brush, lf_Gov_X1, lf_Gov_Y1)

                lf_Gov_X1 = lf_OffsetX + 446
                lf_Gov_Y1 = lf_OffsetY + 847
                ao_Control.Surface.DrawLine(lx_Pen, lf_Gov_X1, lf_Gov_Y1, lf_Gov_X1 + 106, lf_Gov_Y1)

                lf_Gov_X1 = lf_OffsetX + 555
                lf_Gov_Y1 = lf_OffsetY + 836
                ao_Control.Surface.DrawString("Phone:", lx_Font, lx_Brush, lf_Gov_X1, lf_Gov_Y1)

                lf_Gov_X1 = lf_OffsetX + 590
                lf_Gov_Y1 = lf_OffsetY + 847
                ao_Control.Surface.DrawLine(lx_Pen, lf_Gov_X1, lf_Gov_Y1, lf_Gov_X1 + 90, lf_Gov_Y1)

                lf_Gov_X1 = lf_OffsetX + 685
                lf_Gov_Y1 = lf_OffsetY + 836
                ao_Control.Surface.DrawString("Date:", lx_Font, lx_Brush, lf_Gov_X1, lf_Gov_Y1)

                lf_Gov_X1 = lf_OffsetX + 715
                lf_Gov_Y1 = lf_OffsetY + 847
                ao_Control.Surface.DrawLine(lx_Pen, lf_Gov_X1, lf_Gov_Y1, lf_Gov_X1 + 55, lf_Gov_Y1)

                ' Organization Type Information
                lf_Gov_X1 = lf_OffsetX + 178
                lf_Gov_Y1 = lf_OffsetY + 861
                ao_Control.Surface.DrawString("Type of Organization (check one):", lx_Font, lx_Brush, lf_Gov_X1, lf_Gov_Y1)

                ' The Individual box is placed relative to the label's start (178 + 152 = 330);
                ' the other boxes use direct offsets of 394, 471, 522, 601 and 650. The entry pass
                ' places its X at 330, 395, 471, 522, 602 or 651 to fall inside these boxes.
                ao_Control.Surface.DrawRectangle(lx_Pen, lf_Gov_X1 + 152, lf_Gov_Y1, 10, 10)
                lf_Gov_X1 = lf_OffsetX + 343
                ao_Control.Surface.DrawString("Individual", lx_Font, lx_Brush, lf_Gov_X1, lf_Gov_Y1)

                lf_Gov_X1 = lf_OffsetX + 394
                ao_Control.Surface.DrawRectangle(lx_Pen, lf_Gov_X1, lf_Gov_Y1, 10, 10)
                lf_Gov_X1 = lf_OffsetX + 408
                ao_Control.Surface.DrawString("Corporation", lx_Font, lx_Brush, lf_Gov_X1, lf_Gov_Y1)

                lf_Gov_X1 = lf_OffsetX + 471
                ao_Control.Surface.DrawRectangle(lx_Pen, lf_Gov_X1, lf_Gov_Y1, 10, 10)
                lf_Gov_X1 = lf_OffsetX + 484
                ao_Control.Surface.DrawString("Estate", lx_Font, lx_Brush, lf_Gov_X1, lf_Gov_Y1)

                lf_Gov_X1 = lf_OffsetX + 522
                ao_Control.Surface.DrawRectangle(lx_Pen, lf_Gov_X1, lf_Gov_Y1, 10, 10)
                lf_Gov_X1 = lf_OffsetX + 535
                ao_Control.Surface.DrawString("Partnership", lx_Font, lx_Brush, lf_Gov_X1, lf_Gov_Y1)

                lf_Gov_X1 = lf_OffsetX + 601
                ao_Control.Surface.DrawRectangle(lx_Pen, lf_Gov_X1, lf_Gov_Y1, 10, 10)
                lf_Gov_X1 = lf_OffsetX + 614
                ao_Control.Surface.DrawString("Trust", lx_Font, lx_Brush, lf_Gov_X1, lf_Gov_Y1)

                lf_Gov_X1 = lf_OffsetX + 650
                ao_Control.Surface.DrawRectangle(lx_Pen, lf_Gov_X1, lf_Gov_Y1, 10, 10)
                lf_Gov_X1 = lf_OffsetX + 663
                ao_Control.Surface.DrawString("Other:", lx_Font, lx_Brush, lf_Gov_X1, lf_Gov_Y1)

                lf_Gov_X1 = lf_OffsetX + 698
                lf_Gov_Y1 = lf_OffsetY + 874
                ' The write-in line for the Other type starts at X 698, and the entry pass writes
                ' the Other text at X 700 just above it.
                ao_Control.Surface.DrawLine(lx_Pen, lf_Gov_X1, lf_Gov_Y1, lf_Gov_X1 + 70, lf_Gov_Y1)

                ' End Signature Section
                ' ***************************************************************
                ' Return Instructions Box Rectangle
                lf_Gov_X1 = lf_OffsetX + 67
                lf_Gov_Y1 = lf_OffsetY + 890

                ' The return instructions section is 132 high, the tallest section after the
                ' contribution section. It holds the due date, three numbered steps, a warning and
                ' a sample check.
                ao_Control.Surface.DrawRectangle(lx_Pen_MED, lf_Gov_X1, lf_Gov_Y1, 732, 132)

                ' Section Vertical Line
                lf_Gov_X1 = lf_OffsetX + 170
                lf_Gov_Y1 = lf_OffsetY + 890

                ao_Control.Surface.DrawLine(lx_Pen_MED, lf_Gov_X1, lf_Gov_Y1, lf_Gov_X1, lf_Gov_Y1 + 132)

                ' Return Titles 
                lx_Font = New Font("Arial", 10, FontStyle.Bold)

                lf_Gov_X1 = lf_OffsetX + 74
                lf_Gov_Y1 = lf_OffsetY + 902
                ao_Control.Surface.DrawString("Return this", lx_Font, lx_Brush, lf_Gov_X1, lf_Gov_Y1)

                lf_Gov_X1 = lf_OffsetX + 74
                lf_Gov_Y1 = lf_OffsetY + 919
                ao_Control.Surface.DrawString("form by", lx_Font, lx_Brush, lf_Gov_X1, lf_Gov_Y1)

                lx_Font = New Font("Times New Roman", 8, (FontStyle.Bold Or FontStyle.Italic))
                ' Same node and format as the header due date. ls_s1 held the rate sentence by
                ' this point, so the text is rebuilt here and drawn left-aligned at X 74 rather
                ' than right-aligned.
                ld_Date = CDate(ao_Data.SelectSingleNode("//ReportPeriod/DueDate").InnerText)
                ls_s1 = Format(ld_Date, "MMMM dd, yyyy").Trim

                lf_Gov_X1 = lf_OffsetX + 74
                lf_Gov_Y1 = lf_OffsetY + 940
                ao_Control.Surface.DrawString(ls_s1, lx_Font, lx_Brush, lf_Gov_X1, lf_Gov_Y1)

                lx_Font = New Font("Arial", 7, FontStyle.Bold)

                lf_Gov_X1 = lf_OffsetX + 74
                lf_Gov_Y1 = lf_OffsetY + 968
                ao_Control.Surface.DrawString("File a report", lx_Font, lx_Brush, lf_Gov_X1, lf_Gov_Y1)

                lf_Gov_X1 = lf_OffsetX + 74
                lf_Gov_Y1 = lf_OffsetY + 980
                ao_Control.Surface.DrawString("even when you", lx_Font, lx_Brush, lf_Gov_X1, lf_Gov_Y1)

                lf_Gov_X1 = lf_OffsetX + 74
                lf_Gov_Y1 = lf_OffsetY + 992
                ao_Control.Surface.DrawString("owe nothing", lx_Font, lx_Brush, lf_Gov_X1, lf_Gov_Y1)


                lx_Font = New Font("Times New Roman", 9, FontStyle.Bold)

                lf_Gov_X1 = lf_OffsetX + 178
                lf_Gov_Y1 = lf_OffsetY + 892
                ' The numbered steps 1 to 3 are at Y 892, 933 and 958. Each has a bold Times label
                ' and a regular Arial detail line.
                ao_Control.Surface.DrawString("1.", lx_Font, lx_Brush, lf_Gov_X1, lf_Gov_Y1)

                lf_Gov_X1 = lf_OffsetX + 198
                lf_Gov_Y1 = lf_OffsetY + 892
                ao_Control.Surface.DrawString("Make check payable to:", lx_Font, lx_Brush, lf_Gov_X1, lf_Gov_Y1)

                lx_Font = New Font("Arial", 9, FontStyle.Regular)

                lf_Gov_X1 = lf_OffsetX + 198
                lf_Gov_Y1 = lf_OffsetY + 908
                ao_Control.Surface.DrawString("MA Division of Unemployment Assistance", lx_Font, lx_Brush, lf_Gov_X1, lf_Gov_Y1)

                lx_Font = New Font("Times New Roman", 9, FontStyle.Bold)

                lf_Gov_X1 = lf_OffsetX + 178
                lf_Gov_Y1 = lf_OffsetY + 933
                ao_Control.Surface.DrawString("2.", lx_Font, lx_Brush, lf_Gov_X1, lf_Gov_Y1)

                lf_Gov_X1 = lf_OffsetX + 198
                lf_Gov_Y1 = lf_OffsetY + 933
                ao_Control.Surface.DrawString("Write your", lx_Font, lx_Brush, lf_Gov_X1, lf_Gov_Y1)

                lx_Font = New Font("Arial", 9, FontStyle.Regular)

                lf_Gov_X1 = lf_OffsetX + 265
                lf_Gov_Y1 = lf_OffsetY + 933
                ao_Control.Surface.DrawString("DUA Account Number on the check", lx_Font, lx_Brush, lf_Gov_X1, lf_Gov_Y1)

                lx_Font = New Font("Times New Roman", 9, FontStyle.Bold)

                lf_Gov_X1 = lf_OffsetX + 178
                lf_Gov_Y1 = lf_OffsetY + 958
                ao_Control.Surface.DrawString("3.", lx_Font, lx_Brush, lf_Gov_X1, lf_Gov_Y1)

                lf_Gov_X1 = lf_OffsetX + 198
                lf_Gov_Y1 = lf_OffsetY + 958
                ao_Control.Surface.DrawString("Mail check and Contribution Report to:", lx_Font, lx_Brush, lf_Gov_X1, lf_Gov_Y1)

                lx_Font = New Font("Arial", 9, FontStyle.Regular)

                lf_Gov_X1 = lf_OffsetX + 198
                lf_Gov_Y1 = lf_OffsetY + 975
                ao_Control.Surface.DrawString("Division of Unemployment Assistance", lx_Font, lx_Brush, lf_Gov_X1, lf_Gov_Y1)

                lf_Gov_X1 = lf_OffsetX + 198
                lf_Gov_Y1 = lf_OffsetY + 988
                ao_Control.Surface.DrawString("PO Box 3269", lx_Font, lx_Brush, lf_Gov_X1, lf_Gov_Y1)

                lf_Gov_X1 = lf_OffsetX + 198
                lf_Gov_Y1 = lf_OffsetY + 1001
                ao_Control.Surface.DrawString("Boston, MA 02241-3269", lx_Font, lx_Brush, lf_Gov_X1, lf_Gov_Y1)

                lx_Font = New Font("Arial", 9, (FontStyle.Bold Or FontStyle.Italic))
                lf_Gov_X1 = lf_OffsetX + 540
                lf_Gov_Y1 = lf_OffsetY + 893
                ' The bold italic warning sits above the sample check at X 540.
                ao_Control.Surface.DrawString("Do Not Staple your Check to this Form", lx_Font, lx_Brush, lf_Gov_X1, lf_Gov_Y1)


                ' Sample check
                lf_Gov_X1 = lf_OffsetX + 530
                lf_Gov_Y1 = lf_OffsetY + 910
                ' The sample check is a double frame, a 262x105 outer box drawn with the medium
                ' pen and a 250x93 inner box drawn with the thin pen. All the text inside it is
                ' fixed illustration in 4.3 to 6.2 point fonts, and none of it comes from the data
                ' document.
                ao_Control.Surface.DrawRectangle(lx_Pen_MED, lf_Gov_X1, lf_Gov_Y1, 262, 105)

                lf_Gov_X1 = lf_OffsetX + 536
                lf_Gov_Y1 = lf_OffsetY + 916
                ao_Control.Surface.DrawRectangle(lx_Pen, lf_Gov_X1, lf_Gov_Y1, 250, 93)

                lx_Font = New Font("Times New Roman", 4.3, FontStyle.Regular)
                lf_Gov_X1 = lf_OffsetX + 540
                lf_Gov_Y1 = lf_OffsetY + 920
                ao_Control.Surface.DrawString("Jordan Sample", lx_Font, lx_Brush, lf_Gov_X1, lf_Gov_Y1)

                lf_Gov_Y1 = lf_OffsetY + 927
                ao_Control.Surface.DrawString("123 Example Road", lx_Font, lx_Brush, lf_Gov_X1, lf_Gov_Y1)

                lf_Gov_Y1 = lf_OffsetY + 934
                ao_Control.Surface.DrawString("Anytown, MA 00000", lx_Font, lx_Brush, lf_Gov_X1, lf_Gov_Y1)

                lf_Gov_X1 = lf_OffsetX + 760
                lf_Gov_Y1 = lf_OffsetY + 920
                ao_Control.Surface.DrawString("2971", lx_Font, lx_Brush, lf_Gov_X1, lf_Gov_Y1)

                lf_Gov_X1 = lf_OffsetX + 715
                lf_Gov_Y1 = lf_OffsetY + 934
                ao_Control.Surface.DrawString("DATE: April 10, 2001", lx_Font, lx_Brush, lf_Gov_X1, lf_Gov_Y1)

                lf_Gov_X1 = lf_OffsetX + 712
                lf_Gov_Y1 = lf_OffsetY + 942
                ao_Control.Surface.DrawLine(lx_Pen, lf_Gov_X1, lf_Gov_Y1, lf_Gov_X1 + 65, lf_Gov_Y1)

                lf_Gov_X1 = lf_OffsetX + 540
                lf_Gov_Y1 = lf_OffsetY + 948
                ao_Control.Surface.DrawString("PAY TO THE", lx_Font, lx_Brush, lf_Gov_X1, lf_Gov_Y1)

                lf_Gov_Y1 = lf_OffsetY + 954
                ao_Control.Surface.DrawString("ORDER OF", lx_Font, lx_Brush, lf_Gov_X1, lf_Gov_Y1)

                lx_Font = New Font("Times New Roman", 5.3, FontStyle.Bold)
                lf_Gov_X1 = lf_OffsetX + 600
                lf_Gov_Y1 = lf_OffsetY + 950
                ao_Control.Surface.DrawString("MA Division of Unemployment Assistance", lx_Font, lx_Brush, lf_Gov_X1, lf_Gov_Y1)

                lf_Gov_X1 = lf_OffsetX + 595
                lf_Gov_Y1 = lf_OffsetY + 960
                ao_Control.Surface.DrawLine(lx_Pen, lf_Gov_X1, lf_Gov_Y1, lf_Gov_X1 + 180, lf_Gov_Y1)

                lf_Gov_X1 = lf_OffsetX + 749
                lf_Gov_Y1 = lf_OffsetY + 950
                ao_Control.Surface.DrawString("$100.00", lx_Font, lx_Brush, lf_Gov_X1, lf_Gov_Y1)

                lx_Font = New Font("Times New Roman", 4.3, FontStyle.Regular)
                lf_Gov_X1 = lf_OffsetX + 745
                lf_Gov_Y1 = lf_OffsetY + 961
                ao_Control.Surface.DrawString("DOLLARS", lx_Font, lx_Brush, lf_Gov_X1, lf_Gov_Y1)

                lf_Gov_X1 = lf_OffsetX + 740
                lf_Gov_Y1 = lf_OffsetY + 953
                ' A short green vertical line at X 740 sits between the amount and the DOLLARS
                ' label on the sample check.
                ao_Control.Surface.DrawLine(lx_Pen2, lf_Gov_X1, lf_Gov_Y1, lf_Gov_X1, lf_Gov_Y1 + 11)

                lx_Font = New Font("Times New Roman", 5.3, FontStyle.Bold)
                lf_Gov_X1 = lf_OffsetX + 580
                lf_Gov_Y1 = lf_OffsetY + 968
                ao_Control.Surface.DrawString("One Hundred and 00/100", lx_Font, lx_Brush, lf_Gov_X1, lf_Gov_Y1)

                lf_Gov_X1 = lf_OffsetX + 543
                lf_Gov_Y1 = lf_OffsetY + 978
                ao_Control.Surface.DrawLine(lx_Pen, lf_Gov_X1, lf_Gov_Y1, lf_Gov_X1 + 230, lf_Gov_Y1)

                lx_Font = New Font("Times New Roman", 6.2, FontStyle.Bold)
                lf_Gov_X1 = lf_OffsetX + 545
                lf_Gov_Y1 = lf_OffsetY + 984
                ao_Control.Surface.DrawString("First State Bank", lx_Font, lx_Brush, lf_Gov_X1, lf_Gov_Y1)

                lx_Font = New Font("Times New Roman", 4.3, FontStyle.Regular)
                lf_Gov_X1 = lf_OffsetX + 562
                lf_Gov_Y1 = lf_OffsetY + 995
                ao_Control.Surface.DrawString("16-39076-9", lx_Font, lx_Brush, lf_Gov_X1, lf_Gov_Y1)

                lf_Gov_X1 = lf_OffsetX + 550
                lf_Gov_Y1 = lf_OffsetY + 1004
                ao_Control.Surface.DrawLine(lx_Pen, lf_Gov_X1, lf_Gov_Y1, lf_Gov_X1 + 60, lf_Gov_Y1)

                lf_Gov_X1 = lf_OffsetX + 640
                lf_Gov_Y1 = lf_OffsetY + 1004
                ao_Control.Surface.DrawLine(lx_Pen, lf_Gov_X1, lf_Gov_Y1, lf_Gov_X1 + 130, lf_Gov_Y1)

                lf_Gov_X1 = lf_OffsetX + 425
                lf_Gov_Y1 = lf_OffsetY + 918
                ' Two green pointer lines run from the instruction area into the sample check.
                ' Their far ends are given as absolute offsets from the form origin rather than as
                ' lengths.
                ao_Control.Surface.DrawLine(lx_Pen2, lf_Gov_X1, lf_Gov_Y1, lf_OffsetX + 550, lf_OffsetY + 943)


                lf_Gov_X1 = lf_OffsetX + 466
                lf_Gov_Y1 = lf_OffsetY + 949
                ao_Control.Surface.DrawLine(lx_Pen2, lf_Gov_X1, lf_Gov_Y1, lf_OffsetX + 532, lf_OffsetY + 995)

                ' Footer -------------------------------------------
                lf_Gov_X1 = lf_OffsetX + 55   ' +0.0171 Inch
                lf_Gov_Y1 = lf_OffsetY + 1006   ' +0.0171 Inch

                ' Bottom-left bracket: the vertical bar is drawn first, and the horizontal bar
                ' starts 24 units lower, so the two meet at the lower corner.
                ao_Control.Surface.FillRectangle(lx_Brush, lf_Gov_X1, lf_Gov_Y1, 6, 30)
                ao_Control.Surface.FillRectangle(lx_Brush, lf_Gov_X1, lf_Gov_Y1 + 24, 30, 6)

                lx_Font = New Font("Arial", 8.0, FontStyle.Regular)

                lf_Gov_X1 = lf_OffsetX + 55
                lf_Gov_Y1 = lf_OffsetY + 1042
                ' Footer form identification and page number "1" in 8-point Arial below the
                ' bottom-left bracket.
                ao_Control.Surface.DrawString("Form 1 - Rev. 05/05", lx_Font, lx_Brush, lf_Gov_X1, lf_Gov_Y1)

                lf_Gov_X1 = lf_OffsetX + 226
                lf_Gov_Y1 = lf_OffsetY + 1047
                ao_Control.Surface.DrawString("1", lx_Font, lx_Brush, lf_Gov_X1, lf_Gov_Y1)

                lx_Font = New Font("Times New Roman", 9.5, (FontStyle.Bold Or FontStyle.Italic))

                lf_Gov_X1 = lf_OffsetX + 445    ' +0.0005 Inch
                lf_Gov_Y1 = lf_OffsetY + 1025    ' +0.0005 Inch
                ao_Control.Surface.DrawString("Contact us at:", lx_Font, lx_Brush, lf_Gov_X1, lf_Gov_Y1)

                lx_Font = New Font("Arial", 7.2, FontStyle.Bold)
                lf_Gov_X1 = lf_OffsetX + 535    ' +0.0108 Inch
                lf_Gov_Y1 = lf_OffsetY + 1029    ' +0.0005 Inch
                ao_Control.Surface.DrawString("(617) 626-5243 or www.mass.gov/det/revenue", lx_Font, lx_Brush, lf_Gov_X1, lf_Gov_Y1)

                lx_Font = New Font("Times New Roman", 9.0, FontStyle.Regular)

                lf_Gov_X1 = lf_OffsetX + 580    ' +0.0005 Inch
                lf_Gov_Y1 = lf_OffsetY + 1039    ' +0.0005 Inch
                ao_Control.Surface.DrawString("See reverse for further instructions", lx_Font, lx_Brush, lf_Gov_X1, lf_Gov_Y1)

                lf_Gov_X1 = lf_OffsetX + 806   ' +0.0171 Inch
                lf_Gov_Y1 = lf_OffsetY + 1006   ' +0.0171 Inch

                ao_Control.Surface.FillRectangle(lx_Brush, lf_Gov_X1, lf_Gov_Y1, 6, 30)
                ' Bottom-right bracket: the horizontal bar starts 24 units left of the vertical
                ' bar, so both end at X 812 (806 + 6 = 806 - 24 + 30).
                ao_Control.Surface.FillRectangle(lx_Brush, lf_Gov_X1 - 24, lf_Gov_Y1 + 24, 30, 6)

        End Select



        ' Print Data --------------------------------------------------------------
        Select Case ao_Control.PrintOption

            ' Label pass, run for DataWithLabel and FormAndData but not for DataOnly. It prints
            ' the company name and address, the account and federal numbers, the wage base, the UI
            ' rate, the previous deferral and the credit. DataOnly output therefore leaves out all
            ' of these.
            Case FormSupport.PrintOption.DataWithLabel, FormSupport.PrintOption.FormAndData

                ' Print Address -----------------------------------------------------------

                lf = lx_DataOffsetWorking + 80
                ' The address block starts at X 80, Y 162, below the business name caption. The Y
                ' is stepped by lf_YInc for each following line.
                ly = ly_DataOffsetWorking + 162

                ls_Data = ao_Data.SelectSingleNode("//CompanyIdentification/Company").InnerText
                ' The company name is always drawn, even when the node is empty, and it fixes the
                ' first row of the block.
                ao_Control.Surface.DrawString(ls_Data, ao_BodyFont, lx_Brush, lf, ly)

                ls_Data = ao_Data.SelectSingleNode("//CompanyIdentification/DoingBusinessAs").InnerText
                ' The DBA line is optional. An empty DoingBusinessAs draws nothing and does not
                ' advance ly, so the address rows move up one line; a non-empty value is printed
                ' with a "DBA: " prefix.
                If ls_Data.Length > 0 Then
                    lf = lx_DataOffsetWorking + 80
                    ly = ly + lf_YInc
                    ao_Control.Surface.DrawString("DBA: " & ls_Data, ao_BodyFont, lx_Brush, lf, ly)
                End If

                ' cAddress receives the five address parts, and its Lines array supplies the rows
                ' to print; this method only prints them. With a DBA line and three rows, the rows
                ' land at 162 plus 2, 3 and 4 times lf_YInc.
                la_Address = New cAddress
                la_Address.Street1 = ao_Data.SelectSingleNode("//CompanyIdentification/Street1").InnerText
                la_Address.Street2 = ao_Data.SelectSingleNode("//CompanyIdentification/Street2").InnerText
                la_Address.City = ao_Data.SelectSingleNode("//CompanyIdentification/City").InnerText
                la_Address.State = ao_Data.SelectSingleNode("//CompanyIdentification/State").InnerText
                la_Address.PostalCode = ao_Data.SelectSingleNode("//CompanyIdentification/PostalCode").InnerText

                lf = lx_DataOffsetWorking + 80   '0.375
                ' For an empty Lines array GetUpperBound(0) returns -1, so the loop draws nothing
                ' and ly stays where it was.
                For llp_Loop = 0 To la_Address.Lines.GetUpperBound(0)
                    ly = ly + lf_YInc
                    ao_Control.Surface.DrawString(la_Address.Lines(llp_Loop), ao_BodyFont, lx_Brush, lf, ly)
                Next llp_Loop

                ' Write the DUA Account Number
                ls_Data = ao_Data.SelectSingleNode("//CompanyIdentification/StateAccountUI").InnerText
                ' Right-aligned so the number ends at X 790, 5 units inside the account box's
                ' right edge at 795. A number measuring 80 wide therefore starts at 710. Y 124
                ' falls in the first box row, which spans 119 to 144.
                lf = lx_DataOffsetWorking + 790
                lf = lf - ao_Control.Surface.MeasureString(ls_Data, ao_BodyFont).Width
                ly = ly_DataOffsetWorking + 124
                ao_Control.Surface.DrawString(ls_Data, ao_BodyFont, lx_Brush, lf, ly)

                ' Write the Federal ID
                ls_Data = ao_Data.SelectSingleNode("//CompanyIdentification/FEIN").InnerText
                ' The federal ID uses the same right edge at X 790 and the second box row at Y
                ' 149.
                lf = lx_DataOffsetWorking + 790
                lf = lf - ao_Control.Surface.MeasureString(ls_Data, ao_BodyFont).Width
                ly = ly_DataOffsetWorking + 149
                ao_Control.Surface.DrawString(ls_Data, ao_BodyFont, lx_Brush, lf, ly)

                ' -----------------------------------------------------------
                ' MA Wage Base Amount
                lx_Font = New Font("Times New Roman", 10, FontStyle.Bold)

                ' "$###,###" adds group separators using the current culture and drops cents, so
                ' 14000 prints as $14,000. With # placeholders only, a value of 0 prints just "$".
                ls_Data = Format(CDec(ao_Data.SelectSingleNode("//UIData/Wagebase").InnerText), "$###,###")
                lf = lx_DataOffsetWorking + 423
                ly = ly_DataOffsetWorking + 410
                ao_Control.Surface.DrawString(ls_Data, lx_Font, lx_Brush, lf, ly)

                ' -----------------------------------------------------------
                ' Tax Rate
                lx_Font = New Font("Times New Roman", 9.5, FontStyle.Regular)

                Dim ll_Rate As Decimal

                ' The UI rate is read as a percent, divided by 100 and formatted with five
                ' required decimals and one optional, then shown again as a percent with three
                ' required decimals and one optional. Rate 2.42 gives ".02420 (2.420%)".
                ll_Rate = CDec(ao_Data.SelectSingleNode("//UIData/Rate").InnerText)
                ls_Data = Format((ll_Rate / 100), "#.00000#") + " ("
                ls_Data = ls_Data + Format(ll_Rate, "#.000#") + "%)"
                lf = lx_DataOffsetWorking + 276
                ly = ly_DataOffsetWorking + 532

                ' Drawn at X 276, Y 532, in the gap the layout leaves between "by" and "and enter
                ' amount in" on line E.
                ao_Control.Surface.DrawString(ls_Data, lx_Font, lx_Brush, lf, ly)

                ' Amounts use the caller's body font family at 10-point bold, whatever the body
                ' font's own size and style. The same lx_Font is measured and drawn, so the right
                ' alignment at 745 is exact.
                lx_Font = New Font(ao_BodyFont.Name, 10, FontStyle.Bold)

                ' PreviousDeferral is printed only for quarters "2" and "3", the two cases in
                ' which the layout leaves box F open with only its cents.
                Select Case ls_Quarter
                    Case "2", "3"
                        ' The value is rounded by cGen.Round in Math mode, and "#####0" then
                        ' prints it with no group separators and at least one digit, so 1234
                        ' prints as 1234 and 0 as 0. Subtracting the width from X 745 keeps it
                        ' left of the decimal dot at 752.
                        ll_Amount = cGen.Round(CDec(ao_Data.SelectSingleNode("//UIAdjustments/PreviousDeferral").InnerText), cEnum.Round.Math)
                        ls_Data = Format(ll_Amount, "#####0")
                        lf = lx_DataOffsetWorking + 745
                        lf = lf - ao_Control.Surface.MeasureString(ls_Data, lx_Font).Width
                        ly = ly_DataOffsetWorking + 589
                        ao_Control.Surface.DrawString(ls_Data, lx_Font, lx_Brush, lf, ly)

                End Select

                ' Credit is printed for every quarter at Y 735, level with line I's ". 0 0" cents.
                ll_Amount = cGen.Round(CDec(ao_Data.SelectSingleNode("//UIAdjustments/Credit").InnerText), cEnum.Round.Math)
                ls_Data = Format(ll_Amount, "#####0")
                lf = lx_DataOffsetWorking + 745
                lf = lf - ao_Control.Surface.MeasureString(ls_Data, lx_Font).Width
                ly = ly_DataOffsetWorking + 735

                ao_Control.Surface.DrawString(ls_Data, lx_Font, lx_Brush, lf, ly)

        End Select

        Select Case ao_Control.PrintOption

            ' Entry pass, run for every mode except FormOnly. It draws the employee counts, the
            ' amounts for A to J and the signatory fields. Positions follow the layout's
            ' coordinates, so in DataOnly the values land where the layout pass would have drawn
            ' the boxes.
            Case FormSupport.PrintOption.DataOnly, FormSupport.PrintOption.DataWithLabel, FormSupport.PrintOption.FormAndData

                ' lx_Font is set up here for the amounts further down. The three employee counts
                ' are drawn and measured in the body font itself.
                lx_Font = New Font(ao_BodyFont.Name, 10, FontStyle.Bold)
                ' Number of employees Box

                ' Write the number employees in the pay period that includes the 12th day of the month for month1-3.
                ls_Data = ao_Data.SelectSingleNode("//NumberOfEmployees/Month1").InnerText
                ' Counts are printed as read, with no numeric parsing, right-aligned at X 570, 675
                ' and 780 for the three months. An empty node prints nothing.
                lf = lx_DataOffsetWorking + 570
                lf = lf - ao_Control.Surface.MeasureString(ls_Data, ao_BodyFont).Width
                ly = ly_DataOffsetWorking + 325
                ao_Control.Surface.DrawString(ls_Data, ao_BodyFont, lx_Brush, lf, ly)

                ls_Data = ao_Data.SelectSingleNode("//NumberOfEmployees/Month2").InnerText
                lf = lx_DataOffsetWorking + 675
                lf = lf - ao_Control.Surface.MeasureString(ls_Data, ao_BodyFont).Width
                ly = ly_DataOffsetWorking + 325
                ao_Control.Surface.DrawString(ls_Data, ao_BodyFont, lx_Brush, lf, ly)

                ls_Data = ao_Data.SelectSingleNode("//NumberOfEmployees/Month3").InnerText
                lf = lx_DataOffsetWorking + 780
                lf = lf - ao_Control.Surface.MeasureString(ls_Data, ao_BodyFont).Width
                ly = ly_DataOffsetWorking + 325
                ao_Control.Surface.DrawString(ls_Data, ao_BodyFont, lx_Brush, lf, ly)

                ' Contribution amounts
                ll_Amount = cGen.Round(CDec(ao_Data.SelectSingleNode("//UIData/SubjectWages").InnerText), cEnum.Round.Math)
                ' Each amount repeats the same four steps: read the value and round it, format it
                ' as whole dollars, subtract its width from 745, and draw it at the Y of its line.
                ' Box A takes SubjectWages at Y 382.
                ls_Data = Format(ll_Amount, "#####0")
                lf = lx_DataOffsetWorking + 745
                lf = lf - ao_Control.Surface.MeasureString(ls_Data, lx_Font).Width
                ly = ly_DataOffsetWorking + 382
                ao_Control.Surface.DrawString(ls_Data, lx_Font, lx_Brush, lf, ly)

                ' Box B takes ExcessWages at Y 421.
                ll_Amount = cGen.Round(CDec(ao_Data.SelectSingleNode("//UIData/ExcessWages").InnerText), cEnum.Round.Math)
                ls_Data = Format(ll_Amount, "#####0")
                lf = lx_DataOffsetWorking + 745
                lf = lf - ao_Control.Surface.MeasureString(ls_Data, lx_Font).Width
                ly = ly_DataOffsetWorking + 421
                ao_Control.Surface.DrawString(ls_Data, lx_Font, lx_Brush, lf, ly)

                ' Box C takes TaxableWages at Y 460. The form describes C as A minus B, but this
                ' code prints the stored value and does not subtract.
                ll_Amount = cGen.Round(CDec(ao_Data.SelectSingleNode("//UIData/TaxableWages").InnerText), cEnum.Round.Math)
                ls_Data = Format(ll_Amount, "#####0")
                lf = lx_DataOffsetWorking + 745
                lf = lf - ao_Control.Surface.MeasureString(ls_Data, lx_Font).Width
                ly = ly_DataOffsetWorking + 460
                ao_Control.Surface.DrawString(ls_Data, lx_Font, lx_Brush, lf, ly)

                ' Box D takes WTFTaxDue at Y 502. It is not recomputed from WTFRate here.
                ll_Amount = cGen.Round(CDec(ao_Data.SelectSingleNode("//UIData/WTFTaxDue").InnerText), cEnum.Round.Math)
                ls_Data = Format(ll_Amount, "#####0")
                lf = lx_DataOffsetWorking + 745
                lf = lf - ao_Control.Surface.MeasureString(ls_Data, lx_Font).Width
                ly = ly_DataOffsetWorking + 502
                ao_Control.Surface.DrawString(ls_Data, lx_Font, lx_Brush, lf, ly)

                ' Box E takes TaxDue at Y 541. It is not recomputed from the UI rate here.
                ll_Amount = cGen.Round(CDec(ao_Data.SelectSingleNode("//UIData/TaxDue").InnerText), cEnum.Round.Math)
                ls_Data = Format(ll_Amount, "#####0")
                lf = lx_DataOffsetWorking + 745
                lf = lf - ao_Control.Surface.MeasureString(ls_Data, lx_Font).Width
                ly = ly_DataOffsetWorking + 541
                ao_Control.Surface.DrawString(ls_Data, lx_Font, lx_Brush, lf, ly)


                Select Case ls_Quarter
                    Case "1", "2"

                        ' MaxDeferral is printed only for quarters "1" and "2", the two quarters
                        ' whose G layout draws an open box.
                        ll_Amount = cGen.Round(CDec(ao_Data.SelectSingleNode("//UIAdjustments/MaxDeferral").InnerText), cEnum.Round.Math)
                        ls_Data = Format(ll_Amount, "#####0")
                        lf = lx_DataOffsetWorking + 745
                        lf = lf - ao_Control.Surface.MeasureString(ls_Data, lx_Font).Width
                        ly = ly_DataOffsetWorking + 642
                        ao_Control.Surface.DrawString(ls_Data, lx_Font, lx_Brush, lf, ly)

                End Select

                ' SubTotalH is printed in every quarter at Y 698, whichever lines the H wording
                ' lists.
                ll_Amount = cGen.Round(CDec(ao_Data.SelectSingleNode("//UIAdjustments/SubTotalH").InnerText), cEnum.Round.Math)
                ls_Data = Format(ll_Amount, "#####0")
                lf = lx_DataOffsetWorking + 745
                lf = lf - ao_Control.Surface.MeasureString(ls_Data, lx_Font).Width
                ly = ly_DataOffsetWorking + 698
                ao_Control.Surface.DrawString(ls_Data, lx_Font, lx_Brush, lf, ly)


                ' AmountDue goes in box J at Y 770 and is printed as stored, including any
                ' negative value the data holds.
                ll_Amount = cGen.Round(CDec(ao_Data.SelectSingleNode("//UIAdjustments/AmountDue").InnerText), cEnum.Round.Math)
                ls_Data = Format(ll_Amount, "#####0")
                lf = lx_DataOffsetWorking + 745
                lf = lf - ao_Control.Surface.MeasureString(ls_Data, lx_Font).Width
                ly = ly_DataOffsetWorking + 770
                ao_Control.Surface.DrawString(ls_Data, lx_Font, lx_Brush, lf, ly)

                ' -----------------------------------------------------------
                ' Certification Information.
                lx_Font = New Font(ao_BodyFont.Name, 8, FontStyle.Regular)

                ' The signatory title is drawn at X 443, Y 831, in the body font family at 8
                ' point, level with the blank title line that starts at 446.
                ls_Data = ao_Data.SelectSingleNode("//Signatory/Title").InnerText
                lf = lx_DataOffsetWorking + 443
                ly = ly_DataOffsetWorking + 831
                ao_Control.Surface.DrawString(ls_Data, lx_Font, lx_Brush, lf, ly)

                ' The telephone is drawn at X 590, where the phone blank line begins.
                ls_Data = ao_Data.SelectSingleNode("//Signatory/Telephone").InnerText
                lf = lx_DataOffsetWorking + 590
                ly = ly_DataOffsetWorking + 831
                ao_Control.Surface.DrawString(ls_Data, lx_Font, lx_Brush, lf, ly)

                ' All marks in the organization row share Y 860, one unit above the check boxes
                ' drawn at 861.
                ly = ly_DataOffsetWorking + 860
                ls_s1 = ao_Data.SelectSingleNode("//Organization/Type").InnerText
                ' Only the Select chooses where the X goes; the single DrawString after End Select
                ' places it. The match is on exact strings, so any other type text, including an
                ' empty string, is handled as Other.
                Select Case ls_s1
                    Case "Individual"
                        lf = lx_DataOffsetWorking + 330
                    Case "Corporation"
                        lf = lx_DataOffsetWorking + 395
                    Case "Estate"
                        lf = lx_DataOffsetWorking + 471
                    Case "Partnership"
                        lf = lx_DataOffsetWorking + 522
                    Case "Trust"
                        lf = lx_DataOffsetWorking + 602
                    Case Else
                        ' For Other, the Organization/Other text is written on the write-in line
                        ' at X 700 before the X position is set.
                        ls_Data = ao_Data.SelectSingleNode("//Organization/Other").InnerText
                        lf = lx_DataOffsetWorking + 700
                        ao_Control.Surface.DrawString(ls_Data, lx_Font, lx_Brush, lf, ly)
                        ' The X goes in the last box at 651, and the shared DrawString below then
                        ' draws it there.
                        lf = lx_DataOffsetWorking + 651
                End Select
                ' Draws the check mark at whichever X the Select chose. Exactly one box is marked
                ' on every call.
                ao_Control.Surface.DrawString("X", lx_Font, lx_Brush, lf, ly)

        End Select

    End Sub


End Class 'MA_Form1
