' Draws a state quarterly contribution and wage report onto the print surface supplied in a
' FormControlType, as blank form artwork, as data values, or both, depending on the control's
' PrintOption. Print sends page 1 to a first-page layout with the summary items and a nine-row
' employee table, and any other page number to a continuation-sheet layout with a larger employee
' table. Both layouts read their values from one XmlDocument by XPath: company and period fields,
' UI totals, signatory and preparer details, and a PageN element whose Employee children become
' table rows. Each page routine creates its own pens, brushes and fonts, draws up to three passes
' gated by PrintOption, then disposes what it created, so no state is kept between calls.
Imports System.Drawing.Printing
Imports System.Xml

Imports RenbeTix
Imports RenbeTix.FormSupport
Imports RenbeTix.NativeMethods
Imports RenbeTix.Support

''' <summary>
''' Has only Shared members, so callers use the form through the class name without creating an
''' instance; Description gives metadata about the form, and Print is the per-page drawing entry
''' point.
''' </summary>
Public Class MO_MODES47

#Region "  Form Information  "

    ''' <summary>
    ''' Fills in the form's identifying metadata and returns it. The fields are set on the
    ''' function's implicit return variable, which Visual Basic returns when End Function is
    ''' reached, so no explicit Return statement is needed.
    ''' </summary>
    Public Shared Function Description() As FormInfoType

        Description.Government = "Missouri"
        Description.Abbreviation = "MO"
        Description.Agency = "MO DES"
        Description.Number = "MODES-4-7"
        Description.Title = "Quarterly Contribution and Wage Report"
        Description.Revision = "12-02"
        ' RevisionAlt is given the same text as Revision, so either field can be read by callers
        ' and they agree.
        Description.RevisionAlt = Description.Revision
        ' Approval is left as an empty string for this form.
        Description.Approval = ""

    End Function

#End Region

#Region "  Printing  "

    ''' <summary>
    ''' Entry point for drawing one page of the report. It keeps no state of its own, so the caller
    ''' must call it once per page with the right page number, the shared data document and the body
    ''' font used for data values.
    ''' </summary>
    Public Shared Sub Print( _
                ByVal ao_Control As FormControlType, _
                               ByVal ao_Data As XmlDocument, _
                               ByVal ai_Page As Integer, _
                               ByVal ao_BodyFont As Font _
                                                    )
        ' Only the value 1 selects the first-page layout; every other value, including 0 or a
        ' negative number, goes to the continuation layout, which then looks for a matching PageN
        ' element in the XML.
        If ai_Page = 1 Then
            PrintPage1(ao_Control, ao_Data, ao_BodyFont)
        Else
            PrintPageX(ao_Control, ao_Data, ai_Page, ao_BodyFont)
        End If
    End Sub

    ''' <summary>
    ''' Draws page 1 in up to three passes chosen by PrintOption: the form artwork and labels for
    ''' FormOnly or FormAndData, the company, period and rate fields for DataWithLabel or
    ''' FormAndData, and the totals, counts, signatory, preparer and employee rows for any option
    ''' that prints data. Coordinates are fixed offsets from one of two origins, so moving a field
    ''' means changing its constants here and, where a label and its value line up, in both passes.
    ''' </summary>
    Public Shared Sub PrintPage1( _
                ByVal ao_Control As FormControlType, _
                               ByVal ao_Data As XmlDocument, _
                               ByVal ao_BodyFont As Font _
                                                    )
        ' Form artwork is placed from the page origin and data values from the data origin, so
        ' changing one offset moves only that layer; both origins are shifted 15 units up from the
        ' control's offsets, so every fixed coordinate below is measured from that shifted point.
        Dim lf_PageOffsetX As Single = 0 + ao_Control.FormOffset.X
        Dim lf_PageOffsetY As Single = 0 + ao_Control.FormOffset.Y - 15
        Dim lf_DataOffsetX As Single = 0 + ao_Control.DataOffset.X
        Dim lf_DataOffsetY As Single = 0 + ao_Control.DataOffset.Y - 15

        ' The gray level rises as RelativeShade falls: a RelativeShade of 100 gives 235, a light
        ' gray, and 80 gives 255, which is white.
        Dim li_OBG As Integer = 235 + (100 - ao_Control.RelativeShade)
        ' A sum above 255 is capped at 255, the highest channel value Color.FromArgb accepts; for
        ' example RelativeShade 50 gives 285, which is set to 255.
        If li_OBG > 255 Then
            li_OBG = 255
            If li_OBG < 0 Then
                li_OBG = 0
            End If
        End If

        ' Equal red, green and blue values give an opaque neutral gray; this colour fills the
        ' shaded strip behind the vertical lettering on the left edge.
        Dim lc_OBG As Color = Color.FromArgb(255, li_OBG, li_OBG, li_OBG)

        ' The plain pen keeps the default width of 1; the 3-unit pen draws the plus-shaped marks
        ' and the rule under the audit block title, and the 4-unit pen draws the audit block
        ' border.
        Dim lPen As New Pen(Color.Black)
        Dim lPen_Med As New Pen(Color.Black)
        lPen_Med.Width = 3
        Dim lPen_Wide As New Pen(Color.Black)
        lPen_Wide.Width = 4
        Dim lBrush As New SolidBrush(Color.Black)
        Dim lBrush_OBG As New SolidBrush(lc_OBG)
        ' Starts as Nothing so the first ReplaceFont call has nothing to dispose; it stays Nothing
        ' when the form pass is skipped, which is why the disposal at the end checks it first.
        Dim lFont As Font = Nothing
        ' An 8-point font in the body font's family and style, used for the due dates, signatory
        ' fields and preparer fields so they fit on the form's short lines.
        Dim lFont_Small As New Font(ao_BodyFont.Name, 8, ao_BodyFont.Style)

        Dim ls_Temp As String
        Dim ld_Temp As Decimal
        Dim ldt_Temp As Date

        ' Every draw and measure call inside this block goes to the control's Surface, so the same
        ' code renders to whatever surface the caller supplied.
        With ao_Control.Surface
    'FORM LINES
            Dim lf_X As Single
            Dim lf_Y As Single

            ' Height of one line of body text, measured once and used as the line spacing for the
            ' company address lines in the second pass.
            Dim lf_H As Single = .MeasureString("X", ao_BodyFont).Height

            ' First pass: form artwork and printed labels, drawn only when the option includes the
            ' form itself.
            Select Case ao_Control.PrintOption
                Case PrintOption.FormOnly, PrintOption.FormAndData
                    lf_X = lf_PageOffsetX + 38
                    lf_Y = lf_PageOffsetY + 37
                    ' A horizontal and a vertical 20-unit stroke that cross at (X + 10, Y), making
                    ' a plus sign; the same shape is repeated at two more positions below.
                    .DrawLine(lPen_Med, lf_X, lf_Y, lf_X + 20, lf_Y)
                    .DrawLine(lPen_Med, lf_X + 10, lf_Y - 10, lf_X + 10, lf_Y + 10)

                    lf_X = lf_PageOffsetX + 470
                    lf_Y = lf_PageOffsetY + 37
                    .DrawLine(lPen_Med, lf_X, lf_Y, lf_X + 20, lf_Y)
                    .DrawLine(lPen_Med, lf_X + 10, lf_Y - 10, lf_X + 10, lf_Y + 10)

    '           BOID BOX - LEFT
                    lFont = ReplaceFont(lFont, New Font("Times New Roman", 21, FontStyle.Bold))
                    lf_X = lf_PageOffsetX + 140
                    lf_Y = lf_PageOffsetY + 29
                    .DrawString("MISSOURI", lFont, lBrush, lf_X, lf_Y)

                    ' Each ReplaceFont call disposes the font in use and returns the newly built
                    ' one, so only one label font is alive at a time even though dozens are
                    ' created while the page is drawn.
                    lFont = ReplaceFont(lFont, New Font("Arial", 7.5, FontStyle.Regular))
                    lf_X = lf_PageOffsetX + 88
                    lf_Y = lf_PageOffsetY + 60
                    .DrawString("Missouri Department of Labor and Industrial Relations", lFont, lBrush, lf_X, lf_Y)

                    lFont = ReplaceFont(lFont, New Font("Arial", 8.8, FontStyle.Regular))
                    lf_X = lf_PageOffsetX + 105
                    lf_Y = lf_PageOffsetY + 75
                    .DrawString("DIVISION OF EMPLOYMENT SECURITY", lFont, lBrush, lf_X, lf_Y)
                    lf_X = lf_PageOffsetX + 70
                    lf_Y = lf_PageOffsetY + 90
                    .DrawString("QUARTERLY CONTRIBUTION AND WAGE REPORT", lFont, lBrush, lf_X, lf_Y)

                    lFont = ReplaceFont(lFont, New Font("Arial", 8, FontStyle.Bold))
                    lf_X = lf_PageOffsetX + 115
                    lf_Y = lf_PageOffsetY + 108
                    .DrawString("PLEASE TYPE OR PRINT THIS REPORT", lFont, lBrush, lf_X, lf_Y)

                    lf_X = lf_PageOffsetX + 342         '  Security Bar Code
                    lf_Y = lf_PageOffsetY + 118
                    .DrawString("XYN", lFont, lBrush, lf_X, lf_Y)

    '           BOID BOX - LEFT
                    lFont = ReplaceFont(lFont, New Font("Arial", 5.7, FontStyle.Regular))
                    lf_X = lf_PageOffsetX + 52
                    lf_Y = lf_PageOffsetY + 126
                    .DrawString("1. EMPLOYER NAME AND ADDRESS", lFont, lBrush, lf_X, lf_Y)

                    ' Third plus mark, placed below the employer name and address area.
                    lf_X = lf_PageOffsetX + 349
                    lf_Y = lf_PageOffsetY + 288
                    .DrawLine(lPen_Med, lf_X, lf_Y, lf_X + 20, lf_Y)
                    .DrawLine(lPen_Med, lf_X + 10, lf_Y - 10, lf_X + 10, lf_Y + 10)


                    lFont = ReplaceFont(lFont, New Font("Arial", 5.7, FontStyle.Regular))
                    lf_X = lf_PageOffsetX + 60
                    lf_Y = lf_PageOffsetY + 322
                    .DrawString("15. FEDERAL ID NUMBER", lFont, lBrush, lf_X, lf_Y)
                    lf_X = lf_PageOffsetX + 165
                    lf_Y = lf_PageOffsetY + 332
                    ' Underline for the federal ID; the data pass writes the FEIN at (230, 316) so
                    ' it sits on this rule, which runs from x 165 to 379.
                    .DrawLine(lPen, lf_X, lf_Y, lf_X + 214, lf_Y)


                    lf_X = lf_PageOffsetX + 40
                    lf_Y = lf_PageOffsetY + 336
                    ' Box for the remittance note and due-date lines, 340 wide and 186 tall, so
                    ' its bottom edge is at y 522.
                    .DrawRectangle(lPen, lf_X, lf_Y, 340, 186)

                    lFont = ReplaceFont(lFont, New Font("Arial", 7, FontStyle.Bold))
                    lf_X = lf_PageOffsetX + 106
                    lf_Y = lf_PageOffsetY + 340
                    .DrawString("RETURN THIS PAGE WITH REMITTANCE TO:", lFont, lBrush, lf_X, lf_Y)
                    lf_X = lf_PageOffsetX + 112
                    lf_Y = lf_PageOffsetY + 355
                    .DrawString("DIVISION OF EMPLOYMENT SECURITY", lFont, lBrush, lf_X, lf_Y)
                    lf_X = lf_PageOffsetX + 182
                    lf_Y = lf_PageOffsetY + 370
                    .DrawString("PO BOX 888", lFont, lBrush, lf_X, lf_Y)
                    lf_X = lf_PageOffsetX + 132
                    lf_Y = lf_PageOffsetY + 385
                    .DrawString("JEFFERSON CITY MO 65102-0888", lFont, lBrush, lf_X, lf_Y)

                    lf_X = lf_PageOffsetX + 48
                    lf_Y = lf_PageOffsetY + 400
                    .DrawString("(MAKE CHECK PAYABLE TO DIVISION OF EMPLOYMENT SECURITY)", lFont, lBrush, lf_X, lf_Y)

                    lFont = ReplaceFont(lFont, New Font("Arial", 6, FontStyle.Regular))
                    lf_X = lf_PageOffsetX + 42
                    lf_Y = lf_PageOffsetY + 430
                    ' Labels for the three deadline lines; the data pass fills in DueDate,
                    ' Percent10Date and Percent20Date at x 275 and y 427, 442 and 457, just above
                    ' the underlines drawn at y 440, 455 and 470.
                    .DrawString("THIS REPORT IS DUE BY", lFont, lBrush, lf_X, lf_Y)
                    lf_X = lf_PageOffsetX + 42
                    lf_Y = lf_PageOffsetY + 445
                    .DrawString("GREATER OF 10% OR $100 PENALTY AFTER", lFont, lBrush, lf_X, lf_Y)
                    lf_X = lf_PageOffsetX + 42
                    lf_Y = lf_PageOffsetY + 460
                    .DrawString("GREATER OF 20% OR $200 PENALTY AFTER", lFont, lBrush, lf_X, lf_Y)
                    lf_X = lf_PageOffsetX + 165
                    lf_Y = lf_PageOffsetY + 440
                    .DrawLine(lPen, lf_X, lf_Y, lf_X + 210, lf_Y)
                    lf_X = lf_PageOffsetX + 248
                    lf_Y = lf_PageOffsetY + 455
                    .DrawLine(lPen, lf_X, lf_Y, lf_X + 128, lf_Y)
                    lf_X = lf_PageOffsetX + 248
                    lf_Y = lf_PageOffsetY + 470
                    .DrawLine(lPen, lf_X, lf_Y, lf_X + 128, lf_Y)

                    lf_X = lf_PageOffsetX + 40
                    lf_Y = lf_PageOffsetY + 475
                    .DrawLine(lPen, lf_X, lf_Y, lf_X + 340, lf_Y)

                    lf_X = lf_PageOffsetX + 40
                    lf_Y = lf_PageOffsetY + 491
                    ' Check box 21 by 15 at (40, 491); the third pass draws an X at (44, 491)
                    ' inside it when Options/Sold is true.
                    .DrawRectangle(lPen, lf_X, lf_Y, 21, 15)

                    lFont = ReplaceFont(lFont, New Font("Arial", 6, FontStyle.Regular))
                    lf_X = lf_PageOffsetX + 75
                    lf_Y = lf_PageOffsetY + 480
                    .DrawString("CHECK HERE IF YOU HAVE SOLD OR DISCONTINUED YOUR", lFont, lBrush, lf_X, lf_Y)
                    lf_X = lf_PageOffsetX + 75
                    lf_Y = lf_PageOffsetY + 495
                    .DrawString("BUSINESS/EMPLOYMENT OR IF REQUESTING AN ADDRESS CHANGE", lFont, lBrush, lf_X, lf_Y)

                    lFont = ReplaceFont(lFont, New Font("Arial", 5.7, FontStyle.Regular))
                    lf_X = lf_PageOffsetX + 75
                    lf_Y = lf_PageOffsetY + 510
                    .DrawString("If checked, complete the 'Report on Change of Business Operations'", lFont, lBrush, lf_X, lf_Y)

                    lf_X = lf_PageOffsetX + 400
                    lf_Y = lf_PageOffsetY + 76
                    ' Outer frame of the right-hand block, 412 wide and 526 tall, so it ends at y
                    ' 602; the horizontal rules that follow cut it into items 2 to 13.
                    .DrawRectangle(lPen, lf_X, lf_Y, 412, 526)

                    lFont = ReplaceFont(lFont, New Font("Arial", 5.7, FontStyle.Regular))
                    lf_X = lf_PageOffsetX + 401
                    lf_Y = lf_PageOffsetY + 78
                    .DrawString("2. MISSOURI EMPLOYER ACCOUNT NO.", lFont, lBrush, lf_X, lf_Y)

                    lf_X = lf_PageOffsetX + 400
                    lf_Y = lf_PageOffsetY + 108
                    .DrawLine(lPen, lf_X, lf_Y, lf_X + 412, lf_Y)

                    lf_X = lf_PageOffsetX + 729
                    lf_Y = lf_PageOffsetY + 75
                    ' Audit block frame with the widest pen, 83 wide and running from y 75 down to
                    ' 553, drawn over the right edge of the outer frame.
                    .DrawRectangle(lPen_Wide, lf_X, lf_Y, 83, 478)
                    lf_X = lf_PageOffsetX + 729
                    lf_Y = lf_PageOffsetY + 108
                    .DrawLine(lPen_Med, lf_X, lf_Y, lf_X + 83, lf_Y)

                    lFont = ReplaceFont(lFont, New Font("Arial", 5.7, FontStyle.Bold))
                    lf_X = lf_PageOffsetX + 740
                    lf_Y = lf_PageOffsetY + 81
                    .DrawString("AUDIT BLOCK", lFont, lBrush, lf_X, lf_Y)
                    lf_X = lf_PageOffsetX + 740
                    lf_Y = lf_PageOffsetY + 93
                    .DrawString("(DO NOT USE)", lFont, lBrush, lf_X, lf_Y)

                    lFont = ReplaceFont(lFont, New Font("Arial", 5.7, FontStyle.Regular))
                    lf_X = lf_PageOffsetX + 401
                    lf_Y = lf_PageOffsetY + 110
                    .DrawString("3. CALENDAR QUARTER", lFont, lBrush, lf_X, lf_Y)

                    lf_X = lf_PageOffsetX + 400
                    lf_Y = lf_PageOffsetY + 139
                    .DrawLine(lPen, lf_X, lf_Y, lf_X + 412, lf_Y)

                    lFont = ReplaceFont(lFont, New Font("Arial", 5.5, FontStyle.Regular))
                    lf_X = lf_PageOffsetX + 732
                    lf_Y = lf_PageOffsetY + 113
                    .DrawString("Date", lFont, lBrush, lf_X, lf_Y)
                    lf_X = lf_PageOffsetX + 732
                    lf_Y = lf_PageOffsetY + 123
                    .DrawString("Paid", lFont, lBrush, lf_X, lf_Y)

                    lf_X = lf_PageOffsetX + 595
                    lf_Y = lf_PageOffsetY + 139
                    ' Vertical divider from y 139 down to 552 between the item labels and the
                    ' amount column; right-aligned amounts end at x 720, between this divider and
                    ' the audit block at 729.
                    .DrawLine(lPen, lf_X, lf_Y, lf_X, lf_Y + 413)

                    lFont = ReplaceFont(lFont, New Font("Arial", 5.7, FontStyle.Regular))
                    lf_X = lf_PageOffsetX + 401
                    lf_Y = lf_PageOffsetY + 149
                    ' Item 4 holds SubjectWages, written right-aligned at y 149 in the third pass.
                    .DrawString("4. TOTAL WAGES PAID", lFont, lBrush, lf_X, lf_Y)
                    lf_X = lf_PageOffsetX + 400
                    lf_Y = lf_PageOffsetY + 170
                    .DrawLine(lPen, lf_X, lf_Y, lf_X + 412, lf_Y)

                    lFont = ReplaceFont(lFont, New Font("Arial", 5.7, FontStyle.Regular))
                    lf_X = lf_PageOffsetX + 401
                    lf_Y = lf_PageOffsetY + 171
                    ' Item 5 gets two values: the wage base is written left-aligned at (440, 184)
                    ' beside the OF label, and ExcessWages right-aligned at y 195.
                    .DrawString("5. WAGES PAID IN EXCESS", lFont, lBrush, lf_X, lf_Y)
                    lf_X = lf_PageOffsetX + 411
                    lf_Y = lf_PageOffsetY + 188
                    .DrawString("OF", lFont, lBrush, lf_X, lf_Y)
                    lf_X = lf_PageOffsetX + 411
                    lf_Y = lf_PageOffsetY + 204
                    .DrawString("PER WORKER PER YEAR", lFont, lBrush, lf_X, lf_Y)
                    lf_X = lf_PageOffsetX + 400
                    lf_Y = lf_PageOffsetY + 216
                    .DrawLine(lPen, lf_X, lf_Y, lf_X + 412, lf_Y)

                    lFont = ReplaceFont(lFont, New Font("Arial", 5.7, FontStyle.Regular))
                    lf_X = lf_PageOffsetX + 401
                    lf_Y = lf_PageOffsetY + 219
                    ' Item 6 holds TaxableWages at y 227; the label says item 4 minus item 5, but
                    ' the code prints the XML value and does no subtraction.
                    .DrawString("6. TAXABLE WAGES", lFont, lBrush, lf_X, lf_Y)
                    lf_X = lf_PageOffsetX + 411
                    lf_Y = lf_PageOffsetY + 232
                    .DrawString("Item 4 Minus Item 5", lFont, lBrush, lf_X, lf_Y)
                    lf_X = lf_PageOffsetX + 400
                    lf_Y = lf_PageOffsetY + 244
                    .DrawLine(lPen, lf_X, lf_Y, lf_X + 412, lf_Y)

                    lFont = ReplaceFont(lFont, New Font("Arial", 5.7, FontStyle.Regular))
                    lf_X = lf_PageOffsetX + 401
                    lf_Y = lf_PageOffsetY + 248
                    ' Item 7 gets the rate at (450, 274), next to the RATE label, and TaxDue
                    ' right-aligned at y 269.
                    .DrawString("7. CONTRIBUTIONS DUE", lFont, lBrush, lf_X, lf_Y)
                    lf_X = lf_PageOffsetX + 411
                    lf_Y = lf_PageOffsetY + 261
                    .DrawString("Multiply Item 6 by Your", lFont, lBrush, lf_X, lf_Y)
                    lf_X = lf_PageOffsetX + 411
                    lf_Y = lf_PageOffsetY + 278
                    .DrawString("RATE", lFont, lBrush, lf_X, lf_Y)
                    lf_X = lf_PageOffsetX + 400
                    lf_Y = lf_PageOffsetY + 290
                    .DrawLine(lPen, lf_X, lf_Y, lf_X + 412, lf_Y)

                    lFont = ReplaceFont(lFont, New Font("Arial", 5.5, FontStyle.Regular))
                    lf_X = lf_PageOffsetX + 732
                    lf_Y = lf_PageOffsetY + 248
                    .DrawString("Due", lFont, lBrush, lf_X, lf_Y)
                    lf_X = lf_PageOffsetX + 732
                    lf_Y = lf_PageOffsetY + 276
                    .DrawString("Pd", lFont, lBrush, lf_X, lf_Y)

                    lFont = ReplaceFont(lFont, New Font("Arial", 5.7, FontStyle.Regular))
                    lf_X = lf_PageOffsetX + 401
                    lf_Y = lf_PageOffsetY + 294
                    ' Items 8 to 12 are filled in the second pass with Assessment, Interest,
                    ' Penalty, Outstanding and Adjustment at y 300, 343, 402, 435 and 500, each
                    ' ending at x 720.
                    .DrawString("8. INTEREST ASSESSMENT DUE", lFont, lBrush, lf_X, lf_Y)
                    lf_X = lf_PageOffsetX + 411
                    lf_Y = lf_PageOffsetY + 305
                    .DrawString("TO FEDERAL ADVANCES", lFont, lBrush, lf_X, lf_Y)
                    lf_X = lf_PageOffsetX + 400
                    lf_Y = lf_PageOffsetY + 320
                    .DrawLine(lPen, lf_X, lf_Y, lf_X + 412, lf_Y)

                    lFont = ReplaceFont(lFont, New Font("Arial", 5.5, FontStyle.Regular))
                    lf_X = lf_PageOffsetX + 732
                    lf_Y = lf_PageOffsetY + 293
                    .DrawString("Over", lFont, lBrush, lf_X, lf_Y)
                    lf_X = lf_PageOffsetX + 732
                    lf_Y = lf_PageOffsetY + 307
                    .DrawString("Under", lFont, lBrush, lf_X, lf_Y)

                    lFont = ReplaceFont(lFont, New Font("Arial", 5.7, FontStyle.Regular))
                    lf_X = lf_PageOffsetX + 401
                    lf_Y = lf_PageOffsetY + 325
                    .DrawString("9. INTEREST CHARGES", lFont, lBrush, lf_X, lf_Y)
                    lf_X = lf_PageOffsetX + 411
                    lf_Y = lf_PageOffsetY + 336
                    .DrawString("PER MONTH", lFont, lBrush, lf_X, lf_Y)
                    lf_X = lf_PageOffsetX + 401
                    lf_Y = lf_PageOffsetY + 354
                    .DrawString("If Paid After", lFont, lBrush, lf_X, lf_Y)
                    lf_X = lf_PageOffsetX + 400
                    lf_Y = lf_PageOffsetY + 365
                    .DrawLine(lPen, lf_X, lf_Y, lf_X + 412, lf_Y)

                    lFont = ReplaceFont(lFont, New Font("Arial", 5.5, FontStyle.Regular))
                    lf_X = lf_PageOffsetX + 732
                    lf_Y = lf_PageOffsetY + 325
                    .DrawString("Adj/Cr.", lFont, lBrush, lf_X, lf_Y)
                    lf_X = lf_PageOffsetX + 732
                    lf_Y = lf_PageOffsetY + 337
                    .DrawString("Applied", lFont, lBrush, lf_X, lf_Y)

                    lFont = ReplaceFont(lFont, New Font("Arial", 5.7, FontStyle.Regular))
                    lf_X = lf_PageOffsetX + 401
                    lf_Y = lf_PageOffsetY + 368
                    .DrawString("10. LATE REPORT PENALTY", lFont, lBrush, lf_X, lf_Y)
                    lf_X = lf_PageOffsetX + 413
                    lf_Y = lf_PageOffsetY + 383
                    .DrawString("CHARGES", lFont, lBrush, lf_X, lf_Y)
                    lf_X = lf_PageOffsetX + 401
                    lf_Y = lf_PageOffsetY + 400
                    .DrawString("A. Greater of 10% or $100", lFont, lBrush, lf_X, lf_Y)
                    lf_X = lf_PageOffsetX + 401
                    lf_Y = lf_PageOffsetY + 411
                    .DrawString("B. Greater of 20% or $200", lFont, lBrush, lf_X, lf_Y)
                    lf_X = lf_PageOffsetX + 400
                    lf_Y = lf_PageOffsetY + 424
                    .DrawLine(lPen, lf_X, lf_Y, lf_X + 412, lf_Y)

                    lFont = ReplaceFont(lFont, New Font("Arial", 5.7, FontStyle.Regular))
                    lf_X = lf_PageOffsetX + 401
                    lf_Y = lf_PageOffsetY + 430
                    .DrawString("11. OUTSTANDING AMOUNTS AS", lFont, lBrush, lf_X, lf_Y)
                    lf_X = lf_PageOffsetX + 413
                    lf_Y = lf_PageOffsetY + 445
                    .DrawString("OF", lFont, lBrush, lf_X, lf_Y)
                    lf_X = lf_PageOffsetX + 400
                    lf_Y = lf_PageOffsetY + 456
                    .DrawLine(lPen, lf_X, lf_Y, lf_X + 412, lf_Y)

                    lFont = ReplaceFont(lFont, New Font("Arial", 5.7, FontStyle.Regular))
                    lf_X = lf_PageOffsetX + 401
                    lf_Y = lf_PageOffsetY + 462
                    .DrawString("12. ADJUSTMENT", lFont, lBrush, lf_X, lf_Y)
                    lf_X = lf_PageOffsetX + 413
                    lf_Y = lf_PageOffsetY + 478
                    .DrawString("TO PRIOR QUARTERS", lFont, lBrush, lf_X, lf_Y)
                    lf_X = lf_PageOffsetX + 401
                    lf_Y = lf_PageOffsetY + 495
                    .DrawString("A. Underpayments", lFont, lBrush, lf_X, lf_Y)
                    lf_X = lf_PageOffsetX + 401
                    lf_Y = lf_PageOffsetY + 507
                    .DrawString("B. Overpayments", lFont, lBrush, lf_X, lf_Y)
                    lf_X = lf_PageOffsetX + 400
                    lf_Y = lf_PageOffsetY + 522
                    .DrawLine(lPen, lf_X, lf_Y, lf_X + 412, lf_Y)

                    lFont = ReplaceFont(lFont, New Font("Arial", 5.7, FontStyle.Regular))
                    lf_X = lf_PageOffsetX + 401
                    lf_Y = lf_PageOffsetY + 532
                    ' Item 13 holds Total at y 535, written in the third pass.
                    .DrawString("13. TOTAL PAYMENT", lFont, lBrush, lf_X, lf_Y)
                    lf_X = lf_PageOffsetX + 400
                    lf_Y = lf_PageOffsetY + 553
                    .DrawLine(lPen, lf_X, lf_Y, lf_X + 412, lf_Y)

                    lFont = ReplaceFont(lFont, New Font("Arial", 5.7, FontStyle.Regular))
                    lf_X = lf_PageOffsetX + 401
                    lf_Y = lf_PageOffsetY + 557
                    ' The three monthly worker counts are written right-aligned so that they end
                    ' at x 510, 650 and 780, just above the underlines drawn for the first, second
                    ' and third month at y 599.
                    .DrawString("14 FOR EACH MONTH, ENTER THE NUMBER OF COVERED WORKERS WHO WORKED OR", lFont, lBrush, lf_X, lf_Y)
                    lf_X = lf_PageOffsetX + 401
                    lf_Y = lf_PageOffsetY + 569
                    .DrawString("RECEIVED PAY FOR THE PERIOD WHICH INCLUDES THE 12TH OF THE MONTH", lFont, lBrush, lf_X, lf_Y)

                    lFont = ReplaceFont(lFont, New Font("Arial", 7.5, FontStyle.Regular))
                    lf_X = lf_PageOffsetX + 436
                    lf_Y = lf_PageOffsetY + 588
                    .DrawString("1st", lFont, lBrush, lf_X, lf_Y)
                    lf_X = lf_PageOffsetX + 470
                    lf_Y = lf_PageOffsetY + 599
                    .DrawLine(lPen, lf_X, lf_Y, lf_X + 52, lf_Y)

                    lf_X = lf_PageOffsetX + 566
                    lf_Y = lf_PageOffsetY + 588
                    .DrawString("2nd", lFont, lBrush, lf_X, lf_Y)
                    lf_X = lf_PageOffsetX + 593
                    lf_Y = lf_PageOffsetY + 599
                    .DrawLine(lPen, lf_X, lf_Y, lf_X + 70, lf_Y)

                    lf_X = lf_PageOffsetX + 705
                    lf_Y = lf_PageOffsetY + 588
                    .DrawString("3rd", lFont, lBrush, lf_X, lf_Y)
                    lf_X = lf_PageOffsetX + 730
                    lf_Y = lf_PageOffsetY + 599
                    .DrawLine(lPen, lf_X, lf_Y, lf_X + 60, lf_Y)

                    lFont = ReplaceFont(lFont, New Font("Arial", 5, FontStyle.Regular))

                    lf_X = lf_PageOffsetX + 61
                    lf_Y = lf_PageOffsetY + 657
                    ' Employee table frame, 751 wide and 310 tall starting at (61, 657), so its
                    ' bottom edge is at y 967.
                    .DrawRectangle(lPen, lf_X, lf_Y, 751, 310)

                    ' Nine horizontal rules at y 674 + n × 32.5 for n = 0 to 8, from 674 to 934;
                    ' with the frame bottom at 967 they leave nine data rows.
                    For li_Worker As Integer = 0 To 8
                        lf_X = lf_PageOffsetX + 61
                        ' CSng is needed because multiplying by 32.5 gives a Double, while the
                        ' coordinate variables are Single.
                        lf_Y = CSng(lf_PageOffsetY + 674 + li_Worker * 32.5)
                        .DrawLine(lPen, lf_X, lf_Y, lf_X + 751, lf_Y)
                    Next li_Worker

                    ' A short left edge from y 967 to 997 and a bottom rule to x 731 form the page
                    ' and total row below the table.
                    lf_X = lf_PageOffsetX + 61
                    lf_Y = lf_PageOffsetY + 967
                    .DrawLine(lPen, lf_X, lf_Y, lf_X, lf_Y + 30)
                    lf_X = lf_PageOffsetX + 61
                    lf_Y = lf_PageOffsetY + 997
                    .DrawLine(lPen, lf_X, lf_Y, lf_X + 670, lf_Y)

                    lf_X = lf_PageOffsetX + 112
                    lf_Y = lf_PageOffsetY + 662
                    .DrawString("16. Social Security Number", lFont, lBrush, lf_X, lf_Y)

                    lf_X = lf_PageOffsetX + 126
                    lf_Y = lf_PageOffsetY + 674
                    ' The dividers at x 126 and 168 split the social security number column into
                    ' three parts, matching the three substrings drawn at x 80, 138 and 190 in the
                    ' data pass.
                    .DrawLine(lPen, lf_X, lf_Y, lf_X, lf_Y + 292)

                    lf_X = lf_PageOffsetX + 168
                    lf_Y = lf_PageOffsetY + 674
                    .DrawLine(lPen, lf_X, lf_Y, lf_X, lf_Y + 292)

                    lf_X = lf_PageOffsetX + 250
                    lf_Y = lf_PageOffsetY + 657
                    ' The dividers at x 250, 279 and 307 bound the first-initial and
                    ' middle-initial columns, where single letters are drawn at x 259 and 287.
                    .DrawLine(lPen, lf_X, lf_Y, lf_X, lf_Y + 309)
                    lf_X = lf_PageOffsetX + 256
                    lf_Y = lf_PageOffsetY + 657
                    .DrawString("First", lFont, lBrush, lf_X, lf_Y)
                    lf_X = lf_PageOffsetX + 254
                    lf_Y = lf_PageOffsetY + 664
                    .DrawString("Initial", lFont, lBrush, lf_X, lf_Y)

                    lf_X = lf_PageOffsetX + 279
                    lf_Y = lf_PageOffsetY + 657
                    ' The dividers at x 279, 595 and 730 are 339 long, so they continue past the
                    ' table bottom through the page-total row; the others stop at y 966.
                    .DrawLine(lPen, lf_X, lf_Y, lf_X, lf_Y + 339)
                    lf_X = lf_PageOffsetX + 281
                    lf_Y = lf_PageOffsetY + 657
                    .DrawString("Middle", lFont, lBrush, lf_X, lf_Y)
                    lf_X = lf_PageOffsetX + 283
                    lf_Y = lf_PageOffsetY + 664
                    .DrawString("Initial", lFont, lBrush, lf_X, lf_Y)

                    lf_X = lf_PageOffsetX + 307
                    lf_Y = lf_PageOffsetY + 657
                    .DrawLine(lPen, lf_X, lf_Y, lf_X, lf_Y + 309)

                    lf_X = lf_PageOffsetX + 405
                    lf_Y = lf_PageOffsetY + 662
                    .DrawString("17. Worker Name (Last Name)", lFont, lBrush, lf_X, lf_Y)

                    lf_X = lf_PageOffsetX + 595
                    lf_Y = lf_PageOffsetY + 657
                    .DrawLine(lPen, lf_X, lf_Y, lf_X, lf_Y + 339)

                    lf_X = lf_PageOffsetX + 610
                    lf_Y = lf_PageOffsetY + 662
                    .DrawString("18. Total Wages Paid This Quarter", lFont, lBrush, lf_X, lf_Y)

                    lf_X = lf_PageOffsetX + 730
                    lf_Y = lf_PageOffsetY + 657
                    .DrawLine(lPen, lf_X, lf_Y, lf_X, lf_Y + 339)

                    lf_X = lf_PageOffsetX + 744
                    lf_Y = lf_PageOffsetY + 662
                    .DrawString("19. Probationary", lFont, lBrush, lf_X, lf_Y)


                    lf_X = lf_PageOffsetX + 40
                    lf_Y = lf_PageOffsetY + 570
                    ' The shaded strip is filled before its outline is drawn, so the black border
                    ' stays on top of the gray.
                    .FillRectangle(lBrush_OBG, lf_X, lf_Y, 21, 397)
                    .DrawRectangle(lPen, lf_X, lf_Y, 21, 397)

                    lFont = ReplaceFont(lFont, New Font("Times New Roman", 12, FontStyle.Bold))
                    ' One capital letter every 21 units down the strip spells words vertically; a
                    ' gap of about 40 units separates one word from the next.
                    lf_X = lf_PageOffsetX + 42
                    lf_Y = lf_PageOffsetY + 590
                    .DrawString("S", lFont, lBrush, lf_X, lf_Y)
                    lf_X = lf_PageOffsetX + 42
                    lf_Y = lf_PageOffsetY + 611
                    .DrawString("T", lFont, lBrush, lf_X, lf_Y)
                    lf_X = lf_PageOffsetX + 42
                    lf_Y = lf_PageOffsetY + 632
                    .DrawString("A", lFont, lBrush, lf_X, lf_Y)
                    lf_X = lf_PageOffsetX + 42
                    lf_Y = lf_PageOffsetY + 653
                    .DrawString("P", lFont, lBrush, lf_X, lf_Y)
                    lf_X = lf_PageOffsetX + 42
                    lf_Y = lf_PageOffsetY + 674
                    .DrawString("L", lFont, lBrush, lf_X, lf_Y)
                    lf_X = lf_PageOffsetX + 42
                    lf_Y = lf_PageOffsetY + 695
                    .DrawString("E", lFont, lBrush, lf_X, lf_Y)

                    lf_X = lf_PageOffsetX + 42
                    lf_Y = lf_PageOffsetY + 735
                    .DrawString("C", lFont, lBrush, lf_X, lf_Y)
                    lf_X = lf_PageOffsetX + 42
                    lf_Y = lf_PageOffsetY + 756
                    .DrawString("H", lFont, lBrush, lf_X, lf_Y)
                    lf_X = lf_PageOffsetX + 42
                    lf_Y = lf_PageOffsetY + 777
                    .DrawString("E", lFont, lBrush, lf_X, lf_Y)
                    lf_X = lf_PageOffsetX + 42
                    lf_Y = lf_PageOffsetY + 798
                    .DrawString("C", lFont, lBrush, lf_X, lf_Y)
                    lf_X = lf_PageOffsetX + 42
                    lf_Y = lf_PageOffsetY + 819
                    .DrawString("K", lFont, lBrush, lf_X, lf_Y)

                    lf_X = lf_PageOffsetX + 42
                    lf_Y = lf_PageOffsetY + 860
                    .DrawString("H", lFont, lBrush, lf_X, lf_Y)
                    lf_X = lf_PageOffsetX + 42
                    lf_Y = lf_PageOffsetY + 881
                    .DrawString("E", lFont, lBrush, lf_X, lf_Y)
                    lf_X = lf_PageOffsetX + 42
                    lf_Y = lf_PageOffsetY + 902
                    .DrawString("R", lFont, lBrush, lf_X, lf_Y)
                    lf_X = lf_PageOffsetX + 42
                    lf_Y = lf_PageOffsetY + 923
                    .DrawString("E", lFont, lBrush, lf_X, lf_Y)

                    lFont = ReplaceFont(lFont, New Font("Arial", 5.7, FontStyle.Regular))
                    lf_X = lf_PageOffsetX + 252
                    lf_Y = lf_PageOffsetY + 541
                    ' Signature block: DATE, SIGNED, TITLE, SS NO and PHONE labels with their
                    ' underlines; the data pass fills title, SSAN and telephone with the small
                    ' font at x 110 and 280.
                    .DrawString("DATE", lFont, lBrush, lf_X, lf_Y)
                    lf_X = lf_PageOffsetX + 278
                    lf_Y = lf_PageOffsetY + 554
                    .DrawLine(lPen, lf_X, lf_Y, lf_X + 103, lf_Y)

                    lf_X = lf_PageOffsetX + 62
                    lf_Y = lf_PageOffsetY + 575
                    .DrawString("SIGNED", lFont, lBrush, lf_X, lf_Y)
                    lf_X = lf_PageOffsetX + 105
                    lf_Y = lf_PageOffsetY + 585
                    .DrawLine(lPen, lf_X, lf_Y, lf_X + 272, lf_Y)

                    lf_X = lf_PageOffsetX + 62
                    lf_Y = lf_PageOffsetY + 591
                    .DrawString("TITLE", lFont, lBrush, lf_X, lf_Y)
                    lf_X = lf_PageOffsetX + 95
                    lf_Y = lf_PageOffsetY + 601
                    .DrawLine(lPen, lf_X, lf_Y, lf_X + 282, lf_Y)

                    lf_X = lf_PageOffsetX + 62
                    lf_Y = lf_PageOffsetY + 607
                    .DrawString("SS NO", lFont, lBrush, lf_X, lf_Y)

                    lf_X = lf_PageOffsetX + 95
                    lf_Y = lf_PageOffsetY + 617
                    .DrawLine(lPen, lf_X, lf_Y, lf_X + 132, lf_Y)

                    lf_X = lf_PageOffsetX + 245
                    lf_Y = lf_PageOffsetY + 607
                    .DrawString("PHONE", lFont, lBrush, lf_X, lf_Y)
                    lf_X = lf_PageOffsetX + 278
                    lf_Y = lf_PageOffsetY + 617
                    .DrawLine(lPen, lf_X, lf_Y, lf_X + 103, lf_Y)

                    lFont = ReplaceFont(lFont, New Font("Arial", 5.7, FontStyle.Regular))
                    lf_X = lf_PageOffsetX + 62
                    lf_Y = lf_PageOffsetY + 623
                    .DrawString("By signing above, I certify that the information contained in this report,", lFont, lBrush, lf_X, lf_Y)
                    lf_X = lf_PageOffsetX + 62
                    lf_Y = lf_PageOffsetY + 636
                    .DrawString("including name and address in Item 1 is true and correct.", lFont, lBrush, lf_X, lf_Y)

                    lFont = ReplaceFont(lFont, New Font("Arial", 5.7, FontStyle.Bold))
                    lf_X = lf_PageOffsetX + 405
                    lf_Y = lf_PageOffsetY + 605
                    ' Preparer area; the data pass writes the preparer telephone at (730, 621) and
                    ' the joined preparer address at (470, 637).
                    .DrawString("NAME AND ADDRESS OF PREPARER IF OTHER THAN TAXPAYER", lFont, lBrush, lf_X, lf_Y)
                    lf_X = lf_PageOffsetX + 405
                    lf_Y = lf_PageOffsetY + 621
                    .DrawString("SIGNATURE", lFont, lBrush, lf_X, lf_Y)
                    lf_X = lf_PageOffsetX + 470
                    lf_Y = lf_PageOffsetY + 634
                    .DrawLine(lPen, lf_X, lf_Y, lf_X + 205, lf_Y)
                    lf_X = lf_PageOffsetX + 695
                    lf_Y = lf_PageOffsetY + 621
                    .DrawString("PHONE", lFont, lBrush, lf_X, lf_Y)
                    lf_X = lf_PageOffsetX + 730
                    lf_Y = lf_PageOffsetY + 634
                    .DrawLine(lPen, lf_X, lf_Y, lf_X + 80, lf_Y)
                    lf_X = lf_PageOffsetX + 405
                    lf_Y = lf_PageOffsetY + 637
                    .DrawString("ADDRESS", lFont, lBrush, lf_X, lf_Y)
                    lf_X = lf_PageOffsetX + 470
                    lf_Y = lf_PageOffsetY + 650
                    .DrawLine(lPen, lf_X, lf_Y, lf_X + 340, lf_Y)

                    lFont = ReplaceFont(lFont, New Font("Arial", 6.5, FontStyle.Regular))
                    lf_X = lf_PageOffsetX + 62
                    lf_Y = lf_PageOffsetY + 975
                    .DrawString("20. PAGE", lFont, lBrush, lf_X, lf_Y)
                    lFont = ReplaceFont(lFont, New Font("Arial", 8, FontStyle.Regular))
                    lf_X = lf_PageOffsetX + 130
                    lf_Y = lf_PageOffsetY + 974
                    ' The page number 1 is part of the form artwork, so it is printed only when
                    ' the form is drawn; under DataOnly page 1 shows no page number, unlike
                    ' continuation pages, which print theirs as data.
                    .DrawString("1", lFont, lBrush, lf_X, lf_Y)
                    lFont = ReplaceFont(lFont, New Font("Arial", 6.5, FontStyle.Regular))
                    lf_X = lf_PageOffsetX + 160
                    lf_Y = lf_PageOffsetY + 974
                    .DrawString("OF", lFont, lBrush, lf_X, lf_Y)
                    lf_X = lf_PageOffsetX + 240
                    lf_Y = lf_PageOffsetY + 974
                    .DrawString("PAGES", lFont, lBrush, lf_X, lf_Y)
                    lf_X = lf_PageOffsetX + 480
                    lf_Y = lf_PageOffsetY + 976
                    .DrawString("TOTAL THIS PAGE", lFont, lBrush, lf_X, lf_Y)

                    lFont = ReplaceFont(lFont, New Font("Arial", 4.5, FontStyle.Regular))
                    lf_X = lf_PageOffsetX + 745
                    lf_Y = lf_PageOffsetY + 975
                    .DrawString("MODES-4-7 (12-02) AI", lFont, lBrush, lf_X, lf_Y)

                    lFont = ReplaceFont(lFont, New Font("Arial", 8, FontStyle.Bold))
                    lf_X = lf_PageOffsetX + 790
                    lf_Y = lf_PageOffsetY + 982
                    .DrawString("IHE", lFont, lBrush, lf_X, lf_Y)
                    lf_X = lf_PageOffsetX + 128
                    lf_Y = lf_PageOffsetY + 1002
                    .DrawString("THIS FORM IS READ BY A MACHINE, PLEASE TYPE OR PRINT THIS REPORT.", lFont, lBrush, lf_X, lf_Y)


            End Select

            ' Second pass: identifying fields and rate details, printed only with DataWithLabel or
            ' FormAndData, so DataOnly leaves these areas blank.
            Select Case ao_Control.PrintOption
                Case PrintOption.DataWithLabel, PrintOption.FormAndData
                    lf_X = lf_DataOffsetX + 40
                    lf_Y = lf_DataOffsetY + 150
                    ' Every lookup in this pass assumes the node exists; a missing element makes
                    ' SelectSingleNode return Nothing and reading InnerText then raises a
                    ' NullReferenceException.
                    ls_Temp = ao_Data.SelectSingleNode("//CompanyIdentification/Company").InnerText
                    .DrawString(ls_Temp, ao_BodyFont, lBrush, lf_X, lf_Y)

                    ' The address parts are copied into a cAddress and drawn from its Lines array,
                    ' so how many lines appear depends on that array.
                    Dim lo_Address As New cAddress
                    lo_Address.Street1 = ao_Data.SelectSingleNode("//CompanyIdentification/Street1").InnerText
                    lo_Address.Street2 = ao_Data.SelectSingleNode("//CompanyIdentification/Street2").InnerText
                    lo_Address.City = ao_Data.SelectSingleNode("//CompanyIdentification/City").InnerText
                    lo_Address.State = ao_Data.SelectSingleNode("//CompanyIdentification/State").InnerText
                    lo_Address.PostalCode = ao_Data.SelectSingleNode("//CompanyIdentification/PostalCode").InnerText

                    ' GetUpperBound(0) is -1 for an empty array, so no address line is drawn in
                    ' that case.
                    For li_Line As Integer = 0 To lo_Address.Lines.GetUpperBound(0)
                        lf_X = lf_DataOffsetX + 40
                        ' The first address line sits one line height below the company name; with
                        ' a line height of 14, the lines fall at y 164, 178, 192 and so on from
                        ' the data origin.
                        lf_Y = lf_DataOffsetY + 150 + lf_H + (li_Line * lf_H)
                        .DrawString(lo_Address.Lines(li_Line), ao_BodyFont, lBrush, lf_X, lf_Y)
                    Next li_Line

                    ls_Temp = ao_Data.SelectSingleNode("//CompanyIdentification/FEIN").InnerText
                    lf_X = lf_DataOffsetX + 230
                    lf_Y = lf_DataOffsetY + 316
                    .DrawString(ls_Temp, ao_BodyFont, lBrush, lf_X, lf_Y)

                    ' CDate reads the text using the current culture's date rules and throws
                    ' InvalidCastException when it cannot parse it; the date is then printed as a
                    ' two-digit month, two-digit day and four-digit year.
                    ldt_Temp = CDate(ao_Data.SelectSingleNode("//ReportPeriod/DueDate").InnerText)
                    ls_Temp = Format(ldt_Temp, "MM/dd/yyyy")
                    lf_X = lf_DataOffsetX + 275
                    lf_Y = lf_DataOffsetY + 427
                    .DrawString(ls_Temp, lFont_Small, lBrush, lf_X, lf_Y)


                    ldt_Temp = CDate(ao_Data.SelectSingleNode("//ReportPeriod/Percent10Date").InnerText)
                    ls_Temp = Format(ldt_Temp, "MM/dd/yyyy")
                    lf_X = lf_DataOffsetX + 275
                    lf_Y = lf_DataOffsetY + 442
                    .DrawString(ls_Temp, lFont_Small, lBrush, lf_X, lf_Y)


                    ldt_Temp = CDate(ao_Data.SelectSingleNode("//ReportPeriod/Percent20Date").InnerText)
                    ls_Temp = Format(ldt_Temp, "MM/dd/yyyy")
                    lf_X = lf_DataOffsetX + 275
                    lf_Y = lf_DataOffsetY + 457
                    .DrawString(ls_Temp, lFont_Small, lBrush, lf_X, lf_Y)

                    ls_Temp = ao_Data.SelectSingleNode("//CompanyIdentification/StateAccountUI").InnerText
                    ' Right alignment: subtracting the measured width from 720 makes the text end
                    ' at x 720; a value 60 units wide starts at 660.
                    lf_X = lf_DataOffsetX + 720 - .MeasureString(ls_Temp, ao_BodyFont).Width
                    lf_Y = lf_DataOffsetY + 87
                    .DrawString(ls_Temp, ao_BodyFont, lBrush, lf_X, lf_Y)

                    ' Quarter and year are joined with a slash into one string, which is
                    ' right-aligned in item 3.
                    ls_Temp = ao_Data.SelectSingleNode("//ReportPeriod/Quarter").InnerText & "/" & ao_Data.SelectSingleNode("//ReportPeriod/Year").InnerText
                    lf_X = lf_DataOffsetX + 720 - .MeasureString(ls_Temp, ao_BodyFont).Width
                    lf_Y = lf_DataOffsetY + 119
                    .DrawString(ls_Temp, ao_BodyFont, lBrush, lf_X, lf_Y)

                    ' The wage base is left-aligned at x 440 rather than right-aligned, so it
                    ' starts right after the OF label; "0.00" always gives two decimals and no
                    ' thousands separator, so 7000 prints as 7000.00.
                    ld_Temp = CDec(ao_Data.SelectSingleNode("//UIData/Wagebase").InnerText)
                    ls_Temp = Format(ld_Temp, "0.00")
                    lf_X = lf_DataOffsetX + 440
                    lf_Y = lf_DataOffsetY + 184
                    .DrawString(ls_Temp, ao_BodyFont, lBrush, lf_X, lf_Y)

                    ld_Temp = CDec(ao_Data.SelectSingleNode("//UIData/Rate").InnerText)
                    ' The backslash makes the percent sign a literal, so the value is not
                    ' multiplied by 100: a rate of 2.7 prints as 2.70% and 0.0123456 as 0.012346%,
                    ' since up to six decimals are shown and at least two.
                    ls_Temp = Format(ld_Temp, "#0.00####\%")
                    lf_X = lf_DataOffsetX + 450
                    lf_Y = lf_DataOffsetY + 274
                    .DrawString(ls_Temp, ao_BodyFont, lBrush, lf_X, lf_Y)

                    ld_Temp = CDec(ao_Data.SelectSingleNode("//UIData/Assessment").InnerText)
                    ls_Temp = Format(ld_Temp, "0.00")
                    lf_X = lf_DataOffsetX + 720 - .MeasureString(ls_Temp, ao_BodyFont).Width
                    lf_Y = lf_DataOffsetY + 300
                    .DrawString(ls_Temp, ao_BodyFont, lBrush, lf_X, lf_Y)

                    ld_Temp = CDec(ao_Data.SelectSingleNode("//UIData/Interest").InnerText)
                    ls_Temp = Format(ld_Temp, "0.00")
                    lf_X = lf_DataOffsetX + 720 - .MeasureString(ls_Temp, ao_BodyFont).Width
                    lf_Y = lf_DataOffsetY + 343
                    .DrawString(ls_Temp, ao_BodyFont, lBrush, lf_X, lf_Y)

                    ld_Temp = CDec(ao_Data.SelectSingleNode("//UIData/Penalty").InnerText)
                    ls_Temp = Format(ld_Temp, "0.00")
                    lf_X = lf_DataOffsetX + 720 - .MeasureString(ls_Temp, ao_BodyFont).Width
                    lf_Y = lf_DataOffsetY + 402
                    .DrawString(ls_Temp, ao_BodyFont, lBrush, lf_X, lf_Y)

                    ld_Temp = CDec(ao_Data.SelectSingleNode("//UIData/Outstanding").InnerText)
                    ls_Temp = Format(ld_Temp, "0.00")
                    lf_X = lf_DataOffsetX + 720 - .MeasureString(ls_Temp, ao_BodyFont).Width
                    lf_Y = lf_DataOffsetY + 435
                    .DrawString(ls_Temp, ao_BodyFont, lBrush, lf_X, lf_Y)

                    ld_Temp = CDec(ao_Data.SelectSingleNode("//UIData/Adjustment").InnerText)
                    ls_Temp = Format(ld_Temp, "0.00")
                    lf_X = lf_DataOffsetX + 720 - .MeasureString(ls_Temp, ao_BodyFont).Width
                    lf_Y = lf_DataOffsetY + 500
                    .DrawString(ls_Temp, ao_BodyFont, lBrush, lf_X, lf_Y)

            End Select

            ' Third pass: values printed under every data option, including DataOnly, where they
            ' must line up with a form that is already printed.
            Select Case ao_Control.PrintOption
                Case PrintOption.DataOnly, PrintOption.DataWithLabel, PrintOption.FormAndData
                    ' CBool accepts text such as True or False, or numeric text where any nonzero
                    ' number is true; other text raises InvalidCastException.
                    If CBool(ao_Data.SelectSingleNode("//Options/Sold").InnerText) Then
                        lf_X = lf_DataOffsetX + 44
                        lf_Y = lf_DataOffsetY + 491
                        .DrawString("X", ao_BodyFont, lBrush, lf_X, lf_Y)
                    End If

                    ' Each amount is parsed with CDec, formatted to two decimals and right-aligned
                    ' to x 720; text that is not a number stops the page with an
                    ' InvalidCastException.
                    ld_Temp = CDec(ao_Data.SelectSingleNode("//UIData/SubjectWages").InnerText)
                    ls_Temp = Format(ld_Temp, "0.00")
                    lf_X = lf_DataOffsetX + 720 - .MeasureString(ls_Temp, ao_BodyFont).Width
                    lf_Y = lf_DataOffsetY + 149
                    .DrawString(ls_Temp, ao_BodyFont, lBrush, lf_X, lf_Y)

                    ld_Temp = CDec(ao_Data.SelectSingleNode("//UIData/ExcessWages").InnerText)
                    ls_Temp = Format(ld_Temp, "0.00")
                    lf_X = lf_DataOffsetX + 720 - .MeasureString(ls_Temp, ao_BodyFont).Width
                    lf_Y = lf_DataOffsetY + 195
                    .DrawString(ls_Temp, ao_BodyFont, lBrush, lf_X, lf_Y)

                    ld_Temp = CDec(ao_Data.SelectSingleNode("//UIData/TaxableWages").InnerText)
                    ls_Temp = Format(ld_Temp, "0.00")
                    lf_X = lf_DataOffsetX + 720 - .MeasureString(ls_Temp, ao_BodyFont).Width
                    lf_Y = lf_DataOffsetY + 227
                    .DrawString(ls_Temp, ao_BodyFont, lBrush, lf_X, lf_Y)

                    ld_Temp = CDec(ao_Data.SelectSingleNode("//UIData/TaxDue").InnerText)
                    ls_Temp = Format(ld_Temp, "0.00")
                    lf_X = lf_DataOffsetX + 720 - .MeasureString(ls_Temp, ao_BodyFont).Width
                    lf_Y = lf_DataOffsetY + 269
                    .DrawString(ls_Temp, ao_BodyFont, lBrush, lf_X, lf_Y)


                    ld_Temp = CDec(ao_Data.SelectSingleNode("//UIData/Total").InnerText)
                    ls_Temp = Format(ld_Temp, "0.00")
                    lf_X = lf_DataOffsetX + 720 - .MeasureString(ls_Temp, ao_BodyFont).Width
                    lf_Y = lf_DataOffsetY + 535
                    .DrawString(ls_Temp, ao_BodyFont, lBrush, lf_X, lf_Y)

                    ' The monthly counts are printed exactly as they appear in the XML, with no
                    ' numeric conversion or formatting, and are right-aligned to x 510, 650 and
                    ' 780.
                    ls_Temp = ao_Data.SelectSingleNode("//NumberOfEmployees/Month1").InnerText
                    lf_X = lf_DataOffsetX + 510 - .MeasureString(ls_Temp, ao_BodyFont).Width
                    lf_Y = lf_DataOffsetY + 584
                    .DrawString(ls_Temp, ao_BodyFont, lBrush, lf_X, lf_Y)
                    ls_Temp = ao_Data.SelectSingleNode("//NumberOfEmployees/Month2").InnerText
                    lf_X = lf_DataOffsetX + 650 - .MeasureString(ls_Temp, ao_BodyFont).Width
                    lf_Y = lf_DataOffsetY + 584
                    .DrawString(ls_Temp, ao_BodyFont, lBrush, lf_X, lf_Y)
                    ls_Temp = ao_Data.SelectSingleNode("//NumberOfEmployees/Month3").InnerText
                    lf_X = lf_DataOffsetX + 780 - .MeasureString(ls_Temp, ao_BodyFont).Width
                    lf_Y = lf_DataOffsetY + 584
                    .DrawString(ls_Temp, ao_BodyFont, lBrush, lf_X, lf_Y)

                    ls_Temp = ao_Data.SelectSingleNode("//Signatory/Title").InnerText
                    lf_X = lf_DataOffsetX + 110
                    lf_Y = lf_DataOffsetY + 588
                    .DrawString(ls_Temp, lFont_Small, lBrush, lf_X, lf_Y)

                    ls_Temp = ao_Data.SelectSingleNode("//Signatory/SSAN").InnerText
                    lf_X = lf_DataOffsetX + 110
                    lf_Y = lf_DataOffsetY + 604
                    .DrawString(ls_Temp, lFont_Small, lBrush, lf_X, lf_Y)
                    ls_Temp = ao_Data.SelectSingleNode("//Signatory/Telephone").InnerText
                    lf_X = lf_DataOffsetX + 280
                    lf_Y = lf_DataOffsetY + 604
                    .DrawString(ls_Temp, lFont_Small, lBrush, lf_X, lf_Y)

                    ls_Temp = ao_Data.SelectSingleNode("//Preparer/Telephone").InnerText
                    lf_X = lf_DataOffsetX + 730
                    lf_Y = lf_DataOffsetY + 621
                    .DrawString(ls_Temp, lFont_Small, lBrush, lf_X, lf_Y)

                    ' Preparer address parts are joined with single spaces on one line; an empty
                    ' part leaves two spaces in a row, and nothing stops a long address from
                    ' running past the underline.
                    ls_Temp = ao_Data.SelectSingleNode("//Preparer/Street1").InnerText
                    ls_Temp = ls_Temp & " " & ao_Data.SelectSingleNode("//Preparer/Street2").InnerText
                    ls_Temp = ls_Temp & " " & ao_Data.SelectSingleNode("//Preparer/City").InnerText
                    ls_Temp = ls_Temp & " " & ao_Data.SelectSingleNode("//Preparer/State").InnerText
                    ls_Temp = ls_Temp & " " & ao_Data.SelectSingleNode("//Preparer/PostalCode").InnerText
                    lf_X = lf_DataOffsetX + 470
                    lf_Y = lf_DataOffsetY + 637
                    .DrawString(ls_Temp, lFont_Small, lBrush, lf_X, lf_Y)

                    Dim lo_Node As XmlNode
                    ' All of page 1's employees are the Employee children of the first Page1
                    ' element; if there is none, lo_Node is Nothing and the SelectNodes call
                    ' raises a NullReferenceException.
                    lo_Node = ao_Data.SelectSingleNode("//Page1")

                    Dim li_Line As Integer = 0
                    Dim lo_xNodes As XmlNodeList
                    Dim lo_xNode As XmlNode
                    ' The relative path "Employee" matches only direct children of the page node,
                    ' in document order, which sets the row order on the form.
                    lo_xNodes = lo_Node.SelectNodes("Employee")
                    For Each lo_xNode In lo_xNodes
                        ' Row n is drawn at 685 + n × 32.5, 11 units below its grid rule: row 0 at
                        ' 685, row 2 at 750. The loop draws every Employee node it finds, so the
                        ' XML should hold no more than the nine rows the grid shows.
                        lf_Y = lf_DataOffsetY + 685 + CSng(li_Line * 32.5)

                    ' SocSecNo
                        ls_Temp = lo_xNode.SelectSingleNode("SSAN").InnerText
                        ' Only an 11-character SSN is split; for text shaped like 123-45-6789,
                        ' positions 0 to 2, 4 to 5 and 7 to 10 give 123, 45 and 6789, skipping the
                        ' dashes. Any other length leaves the SSN columns blank.
                        If ls_Temp.Length = 11 Then
                            .DrawString(ls_Temp.Substring(0, 3), ao_BodyFont, lBrush, lf_DataOffsetX + 80, lf_Y)
                            .DrawString(ls_Temp.Substring(4, 2), ao_BodyFont, lBrush, lf_DataOffsetX + 138, lf_Y)
                            .DrawString(ls_Temp.Substring(7, 4), ao_BodyFont, lBrush, lf_DataOffsetX + 190, lf_Y)
                        End If

                        ' Only the first letter of the upper-cased first name is printed; an empty
                        ' name prints nothing, which keeps Substring from being called on an empty
                        ' string.
                        ls_Temp = lo_xNode.SelectSingleNode("FirstName").InnerText.ToUpper
                        If ls_Temp.Length > 0 Then
                            ls_Temp = ls_Temp.Substring(0, 1)
                            .DrawString(ls_Temp, ao_BodyFont, lBrush, lf_DataOffsetX + 259, lf_Y)
                        End If

                        ls_Temp = lo_xNode.SelectSingleNode("MiddleName").InnerText.ToUpper
                        If ls_Temp.Length > 0 Then
                            ls_Temp = ls_Temp.Substring(0, 1)
                            .DrawString(ls_Temp, ao_BodyFont, lBrush, lf_DataOffsetX + 287, lf_Y)
                        End If

                        ' The last name is printed in full without trimming, so a long name can
                        ' run into the wages column.
                        .DrawString(lo_xNode.SelectSingleNode("LastName").InnerText, ao_BodyFont, lBrush, lf_DataOffsetX + 320, lf_Y)

                        ' Employee wages end at x 715, five units left of the summary amounts,
                        ' which keeps them inside the column bounded at x 730.
                        ld_Temp = CDec(lo_xNode.SelectSingleNode("UIWages").InnerText)
                        ls_Temp = Format(ld_Temp, "0.00")
                        lf_X = lf_DataOffsetX + 715 - .MeasureString(ls_Temp, ao_BodyFont).Width
                        .DrawString(ls_Temp, ao_BodyFont, lBrush, lf_X, lf_Y)

                        li_Line = li_Line + 1
                    Next lo_xNode

                    ' Total page count is read from GrandTotals/Pages and printed after the OF
                    ' label.
                    ls_Temp = ao_Data.SelectSingleNode("//GrandTotals/Pages").InnerText
                    .DrawString(ls_Temp, ao_BodyFont, lBrush, lf_DataOffsetX + 200, lf_DataOffsetY + 974)

                    ' The page total is read from the Page1 element's UIWages value, not summed
                    ' from the rows drawn above, so it shows whatever the XML holds.
                    ld_Temp = CDec(ao_Data.SelectSingleNode("//Page1/UIWages").InnerText)
                    ls_Temp = Format(ld_Temp, "0.00")
                    lf_X = lf_DataOffsetX + 715 - .MeasureString(ls_Temp, ao_BodyFont).Width
                    lf_Y = lf_DataOffsetY + 976
                    .DrawString(ls_Temp, ao_BodyFont, lBrush, lf_X, lf_Y)

            End Select

        End With

        ' Disposes every drawing object this method created; ao_BodyFont belongs to the caller and
        ' is left alone.
        If lFont IsNot Nothing Then lFont.Dispose()
        lFont_Small.Dispose()
        lPen.Dispose()
        lPen_Med.Dispose()
        lPen_Wide.Dispose()
        lBrush.Dispose()
        lBrush_OBG.Dispose()


    End Sub

    ''' <summary>
    ''' Draws a continuation page: a seal and heading, a 21-row employee table and page footer in
    ''' the form pass, company name, account and quarter in the identifying pass, and the rows for
    ''' the PageN element whose number matches ai_Page in the data pass.
    ''' </summary>
    Public Shared Sub PrintPageX( _
                ByVal ao_Control As FormControlType, _
                ByVal ao_Data As XmlDocument, _
                ByVal ai_Page As Integer, _
                ByVal ao_BodyFont As Font _
                                    )
        Dim lf_PageOffsetX As Single = 0 + ao_Control.FormOffset.X
        Dim lf_PageOffsetY As Single = 0 + ao_Control.FormOffset.Y - 15
        Dim lf_DataOffsetX As Single = 0 + ao_Control.DataOffset.X
        Dim lf_DataOffsetY As Single = 0 + ao_Control.DataOffset.Y - 15

        ' Same shade calculation as on page 1: RelativeShade 100 gives 235 and any value at or
        ' below 80 gives 255.
        Dim li_OBG As Integer = 235 + (100 - ao_Control.RelativeShade)
        If li_OBG > 255 Then
            li_OBG = 255
            If li_OBG < 0 Then
                li_OBG = 0
            End If
        End If

        Dim lc_OBG As Color = Color.FromArgb(255, li_OBG, li_OBG, li_OBG)

        Dim lPen As New Pen(Color.Black)
        Dim lPen_Med As New Pen(Color.Black)
        lPen_Med.Width = 3
        Dim lPen_Wide As New Pen(Color.Black)
        lPen_Wide.Width = 4
        Dim lBrush As New SolidBrush(Color.Black)
        Dim lBrush_OBG As New SolidBrush(lc_OBG)
        ' Stays Nothing unless the form pass runs, which the Nothing check before disposal allows
        ' for.
        Dim lFont As Font = Nothing
        Dim lFont_Small As New Font(ao_BodyFont.Name, 8, ao_BodyFont.Style)

        Dim ls_Temp As String
        Dim ld_Temp As Decimal

        With ao_Control.Surface
    'FORM LINES
            Dim lf_X As Single
            Dim lf_Y As Single

            Dim lf_H As Single = .MeasureString("X", ao_BodyFont).Height

            Select Case ao_Control.PrintOption
                Case PrintOption.FormOnly, PrintOption.FormAndData
                    ' The seal image comes from a picture box on a frmImages instance created just
                    ' for this; both the bitmap copy and the form are disposed right after
                    ' drawing.
                    Dim lo_Form As New frmImages
                    ' Making a new Bitmap from the image copies it, so MakeTransparent changes
                    ' only the copy and not the form's picture.
                    Dim lb_State_Seal As New Bitmap(lo_Form.picMO_State_Seal.Image)
                    ' White pixels become transparent, so the seal's background does not cover
                    ' anything drawn beneath it.
                    lb_State_Seal.MakeTransparent(Color.White)

                    .DrawImage(lb_State_Seal, lf_PageOffsetX + 50, lf_PageOffsetY + 45, 65, 65)
                    lb_State_Seal.Dispose()
                    lo_Form.Dispose()

                    lFont = ReplaceFont(lFont, New Font("Arial", 9, FontStyle.Regular))
                    .DrawString("MISSOURI DEPARTMENT OF LABOR AND INDUSTRIAL RELATIONS", lFont, lBrush, lf_PageOffsetX + 125, lf_PageOffsetY + 47)
                    .DrawString("DIVISIION OF EMPLOYMENT SECURITY", lFont, lBrush, lf_PageOffsetX + 125, lf_PageOffsetY + 60)
                    .DrawString("P.O. Box 888", lFont, lBrush, lf_PageOffsetX + 720, lf_PageOffsetY + 62)
                    .DrawString("Jefferson City, MO 65102-0888", lFont, lBrush, lf_PageOffsetX + 619, lf_PageOffsetY + 78)

                    lFont = ReplaceFont(lFont, New Font("Arial", 12, FontStyle.Bold))
                    .DrawString("Missouri Quarterly Wage Report", lFont, lBrush, lf_PageOffsetX + 125, lf_PageOffsetY + 78)
                    .DrawString("CONTINUATION SHEET", lFont, lBrush, lf_PageOffsetX + 125, lf_PageOffsetY + 99)

                    ' Two horizontal rules three units apart form the double line under the
                    ' heading.
                    .DrawLine(lPen, lf_PageOffsetX + 55, lf_PageOffsetY + 121, lf_PageOffsetX + 55 + 736, lf_PageOffsetY + 121)
                    .DrawLine(lPen, lf_PageOffsetX + 55, lf_PageOffsetY + 124, lf_PageOffsetX + 55 + 736, lf_PageOffsetY + 124)

                    lFont = ReplaceFont(lFont, New Font("Arial", 8, FontStyle.Regular))
                    .DrawString("Print in this space employer's name and account number as shown on", lFont, lBrush, lf_PageOffsetX + 57, lf_PageOffsetY + 125)
                    .DrawString("Form MODES-4", lFont, lBrush, lf_PageOffsetX + 57, lf_PageOffsetY + 140)
                    lFont = ReplaceFont(lFont, New Font("Arial", 8, FontStyle.Bold))
                    .DrawString("Missouri Quarterly Contribution and Wage Report", lFont, lBrush, lf_PageOffsetX + 57 + 86, lf_PageOffsetY + 140)

                    ' The divider at x 449 separates the employer name and account area from the
                    ' calendar quarter area, from y 124 down to 225.
                    .DrawLine(lPen, lf_PageOffsetX + 449, lf_PageOffsetY + 124, lf_PageOffsetX + 449, lf_PageOffsetY + 225)

                    lFont = ReplaceFont(lFont, New Font("Arial", 8, FontStyle.Regular))
                    .DrawString("Calendar Quarter/Year", lFont, lBrush, lf_PageOffsetX + 450, lf_PageOffsetY + 125)

                    lFont = ReplaceFont(lFont, New Font("Arial", 10, FontStyle.Bold))
                    .DrawString("Type or print in ink", lFont, lBrush, lf_PageOffsetX + 620, lf_PageOffsetY + 174)

                    ' Employee table frame, 736 wide and 701 tall from (57, 225), so its bottom
                    ' edge is at y 926.
                    .DrawRectangle(lPen, lf_PageOffsetX + 57, lf_PageOffsetY + 225, 736, 701)

                    ' Twenty-one rules at y 245 + n × 32.5 for n = 0 to 20, from 245 to 895; with
                    ' the frame bottom at 926 they leave 21 data rows.
                    For li_Worker As Integer = 0 To 20
                        .DrawLine(lPen, lf_PageOffsetX + 57, CSng(lf_PageOffsetY + 245 + li_Worker * 32.5), lf_PageOffsetX + 57 + 736, CSng(lf_PageOffsetY + 245 + li_Worker * 32.5))
                    Next li_Worker

                    ' A short left edge from y 925 to 958 and a bottom rule out to x 712 enclose
                    ' the page and total row.
                    .DrawLine(lPen, lf_PageOffsetX + 57, lf_PageOffsetY + 958, lf_PageOffsetX + 57 + 655, lf_PageOffsetY + 958)
                    .DrawLine(lPen, lf_PageOffsetX + 57, lf_PageOffsetY + 925, lf_PageOffsetX + 57, lf_PageOffsetY + 925 + 33)

                    ' Column dividers: x 122 and 163 split the SSN, 247, 276 and 304 bound the
                    ' initials, 576 runs up to the heading area, and 712 closes the wages column;
                    ' data positions in the third pass are set to fall between these lines.
                    .DrawLine(lPen, lf_PageOffsetX + 122, lf_PageOffsetY + 245, lf_PageOffsetX + 122, lf_PageOffsetY + 245 + 680)
                    .DrawLine(lPen, lf_PageOffsetX + 163, lf_PageOffsetY + 245, lf_PageOffsetX + 163, lf_PageOffsetY + 245 + 680)

                    .DrawLine(lPen, lf_PageOffsetX + 247, lf_PageOffsetY + 225, lf_PageOffsetX + 247, lf_PageOffsetY + 225 + 700)
                    .DrawLine(lPen, lf_PageOffsetX + 276, lf_PageOffsetY + 225, lf_PageOffsetX + 276, lf_PageOffsetY + 225 + 732)
                    .DrawLine(lPen, lf_PageOffsetX + 304, lf_PageOffsetY + 225, lf_PageOffsetX + 304, lf_PageOffsetY + 225 + 700)

                    .DrawLine(lPen, lf_PageOffsetX + 576, lf_PageOffsetY + 124, lf_PageOffsetX + 576, lf_PageOffsetY + 124 + 833)

                    .DrawLine(lPen, lf_PageOffsetX + 712, lf_PageOffsetY + 225, lf_PageOffsetX + 712, lf_PageOffsetY + 225 + 732)

                    lFont = ReplaceFont(lFont, New Font("Arial", 5, FontStyle.Regular))
                    .DrawString("16. Social Security Number", lFont, lBrush, lf_PageOffsetX + 111, lf_PageOffsetY + 230)
                    .DrawString("First", lFont, lBrush, lf_PageOffsetX + 254, lf_PageOffsetY + 226)
                    .DrawString("Initial", lFont, lBrush, lf_PageOffsetX + 252, lf_PageOffsetY + 235)
                    .DrawString("Middle", lFont, lBrush, lf_PageOffsetX + 279, lf_PageOffsetY + 226)
                    .DrawString("Initial", lFont, lBrush, lf_PageOffsetX + 281, lf_PageOffsetY + 235)
                    .DrawString("17. Worker Name (Last Name)", lFont, lBrush, lf_PageOffsetX + 395, lf_PageOffsetY + 230)
                    .DrawString("18. Total Wages Paid This Quarter", lFont, lBrush, lf_PageOffsetX + 592, lf_PageOffsetY + 230)
                    .DrawString("19. Probationary", lFont, lBrush, lf_PageOffsetX + 729, lf_PageOffsetY + 230)


                    lFont = ReplaceFont(lFont, New Font("Arial", 7, FontStyle.Regular))
                    ' Page-row labels; the third pass writes the page number at x 120, the page
                    ' count at 200 and the page total right-aligned to x 700.
                    .DrawString("20. PAGE", lFont, lBrush, lf_PageOffsetX + 60, lf_PageOffsetY + 936)
                    .DrawString("OF", lFont, lBrush, lf_PageOffsetX + 160, lf_PageOffsetY + 936)
                    .DrawString("PAGES", lFont, lBrush, lf_PageOffsetX + 238, lf_PageOffsetY + 936)
                    .DrawString("TOTAL THIS PAGE", lFont, lBrush, lf_PageOffsetX + 485, lf_PageOffsetY + 936)


                    lFont = ReplaceFont(lFont, New Font("Arial", 8, FontStyle.Regular))
                    .DrawString("Be sure that each page carries employer's name, account number, page number and calendar quarter and year.", lFont, lBrush, lf_PageOffsetX + 150, lf_PageOffsetY + 961)
                    .DrawString("Return the original completed form to the Division of Employment Security, P.O. Box 888, Jefferson City, MO 65102-0888.", lFont, lBrush, lf_PageOffsetX + 125, lf_PageOffsetY + 977)
                    .DrawString("Retain copy for your file.", lFont, lBrush, lf_PageOffsetX + 368, lf_PageOffsetY + 993)

                    lFont = ReplaceFont(lFont, New Font("Arial", 7, FontStyle.Regular))
                    .DrawString("MODES-10B (12-99) AI", lFont, lBrush, lf_PageOffsetX + 690, lf_PageOffsetY + 1005)
                    .DrawString("Cont.", lFont, lBrush, lf_PageOffsetX + 770, lf_PageOffsetY + 1020)

            End Select

            ' Identifying data is written under the heading: company name and account number at x
            ' 70 in the area left of the divider at 449, and quarter/year at x 490 to its right.
            Select Case ao_Control.PrintOption
                Case PrintOption.DataWithLabel, PrintOption.FormAndData
                    lf_X = lf_DataOffsetX + 70
                    lf_Y = lf_DataOffsetY + 165
                    ls_Temp = ao_Data.SelectSingleNode("//CompanyIdentification/Company").InnerText
                    .DrawString(ls_Temp, ao_BodyFont, lBrush, lf_X, lf_Y)

                    ls_Temp = ao_Data.SelectSingleNode("//CompanyIdentification/StateAccountUI").InnerText
                    lf_X = lf_DataOffsetX + 70
                    lf_Y = lf_DataOffsetY + 185
                    .DrawString(ls_Temp, ao_BodyFont, lBrush, lf_X, lf_Y)

                    ls_Temp = ao_Data.SelectSingleNode("//ReportPeriod/Quarter").InnerText & "/" & ao_Data.SelectSingleNode("//ReportPeriod/Year").InnerText
                    lf_X = lf_DataOffsetX + 490
                    lf_Y = lf_DataOffsetY + 165
                    .DrawString(ls_Temp, ao_BodyFont, lBrush, lf_X, lf_Y)

            End Select

            Select Case ao_Control.PrintOption
                Case PrintOption.DataOnly, PrintOption.DataWithLabel, PrintOption.FormAndData
                    Dim lo_Node As XmlNode
                    ' The page number becomes the element name, so page 3 looks for "//Page3",
                    ' anywhere in the document; a missing element leaves lo_Node Nothing and the
                    ' SelectNodes call then raises a NullReferenceException.
                    lo_Node = ao_Data.SelectSingleNode("//Page" & ai_Page)

                    Dim li_Line As Integer = 0
                    Dim lo_xNodes As XmlNodeList
                    Dim lo_xNode As XmlNode
                    lo_xNodes = lo_Node.SelectNodes("Employee")
                    For Each lo_xNode In lo_xNodes
                        ' Row n is drawn at 257 + n × 32.5, 12 units below its rule: row 0 at 257
                        ' and row 20 at 907. Any Employee nodes past 21 would be drawn below the
                        ' grid.
                        lf_Y = lf_DataOffsetY + 257 + CSng(li_Line * 32.5)

                    ' SocSecNo
                        ls_Temp = lo_xNode.SelectSingleNode("SSAN").InnerText
                        ' Same SSN split as on page 1, shifted a few units left to match this
                        ' table's columns at x 77, 134 and 186.
                        If ls_Temp.Length = 11 Then
                            .DrawString(ls_Temp.Substring(0, 3), ao_BodyFont, lBrush, lf_DataOffsetX + 77, lf_Y)
                            .DrawString(ls_Temp.Substring(4, 2), ao_BodyFont, lBrush, lf_DataOffsetX + 134, lf_Y)
                            .DrawString(ls_Temp.Substring(7, 4), ao_BodyFont, lBrush, lf_DataOffsetX + 186, lf_Y)
                        End If

                        ' Initials are upper-cased and cut to one letter; empty names are skipped
                        ' so Substring is never called on an empty string.
                        ls_Temp = lo_xNode.SelectSingleNode("FirstName").InnerText.ToUpper
                        If ls_Temp.Length > 0 Then
                            ls_Temp = ls_Temp.Substring(0, 1)
                            .DrawString(ls_Temp, ao_BodyFont, lBrush, lf_DataOffsetX + 256, lf_Y)
                        End If

                        ls_Temp = lo_xNode.SelectSingleNode("MiddleName").InnerText.ToUpper
                        If ls_Temp.Length > 0 Then
                            ls_Temp = ls_Temp.Substring(0, 1)
                            .DrawString(ls_Temp, ao_BodyFont, lBrush, lf_DataOffsetX + 284, lf_Y)
                        End If

                        .DrawString(lo_xNode.SelectSingleNode("LastName").InnerText, ao_BodyFont, lBrush, lf_DataOffsetX + 315, lf_Y)

                        ' Wages are parsed with CDec and right-aligned to x 700, inside the column
                        ' that ends at the divider at 712.
                        ld_Temp = CDec(lo_xNode.SelectSingleNode("UIWages").InnerText)
                        ls_Temp = Format(ld_Temp, "0.00")
                        lf_X = lf_DataOffsetX + 700 - .MeasureString(ls_Temp, ao_BodyFont).Width
                        .DrawString(ls_Temp, ao_BodyFont, lBrush, lf_X, lf_Y)


                        li_Line = li_Line + 1
                    Next lo_xNode

                    ' The page number is printed as data here, so it appears under every data
                    ' option, including DataOnly.
                    ls_Temp = CStr(ai_Page)
                    .DrawString(ls_Temp, ao_BodyFont, lBrush, lf_DataOffsetX + 120, lf_DataOffsetY + 934)

                    ls_Temp = ao_Data.SelectSingleNode("//GrandTotals/Pages").InnerText
                    .DrawString(ls_Temp, ao_BodyFont, lBrush, lf_DataOffsetX + 200, lf_DataOffsetY + 934)

                    ' The page total comes from the UIWages child of the same PageN element, for
                    ' example "//Page3/UIWages", not from adding up the rows.
                    ld_Temp = CDec(ao_Data.SelectSingleNode("//Page" & ai_Page & "/UIWages").InnerText)
                    ls_Temp = Format(ld_Temp, "0.00")
                    lf_X = lf_DataOffsetX + 700 - .MeasureString(ls_Temp, ao_BodyFont).Width
                    lf_Y = lf_DataOffsetY + 936
                    .DrawString(ls_Temp, ao_BodyFont, lBrush, lf_X, lf_Y)

            End Select

        End With

        ' Releases the pens, brushes and fonts created in this method; ao_BodyFont belongs to the
        ' caller and is not disposed.
        If lFont IsNot Nothing Then lFont.Dispose()
        lFont_Small.Dispose()
        lPen.Dispose()
        lPen_Med.Dispose()
        lPen_Wide.Dispose()
        lBrush.Dispose()
        lBrush_OBG.Dispose()


    End Sub

    ''' <summary>
    ''' Releases the font that is no longer needed and returns the one that takes its place.
    ''' </summary>
    Private Shared Function ReplaceFont(ByVal ao_Old As Font, ByVal ao_New As Font) As Font
        ' Callers pass a newly built font and store the result back into the same variable, so at
        ' most one such font is alive per variable; Nothing is allowed as the old font. The two
        ' arguments must be different objects, since passing the same font as both would dispose
        ' it and then return it.
        If ao_Old IsNot Nothing Then ao_Old.Dispose()
        Return ao_New
    End Function

#End Region

End Class
