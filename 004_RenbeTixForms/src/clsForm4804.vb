' Renders a blank transmittal form onto a GDI+ Graphics surface using fixed-coordinate line,
' rectangle and text calls. The one shared method takes a Graphics and an offset, adds a fixed
' margin, and places every element relative to that origin, so a caller can put the form anywhere
' on a page or control. Nothing is measured or filled in: positions, sizes and fonts are all
' hard-coded. Text that mixes bold and regular weight is built from separate calls at hand-tuned x
' positions. No state is kept between calls.
#Region "Imports"


Imports System.Drawing.FontStyle
Imports System.Drawing

#End Region

''' <summary>
''' Has no instance members; all drawing happens in the shared method below.
''' </summary>
Public Class clsForm4804
    ''' <summary>
    ''' Draws directly onto ao_Graphics in its current page units, so the caller controls scaling
    ''' and page placement through that object and ao_Offset.
    ''' </summary>
    Public Shared Sub DrawForm4804(ByVal ao_Graphics As Graphics, ByVal ao_Offset As System.Drawing.Point)

        ' One black pen and one black brush serve every line, box and string on the form.
        Dim loPen As New Pen(Color.Black)
        Dim loBrush As Brush = New SolidBrush(Color.Black)
        Dim laFont As Font
        ' The origin sits 40 units right of the offset. With an offset of (0, 0), the form's outer
        ' edge runs from x 40 to x 753 (40 + 713).
        Dim lnLeft As Single = ao_Offset.X + 40
        ' The origin sits 23 units below the offset. This leaves room for the note drawn at lnTop
        ' - 16, which lands at y 7 when the offset is (0, 0).
        Dim lnTop As Single = ao_Offset.Y + 23

        With ao_Graphics
            'Horizontal Lines
            .DrawLine(loPen, lnLeft + 0, lnTop + 0, lnLeft + 713, lnTop + 0)
            ' This short rule, together with the vertical at x 622 ending at y 32, splits the
            ' top-right corner into the two small cells later labelled at x 523 and x 640.
            .DrawLine(loPen, lnLeft + 509, lnTop + 32, lnLeft + 713, lnTop + 32) 'Mag Supported Box

            ' Stops at x 509, where the right-hand column starts. That column stays undivided down
            ' to y 227, because the vertical at 509 runs from 0 to 227.
            .DrawLine(loPen, lnLeft + 0, lnTop + 130, lnLeft + 509, lnTop + 130)
            .DrawLine(loPen, lnLeft + 0, lnTop + 227, lnLeft + 713, lnTop + 227)
            .DrawLine(loPen, lnLeft + 0, lnTop + 292, lnLeft + 713, lnTop + 292)

            'Paper Records Box
            .DrawLine(loPen, lnLeft + 0, lnTop + 529, lnLeft + 713, lnTop + 529)
            ' This rule and the one at y 529 bound the four-column band for items 6 to 9. The
            ' verticals at x 214, 351 and 552 divide it.
            .DrawLine(loPen, lnLeft + 0, lnTop + 678, lnLeft + 713, lnTop + 678)
            'Affidavit
            .DrawLine(loPen, lnLeft + 0, lnTop + 795, lnLeft + 713, lnTop + 795)
            ' Closes the bottom of the small box between x 477 and 596. Its sides are drawn by the
            ' verticals at those x values from y 795 to 825.
            .DrawLine(loPen, lnLeft + 477, lnTop + 825, lnLeft + 596, lnTop + 825)
            ' Spans only the left part, up to the divider at x 361. Below it, the vertical at x
            ' 216 splits that area into the Title and Date cells.
            .DrawLine(loPen, lnLeft + 0, lnTop + 910, lnLeft + 361, lnTop + 910)
            ' Bottom border of the form. The footer text is drawn at y 980, just under it.
            .DrawLine(loPen, lnLeft + 0, lnTop + 979, lnLeft + 713, lnTop + 979)

            'Vertical Lines
            .DrawLine(loPen, lnLeft + 127, lnTop, lnLeft + 127, lnTop + 130) 'Return Box
            .DrawLine(loPen, lnLeft + 509, lnTop, lnLeft + 509, lnTop + 227)
            .DrawLine(loPen, lnLeft + 622, lnTop, lnLeft + 622, lnTop + 32)
            ' Splits items 1 and 3 on the left from items 2 and 4 on the right. The labels for
            ' items 2 and 4 start at x 370, seven units past this line.
            .DrawLine(loPen, lnLeft + 363, lnTop + 130, lnLeft + 363, lnTop + 292) '1 Year for which...
            .DrawLine(loPen, lnLeft + 214, lnTop + 529, lnLeft + 214, lnTop + 678) 'Paper Records Box
            .DrawLine(loPen, lnLeft + 351, lnTop + 529, lnLeft + 351, lnTop + 678)
            .DrawLine(loPen, lnLeft + 552, lnTop + 529, lnLeft + 552, lnTop + 678)
            .DrawLine(loPen, lnLeft + 477, lnTop + 795, lnLeft + 477, lnTop + 825) 'Affidavit
            .DrawLine(loPen, lnLeft + 596, lnTop + 795, lnLeft + 596, lnTop + 825)
            .DrawLine(loPen, lnLeft + 216, lnTop + 910, lnLeft + 216, lnTop + 979)
            .DrawLine(loPen, lnLeft + 361, lnTop + 795, lnLeft + 361, lnTop + 979)

            ' Bold Or Italic combines the two FontStyle flags into one style.
            laFont = New Font("Times New Roman", 9, Bold Or Italic)
            .DrawString("(See instruction on back)", laFont, loBrush, lnLeft + 285, lnTop - 16)

            ' Bold Xor Bold evaluates to 0, which is FontStyle.Regular, so every font built this
            ' way is regular weight.
            laFont = New Font("Arial", 14, Bold Xor Bold)
            ' The word and the number are separate strings at different sizes. The "4804" x of 55
            ' is tuned to follow "Form" at 14 pt, so changing one size means moving the other by
            ' hand.
            .DrawString("Form", laFont, loBrush, lnLeft + 5, lnTop + 47)
            laFont = New Font("Arial", 15, Bold)
            .DrawString("4804", laFont, loBrush, lnLeft + 55, lnTop + 45)
            laFont = New Font("Arial", 10, Bold Xor Bold)
            .DrawString("(Rev. May 2002)", laFont, loBrush, lnLeft + 3, lnTop + 70)
            laFont = New Font("Arial", 10, Bold Xor Bold)
            .DrawString("Department of the Treasury - Internal Revenue Service", laFont, loBrush, lnLeft + 145, lnTop + 8)
            ' This one bold 13.5 pt font is used for both title lines. The second line's x of 212
            ' is hand-centred under the first.
            laFont = New Font("Arial", 13.5, Bold)
            .DrawString("Transmittal of Information Returns", laFont, loBrush, lnLeft + 155, lnTop + 25)
            .DrawString("Reported Magnetically", laFont, loBrush, lnLeft + 212, lnTop + 45)
            laFont = New Font("Arial", 10, Bold Xor Bold)
            ' The sentence is built from three strings of different size and weight ending at x
            ' 408. Nothing measures text width, so editing any piece needs the later x positions
            ' adjusted.
            .DrawString("Please type or print in", laFont, loBrush, lnLeft + 203, lnTop + 70)
            laFont = New Font("Arial", 13, Bold)
            .DrawString("BLACK", laFont, loBrush, lnLeft + 340, lnTop + 66)
            laFont = New Font("Arial", 10, Bold Xor Bold)
            .DrawString("ink", laFont, loBrush, lnLeft + 408, lnTop + 70)
            laFont = New Font("Arial", 9.7, Bold)
            .DrawString("(Use a separate Form 4804 for each file.)", laFont, loBrush, lnLeft + 183, lnTop + 102)
            laFont = New Font("Arial", 10, Bold Xor Bold)
            .DrawString("IRS Use Only", laFont, loBrush, lnLeft + 523, lnTop + 10)
            .DrawString("OMB No.", laFont, loBrush, lnLeft + 640, lnTop + 2)
            .DrawString("1545-0367", laFont, loBrush, lnLeft + 633, lnTop + 15)

            laFont = New Font("Arial", 10, Bold Xor Bold)
            .DrawString("1. Type of file represented by this transmittal", laFont, loBrush, lnLeft + 5, lnTop + 131)
            laFont = New Font("Arial", 11, Bold Xor Bold)
            ' Each checkbox is a 13 by 13 square. Its label starts 1 unit higher so the text
            ' baseline lines up with the box.
            .DrawRectangle(loPen, lnLeft + 11, lnTop + 161, 13, 13)
            .DrawString("Original", laFont, loBrush, lnLeft + 45, lnTop + 160)
            .DrawRectangle(loPen, lnLeft + 11, lnTop + 197, 13, 13)
            .DrawString("Replacement", laFont, loBrush, lnLeft + 45, lnTop + 196)
            .DrawRectangle(loPen, lnLeft + 205, lnTop + 161, 13, 13)
            .DrawString("Test", laFont, loBrush, lnLeft + 230, lnTop + 160)
            .DrawRectangle(loPen, lnLeft + 205, lnTop + 197, 13, 13)
            .DrawString("Correction", laFont, loBrush, lnLeft + 230, lnTop + 196)

            laFont = New Font("Arial", 10, Bold Xor Bold)
            .DrawString("2.", laFont, loBrush, lnLeft + 370, lnTop + 131)
            laFont = New Font("Arial", 10, Bold)
            ' Only the phrase "Tax year" is bold. The pieces before and after it sit at x 370 and
            ' 445 to fit around its width.
            .DrawString("Tax year", laFont, loBrush, lnLeft + 385, lnTop + 131)
            laFont = New Font("Arial", 10, Bold Xor Bold)
            .DrawString("for", laFont, loBrush, lnLeft + 445, lnTop + 131)
            .DrawString("which media is", laFont, loBrush, lnLeft + 370, lnTop + 146)
            .DrawString("submitted", laFont, loBrush, lnLeft + 370, lnTop + 161)

            .DrawString("3. Transmitter control code (TCC) (Required)", laFont, loBrush, lnLeft + 5, lnTop + 228)
            .DrawString("4. Name of transmitter (Owner of TCC)", laFont, loBrush, lnLeft + 370, lnTop + 228)

            .DrawString("5. Name/address of company and name/title of person who whould receive correspondence on problem files", laFont, loBrush, lnLeft + 5, lnTop + 296)
            .DrawString("(should be the same information as in 'T' record)", laFont, loBrush, lnLeft + 5, lnTop + 311)

            laFont = New Font("Arial", 11, Bold Xor Bold)
            .DrawString("Company Name", laFont, loBrush, lnLeft + 5, lnTop + 342)
            ' Each entry underline sits about 14 units below its label's top. It runs from just
            ' past the label to x 708, 5 units inside the right border.
            .DrawLine(loPen, lnLeft + 130, lnTop + 356, lnLeft + 708, lnTop + 356)
            .DrawString("Address", laFont, loBrush, lnLeft + 5, lnTop + 381)
            .DrawLine(loPen, lnLeft + 70, lnTop + 396, lnLeft + 708, lnTop + 396)
            .DrawString("City", laFont, loBrush, lnLeft + 5, lnTop + 421)
            ' City, State and Zip share one row at y 435. Each underline ends about 5 units before
            ' the next label begins.
            .DrawLine(loPen, lnLeft + 40, lnTop + 435, lnLeft + 372, lnTop + 435)
            .DrawString("State", laFont, loBrush, lnLeft + 378, lnTop + 421)
            .DrawLine(loPen, lnLeft + 423, lnTop + 435, lnLeft + 533, lnTop + 435)
            .DrawString("Zip", laFont, loBrush, lnLeft + 538, lnTop + 421)
            .DrawLine(loPen, lnLeft + 565, lnTop + 435, lnLeft + 708, lnTop + 435)
            .DrawString("Contact Person", laFont, loBrush, lnLeft + 5, lnTop + 459)
            .DrawLine(loPen, lnLeft + 120, lnTop + 472, lnLeft + 325, lnTop + 472)
            .DrawString("Telephone Number", laFont, loBrush, lnLeft + 330, lnTop + 459)
            .DrawLine(loPen, lnLeft + 475, lnTop + 472, lnLeft + 708, lnTop + 472)
            .DrawString("E-Mail Address", laFont, loBrush, lnLeft + 5, lnTop + 495)
            .DrawLine(loPen, lnLeft + 120, lnTop + 510, lnLeft + 708, lnTop + 510)

            laFont = New Font("Arial", 10, Bold Xor Bold)
            .DrawString("6. Forms 1098, 1099, 5498,", laFont, loBrush, lnLeft + 5, lnTop + 531)
            .DrawString("W-2G Combined total of payee", laFont, loBrush, lnLeft + 5, lnTop + 546)
            laFont = New Font("Arial", 10, Bold)
            ' Only the record letter is bold. The regular word after it is placed at x 25 to clear
            ' the letter's width.
            .DrawString("'B'", laFont, loBrush, lnLeft + 5, lnTop + 561)
            laFont = New Font("Arial", 10, Bold Xor Bold)
            .DrawString("records", laFont, loBrush, lnLeft + 25, lnTop + 561)

            laFont = New Font("Arial", 10, Bold Xor Bold)
            .DrawString("7. Form 1042-S", laFont, loBrush, lnLeft + 220, lnTop + 531)
            .DrawString("Total number of", laFont, loBrush, lnLeft + 220, lnTop + 546)
            laFont = New Font("Arial", 10, Bold)
            ' Puts the bold letter at the end of the line above "records", at x 323, after "Total
            ' number of".
            .DrawString("'Q'", laFont, loBrush, lnLeft + 323, lnTop + 546)
            laFont = New Font("Arial", 10, Bold Xor Bold)
            .DrawString("records", laFont, loBrush, lnLeft + 220, lnTop + 561)

            laFont = New Font("Arial", 10, Bold Xor Bold)
            .DrawString("8. Form 8027 Total number of", laFont, loBrush, lnLeft + 355, lnTop + 531)
            .DrawString("establishment(s) reported", laFont, loBrush, lnLeft + 355, lnTop + 546)

            laFont = New Font("Arial", 10, Bold Xor Bold)
            .DrawString("9. Transmitter in-house", laFont, loBrush, lnLeft + 555, lnTop + 531)
            .DrawString("media number(s)", laFont, loBrush, lnLeft + 555, lnTop + 546)

            laFont = New Font("Arial", 10, Bold)
            ' Everything down to the signature line uses this bold 10 pt font, including the four
            ' affidavit text lines at 15-unit spacing.
            .DrawString("Affidavit", laFont, loBrush, lnLeft + 330, lnTop + 680)
            .DrawString("Under penalties of perjury, I declare that I have examined this transmittal, including accompanying", laFont, loBrush, lnLeft + 5, lnTop + 715)
            .DrawString("documents, and, to the best of my knowledge and belief, it is correct and complete.", laFont, loBrush, lnLeft + 5, lnTop + 730)
            .DrawString("(Normally, the payer must sign the affidavit above. The authorized agent of the payer may sign if all", laFont, loBrush, lnLeft + 5, lnTop + 745)
            .DrawString("conditions are met as stated on the back.)", laFont, loBrush, lnLeft + 5, lnTop + 760)
            laFont = New Font("Arial", 12, Bold)
            ' A 12 pt "S" followed by the 10 pt remainder at x 17 gives a small-caps look. The
            ' remainder is 2 units lower to share the baseline.
            .DrawString("S", laFont, loBrush, lnLeft + 5, lnTop + 797)
            laFont = New Font("Arial", 10, Bold)
            .DrawString("IGNATURE", laFont, loBrush, lnLeft + 17, lnTop + 799)
            laFont = New Font("Arial", 12, Bold)
            .DrawString("(Required)", laFont, loBrush, lnLeft + 95, lnTop + 797)

            laFont = New Font("Arial", 10, Bold Xor Bold)
            .DrawString("Title", laFont, loBrush, lnLeft + 5, lnTop + 915)
            .DrawString("Date", laFont, loBrush, lnLeft + 222, lnTop + 915)

            ' Sits inside the small box bounded by x 477 to 596 and y 795 to 825.
            .DrawString("IRS Use Only", laFont, loBrush, lnLeft + 493, lnTop + 802)

            .DrawString("Catalog Number 27210I", laFont, loBrush, lnLeft + 280, lnTop + 980)
            ' The footer pieces are spaced by hand along y 980. The bold number at x 589 sits
            ' between the regular "Form" and the revision text.
            .DrawString("Form", laFont, loBrush, lnLeft + 553, lnTop + 980)
            laFont = New Font("Arial", 10, Bold)
            .DrawString("4804", laFont, loBrush, lnLeft + 589, lnTop + 980)
            laFont = New Font("Arial", 10, Bold Xor Bold)
            .DrawString("(Rev. 5-2002)", laFont, loBrush, lnLeft + 625, lnTop + 980)


        End With

    End Sub

End Class
