' Prints the Alabama quarterly contribution and wage report on the drawing surface carried by a
' FormControlType, and Description supplies the form's identifying metadata. Print runs two
' independent passes chosen by the control's PrintOption. The first draws the blank form:
' headings, instructions, the signature box, numbered item labels and right-hand panels. The
' second reads values from the XML data document and places them in the matching boxes.
' FormAndData runs both passes on one surface, so their coordinates must stay matched, while
' separate form and data offsets let each layer be shifted on its own.
Option Strict On
Option Explicit On

Imports System.Drawing
Imports System.Drawing.Printing
Imports System.Xml
Imports RenbeTix.FormSupport
Imports RenbeTix.Support

''' <summary>
''' Has only shared members, so callers use AL_CR4.Description and AL_CR4.Print directly without
''' creating an instance.
''' </summary>
Public Class AL_CR4
    ''' <summary>
    ''' Builds a new FormInfoType on every call and fills it with literal text only, so callers can
    ''' identify the form without touching any data document.
    ''' </summary>
    Public Shared Function Description() As FormSupport.FormInfoType
        Dim lo_Info As New FormSupport.FormInfoType

        lo_Info.Government = "Alabama"
        lo_Info.Abbreviation = "AL"
        lo_Info.Agency = "UCA"
        lo_Info.Number = "UC CR4"
        lo_Info.Title = "Quarterly Contribution and Wage Report"
        lo_Info.Revision = "Rev 8-93"
        ' RevisionAlt is copied from Revision rather than given its own text, so both fields
        ' always match for this form.
        lo_Info.RevisionAlt = lo_Info.Revision
        lo_Info.Approval = ""

        ' Assigning to the function name sets the return value, which is the populated info object
        ' built above.
        Description = lo_Info
    End Function

    ''' <summary>
    ''' Requires every XPath element used by the selected print option to exist in ao_Data, since
    ''' each read goes straight to InnerText. Amounts and rates are printed exactly as stored, with
    ''' no numeric formatting, so the data must already hold display-ready text. All pens, brushes
    ''' and fonts are created and disposed inside this call.
    ''' </summary>
    Public Shared Sub Print(ByVal ao_Control As FormControlType, ByVal ao_Data As XmlDocument)
        ' ************************************************************************************************
        ' LAYOUT CONSTANTS
        ' ************************************************************************************************
        Const lf_Left As Integer = 0       ' 1/8's
        ' Both base constants are zero, so they add nothing to the offsets at present; changing
        ' either one moves every form and data coordinate together, because all four offsets below
        ' start from them.
        Const lf_Top As Integer = 0        ' 1/8's
        ' ************************************************************************************************

        Dim lf_OffsetFormX As Single = lf_Left + ao_Control.FormOffset.X - 5
        ' The form origin is the control's FormOffset shifted by fixed amounts of -5 and -15. For
        ' example, a FormOffset of (10, 20) gives a form origin of (5, 5), because 0 + 10 - 5 = 5
        ' and 0 + 20 - 15 = 5.
        Dim lf_OffsetFormY As Single = lf_Top + ao_Control.FormOffset.Y - 15
        ' Data offsets apply the same shifts to DataOffset. When DataOffset equals FormOffset,
        ' both passes share one origin; making them differ moves only the filled-in values
        ' relative to the printed form.
        Dim lf_OffsetDataX As Single = lf_Left + ao_Control.DataOffset.X - 5
        Dim lf_OffsetDataY As Single = lf_Top + ao_Control.DataOffset.Y - 15

        ' One black pen and one solid black brush serve every line, rectangle and string in both
        ' passes, and are disposed only after both passes finish.
        Dim lo_Pen As New Pen(Color.Black)
        Dim lo_Font1 As Font
        Dim lo_Font2 As Font
        Dim lo_Brush As Brush = New SolidBrush(Color.Black)
        Dim ls_Temp As String
        ' Holds the height of one Courier New 12 line, measured at the start of the data pass and
        ' used to step down through the address lines.
        Dim lf_LetterHeightFull As Single
        Dim lf_X As Single, lf_Y As Single
        ' Gathers the company's street, city, state and postal code; its Lines array supplies the
        ' text drawn under the company name.
        Dim lo_Address As cAddress
        Dim lo_Date As DateTime
        Dim li_Index As Integer
        Dim lo_Size As SizeF

        ' Every leading-dot call below, whether DrawString, DrawLine, DrawRectangle or
        ' MeasureString, goes to the control's surface.
        With ao_Control.Surface
            ' First pass: the blank form is drawn only for FormOnly and FormAndData; every other
            ' option skips straight to the data pass below.
            Select Case ao_Control.PrintOption
                Case PrintOption.FormOnly, PrintOption.FormAndData
                    ' **********************************************
                    ' * STATE OF ALABAMA
                    ' **********************************************
                    lo_Font1 = New Font("Times New Roman", 18, FontStyle.Bold)

                    ' Each heading uses its own font, and x values differ per line, from 295 for
                    ' the large state name to 340 for the small city line.
                    lf_X = lf_OffsetFormX + 295
                    lf_Y = lf_OffsetFormY + 17
                    .DrawString("STATE OF ALABAMA", lo_Font1, lo_Brush, lf_X, lf_Y)

                    ' **********************************************
                    ' * DEPARTMENT OF INDUSTRIAL RELATIONS
                    ' **********************************************
                    lo_Font1.Dispose()
                    ' The previous font is disposed before the variable is reassigned. Reassigning
                    ' without disposing would leave the old font's resources held until the object
                    ' is finalized.
                    lo_Font1 = New Font("Times New Roman", 10, FontStyle.Bold)

                    lf_X = lf_OffsetFormX + 280
                    lf_Y = lf_OffsetFormY + 40
                    .DrawString("DEPARTMENT OF INDUSTRIAL RELATIONS", lo_Font1, lo_Brush, lf_X, lf_Y)

                    ' **********************************************
                    ' * UNEMPLOYMENT COMPENSATION AGENCY
                    ' **********************************************
                    lo_Font1.Dispose()
                    lo_Font1 = New Font("Times New Roman", 8, FontStyle.Bold)

                    lf_X = lf_OffsetFormX + 302
                    lf_Y = lf_OffsetFormY + 58
                    .DrawString("UNEMPLOYMENT COMPENSATION AGENCY", lo_Font1, lo_Brush, lf_X, lf_Y)

                    ' **********************************************
                    ' * MONTGOMERY, ALABAMA 36131
                    ' **********************************************
                    lo_Font1.Dispose()
                    lo_Font1 = New Font("Arial", 8, FontStyle.Regular)

                    lf_X = lf_OffsetFormX + 340
                    lf_Y = lf_OffsetFormY + 71
                    .DrawString("MONTGOMERY, ALABAMA 36131", lo_Font1, lo_Brush, lf_X, lf_Y)

                    ' **********************************************
                    ' * PAGE 1
                    ' **********************************************
                    lo_Font1.Dispose()
                    lo_Font1 = New Font("Arial", 12, FontStyle.Bold)

                    ' The page label sits at the far left (x 30), apart from the centered headings
                    ' above.
                    lf_X = lf_OffsetFormX + 30
                    lf_Y = lf_OffsetFormY + 83
                    .DrawString("PAGE 1", lo_Font1, lo_Brush, lf_X, lf_Y)

                    ' **********************************************
                    ' * QUARTERLY CONTRIBUTION REPORT UC-CR4
                    ' **********************************************
                    lo_Font1.Dispose()
                    lo_Font1 = New Font("Arial", 14, FontStyle.Bold)

                    ' The report title sits at y 115, below the page label at y 83.
                    lf_X = lf_OffsetFormX + 210
                    lf_Y = lf_OffsetFormY + 115
                    .DrawString("QUARTERLY CONTRIBUTION REPORT UC-CR4", lo_Font1, lo_Brush, lf_X, lf_Y)

                    ' **********************************************
                    ' * Read the enclosed instructions before completing this report. Return page 1 (Contribution Report) and page 2 (Wage
                    ' **********************************************
                    lo_Font1.Dispose()
                    lo_Font1 = New Font("Arial", 9, FontStyle.Regular)

                    lf_X = lf_OffsetFormX + 85
                    lf_Y = lf_OffsetFormY + 168
                    .DrawString("Read the enclosed instructions before completing this report. Return page 1 (Contribution Report) and page 2 (Wage", lo_Font1, lo_Brush, lf_X, lf_Y)

                    lf_X = lf_OffsetFormX + 85
                    lf_Y = lf_OffsetFormY + 182
                    .DrawString("Report) with a remittance in the amount of tax owed. A check, draft or money order MUST be made payable to THE", lo_Font1, lo_Brush, lf_X, lf_Y)

                    lf_X = lf_OffsetFormX + 85
                    lf_Y = lf_OffsetFormY + 196
                    .DrawString("DEPARTMENT OF INDUSTRIAL RELATIONS. (include your employer account number on the check, draft or money order).", lo_Font1, lo_Brush, lf_X, lf_Y)

                    lf_X = lf_OffsetFormX + 85
                    lf_Y = lf_OffsetFormY + 210
                    .DrawString("The information gathered on this report may be disclosed to other government agencies as authorized by law or regulation.", lo_Font1, lo_Brush, lf_X, lf_Y)

                    ' **********************************************
                    ' * PAGE 2 MUST BE RETURNED WITH PAGE 1
                    ' **********************************************
                    lo_Font1.Dispose()
                    lo_Font1 = New Font("Arial", 18, FontStyle.Bold)

                    ' This notice sits at y 485, well below the instruction block and just above
                    ' the certification text and signature box.
                    lf_X = lf_OffsetFormX + 155
                    lf_Y = lf_OffsetFormY + 485
                    .DrawString("PAGE 2 MUST BE RETURNED WITH PAGE 1", lo_Font1, lo_Brush, lf_X, lf_Y)

                    ' **********************************************
                    ' * This is to certify that the information in this report is true and correct to the best of my knowledge
                    ' **********************************************
                    lo_Font1.Dispose()
                    ' FontStyle values are bit flags, so Or combines bold and italic into one
                    ' style.
                    lo_Font1 = New Font("Arial", 7, FontStyle.Bold Or FontStyle.Italic)

                    ' The certification sentence starts at y 509, 12 units above the signature box
                    ' drawn at y 521.
                    lf_X = lf_OffsetFormX + 62
                    lf_Y = lf_OffsetFormY + 509
                    .DrawString("This is to certify that the information in this report is true and correct to the best of my knowledge", lo_Font1, lo_Brush, lf_X, lf_Y)

                    ' **********************************************
                    ' * This report must be signed and dated
                    ' **********************************************
                    lf_X = lf_OffsetFormX + 635
                    ' The three-line signing note sits to the right of the signature box, with y
                    ' stepping by 10 (526, 536, 546) and x varying per line (635, 630, 670).
                    lf_Y = lf_OffsetFormY + 526
                    .DrawString("This report must be signed and dated", lo_Font1, lo_Brush, lf_X, lf_Y)

                    ' **********************************************
                    ' * by an authorized person. Include their
                    ' **********************************************
                    lf_X = lf_OffsetFormX + 630
                    lf_Y = lf_OffsetFormY + 536
                    .DrawString("by an authorized person. Include their", lo_Font1, lo_Brush, lf_X, lf_Y)


                    ' **********************************************
                    ' * title and phone number
                    ' **********************************************
                    lf_X = lf_OffsetFormX + 670
                    lf_Y = lf_OffsetFormY + 546
                    .DrawString("title and phone number", lo_Font1, lo_Brush, lf_X, lf_Y)

                    ' **********************************************
                    ' * Signature/Title/Date
                    ' **********************************************
                    lf_X = lf_OffsetFormX + 56
                    lf_Y = lf_OffsetFormY + 521
                    ' The signature box is 555 wide and 52 tall, starting at (56, 521). The two
                    ' lines drawn next divide it into four cells.
                    .DrawRectangle(lo_Pen, lf_X, lf_Y, 555, 52)

                    lf_X = lf_OffsetFormX + 56
                    ' A horizontal line at half height (521 + 26 = 547) splits the box into an
                    ' upper row for signature and phone and a lower row for title and date.
                    lf_Y = lf_OffsetFormY + 521 + 26
                    .DrawLine(lo_Pen, lf_X, lf_Y, lf_X + 555, lf_Y)

                    lf_X = lf_OffsetFormX + 56
                    lf_Y = lf_OffsetFormY + 521
                    .DrawLine(lo_Pen, lf_X + 400, lf_Y, lf_X + 400, lf_Y + 52)

                    lo_Font1.Dispose()
                    ' The ! suffix makes 6.5 a Single literal, which is needed because Option
                    ' Strict On forbids narrowing a Double to the Single size argument.
                    lo_Font1 = New Font("Arial", 6.5!, FontStyle.Italic)

                    lf_X = lf_OffsetFormX + 58
                    lf_Y = lf_OffsetFormY + 521 + 2
                    ' Cell captions sit 2 units below the top row edge and 1 unit below the middle
                    ' line, in the top-left corner of each cell.
                    .DrawString("SIGNATURE", lo_Font1, lo_Brush, lf_X, lf_Y)

                    ' PHONE starts at x 460, just inside the right column that begins at 456.
                    lf_X = lf_OffsetFormX + 460
                    lf_Y = lf_OffsetFormY + 521 + 2
                    .DrawString("PHONE", lo_Font1, lo_Brush, lf_X, lf_Y)

                    lf_X = lf_OffsetFormX + 58
                    lf_Y = lf_OffsetFormY + 521 + 26 + 1
                    .DrawString("TITLE", lo_Font1, lo_Brush, lf_X, lf_Y)

                    lf_X = lf_OffsetFormX + 460
                    lf_Y = lf_OffsetFormY + 521 + 26 + 1
                    .DrawString("DATE", lo_Font1, lo_Brush, lf_X, lf_Y)
                    ' The caption font is released here because the left-side block below creates
                    ' two new fonts.
                    lo_Font1.Dispose()


                    ' * --------------------------------------------------------------------------------------
                    ' * LEFT SIDE OF FORM
                    ' * --------------------------------------------------------------------------------------
                    lo_Font1 = New Font("Arial", 7, FontStyle.Regular)
                    ' Two fonts are live in the left-side block: the 7-point font for label text
                    ' and the 11-point font for the item numbers 1 through 11. The second font is
                    ' disposed only at the end of the form pass.
                    lo_Font2 = New Font("Arial", 11, FontStyle.Regular)

                    ' **********************************************
                    ' * 1
                    ' **********************************************
                    lf_X = lf_OffsetFormX + 46
                    ' Item numbers start at x 46 and their labels at x 65. The first few y values
                    ' are written as 664 plus offsets, so that row stays the reference point.
                    lf_Y = lf_OffsetFormY + 664
                    .DrawString("1", lo_Font2, lo_Brush, lf_X, lf_Y)

                    ' **********************************************
                    ' * Total Wages Paid THIS QUARTER
                    ' **********************************************
                    lf_X = lf_OffsetFormX + 65
                    lf_Y = lf_OffsetFormY + 664 + 4
                    .DrawString("Total Wages Paid THIS QUARTER", lo_Font1, lo_Brush, lf_X, lf_Y)

                    ' **********************************************
                    ' * 2
                    ' **********************************************
                    lf_X = lf_OffsetFormX + 46
                    lf_Y = lf_OffsetFormY + 664 + 36
                    .DrawString("2", lo_Font2, lo_Brush, lf_X, lf_Y)

                    ' **********************************************
                    ' * Wages in excess of $8,000 for
                    ' **********************************************
                    lf_X = lf_OffsetFormX + 65
                    ' Item 2's three label lines sit at 687, 695 and 703, 8 units apart, placed
                    ' around the item number at 700 (664 + 36).
                    lf_Y = lf_OffsetFormY + 664 + 36 - 13
                    .DrawString("Wages in excess of $8,000 for", lo_Font1, lo_Brush, lf_X, lf_Y)

                    ' **********************************************
                    ' * Calendar year paid to individual
                    ' **********************************************
                    lf_X = lf_OffsetFormX + 65
                    lf_Y = lf_OffsetFormY + 664 + 36 - 5
                    .DrawString("Calendar year paid to individual", lo_Font1, lo_Brush, lf_X, lf_Y)

                    ' **********************************************
                    ' * workers during THIS QUARTER
                    ' **********************************************
                    lf_X = lf_OffsetFormX + 65
                    lf_Y = lf_OffsetFormY + 664 + 36 + 3
                    .DrawString("workers during THIS QUARTER", lo_Font1, lo_Brush, lf_X, lf_Y)

                    ' **********************************************
                    ' * 3
                    ' **********************************************
                    lf_X = lf_OffsetFormX + 46
                    lf_Y = lf_OffsetFormY + 664 + 36 + 33
                    .DrawString("3", lo_Font2, lo_Brush, lf_X, lf_Y)

                    ' **********************************************
                    ' * Net Taxable Wages
                    ' **********************************************
                    lf_X = lf_OffsetFormX + 65
                    ' Item 3's two label lines sit at 722 and 733, so the second line shares the
                    ' row of the item number at 733.
                    lf_Y = lf_OffsetFormY + 664 + 36 + 33 - 11
                    .DrawString("Net Taxable Wages", lo_Font1, lo_Brush, lf_X, lf_Y)

                    ' **********************************************
                    ' * (Item 1 minus Item 2)
                    ' **********************************************
                    lf_X = lf_OffsetFormX + 65
                    lf_Y = lf_OffsetFormY + 664 + 36 + 33
                    .DrawString("(Item 1 minus Item 2)", lo_Font1, lo_Brush, lf_X, lf_Y)

                    ' **********************************************
                    ' * 4
                    ' **********************************************
                    lf_X = lf_OffsetFormX + 46
                    ' From item 4 on, rows are given as plain numbers: 767, 801, 835, 869, 902,
                    ' 934, 967 and 1001. These are roughly 33 apart, matching the data rows the
                    ' amounts are printed on.
                    lf_Y = lf_OffsetFormY + 767
                    .DrawString("4", lo_Font2, lo_Brush, lf_X, lf_Y)

                    ' **********************************************
                    ' * Employer Tax @
                    ' **********************************************
                    lf_X = lf_OffsetFormX + 65
                    lf_Y = lf_OffsetFormY + 764
                    .DrawString("Employer Tax @", lo_Font1, lo_Brush, lf_X, lf_Y)

                    ' **********************************************
                    ' * %
                    ' **********************************************
                    lf_X = lf_OffsetFormX + 210
                    ' The percent sign sits at x 210, to the right of x 155, where the data pass
                    ' prints the rate.
                    lf_Y = lf_OffsetFormY + 764
                    .DrawString("%", lo_Font1, lo_Brush, lf_X, lf_Y)

                    ' **********************************************
                    ' * 5
                    ' **********************************************
                    lf_X = lf_OffsetFormX + 46
                    lf_Y = lf_OffsetFormY + 801
                    .DrawString("5", lo_Font2, lo_Brush, lf_X, lf_Y)

                    ' **********************************************
                    ' * Employee Tax @
                    ' **********************************************
                    lf_X = lf_OffsetFormX + 65
                    lf_Y = lf_OffsetFormY + 797
                    .DrawString("Employee Tax @", lo_Font1, lo_Brush, lf_X, lf_Y)

                    ' **********************************************
                    ' * %
                    ' **********************************************
                    lf_X = lf_OffsetFormX + 210
                    lf_Y = lf_OffsetFormY + 797
                    .DrawString("%", lo_Font1, lo_Brush, lf_X, lf_Y)

                    ' **********************************************
                    ' * 6
                    ' **********************************************
                    lf_X = lf_OffsetFormX + 46
                    lf_Y = lf_OffsetFormY + 835
                    .DrawString("6", lo_Font2, lo_Brush, lf_X, lf_Y)

                    ' **********************************************
                    ' * Employment
                    ' **********************************************
                    lf_X = lf_OffsetFormX + 65
                    ' Item 6 has a three-line label at 823, 831 and 839, 8 units apart, around the
                    ' item number at 835.
                    lf_Y = lf_OffsetFormY + 823
                    .DrawString("Employment", lo_Font1, lo_Brush, lf_X, lf_Y)

                    ' **********************************************
                    ' * Security
                    ' **********************************************
                    lf_X = lf_OffsetFormX + 65
                    lf_Y = lf_OffsetFormY + 831
                    .DrawString("Security", lo_Font1, lo_Brush, lf_X, lf_Y)

                    ' **********************************************
                    ' * Assessment
                    ' **********************************************
                    lf_X = lf_OffsetFormX + 65
                    lf_Y = lf_OffsetFormY + 839
                    .DrawString("Assessment", lo_Font1, lo_Brush, lf_X, lf_Y)

                    ' **********************************************
                    ' * @
                    ' **********************************************
                    lf_X = lf_OffsetFormX + 130
                    ' Because item 6's label is stacked, its "@" is placed separately at x 130.
                    ' The rate printed at x 155 then falls between this sign and the percent sign
                    ' at x 210.
                    lf_Y = lf_OffsetFormY + 830
                    .DrawString("@", lo_Font1, lo_Brush, lf_X, lf_Y)

                    ' **********************************************
                    ' * %
                    ' **********************************************
                    lf_X = lf_OffsetFormX + 210
                    lf_Y = lf_OffsetFormY + 830
                    .DrawString("%", lo_Font1, lo_Brush, lf_X, lf_Y)

                    ' **********************************************
                    ' * 7
                    ' **********************************************
                    lf_X = lf_OffsetFormX + 46
                    lf_Y = lf_OffsetFormY + 869
                    .DrawString("7", lo_Font2, lo_Brush, lf_X, lf_Y)

                    ' **********************************************
                    ' * Credit
                    ' **********************************************
                    lf_X = lf_OffsetFormX + 65
                    lf_Y = lf_OffsetFormY + 858
                    .DrawString("Credit", lo_Font1, lo_Brush, lf_X, lf_Y)

                    ' **********************************************
                    ' * Amount.
                    ' **********************************************
                    lf_X = lf_OffsetFormX + 65
                    lf_Y = lf_OffsetFormY + 870
                    .DrawString("Amount.", lo_Font1, lo_Brush, lf_X, lf_Y)

                    ' **********************************************
                    ' * 8
                    ' **********************************************
                    lf_X = lf_OffsetFormX + 46
                    lf_Y = lf_OffsetFormY + 902
                    .DrawString("8", lo_Font2, lo_Brush, lf_X, lf_Y)

                    ' **********************************************
                    ' * Net Tax Due
                    ' **********************************************
                    lf_X = lf_OffsetFormX + 65
                    lf_Y = lf_OffsetFormY + 905
                    .DrawString("Net Tax Due", lo_Font1, lo_Brush, lf_X, lf_Y)

                    ' **********************************************
                    ' * 9
                    ' **********************************************
                    lf_X = lf_OffsetFormX + 46
                    lf_Y = lf_OffsetFormY + 934
                    .DrawString("9", lo_Font2, lo_Brush, lf_X, lf_Y)

                    ' **********************************************
                    ' * If late add interest
                    ' **********************************************
                    lf_X = lf_OffsetFormX + 65
                    ' The interest label is split over two lines (926 and 938) that bracket the
                    ' item number at 934.
                    lf_Y = lf_OffsetFormY + 926
                    .DrawString("If late add interest", lo_Font1, lo_Brush, lf_X, lf_Y)

                    ' **********************************************
                    ' * @ 1% per month
                    ' **********************************************
                    lf_X = lf_OffsetFormX + 65
                    lf_Y = lf_OffsetFormY + 938
                    .DrawString("@ 1% per month", lo_Font1, lo_Brush, lf_X, lf_Y)

                    ' **********************************************
                    ' * 10
                    ' **********************************************
                    lf_X = lf_OffsetFormX + 44
                    ' Two-digit item numbers start at x 44, two units left of the single-digit
                    ' ones at x 46.
                    lf_Y = lf_OffsetFormY + 967
                    .DrawString("10", lo_Font2, lo_Brush, lf_X, lf_Y)

                    ' **********************************************
                    ' * Penalty Due
                    ' **********************************************
                    lf_X = lf_OffsetFormX + 65
                    lf_Y = lf_OffsetFormY + 971
                    .DrawString("Penalty Due", lo_Font1, lo_Brush, lf_X, lf_Y)

                    ' **********************************************
                    ' * 11
                    ' **********************************************
                    lf_X = lf_OffsetFormX + 44
                    lf_Y = lf_OffsetFormY + 1001
                    .DrawString("11", lo_Font2, lo_Brush, lf_X, lf_Y)

                    ' **********************************************
                    ' * Total Amount Paid
                    ' **********************************************
                    lf_X = lf_OffsetFormX + 65
                    lf_Y = lf_OffsetFormY + 1004
                    .DrawString("Total Amount Paid", lo_Font1, lo_Brush, lf_X, lf_Y)

                    ' * --------------------------------------------------------------------------------------
                    ' * RIGHT SIDE OF FORM (TOP)
                    ' * --------------------------------------------------------------------------------------

                    ' **********************************************
                    ' * For Quarter Ending
                    ' **********************************************
                    lf_X = lf_OffsetFormX + 566
                    ' The top of the right-hand panel holds the quarter-ending and due-date
                    ' captions on one row at y 665. The data pass prints both dates 20 units
                    ' lower, at y 685.
                    lf_Y = lf_OffsetFormY + 665
                    .DrawString("For Quarter Ending", lo_Font1, lo_Brush, lf_X, lf_Y)

                    ' **********************************************
                    ' * Due Date
                    ' **********************************************
                    lf_X = lf_OffsetFormX + 728
                    lf_Y = lf_OffsetFormY + 665
                    .DrawString("Due Date", lo_Font1, lo_Brush, lf_X, lf_Y)

                    lf_X = lf_OffsetFormX + 546
                    lf_Y = lf_OffsetFormY + 723
                    .DrawString("Employer Account Number", lo_Font1, lo_Brush, lf_X, lf_Y)

                    lf_X = lf_OffsetFormX + 556
                    lf_Y = lf_OffsetFormY + 733
                    ' The 10-digit caption matches the data pass, which pads or cuts the account
                    ' number to exactly 10 characters.
                    .DrawString("(Must be 1st 10 Digits)", lo_Font1, lo_Brush, lf_X, lf_Y)

                    lf_X = lf_OffsetFormX + 705
                    lf_Y = lf_OffsetFormY + 723
                    .DrawString("For State Use Only", lo_Font1, lo_Brush, lf_X, lf_Y)

                    lf_X = lf_OffsetFormX + 647
                    lf_Y = lf_OffsetFormY + 783
                    .DrawString("Liability Dates", lo_Font1, lo_Brush, lf_X, lf_Y)

                    lf_X = lf_OffsetFormX + 580
                    lf_Y = lf_OffsetFormY + 803
                    .DrawString("EMPLOYER", lo_Font1, lo_Brush, lf_X, lf_Y)

                    lf_X = lf_OffsetFormX + 720
                    lf_Y = lf_OffsetFormY + 803
                    .DrawString("EMPLOYEE", lo_Font1, lo_Brush, lf_X, lf_Y)


                    ' *--------------------------------------------------------------------------------------
                    lo_Font1.Dispose()
                    ' A smaller 6.5-point font is used so the two-line note on covered workers
                    ' fits the right panel.
                    lo_Font1 = New Font("Arial", 6.5!, FontStyle.Regular)

                    lf_X = lf_OffsetFormX + 565
                    lf_Y = lf_OffsetFormY + 850
                    ' The two note lines are 10 units apart (850 and 860), both starting at x 565.
                    .DrawString("Number of covered workers earning wages during the pay", lo_Font1, lo_Brush, lf_X, lf_Y)

                    lf_X = lf_OffsetFormX + 565
                    lf_Y = lf_OffsetFormY + 860
                    .DrawString("period which includes the 12th of each month (see instructions)", lo_Font1, lo_Brush, lf_X, lf_Y)
                    ' The small font is disposed as soon as the note is drawn, before the 7-point
                    ' font for the month captions is created.
                    lo_Font1.Dispose()


                    lo_Font1 = New Font("Arial", 7, FontStyle.Regular)

                    ' Month captions come in two-line pairs at 891/901, 925/935 and 959/969, a
                    ' 34-unit step. They line up with the employee counts the data pass prints at
                    ' 895, 928 and 961.
                    lf_X = lf_OffsetFormX + 542
                    lf_Y = lf_OffsetFormY + 891
                    .DrawString("1ST", lo_Font1, lo_Brush, lf_X, lf_Y)

                    lf_X = lf_OffsetFormX + 542
                    lf_Y = lf_OffsetFormY + 901
                    .DrawString("MO.", lo_Font1, lo_Brush, lf_X, lf_Y)


                    lf_X = lf_OffsetFormX + 542
                    lf_Y = lf_OffsetFormY + 925
                    .DrawString("2ND", lo_Font1, lo_Brush, lf_X, lf_Y)

                    lf_X = lf_OffsetFormX + 542
                    lf_Y = lf_OffsetFormY + 935
                    .DrawString("MO.", lo_Font1, lo_Brush, lf_X, lf_Y)


                    lf_X = lf_OffsetFormX + 542
                    lf_Y = lf_OffsetFormY + 959
                    .DrawString("3RD", lo_Font1, lo_Brush, lf_X, lf_Y)

                    lf_X = lf_OffsetFormX + 542
                    lf_Y = lf_OffsetFormY + 969
                    .DrawString("MO.", lo_Font1, lo_Brush, lf_X, lf_Y)

                    ' *-------------------------------------------------------------------------------
                    lo_Font1.Dispose()
                    ' A bold 7-point font is used for the seven-line filing warning in the lower
                    ' right.
                    lo_Font1 = New Font("Arial", 7, FontStyle.Bold)

                    ' The warning lines step by 10 from y 913 to 973, with x shifted slightly per
                    ' line (699 to 714).
                    lf_X = lf_OffsetFormX + 699
                    lf_Y = lf_OffsetFormY + 913
                    .DrawString("THIS REPORT MUST BE", lo_Font1, lo_Brush, lf_X, lf_Y)

                    lf_X = lf_OffsetFormX + 714
                    lf_Y = lf_OffsetFormY + 923
                    .DrawString("COMPLETED AND", lo_Font1, lo_Brush, lf_X, lf_Y)

                    lf_X = lf_OffsetFormX + 710
                    lf_Y = lf_OffsetFormY + 933
                    .DrawString("RETURNED BY THE", lo_Font1, lo_Brush, lf_X, lf_Y)

                    lf_X = lf_OffsetFormX + 705
                    lf_Y = lf_OffsetFormY + 943
                    .DrawString("ABOVE DATE DUE TO", lo_Font1, lo_Brush, lf_X, lf_Y)

                    lf_X = lf_OffsetFormX + 710
                    lf_Y = lf_OffsetFormY + 953
                    .DrawString("AVOID LATE FILING", lo_Font1, lo_Brush, lf_X, lf_Y)

                    lf_X = lf_OffsetFormX + 705
                    lf_Y = lf_OffsetFormY + 963
                    .DrawString("PENALTY EVEN IF NO", lo_Font1, lo_Brush, lf_X, lf_Y)

                    lf_X = lf_OffsetFormX + 710
                    lf_Y = lf_OffsetFormY + 973
                    .DrawString("WAGES WERE PAID", lo_Font1, lo_Brush, lf_X, lf_Y)
                    ' *-------------------------------------------------------------------------------

                    lo_Font1.Dispose()
                    ' A bold italic 9-point font is used for the do-not-write notice.
                    lo_Font1 = New Font("Arial", 9, FontStyle.Bold Or FontStyle.Italic)

                    lf_X = lf_OffsetFormX + 550
                    lf_Y = lf_OffsetFormY + 1004
                    ' Two downward markers, at x 550 and x 800, bracket the notice text that
                    ' starts at x 570. DrawTriangleDown is passed the surface object itself, since
                    ' the With shorthand does not apply to another method's arguments.
                    DrawTriangleDown(ao_Control.Surface, lf_X, lf_Y, 12, 0)

                    lf_X = lf_OffsetFormX + 800
                    lf_Y = lf_OffsetFormY + 1004
                    DrawTriangleDown(ao_Control.Surface, lf_X, lf_Y, 12, 0)

                    lf_X = lf_OffsetFormX + 570
                    lf_Y = lf_OffsetFormY + 1009
                    .DrawString("DO NOT WRITE BELOW THIS LINE", lo_Font1, lo_Brush, lf_X, lf_Y)

                    lf_X = lf_OffsetFormX + 25
                    lf_Y = lf_OffsetFormY + 1027
                    ' The cut-off rule runs 800 units from x 25 to x 825 at y 1027, just below the
                    ' notice.
                    .DrawLine(lo_Pen, lf_X, lf_Y, lf_X + 800, lf_Y)
                    lo_Font1.Dispose()
                    ' Both form-pass fonts are disposed here, so the data pass below can create
                    ' its own without holding the old ones.
                    lo_Font2.Dispose()
                    ' *-------------------------------------------------------------------------------------------

            End Select

            ' Second pass: values are drawn for DataOnly, DataWithLabel and FormAndData. FormOnly
            ' skips this block, so it never reads the XML document.
            Select Case ao_Control.PrintOption
                Case PrintOption.DataOnly, PrintOption.DataWithLabel, PrintOption.FormAndData
                    ' *----------------------------------------------------------------------------------------
                    lo_Font1 = New Font("Courier New", 12, FontStyle.Regular)
                    ' The data font is Courier New 12, a fixed-pitch face; widths are still
                    ' measured per string for right alignment below.
                    lo_Font2 = New Font("Arial", 7, FontStyle.Regular)
                    ' Measuring a single "X" gives the line height used to space the address
                    ' block.
                    lo_Size = .MeasureString("X", lo_Font1)         ' * Get height to use for ADDRESS
                    lf_LetterHeightFull = lo_Size.Height

                    ' Only DataOnly, DataWithLabel or FormAndData reach this test. The company
                    ' name, address, rates, dates and account number are drawn for the last two
                    ' only, while DataOnly moves straight to the signatory fields and amounts.
                    If ao_Control.PrintOption <> PrintOption.DataOnly Then
                        lf_X = lf_OffsetDataX + 150
                        lf_Y = lf_OffsetDataY + 320
                        ' SelectSingleNode with a // path returns the first matching element
                        ' anywhere in the document, or Nothing when there is none. In that case
                        ' InnerText throws NullReferenceException, so every element read in this
                        ' pass must be present.
                        ls_Temp = ao_Data.SelectSingleNode("//CompanyIdentification/Company").InnerText.ToUpper
                        .DrawString(ls_Temp, lo_Font1, lo_Brush, lf_X, lf_Y)

                        lo_Address = New cAddress
                        lo_Address.Street1 = ao_Data.SelectSingleNode("//CompanyIdentification/Street1").InnerText.ToUpper
                        lo_Address.Street2 = ao_Data.SelectSingleNode("//CompanyIdentification/Street2").InnerText.ToUpper
                        lo_Address.City = ao_Data.SelectSingleNode("//CompanyIdentification/City").InnerText.ToUpper
                        lo_Address.State = ao_Data.SelectSingleNode("//CompanyIdentification/State").InnerText.ToUpper
                        lo_Address.PostalCode = ao_Data.SelectSingleNode("//CompanyIdentification/PostalCode").InnerText.ToUpper
                        ' GetUpperBound(0) is the last index, so a zero-length array gives -1 and
                        ' draws no lines.
                        For li_Index = 0 To lo_Address.Lines.GetUpperBound(0)
                            lf_X = lf_OffsetDataX + 150
                            ' Lines start one letter height below the company name and step down
                            ' by one height each. With a height of 18, the lines land at 338, 356
                            ' and 374 before the data offset is added.
                            lf_Y = lf_OffsetDataY + 320 + lf_LetterHeightFull + (li_Index * lf_LetterHeightFull)
                            .DrawString(lo_Address.Lines(li_Index), lo_Font1, lo_Brush, lf_X, lf_Y)
                        Next

                        ' * ---------------------------------------------
                        ' * Employer Tax @
                        ' * ---------------------------------------------
                        ls_Temp = ao_Data.SelectSingleNode("//UIData/Rate").InnerText
                        ' The employer rate is printed exactly as stored, at x 155, between the
                        ' form's "Employer Tax @" label and its percent sign.
                        lf_X = lf_OffsetDataX + 155
                        lf_Y = lf_OffsetDataY + 760
                        .DrawString(ls_Temp, lo_Font1, lo_Brush, lf_X, lf_Y)

                        ' * ---------------------------------------------
                        ' * Employee Tax @
                        ' * ---------------------------------------------
                        ls_Temp = "0.00"
                        ' The employee rate is always printed as the fixed text "0.00"; no element
                        ' is read for it.
                        lf_X = lf_OffsetDataX + 155
                        lf_Y = lf_OffsetDataY + 793
                        .DrawString(ls_Temp, lo_Font1, lo_Brush, lf_X, lf_Y)

                        ' * ---------------------------------------------
                        ' * Employment Security Assessment @
                        ' * ---------------------------------------------
                        ls_Temp = ao_Data.SelectSingleNode("//UIData/ESARate").InnerText
                        ' The assessment rate is read from its own element and printed in the same
                        ' x 155 column as the other two rates.
                        lf_X = lf_OffsetDataX + 155
                        lf_Y = lf_OffsetDataY + 826
                        .DrawString(ls_Temp, lo_Font1, lo_Brush, lf_X, lf_Y)
                        ' * ---------------------------------------------

                        lo_Date = CDate(ao_Data.SelectSingleNode("//ReportPeriod/EndDate").InnerText)
                        ls_Temp = Format(lo_Date, "MM/dd/yyyy")
                        lf_X = lf_OffsetDataX + 555
                        lf_Y = lf_OffsetDataY + 685
                        .DrawString(ls_Temp, lo_Font1, lo_Brush, lf_X, lf_Y)

                        lo_Date = CDate(ao_Data.SelectSingleNode("//ReportPeriod/DueDate").InnerText)
                        ls_Temp = Format(lo_Date, "MM/dd/yyyy")
                        ' The due date uses the same parse and format as the quarter-ending date,
                        ' printed 140 units to its right at x 695.
                        lf_X = lf_OffsetDataX + 695
                        lf_Y = lf_OffsetDataY + 685
                        .DrawString(ls_Temp, lo_Font1, lo_Brush, lf_X, lf_Y)

                        ls_Temp = ao_Data.SelectSingleNode("//CompanyIdentification/StateAccountUI").InnerText.ToUpper
                        ' PadLeft never shortens text, so longer values need the Substring step
                        ' that follows. For example, "12345" becomes "0000012345", and
                        ' "123456789012" is cut to "1234567890".
                        ls_Temp = ls_Temp.PadLeft(10, "0"c)
                        If ls_Temp.Length > 10 Then
                            ls_Temp = ls_Temp.Substring(0, 10)
                        End If
                        lf_X = lf_OffsetDataX + 555
                        lf_Y = lf_OffsetDataY + 755
                        .DrawString(ls_Temp, lo_Font1, lo_Brush, lf_X, lf_Y)
                    End If

                    ' The telephone is drawn for every data option and lands in the signature
                    ' box's upper-right cell, which begins at x 456.
                    ls_Temp = ao_Data.SelectSingleNode("//Signatory/Telephone").InnerText
                    lf_X = lf_OffsetDataX + 457
                    lf_Y = lf_OffsetDataY + 531
                    .DrawString(ls_Temp, lo_Font1, lo_Brush, lf_X, lf_Y)

                    ' The title lands in the lower-left cell of the signature box, below the
                    ' horizontal divider at y 547.
                    ls_Temp = ao_Data.SelectSingleNode("//Signatory/Title").InnerText
                    lf_X = lf_OffsetDataX + 70
                    lf_Y = lf_OffsetDataY + 556
                    .DrawString(ls_Temp, lo_Font1, lo_Brush, lf_X, lf_Y)


                    ' ****************************************************************************************
                    ' * Total Wages Paid
                    ' ****************************************************************************************
                    ls_Temp = ao_Data.SelectSingleNode("//UIData/SubjectWages").InnerText
                    ' Each amount is right-aligned by subtracting its measured width from 480, so
                    ' every value ends at x 480 plus the data offset. A string measured at 90 wide
                    ' starts at 390.
                    lo_Size = .MeasureString(ls_Temp, lo_Font1)
                    lf_X = lf_OffsetDataX + 480 - lo_Size.Width
                    lf_Y = lf_OffsetDataY + 664 + 1
                    .DrawString(ls_Temp, lo_Font1, lo_Brush, lf_X, lf_Y)

                    ' ****************************************************************************************
                    ' * Excess Wages
                    ' ****************************************************************************************
                    ls_Temp = ao_Data.SelectSingleNode("//UIData/ExcessWages").InnerText
                    ' Amount rows step by 33.3 from y 665: 698.3, 731.6, 764.9 and so on, up to
                    ' 964.7. The ! suffix keeps each literal a Single.
                    lo_Size = .MeasureString(ls_Temp, lo_Font1)
                    lf_X = lf_OffsetDataX + 480 - lo_Size.Width
                    lf_Y = lf_OffsetDataY + 698.3!
                    .DrawString(ls_Temp, lo_Font1, lo_Brush, lf_X, lf_Y)

                    ' ****************************************************************************************
                    ' * Net Taxable Wages
                    ' ****************************************************************************************
                    ls_Temp = ao_Data.SelectSingleNode("//UIData/TaxableWages").InnerText
                    lo_Size = .MeasureString(ls_Temp, lo_Font1)
                    lf_X = lf_OffsetDataX + 480 - lo_Size.Width
                    lf_Y = lf_OffsetDataY + 731.6!
                    .DrawString(ls_Temp, lo_Font1, lo_Brush, lf_X, lf_Y)

                    ' ****************************************************************************************
                    ' * Employer Tax
                    ' ****************************************************************************************
                    ls_Temp = ao_Data.SelectSingleNode("//UIData/TaxDue").InnerText
                    ' The employer tax amount is read from the same UIData group as the wages and
                    ' printed exactly as stored.
                    lo_Size = .MeasureString(ls_Temp, lo_Font1)
                    lf_X = lf_OffsetDataX + 480 - lo_Size.Width
                    lf_Y = lf_OffsetDataY + 764.9!
                    .DrawString(ls_Temp, lo_Font1, lo_Brush, lf_X, lf_Y)

                    ' ****************************************************************************************
                    ' * Employee Tax
                    ' ****************************************************************************************
                    ls_Temp = "0.00"
                    ' The employee tax amount is always the fixed text "0.00", matching the fixed
                    ' employee rate printed above it; it is still measured so it right-aligns like
                    ' the other amounts.
                    lo_Size = .MeasureString(ls_Temp, lo_Font1)
                    lf_X = lf_OffsetDataX + 480 - lo_Size.Width
                    lf_Y = lf_OffsetDataY + 798.2!
                    .DrawString(ls_Temp, lo_Font1, lo_Brush, lf_X, lf_Y)


                    ' ****************************************************************************************
                    ' * Employment Security Assessment
                    ' ****************************************************************************************
                    ls_Temp = ao_Data.SelectSingleNode("//UIData/ESATaxDue").InnerText
                    ' The assessment amount is read from its own element and printed on the row
                    ' following the employee tax.
                    lo_Size = .MeasureString(ls_Temp, lo_Font1)
                    lf_X = lf_OffsetDataX + 480 - lo_Size.Width
                    lf_Y = lf_OffsetDataY + 831.5!
                    .DrawString(ls_Temp, lo_Font1, lo_Brush, lf_X, lf_Y)

                    ' ****************************************************************************************
                    ' * Credit Amount
                    ' ****************************************************************************************
                    ls_Temp = ao_Data.SelectSingleNode("//UIAdjustments/Credit").InnerText
                    ' The credit, net tax, interest, penalty and total rows read from the
                    ' UIAdjustments group rather than UIData, and use the same 480 right edge.
                    lo_Size = .MeasureString(ls_Temp, lo_Font1)
                    lf_X = lf_OffsetDataX + 480 - lo_Size.Width
                    lf_Y = lf_OffsetDataY + 864.8!
                    .DrawString(ls_Temp, lo_Font1, lo_Brush, lf_X, lf_Y)

                    ' ****************************************************************************************
                    ' * Net Tax Due
                    ' ****************************************************************************************
                    ls_Temp = ao_Data.SelectSingleNode("//UIAdjustments/NetTax").InnerText
                    lo_Size = .MeasureString(ls_Temp, lo_Font1)
                    lf_X = lf_OffsetDataX + 480 - lo_Size.Width
                    lf_Y = lf_OffsetDataY + 898.1!
                    .DrawString(ls_Temp, lo_Font1, lo_Brush, lf_X, lf_Y)

                    ' ****************************************************************************************
                    ' * Interest
                    ' ****************************************************************************************
                    ls_Temp = ao_Data.SelectSingleNode("//UIAdjustments/Interest").InnerText
                    lo_Size = .MeasureString(ls_Temp, lo_Font1)
                    lf_X = lf_OffsetDataX + 480 - lo_Size.Width
                    lf_Y = lf_OffsetDataY + 931.4!
                    .DrawString(ls_Temp, lo_Font1, lo_Brush, lf_X, lf_Y)

                    ' ****************************************************************************************
                    ' * Penalty Due
                    ' ****************************************************************************************
                    ls_Temp = ao_Data.SelectSingleNode("//UIAdjustments/Penalty").InnerText
                    lo_Size = .MeasureString(ls_Temp, lo_Font1)
                    lf_X = lf_OffsetDataX + 480 - lo_Size.Width
                    lf_Y = lf_OffsetDataY + 964.7!
                    .DrawString(ls_Temp, lo_Font1, lo_Brush, lf_X, lf_Y)


                    ' ****************************************************************************************
                    ' * Total Amount Paid
                    ' ****************************************************************************************
                    ls_Temp = ao_Data.SelectSingleNode("//UIAdjustments/AmountDue").InnerText
                    ' The total row is placed at y 998, slightly above the 997.9 that the 33.3
                    ' step would give.
                    lo_Size = .MeasureString(ls_Temp, lo_Font1)
                    lf_X = lf_OffsetDataX + 480 - lo_Size.Width
                    lf_Y = lf_OffsetDataY + 998
                    .DrawString(ls_Temp, lo_Font1, lo_Brush, lf_X, lf_Y)

                    ' ****************************************************************************************
                    ' * Number of employees First
                    ' ****************************************************************************************
                    ls_Temp = ao_Data.SelectSingleNode("//NumberOfEmployees/Month1").InnerText
                    ' Employee counts are right-aligned to x 650, with their rows at 895, 928 and
                    ' 961, 33 apart, beside the month captions drawn by the form pass.
                    lo_Size = .MeasureString(ls_Temp, lo_Font1)
                    lf_X = lf_OffsetDataX + 650 - lo_Size.Width
                    lf_Y = lf_OffsetDataY + 895
                    .DrawString(ls_Temp, lo_Font1, lo_Brush, lf_X, lf_Y)

                    ' ****************************************************************************************
                    ' * Number of employees Second
                    ' ****************************************************************************************
                    ls_Temp = ao_Data.SelectSingleNode("//NumberOfEmployees/Month2").InnerText
                    lo_Size = .MeasureString(ls_Temp, lo_Font1)
                    lf_X = lf_OffsetDataX + 650 - lo_Size.Width
                    lf_Y = lf_OffsetDataY + 928
                    .DrawString(ls_Temp, lo_Font1, lo_Brush, lf_X, lf_Y)

                    ' ****************************************************************************************
                    ' * Number of employees Third
                    ' ****************************************************************************************
                    ls_Temp = ao_Data.SelectSingleNode("//NumberOfEmployees/Month3").InnerText
                    lo_Size = .MeasureString(ls_Temp, lo_Font1)
                    lf_X = lf_OffsetDataX + 650 - lo_Size.Width
                    lf_Y = lf_OffsetDataY + 961
                    .DrawString(ls_Temp, lo_Font1, lo_Brush, lf_X, lf_Y)
                    ' Both data-pass fonts are disposed before leaving the data pass.
                    lo_Font1.Dispose()
                    lo_Font2.Dispose()


            End Select
        End With
        ' The pen and brush are released after both passes have run. If the print option matches
        ' neither pass, nothing is drawn and only these two objects are disposed.
        lo_Pen.Dispose()
        lo_Brush.Dispose()
    End Sub
End Class
