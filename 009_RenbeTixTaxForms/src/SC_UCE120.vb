' Prints South Carolina form UCE-120 onto the Graphics surface held by the form control, one page
' per Print call, and reports the form's identity through Description. Page 1 draws the form
' artwork when asked, then the employer header, a Code 39 barcode, the employee rows, totals, the
' payment stub and an OCR scan line, all read by XPath from the report XML. Any other page number
' prints a continuation sheet with the same header and row layout but only that page's employees
' and page total. Artwork is placed from FormOffset and data from DataOffset, and
' SC_UCE120_CheckDigit serves both the barcode and the OCR line.
Imports System.Drawing.Drawing2D
Imports Neodynamic.WinControls.BarcodeProfessional

Public Class SC_UCE120

    ''' <summary>
    ''' Fills a FormInfoType with the form's fixed identity; the function name doubles as the VB
    ''' return variable, so each assignment writes into the value that Return hands back.
    ''' RevisionAlt is copied from Revision, and Sequence and Approval are left as empty strings.
    ''' </summary>
    Public Shared Function Description() As FormSupport.FormInfoType

        Description.Government = "South Carolina"
        Description.Abbreviation = "SC"
        Description.Agency = "South Carolina Employment Security Commission"
        Description.Number = "UCE-120"
        Description.Title = "Employer's Quarterly Contribution and Wage Report"
        Description.Revision = "Rev. 5/94"
        Description.RevisionAlt = Description.Revision
        Description.Sequence = ""
        Description.Approval = ""
        Return Description

    End Function

    ''' <summary>
    ''' Draws one page. ai_Page = 1 selects the main report; any other value selects the
    ''' continuation layout, and both read the employee list under the node named Page followed by
    ''' the page number, e.g. page 3 reads //Page3/Employee. ao_BodyFont is used for every data
    ''' string, while the artwork creates its own Arial fonts. Every XPath here must match a node:
    ''' SelectSingleNode returns Nothing for a missing node and reading InnerText then throws,
    ''' ending the page part-way through.
    ''' </summary>
    Public Shared Sub Print(ByVal ao_Control As FormSupport.FormControlType, _
                            ByVal ao_Data As Xml.XmlDocument, _
                            ByVal ai_Page As Integer, _
                            ByVal ao_BodyFont As Font)

        ' Both X offsets are shifted 5 units left of the configured value, so a caller adjusting
        ' FormOffset.X or DataOffset.X sees that shift on top. Artwork is placed from the
        ' ln_Offset pair and filled-in values from the ln_DataOffset pair, so each can be aligned
        ' against the paper separately.
        Dim ln_OffsetX As Single = 0 + ao_Control.FormOffset.X - 5
        Dim ln_OffsetY As Single = 0 + ao_Control.FormOffset.Y
        Dim ln_DataOffsetX As Single = 0 + ao_Control.DataOffset.X - 5
        Dim ln_DataOffsetY As Single = 0 + ao_Control.DataOffset.Y
        Dim lo_PenBlack As New Pen(Color.Black)
        ' The dotted pen is used only for the tear line between the wage report and the payment
        ' stub.
        Dim lo_PenBlackDotted As New Pen(Color.Black)
        ' Counts rows drawn on the current page, not the report's employee total; it drives each
        ' row's vertical position and is reset before each employee loop.
        Dim ln_EmployeeCount As Integer

        lo_PenBlackDotted.DashStyle = Drawing2D.DashStyle.Dot
        Dim lo_Brush As Brush = New SolidBrush(Color.Black)
        Dim ln_LineHeight As Single
        Dim ln_LeftX As Single
        Dim ln_LineY As Single
        Dim lo_AMBData As RenbeTix.Support.cAddress
        Dim li_Index As Integer

        Dim ls_TAX_DEP As String
        Dim ls_AcctNo As String
        ' Holds the report period end date while the header, barcode and stub are drawn, but the
        ' OCR-line code later reuses it for the establish and accomplish dates, so anything
        ' needing the quarter end must run before that point.
        Dim ldt_QuarterEndDate As Date

        Dim ln_Amt As Decimal
        Dim ls_Amt As String
        Dim ls_Quarter As String
        Dim ls_TextTotals As String
        Dim ls_Text As String

        Dim lo_EmpNode As Xml.XmlNode
        Dim lo_Nodes As Xml.XmlNodeList
        Dim lo_PageNode As Xml.XmlNode
        ' Replaced for each label style; each replacement disposes the previous Font before
        ' creating the next, and whichever one is current is disposed at the end of Print.
        Dim lo_Font As Font

        ' Same object as ao_Control.Surface; calls through either name, including the rotation
        ' below, act on one Graphics, which the caller owns and which is not disposed here.
        Dim lo_GraphicsContext As Graphics = ao_Control.Surface

        ' Page 1 runs three Select blocks in order: form artwork only for FormAndData, full data
        ' for FormAndData or DataWithLabel, and a reduced data set at slightly shifted positions
        ' for DataOnly. Any PrintOption value outside these cases leaves page 1 blank.
        If ai_Page = 1 Then

            ' FormAndData reproduces the form itself: static labels, rules and the payment stub
            ' layout, each at a fixed distance from the form offset.
            Select Case ao_Control.PrintOption
                Case FormSupport.PrintOption.FormAndData

                    ' Each label group disposes the previous Font before allocating the next, so
                    ' only one Font is alive at a time; keep this pairing when adding labels,
                    ' since an undisposed Font holds native resources until it is finalized.
                    If lo_Font IsNot Nothing Then lo_Font.Dispose()
                    lo_Font = New System.Drawing.Font("Arial", 6.5, FontStyle.Bold)
                    ln_LeftX = ln_OffsetX + 300
                    ln_LineY = ln_OffsetY + 0
                    lo_GraphicsContext.DrawString("SOUTH CAROLINA EMPLOYMENT SECURITY COMMISSION", lo_Font, lo_Brush, ln_LeftX, ln_LineY)

                    ln_LeftX = ln_OffsetX + 340
                    ln_LineY = ln_OffsetY + 10
                    lo_GraphicsContext.DrawString("P.O. BOX 7103       COLUMBIA, SC 29202", lo_Font, lo_Brush, ln_LeftX, ln_LineY)

                    If lo_Font IsNot Nothing Then lo_Font.Dispose()
                    lo_Font = New System.Drawing.Font("Arial", 7, FontStyle.Bold)
                    ln_LeftX = ln_OffsetX + 55
                    ln_LineY = ln_OffsetY + 13
                    lo_GraphicsContext.DrawString("FORM UCE-120", lo_Font, lo_Brush, ln_LeftX, ln_LineY)

                    ln_LeftX = ln_OffsetX + 55
                    ln_LineY = ln_OffsetY + 23
                    lo_GraphicsContext.DrawString("REV. 5/94", lo_Font, lo_Brush, ln_LeftX, ln_LineY)

                    If lo_Font IsNot Nothing Then lo_Font.Dispose()
                    lo_Font = New System.Drawing.Font("Arial", 8.7, FontStyle.Bold)
                    ln_LeftX = ln_OffsetX + 235
                    ln_LineY = ln_OffsetY + 25
                    lo_GraphicsContext.DrawString("EMPLOYER QUARTERLY CONTRIBUTION AND WAGE REPORTS", lo_Font, lo_Brush, ln_LeftX, ln_LineY)

                    If lo_Font IsNot Nothing Then lo_Font.Dispose()
                    lo_Font = New System.Drawing.Font("Arial", 8.6, FontStyle.Bold)
                    ' Header labels sit at form Y 74, and their values are drawn at data Y 99, so
                    ' with equal offsets each value lands 25 units below its label.
                    ln_LeftX = ln_OffsetX + 162
                    ln_LineY = ln_OffsetY + 74
                    lo_GraphicsContext.DrawString("1. EMPLOYER NAME", lo_Font, lo_Brush, ln_LeftX, ln_LineY)

                    ln_LeftX = ln_OffsetX + 460
                    ln_LineY = ln_OffsetY + 74
                    lo_GraphicsContext.DrawString("2. ACCOUNT NUMBER", lo_Font, lo_Brush, ln_LeftX, ln_LineY)

                    ln_LeftX = ln_OffsetX + 655
                    ln_LineY = ln_OffsetY + 74
                    lo_GraphicsContext.DrawString("3. QUARTER ENDING DATE", lo_Font, lo_Brush, ln_LeftX, ln_LineY)

                    If lo_Font IsNot Nothing Then lo_Font.Dispose()
                    lo_Font = New System.Drawing.Font("Arial", 7.3, FontStyle.Bold)
                    ' Box 4 and box 5 labels; the counts under them come from //GrandTotals/Pages
                    ' and //GrandTotals/EmployeeCount, drawn at data Y 150.
                    ln_LeftX = ln_OffsetX + 478
                    ln_LineY = ln_OffsetY + 122
                    lo_GraphicsContext.DrawString("4. TOTAL NO. PAGES", lo_Font, lo_Brush, ln_LeftX, ln_LineY)

                    If lo_Font IsNot Nothing Then lo_Font.Dispose()
                    lo_Font = New System.Drawing.Font("Arial", 5.2, FontStyle.Bold)
                    ln_LeftX = ln_OffsetX + 476
                    ln_LineY = ln_OffsetY + 131
                    lo_GraphicsContext.DrawString("(Including Continuation Sheets)", lo_Font, lo_Brush, ln_LeftX, ln_LineY)

                    If lo_Font IsNot Nothing Then lo_Font.Dispose()
                    lo_Font = New System.Drawing.Font("Arial", 7.8, FontStyle.Bold)
                    ln_LeftX = ln_OffsetX + 655
                    ln_LineY = ln_OffsetY + 124
                    lo_GraphicsContext.DrawString("5. TOTAL NO. OF EMPLOYEES", lo_Font, lo_Brush, ln_LeftX, ln_LineY)

                    If lo_Font IsNot Nothing Then lo_Font.Dispose()
                    lo_Font = New System.Drawing.Font("Arial", 7.4, FontStyle.Bold)
                    ' Column headings for the employee rows at Y 185 to 190; the first data row is
                    ' drawn at data Y 218, just below them.
                    ln_LeftX = ln_OffsetX + 50
                    ln_LineY = ln_OffsetY + 185
                    lo_GraphicsContext.DrawString("6. EMPLOYEE'S SOCIAL SECURITY NUMBER", lo_Font, lo_Brush, ln_LeftX, ln_LineY)

                    If lo_Font IsNot Nothing Then lo_Font.Dispose()
                    lo_Font = New System.Drawing.Font("Arial", 7.8, FontStyle.Bold)
                    ln_LeftX = ln_OffsetX + 367
                    ln_LineY = ln_OffsetY + 190
                    lo_GraphicsContext.DrawString("7. NAME: FIRST, MIDDLE INITIAL, LAST", lo_Font, lo_Brush, ln_LeftX, ln_LineY)

                    ln_LeftX = ln_OffsetX + 693
                    ln_LineY = ln_OffsetY + 190
                    lo_GraphicsContext.DrawString("8. TOTAL WAGES", lo_Font, lo_Brush, ln_LeftX, ln_LineY)

                    If lo_Font IsNot Nothing Then lo_Font.Dispose()
                    lo_Font = New System.Drawing.Font("Arial", 7.8, FontStyle.Bold)
                    ' Items 9 to 11 sit beneath the employee rows; items 9 and 10 share the
                    ' right-aligned wage column that ends at data X 790, item 11 ends at data X
                    ' 420.
                    ln_LeftX = ln_OffsetX + 50
                    ln_LineY = ln_OffsetY + 599
                    lo_GraphicsContext.DrawString("11. EXCESS WAGES PAID THIS QUARTER", lo_Font, lo_Brush, ln_LeftX, ln_LineY)

                    ln_LeftX = ln_OffsetX + 457
                    ln_LineY = ln_OffsetY + 587
                    lo_GraphicsContext.DrawString("9. TOTAL WAGES THIS PAGE", lo_Font, lo_Brush, ln_LeftX, ln_LineY)

                    ln_LeftX = ln_OffsetX + 452
                    ln_LineY = ln_OffsetY + 619
                    lo_GraphicsContext.DrawString("10. TOTAL WAGES THIS REPORT", lo_Font, lo_Brush, ln_LeftX, ln_LineY)

                    '.-----------CUT-----------
                    ln_LeftX = ln_OffsetX + 0
                    ' Dotted rule 850 units long from the form's left offset, separating the
                    ' payment stub below from the wage report above.
                    ln_LineY = ln_OffsetY + 660
                    lo_GraphicsContext.DrawLine(lo_PenBlackDotted, ln_LeftX, ln_LineY, ln_LeftX + 850, ln_LineY)
                    If lo_Font IsNot Nothing Then lo_Font.Dispose()
                    lo_Font = New System.Drawing.Font("Arial", 7, FontStyle.Bold)
                    ln_LeftX = ln_OffsetX + 400
                    ln_LineY = ln_OffsetY + 662
                    lo_GraphicsContext.DrawString("Cut", lo_Font, lo_Brush, ln_LeftX, ln_LineY)

                    If lo_Font IsNot Nothing Then lo_Font.Dispose()
                    lo_Font = New System.Drawing.Font("Arial", 6.5, FontStyle.Bold)
                    ' Everything from here to the end of the artwork belongs to the separate
                    ' UCE-101 payment coupon below the cut line.
                    ln_LeftX = ln_OffsetX + 41
                    ln_LineY = ln_OffsetY + 672
                    lo_GraphicsContext.DrawString("FORM UCE-101", lo_Font, lo_Brush, ln_LeftX, ln_LineY)

                    If lo_Font IsNot Nothing Then lo_Font.Dispose()
                    lo_Font = New System.Drawing.Font("Arial", 6.5, FontStyle.Regular)
                    ln_LeftX = ln_OffsetX + 41
                    ln_LineY = ln_OffsetY + 682
                    lo_GraphicsContext.DrawString("Name, Address", lo_Font, lo_Brush, ln_LeftX, ln_LineY)

                    If lo_Font IsNot Nothing Then lo_Font.Dispose()
                    lo_Font = New System.Drawing.Font("Arial", 6.3, FontStyle.Regular)
                    ln_LeftX = ln_OffsetX + 368
                    ln_LineY = ln_OffsetY + 685
                    lo_GraphicsContext.DrawString("SCESC ACCT. NO.", lo_Font, lo_Brush, ln_LeftX, ln_LineY)

                    ln_LeftX = ln_OffsetX + 490
                    ln_LineY = ln_OffsetY + 685
                    lo_GraphicsContext.DrawString("QUARTER ENDING DATE", lo_Font, lo_Brush, ln_LeftX, ln_LineY)

                    ln_LeftX = ln_OffsetX + 657
                    ln_LineY = ln_OffsetY + 685
                    lo_GraphicsContext.DrawString("CURRENT F.E.I.N.", lo_Font, lo_Brush, ln_LeftX, ln_LineY)

                    If lo_Font IsNot Nothing Then lo_Font.Dispose()
                    ' The large font serves only the sideways ATTACH CHECK HERE legend drawn next.
                    lo_Font = New System.Drawing.Font("Arial", 14, FontStyle.Bold)

                    ' Rotating by -90 degrees maps a point (x', y') in the rotated frame to (y',
                    ' -x') in the unrotated one. With x' = -OffsetY - 985 and y' = OffsetX + 20,
                    ' the text starts at (OffsetX + 20, OffsetY + 985) and reads bottom to top
                    ' along the left edge of the stub.
                    ao_Control.Surface.RotateTransform(-90)
                    ln_LeftX = -ln_OffsetY - 985
                    ln_LineY = ln_OffsetX + 20
                    lo_GraphicsContext.DrawString("ATTACH CHECK HERE", lo_Font, lo_Brush, ln_LeftX, ln_LineY)

                    ' Undoes the rotation so every later draw call is upright again; the two
                    ' RotateTransform calls must stay paired, or the caller gets the surface back
                    ' rotated.
                    ao_Control.Surface.RotateTransform(90)
                    'Box 1
                    If lo_Font IsNot Nothing Then lo_Font.Dispose()
                    ' The worker counts for these three months are drawn right-aligned so each
                    ' ends at the right end of its MONTH label, at data X 240, 290 and 340.
                    lo_Font = New System.Drawing.Font("Arial", 6.5, FontStyle.Regular)
                    ln_LeftX = ln_OffsetX + 43
                    ln_LineY = ln_OffsetY + 868
                    lo_GraphicsContext.DrawString("1.", lo_Font, lo_Brush, ln_LeftX, ln_LineY)

                    ln_LeftX = ln_OffsetX + 53
                    ln_LineY = ln_OffsetY + 868
                    lo_GraphicsContext.DrawString("Number of covered workers who", lo_Font, lo_Brush, ln_LeftX, ln_LineY)

                    ln_LeftX = ln_OffsetX + 53
                    ln_LineY = ln_OffsetY + 879
                    lo_GraphicsContext.DrawString("worked during or received pay for", lo_Font, lo_Brush, ln_LeftX, ln_LineY)

                    ln_LeftX = ln_OffsetX + 53
                    ln_LineY = ln_OffsetY + 890
                    lo_GraphicsContext.DrawString("the payroll period which includes", lo_Font, lo_Brush, ln_LeftX, ln_LineY)

                    ln_LeftX = ln_OffsetX + 53
                    ln_LineY = ln_OffsetY + 901
                    lo_GraphicsContext.DrawString("the 12th of the month.", lo_Font, lo_Brush, ln_LeftX, ln_LineY)

                    ln_LeftX = ln_OffsetX + 200
                    ln_LineY = ln_OffsetY + 901
                    lo_GraphicsContext.DrawString("MONTH 1", lo_Font, lo_Brush, ln_LeftX, ln_LineY)

                    ln_LeftX = ln_OffsetX + 250
                    ln_LineY = ln_OffsetY + 901
                    lo_GraphicsContext.DrawString("MONTH 2", lo_Font, lo_Brush, ln_LeftX, ln_LineY)

                    ln_LeftX = ln_OffsetX + 300
                    ln_LineY = ln_OffsetY + 901
                    lo_GraphicsContext.DrawString("MONTH 3", lo_Font, lo_Brush, ln_LeftX, ln_LineY)

                    If lo_Font IsNot Nothing Then lo_Font.Dispose()
                    lo_Font = New System.Drawing.Font("Arial", 6.3, FontStyle.Regular)
                    ln_LeftX = ln_OffsetX + 40
                    ln_LineY = ln_OffsetY + 947
                    ' Signature rule from X 40 to 345, which is also where the left half of the
                    ' stub ends and the column of boxes 2 to 7 starts at 355.
                    lo_GraphicsContext.DrawLine(lo_PenBlack, ln_LeftX, ln_LineY, ln_LeftX + 305, ln_LineY)

                    ln_LeftX = ln_OffsetX + 43
                    ln_LineY = ln_OffsetY + 948
                    lo_GraphicsContext.DrawString("SIGNATURE", lo_Font, lo_Brush, ln_LeftX, ln_LineY)

                    ln_LeftX = ln_OffsetX + 278
                    ln_LineY = ln_OffsetY + 948
                    lo_GraphicsContext.DrawString("DATE", lo_Font, lo_Brush, ln_LeftX, ln_LineY)

                    If lo_Font IsNot Nothing Then lo_Font.Dispose()
                    lo_Font = New System.Drawing.Font("Arial", 6.1, FontStyle.Regular)
                    ln_LeftX = ln_OffsetX + 43
                    ln_LineY = ln_OffsetY + 971
                    lo_GraphicsContext.DrawString("PREPARER'S TELEPHONE NUMBER", lo_Font, lo_Brush, ln_LeftX, ln_LineY)

                    ' Short rule from X 195 to 345 for the preparer's telephone; the number itself
                    ' is drawn at data X 200, Y 962, just above it.
                    ln_LeftX = ln_OffsetX + 195
                    ln_LineY = ln_OffsetY + 980
                    lo_GraphicsContext.DrawLine(lo_PenBlack, ln_LeftX, ln_LineY, ln_LeftX + 150, ln_LineY)

                    ln_LeftX = ln_OffsetX + 43
                    ln_LineY = ln_OffsetY + 988
                    lo_GraphicsContext.DrawString("EMPLOYER'S CERTIFICATION: I CERTIFYTHAT THE INFORMATION CON-", lo_Font, lo_Brush, ln_LeftX, ln_LineY)

                    ln_LeftX = ln_OffsetX + 43
                    ln_LineY = ln_OffsetY + 998
                    lo_GraphicsContext.DrawString("TAINED IN THIS REPORT AND ANY SUBSEQUENT PAGES ATTACHED IS", lo_Font, lo_Brush, ln_LeftX, ln_LineY)

                    ln_LeftX = ln_OffsetX + 43
                    ln_LineY = ln_OffsetY + 1008
                    lo_GraphicsContext.DrawString("TRUE AND CORRECT AND NO PART OF THE TAX WAS OR IS TO BE", lo_Font, lo_Brush, ln_LeftX, ln_LineY)

                    ln_LeftX = ln_OffsetX + 43
                    ln_LineY = ln_OffsetY + 1018
                    lo_GraphicsContext.DrawString("DEDUCTED FROM THE EMPLOYEE'S WAGES.", lo_Font, lo_Brush, ln_LeftX, ln_LineY)

                    'Box 2
                    If lo_Font IsNot Nothing Then lo_Font.Dispose()
                    lo_Font = New System.Drawing.Font("Arial", 6.1, FontStyle.Regular)
                    ' Boxes 2 to 7 fill the right half of the stub; their amounts are
                    ' right-anchored at data X 828, and the two rate figures are printed at data X
                    ' 450 beside the ITEM 2C TIMES- labels.
                    ln_LeftX = ln_OffsetX + 355
                    ln_LineY = ln_OffsetY + 739
                    lo_GraphicsContext.DrawString("2.", lo_Font, lo_Brush, ln_LeftX, ln_LineY)

                    ln_LeftX = ln_OffsetX + 365
                    ln_LineY = ln_OffsetY + 739
                    lo_GraphicsContext.DrawString("A.", lo_Font, lo_Brush, ln_LeftX, ln_LineY)

                    ln_LeftX = ln_OffsetX + 375
                    ln_LineY = ln_OffsetY + 739
                    lo_GraphicsContext.DrawString("TOTAL WAGES PAID THIS QUARTER", lo_Font, lo_Brush, ln_LeftX, ln_LineY)

                    ln_LeftX = ln_OffsetX + 365
                    ln_LineY = ln_OffsetY + 767
                    lo_GraphicsContext.DrawString("B.", lo_Font, lo_Brush, ln_LeftX, ln_LineY)

                    ln_LeftX = ln_OffsetX + 375
                    ln_LineY = ln_OffsetY + 767
                    lo_GraphicsContext.DrawString("LESS: EXCESS OVER $7,000", lo_Font, lo_Brush, ln_LeftX, ln_LineY)

                    ln_LeftX = ln_OffsetX + 375
                    ln_LineY = ln_OffsetY + 777
                    lo_GraphicsContext.DrawString("(SEE ITEM 2B ON INSTRUCTIONS)", lo_Font, lo_Brush, ln_LeftX, ln_LineY)

                    ln_LeftX = ln_OffsetX + 365
                    ln_LineY = ln_OffsetY + 800
                    lo_GraphicsContext.DrawString("C.", lo_Font, lo_Brush, ln_LeftX, ln_LineY)

                    ln_LeftX = ln_OffsetX + 375
                    ln_LineY = ln_OffsetY + 800
                    lo_GraphicsContext.DrawString("NET TAXABLE WAGES", lo_Font, lo_Brush, ln_LeftX, ln_LineY)

                    ln_LeftX = ln_OffsetX + 375
                    ln_LineY = ln_OffsetY + 810
                    lo_GraphicsContext.DrawString("(ITEM 2A MINUS 2B)", lo_Font, lo_Brush, ln_LeftX, ln_LineY)

                    'Box 3
                    ln_LeftX = ln_OffsetX + 355
                    ln_LineY = ln_OffsetY + 833
                    lo_GraphicsContext.DrawString("3.", lo_Font, lo_Brush, ln_LeftX, ln_LineY)

                    ln_LeftX = ln_OffsetX + 365
                    ln_LineY = ln_OffsetY + 833
                    lo_GraphicsContext.DrawString("A.", lo_Font, lo_Brush, ln_LeftX, ln_LineY)

                    ln_LeftX = ln_OffsetX + 375
                    ln_LineY = ln_OffsetY + 833
                    lo_GraphicsContext.DrawString("TOTAL CONTRIBUTIONS DUE", lo_Font, lo_Brush, ln_LeftX, ln_LineY)

                    ' The rate that completes this line is filled in from //UIData/Rate in the
                    ' data section, at data Y 843.
                    ln_LeftX = ln_OffsetX + 375
                    ln_LineY = ln_OffsetY + 843
                    lo_GraphicsContext.DrawString("ITEM 2C TIMES-", lo_Font, lo_Brush, ln_LeftX, ln_LineY)

                    ln_LeftX = ln_OffsetX + 365
                    ln_LineY = ln_OffsetY + 866
                    lo_GraphicsContext.DrawString("B.", lo_Font, lo_Brush, ln_LeftX, ln_LineY)

                    ln_LeftX = ln_OffsetX + 375
                    ln_LineY = ln_OffsetY + 866
                    lo_GraphicsContext.DrawString("CONTINGENCY ASSESSMENT DUE", lo_Font, lo_Brush, ln_LeftX, ln_LineY)

                    ' Completed from //UIData/CARate, printed beside this label at data Y 876.
                    ln_LeftX = ln_OffsetX + 375
                    ln_LineY = ln_OffsetY + 876
                    lo_GraphicsContext.DrawString("ITEM 2C TIMES-", lo_Font, lo_Brush, ln_LeftX, ln_LineY)

                    'Box 4
                    ln_LeftX = ln_OffsetX + 355
                    ln_LineY = ln_OffsetY + 905
                    lo_GraphicsContext.DrawString("4.", lo_Font, lo_Brush, ln_LeftX, ln_LineY)

                    ln_LeftX = ln_OffsetX + 365
                    ln_LineY = ln_OffsetY + 905
                    lo_GraphicsContext.DrawString("INTEREST DUE", lo_Font, lo_Brush, ln_LeftX, ln_LineY)

                    'Box 5
                    ln_LeftX = ln_OffsetX + 355
                    ln_LineY = ln_OffsetY + 938
                    lo_GraphicsContext.DrawString("5.", lo_Font, lo_Brush, ln_LeftX, ln_LineY)

                    ln_LeftX = ln_OffsetX + 365
                    ln_LineY = ln_OffsetY + 938
                    lo_GraphicsContext.DrawString("PENALTY DUE", lo_Font, lo_Brush, ln_LeftX, ln_LineY)

                    'Box 6
                    ln_LeftX = ln_OffsetX + 355
                    ln_LineY = ln_OffsetY + 967
                    lo_GraphicsContext.DrawString("6.", lo_Font, lo_Brush, ln_LeftX, ln_LineY)

                    ln_LeftX = ln_OffsetX + 365
                    ln_LineY = ln_OffsetY + 967
                    lo_GraphicsContext.DrawString("LESS OUTSTANDING CREDIT OF", lo_Font, lo_Brush, ln_LeftX, ln_LineY)

                    ' Only the static dollar prefix; the credit amount itself is drawn at the
                    ' box's right edge from //UIAdjustments/Credit.
                    ln_LeftX = ln_OffsetX + 365
                    ln_LineY = ln_OffsetY + 977
                    lo_GraphicsContext.DrawString("$", lo_Font, lo_Brush, ln_LeftX, ln_LineY)

                    'Box 7
                    ln_LeftX = ln_OffsetX + 355
                    ln_LineY = ln_OffsetY + 1000
                    lo_GraphicsContext.DrawString("7.", lo_Font, lo_Brush, ln_LeftX, ln_LineY)

                    ln_LeftX = ln_OffsetX + 365
                    ln_LineY = ln_OffsetY + 1000
                    lo_GraphicsContext.DrawString("TOTAL AMOUNT DUE THIS QUARTER", lo_Font, lo_Brush, ln_LeftX, ln_LineY)

                    ln_LeftX = ln_OffsetX + 365
                    ln_LineY = ln_OffsetY + 1010
                    lo_GraphicsContext.DrawString("MAKE REMITTANCE PAYABLE TO: SCESC", lo_Font, lo_Brush, ln_LeftX, ln_LineY)

            End Select

            ' Second block: the filled-in values. FormAndData and DataWithLabel share exactly the
            ' same positions, so the values land in the same places whether or not the artwork
            ' block above ran.
            Select Case ao_Control.PrintOption
                Case FormSupport.PrintOption.FormAndData, FormSupport.PrintOption.DataWithLabel

                    '1. EMPLOYER NAME
                    ln_LeftX = ln_DataOffsetX + 60
                    ln_LineY = ln_DataOffsetY + 99
                    ' The employer name is uppercased here, and the same lookup is repeated for
                    ' the stub's name line further down.
                    ls_Text = ao_Data.SelectSingleNode("//CompanyIdentification/Company").InnerText.ToUpper
                    lo_GraphicsContext.DrawString(ls_Text, ao_BodyFont, lo_Brush, ln_LeftX, ln_LineY)

                    '2. ACCOUNT NUMBER
                    ls_TAX_DEP = ao_Data.SelectSingleNode("//CompanyIdentification/StateAccountUI").InnerText
                    ln_LeftX = ln_DataOffsetX + 495
                    ln_LineY = ln_DataOffsetY + 99
                    lo_GraphicsContext.DrawString(ls_TAX_DEP, ao_BodyFont, lo_Brush, ln_LeftX, ln_LineY)

                    '3. QUARTER ENDING DATE
                    ldt_QuarterEndDate = CDate(ao_Data.SelectSingleNode("//ReportPeriod/EndDate").InnerText)
                    ls_Text = Format(ldt_QuarterEndDate, "MM/dd/yyyy")
                    ln_LeftX = ln_DataOffsetX + 695
                    ln_LineY = ln_DataOffsetY + 99
                    lo_GraphicsContext.DrawString(ls_Text, ao_BodyFont, lo_Brush, ln_LeftX, ln_LineY)

                    'Barcode: Account#, Quarter End Date, Form Code, Check Digit
                    ln_LeftX = ln_DataOffsetX + 48
                    ln_LineY = ln_DataOffsetY + 130
                    ls_TextTotals = ""
                    ls_Text = ls_TAX_DEP
                    If ls_Text.Length > 6 Then   'max allowed
                        ls_Text = ls_Text.Substring(0, 6)
                    End If
                    ls_TextTotals &= ls_Text
                    ls_TextTotals &= Format(ldt_QuarterEndDate, "MMddyy")
                    ls_TextTotals &= "120"
                    ' The check digit is computed over every character appended before it, with
                    ' the weights 2, 4, 8, 16, 32, 64, 2, 4 and so on applied to the digits in
                    ' order.
                    ls_TextTotals &= SC_UCE120_CheckDigit(ls_TextTotals)

                    ' A new barcode object is built per page and disposed right after drawing.
                    ' AddChecksum is off so the library adds no checksum character of its own
                    ' after the payload's check digit, and DisplayCode is off so no readable text
                    ' is printed under the bars.
                    Dim lo_BC As New BarcodeProfessional
                    lo_BC.Text = ""
                    lo_BC.Code = ls_TextTotals
                    lo_BC.Symbology = Symbology.Code39
                    lo_BC.DisplayCode = False
                    lo_BC.BarHeight = 18
                    lo_BC.AddChecksum = False
                    lo_BC.AutoSize = True
                    ' Drawn on the same surface with its top-left at data point (48, 130), between
                    ' the header values at Y 99 and the page and employee counts at Y 150.
                    lo_BC.DrawOnCanvas(ao_Control.Surface, New PointF(ln_LeftX, ln_LineY), 1.4)
                    lo_BC.Dispose()

                    ' Pages and EmployeeCount come from GrandTotals, so page 1 shows report-wide
                    ' counts rather than anything counted from the Page1 node.
                    ls_Text = ao_Data.SelectSingleNode("//GrandTotals/Pages").InnerText.ToUpper
                    ln_LeftX = ln_DataOffsetX + 515
                    ln_LineY = ln_DataOffsetY + 150
                    lo_GraphicsContext.DrawString(ls_Text, ao_BodyFont, lo_Brush, ln_LeftX, ln_LineY)

                    ls_Text = ao_Data.SelectSingleNode("//GrandTotals/EmployeeCount").InnerText.ToUpper
                    ln_LeftX = ln_DataOffsetX + 710
                    ln_LineY = ln_DataOffsetY + 150
                    lo_GraphicsContext.DrawString(ls_Text, ao_BodyFont, lo_Brush, ln_LeftX, ln_LineY)

                    ' Only this page's node is read for the rows, e.g. page 1 reads
                    ' //Page1/Employee; a missing Page1 node leaves lo_PageNode as Nothing and the
                    ' SelectNodes call throws.
                    lo_PageNode = ao_Data.SelectSingleNode("//Page" & ai_Page)
                    ln_EmployeeCount = 0
                    lo_Nodes = lo_PageNode.SelectNodes("Employee")

                    ' Rows step down 33.3 units from data Y 218: row 0 at 218, row 1 at 251.3, row
                    ' 2 at 284.6. The loop has no row limit, and row index 11 would start at
                    ' 584.3, level with item 9 at 585, so the split of employees into PageN nodes
                    ' decides whether the rows stay clear of the totals.
                    For Each lo_EmpNode In lo_Nodes
                        'Structure detail
                        ln_LineY = ln_DataOffsetY + 218 + (ln_EmployeeCount * 33.3F)
                        '6. EMPLOYEE'S SOCIAL SECURITY NUM
                        ls_Text = lo_EmpNode.SelectSingleNode("SSAN").InnerText
                        ' Hyphens in the SSN become spaces, so NNN-NN-NNNN prints as NNN NN NNNN
                        ' with the groups still apart.
                        ls_Text = ls_Text.Replace("-", " ")
                        ln_LeftX = ln_DataOffsetX + 90
                        lo_GraphicsContext.DrawString(ls_Text, ao_BodyFont, lo_Brush, ln_LeftX, ln_LineY)

                        'Build Name
                        '7. NAME: FIRST, MIDDLE INITIAL, LAST
                        ls_Text = lo_EmpNode.SelectSingleNode("MiddleName").InnerText.ToUpper
                        ' Only the first letter of the middle name is kept; with an empty middle
                        ' name the result is the first name, two spaces and the last name, because
                        ' both separating spaces are still added.
                        If ls_Text.Length > 0 Then ls_Text = ls_Text.Substring(0, 1)
                        ls_Text = lo_EmpNode.SelectSingleNode("FirstName").InnerText.ToUpper & " " & ls_Text
                        ls_Text &= " " & lo_EmpNode.SelectSingleNode("LastName").InnerText.ToUpper
                        ln_LeftX = ln_DataOffsetX + 310
                        lo_GraphicsContext.DrawString(ls_Text, ao_BodyFont, lo_Brush, ln_LeftX, ln_LineY)

                        '8. TOTAL WAGES
                        ls_Text = lo_EmpNode.SelectSingleNode("UIWages").InnerText
                        ' Right alignment subtracts the measured text width from the column's
                        ' right edge: a 40-unit-wide amount starts at data X 750 and ends at 790.
                        ' The wage text is printed exactly as stored.
                        ln_LeftX = ln_DataOffsetX + 790
                        ' Right Justified
                        ln_LeftX -= ao_Control.Surface.MeasureString(ls_Text, ao_BodyFont).Width
                        lo_GraphicsContext.DrawString(ls_Text, ao_BodyFont, lo_Brush, ln_LeftX, ln_LineY)

                        ln_EmployeeCount += 1
                    Next

                    '11. EXCESS WAGES PAID THIS QUARTER
                    ls_Text = ao_Data.SelectSingleNode("//UIData/ExcessWages").InnerText.ToUpper
                    ' Excess wages are printed twice: here right-aligned at data X 420 as item 11,
                    ' and again in stub item 2B with the decimal point removed.
                    ln_LeftX = ln_DataOffsetX + 420
                    ' Right Justified
                    ln_LeftX -= ao_Control.Surface.MeasureString(ls_Text, ao_BodyFont).Width
                    ln_LineY = ln_DataOffsetY + 620
                    lo_GraphicsContext.DrawString(ls_Text, ao_BodyFont, lo_Brush, ln_LeftX, ln_LineY)

                    '9. TOTAL WAGES THIS PAGE
                    ls_Text = lo_PageNode.SelectSingleNode("UIWages").InnerText.ToUpper
                    ' The page total is read from the current PageN node's own UIWages, whereas
                    ' item 10 below is read from GrandTotals.
                    ln_LeftX = ln_DataOffsetX + 790
                    ' Right Justified
                    ln_LeftX -= ao_Control.Surface.MeasureString(ls_Text, ao_BodyFont).Width
                    ln_LineY = ln_DataOffsetY + 585
                    lo_GraphicsContext.DrawString(ls_Text, ao_BodyFont, lo_Brush, ln_LeftX, ln_LineY)

                    '10. TOTAL WAGES THIS REPORT
                    ls_Text = ao_Data.SelectSingleNode("//GrandTotals/UIWages").InnerText.ToUpper
                    ln_LeftX = ln_DataOffsetX + 790
                    ' Right Justified
                    ln_LeftX -= ao_Control.Surface.MeasureString(ls_Text, ao_BodyFont).Width
                    ln_LineY = ln_DataOffsetY + 618
                    lo_GraphicsContext.DrawString(ls_Text, ao_BodyFont, lo_Brush, ln_LeftX, ln_LineY)

                    ' The height of the body font, measured from a single character, sets the
                    ' spacing of the stub's address lines.
                    ln_LineHeight = ao_Control.Surface.MeasureString("X", ao_BodyFont).Height

                    ' Stub name and address block: the company name sits at data Y 705 and each
                    ' address line follows one line height lower.
                    ln_LeftX = ln_DataOffsetX + 53
                    ln_LineY = ln_DataOffsetY + 705

                    ls_Text = ao_Data.SelectSingleNode("//CompanyIdentification/Company").InnerText.ToUpper
                    lo_GraphicsContext.DrawString(ls_Text, ao_BodyFont, lo_Brush, ln_LeftX, ln_LineY)

                    ' The address parts are handed to a cAddress object, and its Lines array
                    ' supplies the text drawn below; how the parts become lines is decided by that
                    ' class.
                    lo_AMBData = New RenbeTix.Support.cAddress
                    lo_AMBData.Street1 = ao_Data.SelectSingleNode("//CompanyIdentification/Street1").InnerText.ToUpper
                    lo_AMBData.Street2 = ao_Data.SelectSingleNode("//CompanyIdentification/Street2").InnerText.ToUpper
                    lo_AMBData.City = ao_Data.SelectSingleNode("//CompanyIdentification/City").InnerText.ToUpper
                    lo_AMBData.State = ao_Data.SelectSingleNode("//CompanyIdentification/State").InnerText.ToUpper
                    lo_AMBData.PostalCode = ao_Data.SelectSingleNode("//CompanyIdentification/PostalCode").InnerText.ToUpper

                    ' Line i is drawn at 705 + (i + 1) times the line height, so with a 12-unit
                    ' height the first address line sits at 717 and the second at 729. An empty
                    ' Lines array has an upper bound of -1, so the loop then draws nothing.
                    For li_Index = 0 To lo_AMBData.Lines.GetUpperBound(0)
                        ln_LeftX = ln_DataOffsetX + 53
                        ln_LineY = ln_DataOffsetY + 705 + ln_LineHeight + li_Index * ln_LineHeight
                        lo_GraphicsContext.DrawString(lo_AMBData.Lines(li_Index), ao_BodyFont, lo_Brush, ln_LeftX, ln_LineY)
                    Next

                    ' The stub's account number is printed in full, unlike the 6-character slice
                    ' used by the barcode and the OCR line.
                    ln_LeftX = ln_DataOffsetX + 370
                    ln_LineY = ln_DataOffsetY + 706
                    lo_GraphicsContext.DrawString(ls_TAX_DEP, ao_BodyFont, lo_Brush, ln_LeftX, ln_LineY)

                    ls_Text = Format(ldt_QuarterEndDate, "MM/dd/yyyy")
                    ln_LeftX = ln_DataOffsetX + 500
                    ln_LineY = ln_DataOffsetY + 706
                    lo_GraphicsContext.DrawString(ls_Text, ao_BodyFont, lo_Brush, ln_LeftX, ln_LineY)

                    ' The FEIN is printed exactly as stored, with no reformatting or case change.
                    ls_Text = ao_Data.SelectSingleNode("//CompanyIdentification/FEIN").InnerText
                    ln_LeftX = ln_DataOffsetX + 650
                    ln_LineY = ln_DataOffsetY + 706
                    lo_GraphicsContext.DrawString(ls_Text, ao_BodyFont, lo_Brush, ln_LeftX, ln_LineY)

                    'Box 1
                    ln_LineY = ln_DataOffsetY + 875

                    'NumberOfEmployees/Month1
                    ls_Text = ao_Data.SelectSingleNode("//NumberOfEmployees/Month1").InnerText
                    ' All three month counts share data Y 875, and each is right-aligned at the
                    ' right end of its MONTH label.
                    ln_LeftX = ln_DataOffsetX + 240
                    'Right Justify
                    ln_LeftX -= ao_Control.Surface.MeasureString(ls_Text, ao_BodyFont).Width
                    lo_GraphicsContext.DrawString(ls_Text, ao_BodyFont, lo_Brush, ln_LeftX, ln_LineY)

                    'NumberOfEmployees/Month2
                    ls_Text = ao_Data.SelectSingleNode("//NumberOfEmployees/Month2").InnerText
                    ln_LeftX = ln_DataOffsetX + 290
                    'Right Justify
                    ln_LeftX -= ao_Control.Surface.MeasureString(ls_Text, ao_BodyFont).Width
                    lo_GraphicsContext.DrawString(ls_Text, ao_BodyFont, lo_Brush, ln_LeftX, ln_LineY)

                    'NumberOfEmployees/Month3
                    ls_Text = ao_Data.SelectSingleNode("//NumberOfEmployees/Month3").InnerText
                    ln_LeftX = ln_DataOffsetX + 340
                    'Right Justify
                    ln_LeftX -= ao_Control.Surface.MeasureString(ls_Text, ao_BodyFont).Width
                    lo_GraphicsContext.DrawString(ls_Text, ao_BodyFont, lo_Brush, ln_LeftX, ln_LineY)

                    ' The telephone is printed exactly as stored, at data Y 962, just above the
                    ' rule drawn at 980 in the artwork.
                    ls_Text = ao_Data.SelectSingleNode("//Preparer/Telephone").InnerText
                    ln_LeftX = ln_DataOffsetX + 200
                    ln_LineY = ln_DataOffsetY + 962
                    lo_GraphicsContext.DrawString(ls_Text, ao_BodyFont, lo_Brush, ln_LeftX, ln_LineY)

                    'Box 2
                    ls_Text = ao_Data.SelectSingleNode("//UIData/SubjectWages").InnerText.Replace(".", "")
                    ' Stub amounts have every period removed, so a stored 1234.56 becomes 123456
                    ' and reaches PrintOddSpacing_Right as a digit string anchored at data X 828
                    ' with argument 25, as every stub amount is. The digits line up the same way
                    ' only when the source carries two decimals; a stored 1234 stays 1234.
                    ln_LeftX = ln_DataOffsetX + 828
                    ln_LineY = ln_DataOffsetY + 739
                    FormSupport.PrintOddSpacing_Right(ao_Control.Surface, ao_BodyFont, lo_Brush, ls_Text, ln_LeftX, ln_LineY, 25)

                    'Box 3
                    ls_Text = ao_Data.SelectSingleNode("//UIData/ExcessWages").InnerText.Replace(".", "")
                    ' ExcessWages goes on stub item 2B, level with the LESS: EXCESS OVER $7,000
                    ' label at Y 767.
                    ln_LeftX = ln_DataOffsetX + 828
                    ln_LineY = ln_DataOffsetY + 772
                    FormSupport.PrintOddSpacing_Right(ao_Control.Surface, ao_BodyFont, lo_Brush, ls_Text, ln_LeftX, ln_LineY, 25)

                    'Box 4
                    ls_Text = ao_Data.SelectSingleNode("//UIData/TaxableWages").InnerText.Replace(".", "")
                    ' TaxableWages goes on item 2C, level with the NET TAXABLE WAGES label at Y
                    ' 800.
                    ln_LeftX = ln_DataOffsetX + 828
                    ln_LineY = ln_DataOffsetY + 805
                    FormSupport.PrintOddSpacing_Right(ao_Control.Surface, ao_BodyFont, lo_Brush, ls_Text, ln_LeftX, ln_LineY, 25)

                    'Box 2C - Rate - Next to Taxes Box 3
                    'Load from Cur Rate
                    ln_Amt = CDec(ao_Data.SelectSingleNode("//UIData/Rate").InnerText)

                    ' The rate is stored as a percentage and printed as a fraction with two to
                    ' five decimals: 5.4 gives 0.054 and 0.25 gives 0.0025. CDec parses it by the
                    ' current culture and throws on text it cannot read.
                    ls_Text = Format(ln_Amt / 100, "#0.00###")
                    ln_LeftX = ln_DataOffsetX + 450
                    ln_LineY = ln_DataOffsetY + 843
                    lo_GraphicsContext.DrawString(ls_Text, ao_BodyFont, lo_Brush, ln_LeftX, ln_LineY)

                    'Box 3 - TaxDue
                    ls_Text = ao_Data.SelectSingleNode("//UIData/TaxDue").InnerText.Replace(".", "")
                    ' TaxDue is item 3A, drawn at Y 838 level with its label at 833.
                    ln_LeftX = ln_DataOffsetX + 828
                    ln_LineY = ln_DataOffsetY + 838
                    FormSupport.PrintOddSpacing_Right(ao_Control.Surface, ao_BodyFont, lo_Brush, ls_Text, ln_LeftX, ln_LineY, 25)

                    'Box 2 - Contingency Assessed Employer's Rate - Next to Taxes Box 3 - "1.0025" OR "0.0025"
                    ln_Amt = CDec(ao_Data.SelectSingleNode("//UIData/CARate").InnerText)

                    ' The contingency rate follows the same percentage-to-fraction formatting as
                    ' the rate above and sits beside item 3B's label.
                    ls_Text = Format(ln_Amt / 100, "#0.00###")
                    ln_LeftX = ln_DataOffsetX + 450
                    ln_LineY = ln_DataOffsetY + 876
                    lo_GraphicsContext.DrawString(ls_Text, ao_BodyFont, lo_Brush, ln_LeftX, ln_LineY)

                    'Box 3 - TaxDue Contingency Assessment Due - Next to Taxes Box 3
                    ls_Text = ao_Data.SelectSingleNode("//UIData/CATaxDue").InnerText.Replace(".", "")
                    ' CATaxDue is item 3B, drawn at Y 871 level with its label at 866.
                    ln_LeftX = ln_DataOffsetX + 828
                    ln_LineY = ln_DataOffsetY + 871
                    FormSupport.PrintOddSpacing_Right(ao_Control.Surface, ao_BodyFont, lo_Brush, ls_Text, ln_LeftX, ln_LineY, 25)

                    'Box 4 - Interest
                    ls_Text = ao_Data.SelectSingleNode("//UIAdjustments/Interest").InnerText.Replace(".", "")
                    ' Items 4 to 7 read from UIAdjustments rather than UIData, with the same
                    ' period removal and the same 828 anchor.
                    ln_LeftX = ln_DataOffsetX + 828
                    ln_LineY = ln_DataOffsetY + 904
                    FormSupport.PrintOddSpacing_Right(ao_Control.Surface, ao_BodyFont, lo_Brush, ls_Text, ln_LeftX, ln_LineY, 25)

                    'Box 5 - Penalty 
                    ls_Text = ao_Data.SelectSingleNode("//UIAdjustments/Penalty").InnerText.Replace(".", "")
                    ln_LeftX = ln_DataOffsetX + 828
                    ln_LineY = ln_DataOffsetY + 937
                    FormSupport.PrintOddSpacing_Right(ao_Control.Surface, ao_BodyFont, lo_Brush, ls_Text, ln_LeftX, ln_LineY, 25)

                    '.Box 6 - Credit 
                    ls_Text = ao_Data.SelectSingleNode("//UIAdjustments/Credit").InnerText.Replace(".", "")
                    ln_LeftX = ln_DataOffsetX + 828
                    ln_LineY = ln_DataOffsetY + 970
                    FormSupport.PrintOddSpacing_Right(ao_Control.Surface, ao_BodyFont, lo_Brush, ls_Text, ln_LeftX, ln_LineY, 25)

                    'Box 7 - Due 
                    ls_Text = ao_Data.SelectSingleNode("//UIAdjustments/AmountDue").InnerText.Replace(".", "")
                    ln_LeftX = ln_DataOffsetX + 828
                    ln_LineY = ln_DataOffsetY + 1001
                    FormSupport.PrintOddSpacing_Right(ao_Control.Surface, ao_BodyFont, lo_Brush, ls_Text, ln_LeftX, ln_LineY, 25)

                    'OCR scan line
                    ls_Text = "1 "  'Space 1
                    ' OCR scan line, built as space-separated fields: the literal 1, the account
                    ' cut to 6 characters, that slice's own check digit, a quarter code, four rate
                    ' digits, one contingency-rate digit, the establish date as MMyy, the
                    ' accomplish year and quarter code, and a check digit over the whole line.
                    ' Spaces do not affect either check digit because SC_UCE120_CheckDigit strips
                    ' them first.
                    ls_AcctNo = ls_TAX_DEP
                    If ls_AcctNo.Length > 6 Then   'max allowed
                        ls_AcctNo = ls_AcctNo.Substring(0, 6)
                    End If
                    ls_Text &= ls_AcctNo & " "   'Account#,Space
                    ' This check digit covers only the account slice; account 123456 gives 1×2 +
                    ' 2×4 + 3×8 + 4×16 + 5×32 + 6×64 = 642, so the digit is 2.
                    ls_Text &= SC_UCE120_CheckDigit(ls_AcctNo) & " "   'Check Digit,Space

                    ' Because + binds tighter than & in VB, the result is 06 followed by one more
                    ' than what cGen.Quarter returns for the quarter end date.
                    ls_Quarter = "06" & RenbeTix.Support.cGen.Quarter(ldt_QuarterEndDate) + 1
                    ls_Text &= ls_Quarter & " "   'Quarter2Digit,Space

                    ' The rate is read again because ln_Amt now holds the contingency rate from
                    ' the display section. Formatting the fraction with .0000 and taking
                    ' characters 1 to 4 keeps the four digits after the decimal point: 5.4 gives
                    ' 0.054, formatted .0540, giving 0540. The slice assumes the fraction is below
                    ' 1, where the format has no leading digit.
                    ln_Amt = CDec(ao_Data.SelectSingleNode("//UIData/Rate").InnerText)

                    'Rate for the date
                    ls_Amt = Format(ln_Amt / 100, ".0000").Substring(1, 4)
                    ls_Text &= ls_Amt & " "

                    'CA Rate for the date
                    ln_Amt = CDec(ao_Data.SelectSingleNode("//UIData/CARate").InnerText)
                    ' Character 4 of the same .0000 format is the fourth decimal, the only digit
                    ' kept for the contingency rate: 0.25 gives 0.0025, formatted .0025, giving 5.
                    ls_Amt = Format(ln_Amt / 100, ".0000").Substring(4, 1)
                    ls_Text &= ls_Amt & " "

                    'Start Date (MMYY)
                    '(STATIC Date, useful for Cross walk and verifying we pay right rate)
                    ldt_QuarterEndDate = CDate(ao_Data.SelectSingleNode("//AdditionalData/EstablishDate").InnerText)
                    ' From here on ldt_QuarterEndDate holds AdditionalData dates, not the period
                    ' end; EstablishDate is written as a two-digit month and a two-digit year with
                    ' no separator.
                    ls_Amt = Format(ldt_QuarterEndDate, "MMyy")
                    ls_Text &= ls_Amt & " "

                    '(ENDDATE, this does NOT Change, it is a STATIC date) 2 DIGIT, END YEAR AND quarter
                    ldt_QuarterEndDate = CDate(ao_Data.SelectSingleNode("//AdditionalData/AccomplishDate").InnerText)
                    ' Two-digit year of AccomplishDate followed by one more than cGen.Quarter's
                    ' value for that date, again because + is evaluated before &.
                    ls_Amt = Format(ldt_QuarterEndDate, "yy") & RenbeTix.Support.cGen.Quarter(ldt_QuarterEndDate) + 1
                    ls_Text &= ls_Amt
                    ' The final check digit runs over everything built so far, including the
                    ' leading 1, the account check digit and both quarter codes; the weights
                    ' restart at 2 after every sixth digit, so a long line cycles them several
                    ' times.
                    ls_Text &= " " & SC_UCE120_CheckDigit(ls_Text)

                    If lo_Font IsNot Nothing Then lo_Font.Dispose()
                    ' The scan line uses its own 12-point RenbeTix OCR font rather than the body
                    ' font; under DataWithLabel no artwork Font was created, so the disposal check
                    ' finds nothing to release.
                    lo_Font = New Font("RenbeTix OCR", 12, FontStyle.Regular)
                    ln_LeftX = ln_DataOffsetX + 180
                    ln_LineY = ln_DataOffsetY + 1040
                    lo_GraphicsContext.DrawString(ls_Text, lo_Font, lo_Brush, ln_LeftX, ln_LineY)

            End Select

            ' DataOnly prints the same figures as the labelled block, shifted 3 to 5 units lower
            ' in the upper part and 5 to 6 units higher in the stub, and leaves out the employer
            ' name, account, date, barcode, stub address block, both rate figures and the OCR
            ' line.
            Select Case ao_Control.PrintOption
                Case FormSupport.PrintOption.DataOnly

                    ls_Text = ao_Data.SelectSingleNode("//GrandTotals/Pages").InnerText.ToUpper
                    ln_LeftX = ln_DataOffsetX + 515
                    ln_LineY = ln_DataOffsetY + 153
                    lo_GraphicsContext.DrawString(ls_Text, ao_BodyFont, lo_Brush, ln_LeftX, ln_LineY)

                    ls_Text = ao_Data.SelectSingleNode("//GrandTotals/EmployeeCount").InnerText.ToUpper
                    ln_LeftX = ln_DataOffsetX + 710
                    ln_LineY = ln_DataOffsetY + 153
                    lo_GraphicsContext.DrawString(ls_Text, ao_BodyFont, lo_Brush, ln_LeftX, ln_LineY)

                    lo_PageNode = ao_Data.SelectSingleNode("//Page" & ai_Page)
                    ln_EmployeeCount = 0
                    lo_Nodes = lo_PageNode.SelectNodes("Employee")

                    ' Same row layout as the labelled block but starting at data Y 221, three
                    ' units lower, so row 1 lands at 254.3.
                    For Each lo_EmpNode In lo_Nodes
                        'Structure detail
                        ln_LineY = ln_DataOffsetY + 221 + (ln_EmployeeCount * 33.3F)
                        '6. EMPLOYEE'S SOCIAL SECURITY NUM
                        ls_Text = lo_EmpNode.SelectSingleNode("SSAN").InnerText
                        ls_Text = ls_Text.Replace("-", " ")
                        ln_LeftX = ln_DataOffsetX + 90
                        lo_GraphicsContext.DrawString(ls_Text, ao_BodyFont, lo_Brush, ln_LeftX, ln_LineY)

                        '7. NAME: FIRST, MIDDLE INITIAL, LAST
                        ls_Text = lo_EmpNode.SelectSingleNode("MiddleName").InnerText.ToUpper
                        If ls_Text.Length > 0 Then ls_Text = ls_Text.Substring(0, 1)
                        ls_Text = lo_EmpNode.SelectSingleNode("FirstName").InnerText.ToUpper & " " & ls_Text
                        ls_Text &= " " & lo_EmpNode.SelectSingleNode("LastName").InnerText.ToUpper
                        ln_LeftX = ln_DataOffsetX + 310
                        lo_GraphicsContext.DrawString(ls_Text, ao_BodyFont, lo_Brush, ln_LeftX, ln_LineY)

                        '8. TOTAL WAGES
                        ls_Text = lo_EmpNode.SelectSingleNode("UIWages").InnerText
                        ln_LeftX = ln_DataOffsetX + 790
                        ' Right Justified
                        ln_LeftX -= ao_Control.Surface.MeasureString(ls_Text, ao_BodyFont).Width
                        lo_GraphicsContext.DrawString(ls_Text, ao_BodyFont, lo_Brush, ln_LeftX, ln_LineY)

                        ln_EmployeeCount += 1
                    Next

                    '11. EXCESS WAGES PAID THIS QUARTER
                    ls_Text = ao_Data.SelectSingleNode("//UIData/ExcessWages").InnerText.ToUpper
                    ' Items 11, 9 and 10 here sit 5 units below their labelled positions: 625, 590
                    ' and 623 against 620, 585 and 618.
                    ln_LeftX = ln_DataOffsetX + 420
                    ' Right Justified
                    ln_LeftX -= ao_Control.Surface.MeasureString(ls_Text, ao_BodyFont).Width
                    ln_LineY = ln_DataOffsetY + 625
                    lo_GraphicsContext.DrawString(ls_Text, ao_BodyFont, lo_Brush, ln_LeftX, ln_LineY)

                    '9. TOTAL WAGES THIS PAGE
                    ls_Text = lo_PageNode.SelectSingleNode("UIWages").InnerText.ToUpper
                    ln_LeftX = ln_DataOffsetX + 790
                    ' Right Justified
                    ln_LeftX -= ao_Control.Surface.MeasureString(ls_Text, ao_BodyFont).Width
                    ln_LineY = ln_DataOffsetY + 590
                    lo_GraphicsContext.DrawString(ls_Text, ao_BodyFont, lo_Brush, ln_LeftX, ln_LineY)

                    '10. TOTAL WAGES THIS REPORT
                    ls_Text = ao_Data.SelectSingleNode("//GrandTotals/UIWages").InnerText.ToUpper
                    ln_LeftX = ln_DataOffsetX + 790
                    ' Right Justified
                    ln_LeftX -= ao_Control.Surface.MeasureString(ls_Text, ao_BodyFont).Width
                    ln_LineY = ln_DataOffsetY + 623
                    lo_GraphicsContext.DrawString(ls_Text, ao_BodyFont, lo_Brush, ln_LeftX, ln_LineY)

                    'Box 1
                    ln_LineY = ln_DataOffsetY + 869

                    'NumberOfEmployees/Month1
                    ls_Text = ao_Data.SelectSingleNode("//NumberOfEmployees/Month1").InnerText
                    ' The month counts move up to data Y 869 here, 6 units above the 875 used in
                    ' the labelled layout.
                    ln_LeftX = ln_DataOffsetX + 240
                    'Right Justify
                    ln_LeftX -= ao_Control.Surface.MeasureString(ls_Text, ao_BodyFont).Width
                    lo_GraphicsContext.DrawString(ls_Text, ao_BodyFont, lo_Brush, ln_LeftX, ln_LineY)

                    'NumberOfEmployees/Month2
                    ls_Text = ao_Data.SelectSingleNode("//NumberOfEmployees/Month2").InnerText
                    ln_LeftX = ln_DataOffsetX + 290
                    'Right Justify
                    ln_LeftX -= ao_Control.Surface.MeasureString(ls_Text, ao_BodyFont).Width
                    lo_GraphicsContext.DrawString(ls_Text, ao_BodyFont, lo_Brush, ln_LeftX, ln_LineY)

                    'NumberOfEmployees/Month3
                    ls_Text = ao_Data.SelectSingleNode("//NumberOfEmployees/Month3").InnerText
                    ln_LeftX = ln_DataOffsetX + 340
                    'Right Justify
                    ln_LeftX -= ao_Control.Surface.MeasureString(ls_Text, ao_BodyFont).Width
                    lo_GraphicsContext.DrawString(ls_Text, ao_BodyFont, lo_Brush, ln_LeftX, ln_LineY)

                    ls_Text = ao_Data.SelectSingleNode("//Preparer/Telephone").InnerText
                    ln_LeftX = ln_DataOffsetX + 200
                    ln_LineY = ln_DataOffsetY + 957
                    lo_GraphicsContext.DrawString(ls_Text, ao_BodyFont, lo_Brush, ln_LeftX, ln_LineY)

                    'Box 2
                    ls_Text = ao_Data.SelectSingleNode("//UIData/SubjectWages").InnerText.Replace(".", "")
                    ' Stub amounts keep the 828 anchor but sit 6 units higher than in the labelled
                    ' layout, e.g. item 2A at 733 instead of 739; no rate figures are printed
                    ' between them in this mode.
                    ln_LeftX = ln_DataOffsetX + 828
                    ln_LineY = ln_DataOffsetY + 733
                    FormSupport.PrintOddSpacing_Right(ao_Control.Surface, ao_BodyFont, lo_Brush, ls_Text, ln_LeftX, ln_LineY, 25)

                    'Box 3
                    ls_Text = ao_Data.SelectSingleNode("//UIData/ExcessWages").InnerText.Replace(".", "")
                    ln_LeftX = ln_DataOffsetX + 828
                    ln_LineY = ln_DataOffsetY + 766
                    FormSupport.PrintOddSpacing_Right(ao_Control.Surface, ao_BodyFont, lo_Brush, ls_Text, ln_LeftX, ln_LineY, 25)

                    'Box 4
                    ls_Text = ao_Data.SelectSingleNode("//UIData/TaxableWages").InnerText.Replace(".", "")
                    ln_LeftX = ln_DataOffsetX + 828
                    ln_LineY = ln_DataOffsetY + 799
                    FormSupport.PrintOddSpacing_Right(ao_Control.Surface, ao_BodyFont, lo_Brush, ls_Text, ln_LeftX, ln_LineY, 25)

                    'Box 3 - TaxDue
                    ls_Text = ao_Data.SelectSingleNode("//UIData/TaxDue").InnerText.Replace(".", "")
                    ln_LeftX = ln_DataOffsetX + 828
                    ln_LineY = ln_DataOffsetY + 832
                    FormSupport.PrintOddSpacing_Right(ao_Control.Surface, ao_BodyFont, lo_Brush, ls_Text, ln_LeftX, ln_LineY, 25)

                    'Box 3 - TaxDue Contingency Assessment Due
                    ls_Text = ao_Data.SelectSingleNode("//UIData/CATaxDue").InnerText.Replace(".", "")
                    ln_LeftX = ln_DataOffsetX + 828
                    ln_LineY = ln_DataOffsetY + 865
                    FormSupport.PrintOddSpacing_Right(ao_Control.Surface, ao_BodyFont, lo_Brush, ls_Text, ln_LeftX, ln_LineY, 25)

                    'Box 4 - Interest
                    ls_Text = ao_Data.SelectSingleNode("//UIAdjustments/Interest").InnerText.Replace(".", "")
                    ln_LeftX = ln_DataOffsetX + 828
                    ln_LineY = ln_DataOffsetY + 898
                    FormSupport.PrintOddSpacing_Right(ao_Control.Surface, ao_BodyFont, lo_Brush, ls_Text, ln_LeftX, ln_LineY, 25)

                    'Box 5 - Penalty 
                    ls_Text = ao_Data.SelectSingleNode("//UIAdjustments/Penalty").InnerText.Replace(".", "")
                    ln_LeftX = ln_DataOffsetX + 828
                    ln_LineY = ln_DataOffsetY + 931
                    FormSupport.PrintOddSpacing_Right(ao_Control.Surface, ao_BodyFont, lo_Brush, ls_Text, ln_LeftX, ln_LineY, 25)

                    'Box 6 - Credit 
                    ls_Text = ao_Data.SelectSingleNode("//UIAdjustments/Credit").InnerText.Replace(".", "")
                    ln_LeftX = ln_DataOffsetX + 828
                    ln_LineY = ln_DataOffsetY + 964
                    FormSupport.PrintOddSpacing_Right(ao_Control.Surface, ao_BodyFont, lo_Brush, ls_Text, ln_LeftX, ln_LineY, 25)

                    'Box 7 - Due 
                    ls_Text = ao_Data.SelectSingleNode("//UIAdjustments/AmountDue").InnerText.Replace(".", "")
                    ln_LeftX = ln_DataOffsetX + 828
                    ln_LineY = ln_DataOffsetY + 995
                    FormSupport.PrintOddSpacing_Right(ao_Control.Surface, ao_BodyFont, lo_Brush, ls_Text, ln_LeftX, ln_LineY, 25)

            End Select
        Else
            '----------------------------------------
            'CONTINUATION
            '-----------------------------------------

            Select Case ao_Control.PrintOption
                ' Continuation artwork: a shorter header naming form UCE-120A, the same three
                ' header labels, a PAGE NUMBER label in place of boxes 4 and 5, the row headings,
                ' and the item 9 label near the foot of the sheet at Y 990.
                Case FormSupport.PrintOption.FormAndData

                    If lo_Font IsNot Nothing Then lo_Font.Dispose()
                    lo_Font = New System.Drawing.Font("Arial", 6.5, FontStyle.Bold)
                    ln_LeftX = ln_OffsetX + 300
                    ln_LineY = ln_OffsetY + 0
                    lo_GraphicsContext.DrawString("SOUTH CAROLINA EMPLOYMENT SECURITY COMMISSION", lo_Font, lo_Brush, ln_LeftX, ln_LineY)

                    ln_LeftX = ln_OffsetX + 340
                    ln_LineY = ln_OffsetY + 10
                    lo_GraphicsContext.DrawString("P.O. BOX 7103       COLUMBIA, SC 29202", lo_Font, lo_Brush, ln_LeftX, ln_LineY)

                    If lo_Font IsNot Nothing Then lo_Font.Dispose()
                    lo_Font = New System.Drawing.Font("Arial", 7, FontStyle.Bold)
                    ln_LeftX = ln_OffsetX + 43
                    ln_LineY = ln_OffsetY + 11
                    lo_GraphicsContext.DrawString("FORM UCE-120A", lo_Font, lo_Brush, ln_LeftX, ln_LineY)

                    ln_LeftX = ln_OffsetX + 43
                    ln_LineY = ln_OffsetY + 21
                    lo_GraphicsContext.DrawString("REV. 6/93", lo_Font, lo_Brush, ln_LeftX, ln_LineY)

                    If lo_Font IsNot Nothing Then lo_Font.Dispose()
                    lo_Font = New System.Drawing.Font("Arial", 8.7, FontStyle.Bold)
                    ln_LeftX = ln_OffsetX + 280
                    ln_LineY = ln_OffsetY + 29
                    lo_GraphicsContext.DrawString("EMPLOYER QUARTERLY CONTINUATION SHEET", lo_Font, lo_Brush, ln_LeftX, ln_LineY)

                    If lo_Font IsNot Nothing Then lo_Font.Dispose()
                    lo_Font = New System.Drawing.Font("Arial", 8.6, FontStyle.Bold)
                    ln_LeftX = ln_OffsetX + 162
                    ln_LineY = ln_OffsetY + 74
                    lo_GraphicsContext.DrawString("1. EMPLOYER NAME", lo_Font, lo_Brush, ln_LeftX, ln_LineY)

                    ln_LeftX = ln_OffsetX + 460
                    ln_LineY = ln_OffsetY + 74
                    lo_GraphicsContext.DrawString("2. ACCOUNT NUMBER", lo_Font, lo_Brush, ln_LeftX, ln_LineY)

                    ln_LeftX = ln_OffsetX + 655
                    ln_LineY = ln_OffsetY + 74
                    lo_GraphicsContext.DrawString("3. QUARTER ENDING DATE", lo_Font, lo_Brush, ln_LeftX, ln_LineY)

                    ' The page number under this label is drawn from ai_Page at data X 730, Y 150.
                    ln_LeftX = ln_OffsetX + 700
                    ln_LineY = ln_OffsetY + 124
                    lo_GraphicsContext.DrawString("PAGE NUMBER", lo_Font, lo_Brush, ln_LeftX, ln_LineY)

                    If lo_Font IsNot Nothing Then lo_Font.Dispose()
                    lo_Font = New System.Drawing.Font("Arial", 7.2, FontStyle.Bold)
                    ln_LeftX = ln_OffsetX + 45
                    ln_LineY = ln_OffsetY + 185
                    lo_GraphicsContext.DrawString("6. EMPLOYEE'S SOCIAL SECURITY NUMBER", lo_Font, lo_Brush, ln_LeftX, ln_LineY)

                    If lo_Font IsNot Nothing Then lo_Font.Dispose()
                    lo_Font = New System.Drawing.Font("Arial", 8, FontStyle.Bold)
                    ln_LeftX = ln_OffsetX + 350
                    ln_LineY = ln_OffsetY + 187
                    lo_GraphicsContext.DrawString("7. NAME: FIRST, MIDDLE INITIAL, LAST", lo_Font, lo_Brush, ln_LeftX, ln_LineY)

                    ln_LeftX = ln_OffsetX + 683
                    ln_LineY = ln_OffsetY + 187
                    lo_GraphicsContext.DrawString("8. TOTAL WAGES", lo_Font, lo_Brush, ln_LeftX, ln_LineY)

                    ln_LeftX = ln_OffsetX + 457
                    ln_LineY = ln_OffsetY + 990
                    lo_GraphicsContext.DrawString("9. TOTAL WAGES THIS PAGE", lo_Font, lo_Brush, ln_LeftX, ln_LineY)

            End Select

            ' Header values on continuation pages are printed only in the two labelled modes;
            ' DataOnly prints none of them.
            Select Case ao_Control.PrintOption
                Case FormSupport.PrintOption.FormAndData, FormSupport.PrintOption.DataWithLabel

                    ln_LeftX = ln_DataOffsetX + 60
                    ln_LineY = ln_DataOffsetY + 99
                    ls_Text = ao_Data.SelectSingleNode("//CompanyIdentification/Company").InnerText.ToUpper
                    lo_GraphicsContext.DrawString(ls_Text, ao_BodyFont, lo_Brush, ln_LeftX, ln_LineY)

                    ls_TAX_DEP = ao_Data.SelectSingleNode("//CompanyIdentification/StateAccountUI").InnerText
                    ln_LeftX = ln_DataOffsetX + 495
                    ln_LineY = ln_DataOffsetY + 99
                    lo_GraphicsContext.DrawString(ls_TAX_DEP, ao_BodyFont, lo_Brush, ln_LeftX, ln_LineY)

                    ldt_QuarterEndDate = CDate(ao_Data.SelectSingleNode("//ReportPeriod/EndDate").InnerText)
                    ls_Text = Format(ldt_QuarterEndDate, "MM/dd/yyyy")
                    ln_LeftX = ln_DataOffsetX + 695
                    ln_LineY = ln_DataOffsetY + 99
                    lo_GraphicsContext.DrawString(ls_Text, ao_BodyFont, lo_Brush, ln_LeftX, ln_LineY)

            End Select

            ' Everything from here to the end of the continuation branch runs for every
            ' PrintOption, including DataOnly, at one set of positions: the page number taken from
            ' ai_Page, this page's rows and its page total.
            ls_Text = ai_Page.ToString
            ln_LeftX = ln_DataOffsetX + 730
            ln_LineY = ln_DataOffsetY + 150
            lo_GraphicsContext.DrawString(ls_Text, ao_BodyFont, lo_Brush, ln_LeftX, ln_LineY)

            ' A missing PageN node for the requested page leaves lo_PageNode as Nothing, and the
            ' SelectNodes call then throws.
            lo_PageNode = ao_Data.SelectSingleNode("//Page" & ai_Page)
            ln_EmployeeCount = 0
            lo_Nodes = lo_PageNode.SelectNodes("Employee")
            ' Rows use the same 218 start and 33.3 step as page 1; with the page total at Y 985,
            ' row index 23 is the last to start above it, at 983.9.
            For Each lo_EmpNode In lo_Nodes
                'Structure detail
                ln_LineY = ln_DataOffsetY + 218 + (ln_EmployeeCount * 33.3F)
                ls_Text = lo_EmpNode.SelectSingleNode("SSAN").InnerText
                ls_Text = ls_Text.Replace("-", " ")
                ln_LeftX = ln_DataOffsetX + 90
                lo_GraphicsContext.DrawString(ls_Text, ao_BodyFont, lo_Brush, ln_LeftX, ln_LineY)

                'Build Name
                ls_Text = lo_EmpNode.SelectSingleNode("MiddleName").InnerText.ToUpper
                If ls_Text.Length > 0 Then ls_Text = ls_Text.Substring(0, 1)
                ls_Text = lo_EmpNode.SelectSingleNode("FirstName").InnerText.ToUpper & " " & ls_Text
                ls_Text &= " " & lo_EmpNode.SelectSingleNode("LastName").InnerText.ToUpper
                ln_LeftX = ln_DataOffsetX + 310
                lo_GraphicsContext.DrawString(ls_Text, ao_BodyFont, lo_Brush, ln_LeftX, ln_LineY)

                'Amount
                ls_Text = lo_EmpNode.SelectSingleNode("UIWages").InnerText
                ln_LeftX = ln_DataOffsetX + 790
                ' Right Justified
                ln_LeftX -= ao_Control.Surface.MeasureString(ls_Text, ao_BodyFont).Width
                lo_GraphicsContext.DrawString(ls_Text, ao_BodyFont, lo_Brush, ln_LeftX, ln_LineY)

                ln_EmployeeCount += 1
            Next

            ' Continuation pages show only their own page total; the report totals, the counts and
            ' the stub appear on page 1 alone.
            ls_Text = lo_PageNode.SelectSingleNode("UIWages").InnerText.ToUpper
            ln_LeftX = ln_DataOffsetX + 790
            ' Right Justified
            ln_LeftX -= ao_Control.Surface.MeasureString(ls_Text, ao_BodyFont).Width
            ln_LineY = ln_DataOffsetY + 985
            lo_GraphicsContext.DrawString(ls_Text, ao_BodyFont, lo_Brush, ln_LeftX, ln_LineY)

        End If

        ' Releases the drawing objects created in Print; the surface and ao_BodyFont belong to the
        ' caller and are left open, and clearing lo_GraphicsContext only drops the local
        ' reference.
        If lo_Font IsNot Nothing Then lo_Font.Dispose()
        lo_PenBlack.Dispose()
        lo_PenBlackDotted.Dispose()
        lo_Brush.Dispose()

        lo_GraphicsContext = Nothing

    End Sub

    ''' <summary>
    ''' Weighted mod-10 check digit. Spaces are removed, then each character for which IsNumeric is
    ''' true is multiplied by a power of two and added to a running total; other characters are
    ''' skipped without advancing the weight. Example: 123 gives 1×2 + 2×4 + 3×8 = 34, so the result
    ''' is 4. Input that is empty or has no digits returns 0.
    ''' </summary>
    Private Shared Function SC_UCE120_CheckDigit(ByVal as_Text As String) As String

        Dim ln_New As Integer
        Dim ln_Last As Integer
        Dim ln_Loop As Integer
        Dim ln_Total As Integer = 0
        Dim ln_Index As Integer = 1
        Dim ls_Value As String

        as_Text = as_Text.Replace(" ", "")

        For ln_Loop = 0 To as_Text.Length - 1
            ls_Value = as_Text.Substring(ln_Loop, 1)
            ' IsNumeric on a single character is true for the digits 0 to 9 and false for letters,
            ' so letters in an account value add nothing to the sum.
            If IsNumeric(ls_Value) Then
                ln_New = CInt(as_Text.Substring(ln_Loop, 1))
                ' ln_Index starts at 1, so the weights run 2, 4, 8, 16, 32, 64; at index 7 the
                ' computed 128 exceeds 64, the weight falls back to 2 and the index to 1, and the
                ' increment below makes the next weight 4. A seventh digit therefore gets weight 2
                ' and an eighth gets 4.
                ln_Last = 2 ^ ln_Index
                If ln_Last > 64 Then
                    ln_Last = 2
                    ln_Index = 1
                End If
                ln_New *= ln_Last
                ln_Total += ln_New
                ln_Index += 1
            End If
        Next

        ' The total is never negative, so the remainder lies between 0 and 9 and the result is a
        ' single character.
        Return CStr(ln_Total Mod 10)

    End Function

End Class
