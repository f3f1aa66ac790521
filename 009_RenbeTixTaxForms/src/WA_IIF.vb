' Draws a complete quarterly industrial insurance report page onto a caller-supplied drawing
' surface and fills it with values read from an XML document. The single shared Print routine
' first lays out the form itself (rules, boxes, captions, a seal image and two lines of sideways
' margin text) relative to one origin. It then draws the data relative to a second origin, so the
' printed values can be shifted against the form without moving the form. Scalar fields come from
' fixed XPath queries. Report items become repeated rows spaced by the body font's height, and
' money and count values are right-aligned by measuring each string before drawing it.
Imports System.Xml
Imports RenbeTix.PSFunctions
Imports RenbeTix.PSEnums


''' <summary>
''' Holds no instance state; all work is done by the shared Print method, so callers never need to
''' create an instance.
''' </summary>
Public Class WA_IIF

    ''' <summary>
    ''' Renders the whole page in one pass: form artwork first, then data. Every XPath queried here
    ''' must resolve in ao_Data. SelectSingleNode returns Nothing when a path has no match, so
    ''' reading InnerText then throws and leaves the page half drawn. The surface and ao_BodyFont
    ''' belong to the caller and are not disposed here.
    ''' </summary>
    Shared Sub Print(ByVal ao_Control As FormSupport.FormControlType, ByVal ao_Data As XmlDocument, ByVal ao_BodyFont As Font)
        Dim lsngFormX As Single
        Dim lsngFormY As Single
        Dim lsngX As Single
        Dim lsngY As Single
        Dim lsngDataX As Single
        Dim lsngDataY As Single
        Dim lstrData As String
        Dim ldtDate As Date
        Dim lintRow As Integer
        Dim lo_Img As Drawing.Bitmap
        Dim lo_Form As frmImages
        Dim lo_Pen As Drawing.Pen
        Dim lo_Pen2 As Drawing.Pen
        Dim lo_Brush As Drawing.Brush
        Dim lo_Scalar As Drawing.SizeF
        Dim lhgtRow As Single
        Dim lo_Font As Drawing.Font
        Dim lxdc_List As XmlNodeList
        Dim lxdc_Node As XmlNode
        Dim ltypType As String
        Dim lo_Addr As Support.cAddress
        Dim lintCtr As Integer


        ' Both origins are pulled up and left by the same fixed amounts, 3 across and 20 down. For
        ' example, a FormOffset of (10, 30) gives a form origin of (7, 10), and the "UBI Number"
        ' caption then lands at (563, 235). Form artwork uses the Form pair and filled-in values
        ' use the Data pair, so either can be nudged independently.
        lsngFormX = ao_Control.FormOffset.X - 3
        lsngFormY = ao_Control.FormOffset.Y - 20
        lsngDataX = ao_Control.DataOffset.X - 3
        lsngDataY = ao_Control.DataOffset.Y - 20

        ' The solid black pen draws every rule and box. The black brush draws every string,
        ' captions and data alike.
        lo_Pen = New Drawing.Pen(Drawing.Color.Black)
        lo_Pen2 = New Drawing.Pen(Drawing.Color.Black)
        lo_Pen2.DashStyle = Drawing2D.DashStyle.Dash
        lo_Brush = New Drawing.SolidBrush(Drawing.Color.Black)

        ' Every draw call below targets the control's surface through this With block. The
        ' rotate/unrotate pair further down therefore changes the transform of the caller's
        ' surface, not a private copy.
        With ao_Control.Surface

            ' Top page rule, 800 units wide. It is matched by the bottom rule at form offset 1050
            ' near the end of the artwork.
            lsngX = lsngFormX + 25
            lsngY = lsngFormY + 50
            .DrawLine(lo_Pen, lsngX, lsngY, lsngX + 800, lsngY)

            ' lo_Font is reused for each caption size. Each time, the previous font is disposed
            ' before the next is created, so only one font object made here is alive at a time,
            ' and the last one is released after the With block.
            lo_Font = New Drawing.Font("Arial", 10, FontStyle.Regular)
            lsngX = lsngFormX + 30
            lsngY = lsngFormY + 90
            .DrawString("DEPARTMENT OF LABOR & INDUSTRIES", lo_Font, lo_Brush, lsngX, lsngY)

            lsngX = lsngFormX + 30
            lsngY = lsngFormY + 105
            .DrawString("INSURANCE SERVICES.", lo_Font, lo_Brush, lsngX, lsngY)


            lo_Font.Dispose()
            lo_Font = New Drawing.Font("Arial", 8, FontStyle.Regular)
            lsngX = lsngFormX + 40
            lsngY = lsngFormY + 124
            .DrawString("You may process your report and payment online at:", lo_Font, lo_Brush, lsngX, lsngY)

            lsngX = lsngFormX + 40
            lsngY = lsngFormY + 134
            .DrawString("www.LNI.wa.gov/expressfiling", lo_Font, lo_Brush, lsngX, lsngY)

            ' The seal is taken from a picture box on a newly created image form. A new Bitmap is
            ' built from it so that MakeTransparent alters only this copy, letting white pixels
            ' show the page through. The copy is scaled into a 55 by 55 square, and both the
            ' bitmap and the form are disposed straight after drawing.
            lo_Form = New frmImages
            lo_Img = New Drawing.Bitmap(lo_Form.picWA_State_Seal.Image)
            lo_Img.MakeTransparent(Drawing.Color.White)
            lsngX = lsngFormX + 410
            lsngY = lsngFormY + 97
            .DrawImage(lo_Img, lsngX, lsngY, 55, 55)
            lo_Img.Dispose()
            lo_Form.Dispose()

            lo_Font.Dispose()
            lo_Font = New Drawing.Font("Arial", 14, FontStyle.Bold)

            lsngX = lsngFormX + 480
            lsngY = lsngFormY + 103
            .DrawString("EMPLOYER'S QUARTERLY REPORT", lo_Font, lo_Brush, lsngX, lsngY)

            lsngX = lsngFormX + 510
            lsngY = lsngFormY + 127
            .DrawString("FOR INDUSTRIAL INSURANCE", lo_Font, lo_Brush, lsngX, lsngY)

            lsngX = lsngFormX + 510
            lsngY = lsngFormY + 151
            .DrawString("(WORKER'S COMPENSATION)", lo_Font, lo_Brush, lsngX, lsngY)

            lo_Font.Dispose()
            lo_Font = New Drawing.Font("Arial", 8, FontStyle.Regular)
            lsngX = lsngFormX + 36
            lsngY = lsngFormY + 164

            ' Empty 14 by 14 checkbox placed beside the "changes on reverse" caption. It is only
            ' drawn; nothing later marks it.
            .DrawRectangle(lo_Pen, lsngX, lsngY, 14, 14)
            lsngX = lsngFormX + 60
            lsngY = lsngFormY + 170
            .DrawString("Check here if changes are made on reverse of white copy.", lo_Font, lo_Brush, lsngX, lsngY)

            lo_Font.Dispose()
            lo_Font = New Drawing.Font("Times New Roman", 16, FontStyle.Bold)
            lsngX = lsngFormX + 56
            lsngY = lsngFormY + 182
            .DrawString("Please note - you MUST submit a Quarterly", lo_Font, lo_Brush, lsngX, lsngY)

            lsngX = lsngFormX + 56
            lsngY = lsngFormY + 205
            .DrawString("Report even if you had no workers.", lo_Font, lo_Brush, lsngX, lsngY)

            ' Identifier box on the right. The vertical edge runs 96 down from 216 to 312, and the
            ' rules at 216, 249 and 282 are 33 apart. Together they split the box into the UBI,
            ' Account ID and quarter-ending rows that the captions below label.
            lsngX = lsngFormX + 545
            lsngY = lsngFormY + 216
            .DrawLine(lo_Pen, lsngX, lsngY, lsngX, lsngY + 96)

            lsngX = lsngFormX + 545
            lsngY = lsngFormY + 216
            .DrawLine(lo_Pen, lsngX, lsngY, lsngX + 100, lsngY)

            lsngX = lsngFormX + 545
            lsngY = lsngFormY + 249
            .DrawLine(lo_Pen, lsngX, lsngY, lsngX + 100, lsngY)

            lsngX = lsngFormX + 545
            lsngY = lsngFormY + 282
            .DrawLine(lo_Pen, lsngX, lsngY, lsngX + 100, lsngY)

            ' Two wider rules at 314 and 347 bracket the penalty-deadline caption. The delinquent
            ' date is written between them at data offset 322.
            lsngX = lsngFormX + 460
            lsngY = lsngFormY + 314
            .DrawLine(lo_Pen, lsngX, lsngY, lsngX + 182, lsngY)

            lsngX = lsngFormX + 460
            lsngY = lsngFormY + 347
            .DrawLine(lo_Pen, lsngX, lsngY, lsngX + 182, lsngY)

            lo_Font.Dispose()
            lo_Font = New Drawing.Font("Arial", 10, FontStyle.Regular)
            lsngX = lsngFormX + 556
            lsngY = lsngFormY + 225
            .DrawString("UBI Number", lo_Font, lo_Brush, lsngX, lsngY)

            lsngX = lsngFormX + 640
            lsngY = lsngFormY + 225
            .DrawString(":", lo_Font, lo_Brush, lsngX, lsngY)

            lsngX = lsngFormX + 562
            lsngY = lsngFormY + 258
            .DrawString("Account ID", lo_Font, lo_Brush, lsngX, lsngY)

            lsngX = lsngFormX + 640
            lsngY = lsngFormY + 258
            .DrawString(":", lo_Font, lo_Brush, lsngX, lsngY)

            lo_Font.Dispose()
            lo_Font = New Drawing.Font("Arial", 8, FontStyle.Regular)
            lsngX = lsngFormX + 548
            lsngY = lsngFormY + 285
            .DrawString("This Report is for", lo_Font, lo_Brush, lsngX, lsngY)

            lsngX = lsngFormX + 557
            lsngY = lsngFormY + 297
            .DrawString("Quarter Ending", lo_Font, lo_Brush, lsngX, lsngY)

            lsngX = lsngFormX + 640
            lsngY = lsngFormY + 290
            .DrawString(":", lo_Font, lo_Brush, lsngX, lsngY)


            lo_Font.Dispose()
            lo_Font = New Drawing.Font("Arial", 5.5, FontStyle.Regular)
            lsngX = lsngFormX + 490
            lsngY = lsngFormY + 318
            .DrawString("To AVOID PENALTY-This Report MUST be", lo_Font, lo_Brush, lsngX, lsngY)

            lsngX = lsngFormX + 490
            lsngY = lsngFormY + 327
            .DrawString("POSTMARKED and mailed with payment", lo_Font, lo_Brush, lsngX, lsngY)

            lsngX = lsngFormX + 490
            lsngY = lsngFormY + 336
            .DrawString("NO LATER THAN:", lo_Font, lo_Brush, lsngX, lsngY)

            ' Column header band of the item grid, 25 tall, from 369 to 394. Its short outer edges
            ' at 43 and 825 close only the header. The grid body below is bounded by the column
            ' dividers and the bottom rule at 760.
            lsngX = lsngFormX + 43
            lsngY = lsngFormY + 369
            .DrawLine(lo_Pen, lsngX, lsngY, lsngX + 782, lsngY)

            lsngX = lsngFormX + 43
            lsngY = lsngFormY + 394
            .DrawLine(lo_Pen, lsngX, lsngY, lsngX + 782, lsngY)

            lsngX = lsngFormX + 43   'box start
            lsngY = lsngFormY + 369
            .DrawLine(lo_Pen, lsngX, lsngY, lsngX, lsngY + 25)

            ' Dividers after columns 1 through 4 start at the top of the header band (369) and run
            ' 390 down to 759. Each one separates two captioned columns all the way down.
            lsngX = lsngFormX + 98   'box start
            lsngY = lsngFormY + 369
            .DrawLine(lo_Pen, lsngX, lsngY, lsngX, lsngY + 390)

            lsngX = lsngFormX + 127   'box start
            lsngY = lsngFormY + 369
            .DrawLine(lo_Pen, lsngX, lsngY, lsngX, lsngY + 390)

            lsngX = lsngFormX + 445   'box start
            lsngY = lsngFormY + 369
            .DrawLine(lo_Pen, lsngX, lsngY, lsngX, lsngY + 390)

            lsngX = lsngFormX + 534   'box start
            lsngY = lsngFormY + 369
            .DrawLine(lo_Pen, lsngX, lsngY, lsngX, lsngY + 390)

            ' The dividers at 634 and 710 start only below the header (394) and run 365 down to
            ' the same bottom. This leaves the header for columns 5 to 7 open so the "X" and "="
            ' glyphs can sit between their captions.
            lsngX = lsngFormX + 634   'box start
            lsngY = lsngFormY + 394
            .DrawLine(lo_Pen, lsngX, lsngY, lsngX, lsngY + 365)

            lsngX = lsngFormX + 710   'box start
            lsngY = lsngFormY + 394
            .DrawLine(lo_Pen, lsngX, lsngY, lsngX, lsngY + 365)

            lsngX = lsngFormX + 825   'box start
            lsngY = lsngFormY + 369
            .DrawLine(lo_Pen, lsngX, lsngY, lsngX, lsngY + 25)

            ' Bottom edge of the item grid. It spans 53 to 720, and the totals box and the
            ' signature area both hang from it.
            lsngX = lsngFormX + 53   'box start
            lsngY = lsngFormY + 760
            .DrawLine(lo_Pen, lsngX, lsngY, lsngX + 667, lsngY)

            lo_Font.Dispose()
            ' Column numbers and captions for the grid header, switching between 7-point and
            ' 6-point bold to fit the narrower cells.
            lo_Font = New Drawing.Font("Arial", 7, FontStyle.Bold)
            lsngX = lsngFormX + 45
            lsngY = lsngFormY + 371
            .DrawString("1.", lo_Font, lo_Brush, lsngX, lsngY)

            lsngX = lsngFormX + 55
            lsngY = lsngFormY + 376
            .DrawString("CLASS", lo_Font, lo_Brush, lsngX, lsngY)

            lsngX = lsngFormX + 100
            lsngY = lsngFormY + 371
            .DrawString("2.", lo_Font, lo_Brush, lsngX, lsngY)

            lsngX = lsngFormX + 102
            lsngY = lsngFormY + 380
            .DrawString("SUB", lo_Font, lo_Brush, lsngX, lsngY)

            lsngX = lsngFormX + 130
            lsngY = lsngFormY + 371
            .DrawString("3.", lo_Font, lo_Brush, lsngX, lsngY)

            lsngX = lsngFormX + 240
            lsngY = lsngFormY + 376
            .DrawString("NATURE OF WORK", lo_Font, lo_Brush, lsngX, lsngY)

            lsngX = lsngFormX + 448
            lsngY = lsngFormY + 371
            .DrawString("4.", lo_Font, lo_Brush, lsngX, lsngY)

            lo_Font.Dispose()
            lo_Font = New Drawing.Font("Arial", 6, FontStyle.Bold)
            lsngX = lsngFormX + 475
            lsngY = lsngFormY + 370
            .DrawString("GROSS", lo_Font, lo_Brush, lsngX, lsngY)

            lsngX = lsngFormX + 470
            lsngY = lsngFormY + 377
            .DrawString("PAYROLL", lo_Font, lo_Brush, lsngX, lsngY)

            lsngX = lsngFormX + 446
            lsngY = lsngFormY + 384
            .DrawString("(NEAREST DOLLAR)", lo_Font, lo_Brush, lsngX, lsngY)

            lo_Font.Dispose()
            lo_Font = New Drawing.Font("Arial", 7, FontStyle.Bold)
            lsngX = lsngFormX + 535
            lsngY = lsngFormY + 371
            .DrawString("5.", lo_Font, lo_Brush, lsngX, lsngY)

            lo_Font.Dispose()
            lo_Font = New Drawing.Font("Arial", 6, FontStyle.Bold)
            lsngX = lsngFormX + 565
            lsngY = lsngFormY + 372
            .DrawString("WORKER", lo_Font, lo_Brush, lsngX, lsngY)

            lsngX = lsngFormX + 555
            lsngY = lsngFormY + 380
            .DrawString("HOURS/UNITS", lo_Font, lo_Brush, lsngX, lsngY)

            ' The "X" and "=" glyphs between columns 5, 6 and 7 print the formula hours times rate
            ' equals premium as part of the header.
            lo_Font.Dispose()
            lo_Font = New Drawing.Font("Arial", 8, FontStyle.Bold)
            lsngX = lsngFormX + 625
            lsngY = lsngFormY + 380
            .DrawString("X", lo_Font, lo_Brush, lsngX, lsngY)

            lo_Font.Dispose()
            lo_Font = New Drawing.Font("Arial", 7, FontStyle.Bold)
            lsngX = lsngFormX + 638
            lsngY = lsngFormY + 371
            .DrawString("6.", lo_Font, lo_Brush, lsngX, lsngY)

            lo_Font.Dispose()
            lo_Font = New Drawing.Font("Arial", 6, FontStyle.Bold)
            lsngX = lsngFormX + 649
            lsngY = lsngFormY + 370
            .DrawString("COMPOSIT", lo_Font, lo_Brush, lsngX, lsngY)

            lsngX = lsngFormX + 650
            lsngY = lsngFormY + 377
            .DrawString("RATE PER", lo_Font, lo_Brush, lsngX, lsngY)

            lsngX = lsngFormX + 648
            lsngY = lsngFormY + 384
            .DrawString("HOUR.UNIT", lo_Font, lo_Brush, lsngX, lsngY)

            lo_Font.Dispose()
            lo_Font = New Drawing.Font("Arial", 8, FontStyle.Bold)
            lsngX = lsngFormX + 705
            lsngY = lsngFormY + 375
            .DrawString("=", lo_Font, lo_Brush, lsngX, lsngY)

            lo_Font.Dispose()
            lo_Font = New Drawing.Font("Arial", 7, FontStyle.Bold)
            lsngX = lsngFormX + 715
            lsngY = lsngFormY + 371
            .DrawString("7.", lo_Font, lo_Brush, lsngX, lsngY)

            lo_Font.Dispose()
            lo_Font = New Drawing.Font("Arial", 7.5, FontStyle.Bold)
            lsngX = lsngFormX + 745
            lsngY = lsngFormY + 375
            .DrawString("PREMIUM", lo_Font, lo_Brush, lsngX, lsngY)

            ' Totals box: a vertical edge at 560 running 200 down from the grid bottom, closed by
            ' a 270-wide rule at 960. The six numbered total captions inside it are spaced 33
            ' apart, starting at 770.
            lsngX = lsngFormX + 560   'box start
            lsngY = lsngFormY + 760
            .DrawLine(lo_Pen, lsngX, lsngY, lsngX, lsngY + 200)

            lsngX = lsngFormX + 560   'box start
            lsngY = lsngFormY + 960
            .DrawLine(lo_Pen, lsngX, lsngY, lsngX + 270, lsngY)

            lo_Font.Dispose()
            lo_Font = New Drawing.Font("Arial", 8, FontStyle.Regular)
            lsngX = lsngFormX + 542
            lsngY = lsngFormY + 770
            .DrawString("1.", lo_Font, lo_Brush, lsngX, lsngY)

            lo_Font.Dispose()
            lo_Font = New Drawing.Font("Arial", 7, FontStyle.Regular)
            lsngX = lsngFormX + 565
            lsngY = lsngFormY + 765
            .DrawString("TOTAL OF", lo_Font, lo_Brush, lsngX, lsngY)

            lsngX = lsngFormX + 565
            lsngY = lsngFormY + 775
            .DrawString("PREMIUMS (COLUMN 7)", lo_Font, lo_Brush, lsngX, lsngY)

            lsngX = lsngFormX + 700
            lsngY = lsngFormY + 771
            .DrawString("$", lo_Font, lo_Brush, lsngX, lsngY)

            lo_Font.Dispose()
            lo_Font = New Drawing.Font("Arial", 8, FontStyle.Regular)
            lsngX = lsngFormX + 542
            lsngY = lsngFormY + 803
            .DrawString("2.", lo_Font, lo_Brush, lsngX, lsngY)

            lo_Font.Dispose()
            lo_Font = New Drawing.Font("Arial", 5.8, FontStyle.Regular)
            lsngX = lsngFormX + 565
            lsngY = lsngFormY + 798
            .DrawString("PENALTY FOR LATE REPORTING", lo_Font, lo_Brush, lsngX, lsngY)

            lsngX = lsngFormX + 565
            lsngY = lsngFormY + 808
            .DrawString("(SEE BACK OF CANARY COPY)", lo_Font, lo_Brush, lsngX, lsngY)

            lo_Font.Dispose()
            lo_Font = New Drawing.Font("Arial", 7, FontStyle.Regular)
            lsngX = lsngFormX + 700
            lsngY = lsngFormY + 803
            .DrawString("$", lo_Font, lo_Brush, lsngX, lsngY)

            lo_Font.Dispose()
            lo_Font = New Drawing.Font("Arial", 8, FontStyle.Regular)
            lsngX = lsngFormX + 542
            lsngY = lsngFormY + 836
            .DrawString("3.", lo_Font, lo_Brush, lsngX, lsngY)

            lo_Font.Dispose()
            lo_Font = New Drawing.Font("Arial", 7, FontStyle.Regular)
            lsngX = lsngFormX + 565
            lsngY = lsngFormY + 831
            .DrawString("INTEREST - 1% FOR EACH", lo_Font, lo_Brush, lsngX, lsngY)

            lsngX = lsngFormX + 565
            lsngY = lsngFormY + 841
            .DrawString("MONTH LATE REPORTING", lo_Font, lo_Brush, lsngX, lsngY)

            lsngX = lsngFormX + 700
            lsngY = lsngFormY + 836
            .DrawString("$", lo_Font, lo_Brush, lsngX, lsngY)

            lo_Font.Dispose()
            lo_Font = New Drawing.Font("Arial", 8, FontStyle.Regular)
            lsngX = lsngFormX + 542
            lsngY = lsngFormY + 869
            .DrawString("4.", lo_Font, lo_Brush, lsngX, lsngY)

            lo_Font.Dispose()
            lo_Font = New Drawing.Font("Arial", 7, FontStyle.Regular)
            lsngX = lsngFormX + 565
            lsngY = lsngFormY + 864
            .DrawString("AMOUNT DUE", lo_Font, lo_Brush, lsngX, lsngY)

            lsngX = lsngFormX + 565
            lsngY = lsngFormY + 874
            .DrawString("FOR THIS QUARTER", lo_Font, lo_Brush, lsngX, lsngY)

            lsngX = lsngFormX + 700
            lsngY = lsngFormY + 869
            .DrawString("$", lo_Font, lo_Brush, lsngX, lsngY)

            lo_Font.Dispose()
            lo_Font = New Drawing.Font("Arial", 8, FontStyle.Regular)
            lsngX = lsngFormX + 542
            lsngY = lsngFormY + 902
            .DrawString("5.", lo_Font, lo_Brush, lsngX, lsngY)

            lo_Font.Dispose()
            lo_Font = New Drawing.Font("Arial", 7, FontStyle.Regular)
            lsngX = lsngFormX + 565
            lsngY = lsngFormY + 897
            .DrawString("PREVIOUS BALANCE", lo_Font, lo_Brush, lsngX, lsngY)

            lsngX = lsngFormX + 565
            lsngY = lsngFormY + 907
            .DrawString("(DUE OR CREDIT)", lo_Font, lo_Brush, lsngX, lsngY)

            lsngX = lsngFormX + 700
            lsngY = lsngFormY + 902
            .DrawString("$", lo_Font, lo_Brush, lsngX, lsngY)

            lo_Font.Dispose()
            lo_Font = New Drawing.Font("Arial", 8, FontStyle.Regular)
            lsngX = lsngFormX + 542
            lsngY = lsngFormY + 935
            .DrawString("6.", lo_Font, lo_Brush, lsngX, lsngY)

            lo_Font.Dispose()
            lo_Font = New Drawing.Font("Arial", 7, FontStyle.Regular)
            lsngX = lsngFormX + 565
            lsngY = lsngFormY + 930
            .DrawString("GRAND TOTAL TO BE SUB-", lo_Font, lo_Brush, lsngX, lsngY)

            lsngX = lsngFormX + 565
            lsngY = lsngFormY + 940
            .DrawString("MITTED WITH THIS REPORT", lo_Font, lo_Brush, lsngX, lsngY)

            lsngX = lsngFormX + 700
            lsngY = lsngFormY + 935
            .DrawString("$", lo_Font, lo_Brush, lsngX, lsngY)

            lo_Font.Dispose()
            lo_Font = New Drawing.Font("Arial", 11, FontStyle.Regular)
            lsngX = lsngFormX + 560
            lsngY = lsngFormY + 965
            .DrawString("MAKE CHECK PAYABLE", lo_Font, lo_Brush, lsngX, lsngY)

            lsngX = lsngFormX + 560
            lsngY = lsngFormY + 980
            .DrawString("TO LABOR & INDUSTRIES", lo_Font, lo_Brush, lsngX, lsngY)

            lo_Font.Dispose()
            lo_Font = New Drawing.Font("Arial", 6.5, FontStyle.Bold)
            lsngX = lsngFormX + 560
            lsngY = lsngFormY + 1005
            .DrawString("For Dept. use only", lo_Font, lo_Brush, lsngX, lsngY)

            lo_Font.Dispose()
            lo_Font = New Drawing.Font("Arial", 5.5, FontStyle.Regular)
            lsngX = lsngFormX + 560
            lsngY = lsngFormY + 1030
            .DrawString("Remit # . . . . . . . . . . . . . . . . . .", lo_Font, lo_Brush, lsngX, lsngY)

            lsngX = lsngFormX + 705
            lsngY = lsngFormY + 1030
            .DrawString("PD . . . . . . . . . . . . . . . . . .", lo_Font, lo_Brush, lsngX, lsngY)

            ' Rules at 793, 826, 859 and 892, also 33 apart, divide the signature area left of the
            ' totals box into the preparer, position, declaration and phone/date/signature bands.
            lsngX = lsngFormX + 53
            lsngY = lsngFormY + 793
            .DrawLine(lo_Pen, lsngX, lsngY, lsngX + 480, lsngY)

            lsngX = lsngFormX + 53
            lsngY = lsngFormY + 826
            .DrawLine(lo_Pen, lsngX, lsngY, lsngX + 480, lsngY)

            lsngX = lsngFormX + 53
            lsngY = lsngFormY + 859
            .DrawLine(lo_Pen, lsngX, lsngY, lsngX + 480, lsngY)

            lsngX = lsngFormX + 53
            lsngY = lsngFormY + 892
            .DrawLine(lo_Pen, lsngX, lsngY, lsngX + 480, lsngY)

            ' Rotating the surface by -90 degrees makes these two strings read bottom to top along
            ' the left margin. Under this rotation a point (x, y) lands on the page at (y, -x).
            ' That is why x is the negated vertical position and y is the horizontal one.
            .RotateTransform(-90)
            lo_Font.Dispose()
            lo_Font = New Drawing.Font("Arial", 6.5, FontStyle.Bold)
            ' With a form origin of (7, 10), x is -905 and y is 37, so the text starts at page
            ' point (37, 905) and runs upward. The next string starts lower, at page y 1050.
            lsngX = -lsngFormY - 895
            lsngY = lsngFormX + 30
            .DrawString("SIGNATURE - INFORMATION", lo_Font, lo_Brush, lsngX, lsngY)

            lo_Font.Dispose()
            lo_Font = New Drawing.Font("Arial", 6.2, FontStyle.Regular)
            lsngX = -lsngFormY - 1040
            lsngY = lsngFormX + 30
            .DrawString("F212-055-000 QR 10/02", lo_Font, lo_Brush, lsngX, lsngY)

            ' The opposite rotation restores the surface's earlier orientation. It has to come
            ' before any further drawing, or every later caption and all the data would be drawn
            ' sideways.
            .RotateTransform(90)
            lo_Font.Dispose()
            lo_Font = New Drawing.Font("Arial", 8, FontStyle.Regular)
            lsngX = lsngFormX + 53
            lsngY = lsngFormY + 762
            .DrawString("Report prepared by (print name)", lo_Font, lo_Brush, lsngX, lsngY)

            lsngX = lsngFormX + 360
            lsngY = lsngFormY + 762
            .DrawString("Preparer's telephone number", lo_Font, lo_Brush, lsngX, lsngY)

            lo_Font.Dispose()
            lo_Font = New Drawing.Font("Arial", 8, FontStyle.Regular)
            lsngX = lsngFormX + 53
            lsngY = lsngFormY + 795
            .DrawString("Official position", lo_Font, lo_Brush, lsngX, lsngY)

            lo_Font.Dispose()
            lo_Font = New Drawing.Font("Arial", 7, FontStyle.Regular)
            lsngX = lsngFormX + 330
            lsngY = lsngFormY + 795
            .DrawString("Check type of organization", lo_Font, lo_Brush, lsngX, lsngY)

            ' Five 10 by 8 organization checkboxes. The data section marks exactly one of them,
            ' using coordinates one unit right of and four units above each box, taken from the
            ' data origin.
            lsngX = lsngFormX + 462
            lsngY = lsngFormY + 796
            .DrawRectangle(lo_Pen, lsngX, lsngY, 10, 8)
            lsngX = lsngFormX + 475
            lsngY = lsngFormY + 795
            .DrawString("Corp", lo_Font, lo_Brush, lsngX, lsngY)

            lsngX = lsngFormX + 502
            lsngY = lsngFormY + 796
            .DrawRectangle(lo_Pen, lsngX, lsngY, 10, 8)
            lsngX = lsngFormX + 515
            lsngY = lsngFormY + 795
            .DrawString("LLC", lo_Font, lo_Brush, lsngX, lsngY)

            lsngX = lsngFormX + 357
            lsngY = lsngFormY + 815
            .DrawRectangle(lo_Pen, lsngX, lsngY, 10, 8)
            lsngX = lsngFormX + 370
            lsngY = lsngFormY + 814
            .DrawString("Individual", lo_Font, lo_Brush, lsngX, lsngY)

            lsngX = lsngFormX + 422
            lsngY = lsngFormY + 815
            .DrawRectangle(lo_Pen, lsngX, lsngY, 10, 8)
            lsngX = lsngFormX + 435
            lsngY = lsngFormY + 814
            .DrawString("Partnership", lo_Font, lo_Brush, lsngX, lsngY)

            lsngX = lsngFormX + 492
            lsngY = lsngFormY + 815
            .DrawRectangle(lo_Pen, lsngX, lsngY, 10, 8)
            lsngX = lsngFormX + 505
            lsngY = lsngFormY + 814
            .DrawString("Other", lo_Font, lo_Brush, lsngX, lsngY)

            lo_Font.Dispose()
            lo_Font = New Drawing.Font("Arial", 8, FontStyle.Regular)
            lsngX = lsngFormX + 53
            lsngY = lsngFormY + 828
            .DrawString("I declare under the penalty of perjury of the laws of the State of Washington (RCW 9A.72.020)", lo_Font, lo_Brush, lsngX, lsngY)

            lsngX = lsngFormX + 53
            lsngY = lsngFormY + 843
            .DrawString("that the information contained in this report and any attachment is true and correct", lo_Font, lo_Brush, lsngX, lsngY)

            lo_Font.Dispose()
            lo_Font = New Drawing.Font("Arial", 8, FontStyle.Regular)
            lsngX = lsngFormX + 53
            lsngY = lsngFormY + 861
            .DrawString("Employers Phone #", lo_Font, lo_Brush, lsngX, lsngY)

            lsngX = lsngFormX + 210
            lsngY = lsngFormY + 861
            .DrawString("Date", lo_Font, lo_Brush, lsngX, lsngY)

            lsngX = lsngFormX + 290
            lsngY = lsngFormY + 861
            .DrawString("Signature", lo_Font, lo_Brush, lsngX, lsngY)

            ' Large bold "X" marking the signature line. The signature itself is left blank for
            ' hand signing.
            lo_Font.Dispose()
            lo_Font = New Drawing.Font("Arial", 10, FontStyle.Bold)
            lsngX = lsngFormX + 290
            lsngY = lsngFormY + 875
            .DrawString("X", lo_Font, lo_Brush, lsngX, lsngY)

            ' Bottom page rule. It closes the form artwork; everything after this draws data.
            lsngX = lsngFormX + 25
            lsngY = lsngFormY + 1050
            .DrawLine(lo_Pen, lsngX, lsngY, lsngX + 800, lsngY)

            ' Row height is the measured height of one "X" in the caller's body font. It spaces
            ' both the item rows and the address lines, so a larger body font spreads those rows
            ' further apart.
            lo_Scalar = .MeasureString("X", ao_BodyFont)
            lhgtRow = lo_Scalar.Height

            ' Identifiers are upper-cased, and each "-" or "/" becomes a space. For example,
            ' "ab-12/3" prints as "AB 12 3" beside the UBI caption.
            lstrData = ao_Data.SelectSingleNode("//CompanyIdentification/StateAccountWH").InnerText.ToUpper
            lstrData = lstrData.Replace("-", " ")
            lstrData = lstrData.Replace("/", " ")
            lsngX = lsngDataX + 655
            lsngY = lsngDataY + 226
            .DrawString(lstrData, ao_BodyFont, lo_Brush, lsngX, lsngY)

            lstrData = ao_Data.SelectSingleNode("//CompanyIdentification/AccountID").InnerText.ToUpper
            lstrData = lstrData.Replace("-", " ")
            lstrData = lstrData.Replace("/", " ")
            lsngX = lsngDataX + 655
            lsngY = lsngDataY + 259
            .DrawString(lstrData, ao_BodyFont, lo_Brush, lsngX, lsngY)

            ' The period end and delinquent dates are parsed with CDate, which follows the current
            ' culture's date rules. They are always reprinted as two-digit month, two-digit day
            ' and four-digit year, whatever their stored form. Text that cannot be parsed raises
            ' an exception.
            ldtDate = CDate(ao_Data.SelectSingleNode("//ReportPeriod/EndDate").InnerText)
            lstrData = Format(ldtDate, "MM/dd/yyyy")
            lsngX = lsngDataX + 655
            lsngY = lsngDataY + 290
            .DrawString(lstrData, ao_BodyFont, lo_Brush, lsngX, lsngY)

            ldtDate = CDate(ao_Data.SelectSingleNode("//ReportPeriod/DelinquentDate").InnerText)
            lstrData = Format(ldtDate, "MM/dd/yyyy")
            lsngX = lsngDataX + 655
            lsngY = lsngDataY + 322
            .DrawString(lstrData, ao_BodyFont, lo_Brush, lsngX, lsngY)

            ' Each ReportItems/Item element becomes one grid row, in document order. No limit is
            ' applied to the number of rows, so a long list keeps going past the grid's bottom
            ' rule. Each item must contain all seven child elements read below.
            lxdc_List = ao_Data.SelectNodes("//ReportItems/Item")
            lintRow = 0
            For Each lxdc_Node In lxdc_List
                ' Row top is data y 402 plus the row index times the row height. With a height of
                ' 15, the third item (row 2) is drawn at data y 432.
                lsngY = lsngDataY + 402 + (lintRow * lhgtRow)

                lstrData = lxdc_Node.SelectSingleNode("Class").InnerText
                lsngX = lsngDataX + 50
                .DrawString(lstrData, ao_BodyFont, lo_Brush, lsngX, lsngY)

                lstrData = lxdc_Node.SelectSingleNode("SubClass").InnerText
                lsngX = lsngDataX + 102
                .DrawString(lstrData, ao_BodyFont, lo_Brush, lsngX, lsngY)

                lstrData = lxdc_Node.SelectSingleNode("NatureOfWork").InnerText
                lsngX = lsngDataX + 140
                .DrawString(lstrData, ao_BodyFont, lo_Brush, lsngX, lsngY)

                ' Numeric columns are right-aligned: the measured width is subtracted from a fixed
                ' right edge. A payroll string 30 wide starts at data x 500 and ends at 530, just
                ' inside the column divider at form x 534 when both origins match. Hours, rate and
                ' premium end at 625, 700 and 810.
                lstrData = lxdc_Node.SelectSingleNode("GrossPayroll").InnerText
                lsngX = lsngDataX + 530
                lo_Scalar = .MeasureString(lstrData, ao_BodyFont)
                lsngX = lsngX - lo_Scalar.Width
                .DrawString(lstrData, ao_BodyFont, lo_Brush, lsngX, lsngY)

                lstrData = lxdc_Node.SelectSingleNode("Hours").InnerText
                lsngX = lsngDataX + 625
                lo_Scalar = .MeasureString(lstrData, ao_BodyFont)
                lsngX = lsngX - lo_Scalar.Width
                .DrawString(lstrData, ao_BodyFont, lo_Brush, lsngX, lsngY)

                lstrData = lxdc_Node.SelectSingleNode("Rate").InnerText
                lsngX = lsngDataX + 700
                lo_Scalar = .MeasureString(lstrData, ao_BodyFont)
                lsngX = lsngX - lo_Scalar.Width
                .DrawString(lstrData, ao_BodyFont, lo_Brush, lsngX, lsngY)

                lstrData = lxdc_Node.SelectSingleNode("Premium").InnerText
                lsngX = lsngDataX + 810
                lo_Scalar = .MeasureString(lstrData, ao_BodyFont)
                lsngX = lsngX - lo_Scalar.Width
                .DrawString(lstrData, ao_BodyFont, lo_Brush, lsngX, lsngY)

                lintRow = lintRow + 1
            Next

            ' The six totals are copied as stored text, with no arithmetic, and right-aligned to
            ' data x 810. They sit 33 apart starting at 766, four above each caption row in the
            ' totals box.
            lstrData = ao_Data.SelectSingleNode("//IIFData/TotalPremium").InnerText
            lsngX = lsngDataX + 810
            lo_Scalar = .MeasureString(lstrData, ao_BodyFont)
            lsngX = lsngX - lo_Scalar.Width
            lsngY = lsngDataY + 766
            .DrawString(lstrData, ao_BodyFont, lo_Brush, lsngX, lsngY)

            lstrData = ao_Data.SelectSingleNode("//IIFData/Penalty").InnerText
            lsngX = lsngDataX + 810
            lo_Scalar = .MeasureString(lstrData, ao_BodyFont)
            lsngX = lsngX - lo_Scalar.Width
            lsngY = lsngDataY + 799
            .DrawString(lstrData, ao_BodyFont, lo_Brush, lsngX, lsngY)

            lstrData = ao_Data.SelectSingleNode("//IIFData/Interest").InnerText
            lsngX = lsngDataX + 810
            lo_Scalar = .MeasureString(lstrData, ao_BodyFont)
            lsngX = lsngX - lo_Scalar.Width
            lsngY = lsngDataY + 832
            .DrawString(lstrData, ao_BodyFont, lo_Brush, lsngX, lsngY)

            lstrData = ao_Data.SelectSingleNode("//IIFData/AmountDue").InnerText
            lsngX = lsngDataX + 810
            lo_Scalar = .MeasureString(lstrData, ao_BodyFont)
            lsngX = lsngX - lo_Scalar.Width
            lsngY = lsngDataY + 865
            .DrawString(lstrData, ao_BodyFont, lo_Brush, lsngX, lsngY)

            lstrData = ao_Data.SelectSingleNode("//IIFData/PreviousBalance").InnerText
            lsngX = lsngDataX + 810
            lo_Scalar = .MeasureString(lstrData, ao_BodyFont)
            lsngX = lsngX - lo_Scalar.Width
            lsngY = lsngDataY + 898
            .DrawString(lstrData, ao_BodyFont, lo_Brush, lsngX, lsngY)

            lstrData = ao_Data.SelectSingleNode("//IIFData/GrandTotal").InnerText
            lsngX = lsngDataX + 810
            lo_Scalar = .MeasureString(lstrData, ao_BodyFont)
            lsngX = lsngX - lo_Scalar.Width
            lsngY = lsngDataY + 931
            .DrawString(lstrData, ao_BodyFont, lo_Brush, lsngX, lsngY)

            ' Preparer name and phone go in the first signature band, just under their captions at
            ' 762. The signatory's title goes in the second band, at 808.
            lstrData = ao_Data.SelectSingleNode("//Preparer/Name").InnerText
            lsngX = lsngDataX + 58
            lsngY = lsngDataY + 778
            .DrawString(lstrData, ao_BodyFont, lo_Brush, lsngX, lsngY)

            lstrData = ao_Data.SelectSingleNode("//Preparer/Telephone").InnerText
            lsngX = lsngDataX + 360
            lsngY = lsngDataY + 778
            .DrawString(lstrData, ao_BodyFont, lo_Brush, lsngX, lsngY)

            lstrData = ao_Data.SelectSingleNode("//Signatory/Title").InnerText
            lsngX = lsngDataX + 58
            lsngY = lsngDataY + 808
            .DrawString(lstrData, ao_BodyFont, lo_Brush, lsngX, lsngY)

            ' The organization type is matched exactly and case-sensitively against four values.
            ' Any other text, including an empty element or different letter case such as "corp",
            ' falls through to the Other box.
            ltypType = ao_Data.SelectSingleNode("//CompanyIdentification/TypeOfOrganization").InnerText
            Select Case ltypType
                Case "Corp"
                    lsngX = lsngDataX + 463
                    lsngY = lsngDataY + 792
                Case "LLC"
                    lsngX = lsngDataX + 503
                    lsngY = lsngDataY + 792
                Case "Individual"
                    lsngX = lsngDataX + 358
                    lsngY = lsngDataY + 811
                Case "Partnership"
                    lsngX = lsngDataX + 423
                    lsngY = lsngDataY + 811
                Case Else
                    lsngX = lsngDataX + 493
                    lsngY = lsngDataY + 811
            End Select
            ' A lowercase "x" in the body font is drawn at the chosen box position.
            .DrawString("x", ao_BodyFont, lo_Brush, lsngX, lsngY)

            lstrData = ao_Data.SelectSingleNode("//Signatory/Telephone").InnerText
            lsngX = lsngDataX + 53
            lsngY = lsngDataY + 874
            .DrawString(lstrData, ao_BodyFont, lo_Brush, lsngX, lsngY)

            lsngX = lsngDataX + 100
            lsngY = lsngDataY + 924
            ' The company name is upper-cased and drawn at data (100, 924), below the signature
            ' area. The address lines follow directly beneath it.
            lstrData = ao_Data.SelectSingleNode("//CompanyIdentification/Company").InnerText.ToUpper
            .DrawString(lstrData, ao_BodyFont, lo_Brush, lsngX, lsngY)

            ' The five address parts are upper-cased into the address object. Its Lines array then
            ' supplies the text that is printed; how the parts become lines is decided by that
            ' class.
            lo_Addr = New Support.cAddress
            lo_Addr.Street1 = ao_Data.SelectSingleNode("//CompanyIdentification/Street1").InnerText.ToUpper
            lo_Addr.Street2 = ao_Data.SelectSingleNode("//CompanyIdentification/Street2").InnerText.ToUpper
            lo_Addr.City = ao_Data.SelectSingleNode("//CompanyIdentification/City").InnerText.ToUpper
            lo_Addr.State = ao_Data.SelectSingleNode("//CompanyIdentification/State").InnerText.ToUpper
            lo_Addr.PostalCode = ao_Data.SelectSingleNode("//CompanyIdentification/PostalCode").InnerText.ToUpper

            ' Address line i is drawn at data y 924 plus (i + 1) row heights. With a height of 15,
            ' the first line is at 939 and the second at 954. An empty Lines array has an upper
            ' bound of -1, so nothing is drawn.
            For lintCtr = 0 To lo_Addr.Lines.GetUpperBound(0)
                lsngX = lsngDataX + 100
                lsngY = lsngDataY + 924 + lhgtRow + (lintCtr * lhgtRow)
                .DrawString(lo_Addr.Lines(lintCtr), ao_BodyFont, lo_Brush, lsngX, lsngY)
            Next

        End With

        ' Releases only the font, pens and brush created in this method. The caller's surface and
        ' body font stay open for further use.
        lo_Font.Dispose()
        lo_Pen.Dispose()
        lo_Pen2.Dispose()
        lo_Brush.Dispose()

    End Sub

End Class
