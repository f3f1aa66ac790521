' Renders Arizona form UC-018 onto a Graphics surface supplied by the form control. It can draw
' the pre-printed form artwork, the filled-in values, or both. It also supplies the form's
' identifying metadata. Print runs two independent Select Case blocks on the print option. The
' first draws labels, boxes, rules and a shaded vertical strip relative to the form offset. The
' second reads values from the XML data document by XPath and draws them relative to a separate
' data offset. Artwork fonts are replaced in turn through SwapFont, which disposes each previous
' font. Data text always uses the caller's body font.
Imports RenbeTix.Support

''' <summary>
''' Every member is Shared, so the class is used without creating an instance. Description and Print
''' are the two public entry points, and SwapFont is a private helper for Print.
''' </summary>
Public Class AZ_UC018

  ''' <summary>
  ''' Fills in and returns the catalogue entry for this form. The function name serves as the
  ''' implicit return variable: each member is assigned on it, and that value is returned at End
  ''' Function. Agency and Approval are deliberately set to empty strings.
  ''' </summary>
  Public Shared Function Description() As FormSupport.FormInfoType
    Description.Government = "Arizona"
    Description.Abbreviation = "AZ"
    Description.Agency = ""
    Description.Number = "UC-018"
    Description.Title = "Unemployment Tax and Wage Report"

    ' The same revision text "(01/05)" is also drawn as a literal in the page header inside Print,
    ' so a change to the revision has to be made in both places.
    Description.Revision = "(01/05)"
    ' RevisionAlt simply mirrors Revision, so the two stay equal unless someone sets them
    ' separately here.
    Description.RevisionAlt = Description.Revision
    Description.Approval = ""
  End Function

  ''' <summary>
  ''' Draws one page of the form onto ao_Control.Surface according to ao_Control.PrintOption.
  ''' FormAndData falls into both Select Case blocks, so the artwork is drawn first and the data is
  ''' drawn over it. The caller keeps ownership of the surface and of ao_BodyFont; only the pens,
  ''' brushes and fonts created here are disposed at the end. In the data modes, every XPath node
  ''' read below must be present in ao_Data, because InnerText is read directly from each lookup
  ''' result.
  ''' </summary>
  Public Shared Sub Print(ByVal ao_Control As FormSupport.FormControlType, ByVal ao_Data As Xml.XmlDocument, ByVal ao_BodyFont As Drawing.Font)
    ' Both origins get the same fixed nudge of -3 horizontally and -15 vertically. With a
    ' FormOffset of (0,0), the artwork origin is therefore (-3,-15), and every artwork coordinate
    ' below is added to that origin.
    Dim li_FormX As Single = 0 + ao_Control.FormOffset.X - 3 'X-offset for pre-printed form
    Dim li_FormY As Single = 0 + ao_Control.FormOffset.Y - 15 'Y-offset for pre-printed form
    ' The data origin is kept separate from the form origin, so filled-in values can be shifted
    ' against pre-printed stock without moving the artwork. When the two offsets are equal, each
    ' data position lines up with its printed box or rule.
    Dim li_DataX As Single = 0 + ao_Control.DataOffset.X - 3 'X-offset for data
    Dim li_DataY As Single = 0 + ao_Control.DataOffset.Y - 15 'Y-offset for data
    ' The shade level is 225 plus the amount RelativeShade falls short of 100. A RelativeShade of
    ' 100 gives 225, a light gray, and 80 gives 245, which is lighter still. Any value under 70
    ' would go past 255, so it is capped at 255 (white) just below.
    Dim li_Shade As Integer = 225 + (100 - ao_Control.RelativeShade)
    Dim li_Y As Single
    If li_Shade > 255 Then
      li_Shade = 255
      If li_Shade < 0 Then li_Shade = 0
    End If
    ' The colour is fully opaque and uses equal red, green and blue, so it is a gray. A higher
    ' li_Shade gives a lighter fill for the shaded strip.
    Dim lo_Color As Drawing.Color = Drawing.Color.FromArgb(255, li_Shade, li_Shade, li_Shade) 'Color used to shade area
    Dim lo_Pen As New Drawing.Pen(Drawing.Color.Black)
    Dim lo_Font As Drawing.Font = Nothing
    ' Despite its name, this black brush is also used for every data string in the second block,
    ' not only for the pre-printed text.
    Dim lo_PreprintedBrush As Drawing.Brush = New Drawing.SolidBrush(Drawing.Color.Black)
    Dim lo_ShadeBrush As Drawing.Brush = New Drawing.SolidBrush(lo_Color)
    Dim ls_Text As String
    Dim li_X As Single
    Dim ls_Euro1 As String
    Dim ls_Euro2 As String
    Dim lx_Date As Date
    Dim li_Pos As Integer
    Dim lo_Graphic As Drawing.Graphics = ao_Control.Surface
    Dim lo_Size As New Drawing.SizeF
    Dim li_Width As Single
    Dim lo_Address As cAddress
    Dim li_UB As Integer
    Dim lo_Pad As Single

    'Calculate relative line height
    lo_Size = lo_Graphic.MeasureString("X", ao_BodyFont)
    ' The stacked company, DBA and address lines each move down by 80% of the body font's measured
    ' height for "X". For example, a measured height of 15 gives a step of 12, so the lines are
    ' set closer together than the font's full height.
    lo_Pad = lo_Size.Height * 0.8

    ' Only FormOnly and FormAndData draw the artwork. DataOnly and DataWithLabel skip this whole
    ' block and are handled only by the data block further down.
    Select Case ao_Control.PrintOption
      Case FormSupport.PrintOption.FormOnly, FormSupport.PrintOption.FormAndData

        ' On this first call lo_Font is still Nothing, so SwapFont has nothing to dispose. Each
        ' later call disposes the font being replaced, so at most one artwork font is alive at a
        ' time.
        lo_Font = SwapFont(lo_Font, New Drawing.Font("Arial", 8.8!, Drawing.FontStyle.Regular))
        li_X = li_FormX + 40
        li_Y = li_FormY + 60
        lo_Graphic.DrawString("ARIZONA DEPARTMENT OF ECONOMIC SECURITY", lo_Font, lo_PreprintedBrush, li_X, li_Y)

        li_X = li_FormX + 139
        li_Y = li_FormY + 74
        lo_Graphic.DrawString("PO BOX 52027", lo_Font, lo_PreprintedBrush, li_X, li_Y)

        li_X = li_FormX + 110
        li_Y = li_FormY + 88
        lo_Graphic.DrawString("PHOENIX, AZ 85072-2027", lo_Font, lo_PreprintedBrush, li_X, li_Y)

        lo_Font = SwapFont(lo_Font, New Drawing.Font("Arial", 7.3!, Drawing.FontStyle.Regular))
        li_X = li_FormX + 100
        li_Y = li_FormY + 115
        lo_Graphic.DrawString("Business Name and Address", lo_Font, lo_PreprintedBrush, li_X, li_Y)

        lo_Font = SwapFont(lo_Font, New Drawing.Font("Arial", 5, Drawing.FontStyle.Regular))
        li_X = li_FormX + 712
        li_Y = li_FormY + 41
        ' The header prints the form number and revision as fixed text in a 5-point font near the
        ' top right.
        lo_Graphic.DrawString("REPORT UC-018 (01/05) PAGE 1", lo_Font, lo_PreprintedBrush, li_X, li_Y)

        lo_Font = SwapFont(lo_Font, New Drawing.Font("Arial", 7.8!, Drawing.FontStyle.Regular))

        ' These four labels are right-aligned on FormX+678. The text is measured and its width
        ' subtracted from the x position: a label measuring 150 wide starts at FormX+528 and ends
        ' exactly at 678. The matching account, quarter, due date and FEIN values are drawn from
        ' DataX+685, just to the right of the labels.
        ls_Text = "ARIZONA ACCOUNT NUMBER"
        li_X = li_FormX + 678
        lo_Size = lo_Graphic.MeasureString(ls_Text, lo_Font)
        li_X = li_X - lo_Size.Width
        li_Y = li_FormY + 104
        lo_Graphic.DrawString(ls_Text, lo_Font, lo_PreprintedBrush, li_X, li_Y)

        ls_Text = "CALENDAR QUARTER ENDING"
        li_X = li_FormX + 678
        lo_Size = lo_Graphic.MeasureString(ls_Text, lo_Font)
        li_X = li_X - lo_Size.Width
        li_Y = li_FormY + 120
        lo_Graphic.DrawString(ls_Text, lo_Font, lo_PreprintedBrush, li_X, li_Y)

        ls_Text = "TO AVOID PENALTY MAIL BY"
        li_X = li_FormX + 678
        lo_Size = lo_Graphic.MeasureString(ls_Text, lo_Font)
        li_X = li_X - lo_Size.Width
        li_Y = li_FormY + 134
        lo_Graphic.DrawString(ls_Text, lo_Font, lo_PreprintedBrush, li_X, li_Y)

        ls_Text = "FEDERAL ID NO."
        li_X = li_FormX + 678
        lo_Size = lo_Graphic.MeasureString(ls_Text, lo_Font)
        li_X = li_X - lo_Size.Width
        li_Y = li_FormY + 150
        lo_Graphic.DrawString(ls_Text, lo_Font, lo_PreprintedBrush, li_X, li_Y)

        ' The shaded strip is 38 wide and 750 tall, running from y 285 to 1035 at x 44 to 82. It
        ' is filled before the rotated words are drawn, so those words appear on top of the gray.
        li_X = li_FormX + 44
        li_Y = li_FormY + 285
        lo_Graphic.FillRectangle(lo_ShadeBrush, li_X, li_Y, 38, 750)

        ' Rotating by -90 maps a drawing point (x', y') to the device point (y', -x'). The word
        ' "PLEASE", drawn at (-FormY-790, FormX+55), therefore lands at x FormX+55 and y
        ' FormY+790, inside the strip, with the text running upward. "RETURN ORIGINAL", drawn at
        ' -711, starts 79 units higher on the same column.
        lo_Graphic.RotateTransform(-90)
        lo_Font = SwapFont(lo_Font, New Drawing.Font("Arial", 12.5!, Drawing.FontStyle.Bold))
        lo_Graphic.DrawString("PLEASE", lo_Font, lo_PreprintedBrush, -li_FormY - 790, li_FormX + 55)

        lo_Font = SwapFont(lo_Font, New Drawing.Font("Arial", 12.5!, Drawing.FontStyle.Regular))
        lo_Graphic.DrawString("RETURN ORIGINAL", lo_Font, lo_PreprintedBrush, -li_FormY - 711, li_FormX + 55)
        ' This undoes the -90 rotation. Without it, every label, box and rule after this point
        ' would be drawn rotated and far from its place.
        lo_Graphic.RotateTransform(90)

        lo_Font = SwapFont(lo_Font, New Drawing.Font("Arial", 8.8!, System.Drawing.FontStyle.Bold))
        li_X = li_FormX + 108
        li_Y = li_FormY + 291
        lo_Graphic.DrawString("UNEMPLOYMENT TAX AND WAGE REPORT", lo_Font, lo_PreprintedBrush, li_X, li_Y)

        lo_Font = SwapFont(lo_Font, New Drawing.Font("Arial", 8.8!, System.Drawing.FontStyle.Bold))
        li_X = li_FormX + 108
        li_Y = li_FormY + 317
        lo_Graphic.DrawString("A. NUMBER OF EMPLOYEES -", lo_Font, lo_PreprintedBrush, li_X, li_Y)

        lo_Font = SwapFont(lo_Font, New Drawing.Font("Arial", 8.8!, System.Drawing.FontStyle.Regular))
        li_X = li_FormX + 300
        li_Y = li_FormY + 317
        lo_Graphic.DrawString("Report for each", lo_Font, lo_PreprintedBrush, li_X, li_Y)

        li_X = li_FormX + 108
        li_Y = li_FormY + 329
        lo_Graphic.DrawString("month,  the  number  of  full  and  part-time  covered", lo_Font, lo_PreprintedBrush, li_X, li_Y)

        li_X = li_FormX + 108
        li_Y = li_FormY + 341
        lo_Graphic.DrawString("workers who worked during or received pay subject", lo_Font, lo_PreprintedBrush, li_X, li_Y)

        li_X = li_FormX + 108
        li_Y = li_FormY + 353
        lo_Graphic.DrawString("to  UI  Taxes  for  the payroll  period  which  includes", lo_Font, lo_PreprintedBrush, li_X, li_Y)

        li_X = li_FormX + 108
        li_Y = li_FormY + 365
        lo_Graphic.DrawString("the 12th of the month.", lo_Font, lo_PreprintedBrush, li_X, li_Y)

        ' These are the three monthly employee-count boxes. Each is 89 wide and 32 tall, with a
        ' gap of 6 between them (right edges at 197, 292 and 387). The counts are later
        ' right-aligned 17 units inside those right edges.
        li_X = li_FormX + 108
        li_Y = li_FormY + 387
        lo_Graphic.DrawRectangle(lo_Pen, li_X, li_Y, 89, 32)
        li_X = li_FormX + 203
        lo_Graphic.DrawRectangle(lo_Pen, li_X, li_Y, 89, 32)
        li_X = li_FormX + 298
        lo_Graphic.DrawRectangle(lo_Pen, li_X, li_Y, 89, 32)

        lo_Font = SwapFont(lo_Font, New Drawing.Font("Arial", 8.8!, System.Drawing.FontStyle.Bold))
        li_X = li_FormX + 425
        li_Y = li_FormY + 317
        lo_Graphic.DrawString("B. WAGES -", lo_Font, lo_PreprintedBrush, li_X, li_Y)

        lo_Font = SwapFont(lo_Font, New Drawing.Font("Arial", 8.8!, System.Drawing.FontStyle.Regular))
        li_X = li_FormX + 505
        li_Y = li_FormY + 317
        lo_Graphic.DrawString("On the attached UC-20, list all employees in Social", lo_Font, lo_PreprintedBrush, li_X, li_Y)

        li_X = li_FormX + 425
        li_Y = li_FormY + 329
        lo_Graphic.DrawString("Security Number order, or alphabetically by last name.  Please use", lo_Font, lo_PreprintedBrush, li_X, li_Y)

        li_X = li_FormX + 425
        li_Y = li_FormY + 341
        lo_Graphic.DrawString("white paper in the same format for additional employees.  If you", lo_Font, lo_PreprintedBrush, li_X, li_Y)

        li_X = li_FormX + 425
        li_Y = li_FormY + 353
        lo_Graphic.DrawString("have ten or more employees, consider reporting via magnetic", lo_Font, lo_PreprintedBrush, li_X, li_Y)

        li_X = li_FormX + 425
        li_Y = li_FormY + 365
        lo_Graphic.DrawString("media.", lo_Font, lo_PreprintedBrush, li_X, li_Y)

        li_X = li_FormX + 425
        li_Y = li_FormY + 377
        lo_Graphic.DrawString("", lo_Font, lo_PreprintedBrush, li_X, li_Y)

        lo_Font = SwapFont(lo_Font, New Drawing.Font("Arial", 7.8!, System.Drawing.FontStyle.Bold))
        li_X = li_FormX + 108
        li_Y = li_FormY + 428
        lo_Graphic.DrawString("C. WAGE SUMMARY -", lo_Font, lo_PreprintedBrush, li_X, li_Y)

        lo_Font = SwapFont(lo_Font, New Drawing.Font("Arial", 7.8!, System.Drawing.FontStyle.Regular))
        li_X = li_FormX + 222
        li_Y = li_FormY + 428
        lo_Graphic.DrawString("Computation of payment due.", lo_Font, lo_PreprintedBrush, li_X, li_Y)

        lo_Font = SwapFont(lo_Font, New Drawing.Font("Arial", 7.0!, System.Drawing.FontStyle.Italic))
        li_X = li_FormX + 108
        li_Y = li_FormY + 442
        lo_Graphic.DrawString("( See instructions for assistance)", lo_Font, lo_PreprintedBrush, li_X, li_Y)

        lo_Font = SwapFont(lo_Font, New Drawing.Font("Arial", 7.5!, Drawing.FontStyle.Regular))
        li_X = li_FormX + 130
        li_Y = li_FormY + 460
        lo_Graphic.DrawString("1.", lo_Font, lo_PreprintedBrush, li_X, li_Y)
        lo_Font = SwapFont(lo_Font, New Drawing.Font("Arial", 7.5!, Drawing.FontStyle.Bold))
        li_X = li_FormX + 156
        lo_Graphic.DrawString("TOTAL WAGES PAID IN QUARTER", lo_Font, lo_PreprintedBrush, li_X, li_Y)
        lo_Font = SwapFont(lo_Font, New Drawing.Font("Arial", 7.5!, Drawing.FontStyle.Regular))
        li_X = li_FormX + 156
        li_Y = li_FormY + 472
        lo_Graphic.DrawString("From Section B. Wage Listing", lo_Font, lo_PreprintedBrush, li_X, li_Y)
        ' Each amount row uses the same layout: a 148-wide rule from x 563 to 711 for the whole
        ' amount, a printed "." at 721, and a 40-wide rule from 731 to 771 for the cents. The
        ' rule's y position is 17 greater than the y at which the data row is later drawn.
        li_X = li_FormX + 563
        li_Y = li_FormY + 487
        lo_Graphic.DrawLine(lo_Pen, li_X, li_Y, li_X + 148, li_Y)
        li_X = li_FormX + 721
        li_Y = li_FormY + 476
        lo_Graphic.DrawString(".", lo_Font, lo_PreprintedBrush, li_X, li_Y)
        li_X = li_FormX + 731
        li_Y = li_FormY + 487
        lo_Graphic.DrawLine(lo_Pen, li_X, li_Y, li_X + 40, li_Y)

        lo_Font = SwapFont(lo_Font, New Drawing.Font("Arial", 7.5!, Drawing.FontStyle.Regular))
        li_X = li_FormX + 130
        li_Y = li_FormY + 490
        lo_Graphic.DrawString("2.", lo_Font, lo_PreprintedBrush, li_X, li_Y)
        lo_Font = SwapFont(lo_Font, New Drawing.Font("Arial", 7.5!, Drawing.FontStyle.Bold))
        li_X = li_FormX + 156
        lo_Graphic.DrawString("SUBTRACT EXCESS WAGES", lo_Font, lo_PreprintedBrush, li_X, li_Y)
        lo_Font = SwapFont(lo_Font, New Drawing.Font("Arial", 7.5!, Drawing.FontStyle.Regular))
        li_X = li_FormX + 156
        li_Y = li_FormY + 502
        lo_Graphic.DrawString("Cannot exceed Line 1 - See instructions", lo_Font, lo_PreprintedBrush, li_X, li_Y)
        li_X = li_FormX + 563
        li_Y = li_FormY + 514
        lo_Graphic.DrawLine(lo_Pen, li_X, li_Y, li_X + 148, li_Y)
        li_X = li_FormX + 721
        li_Y = li_FormY + 503
        lo_Graphic.DrawString(".", lo_Font, lo_PreprintedBrush, li_X, li_Y)
        li_X = li_FormX + 731
        li_Y = li_FormY + 514
        lo_Graphic.DrawLine(lo_Pen, li_X, li_Y, li_X + 40, li_Y)

        lo_Font = SwapFont(lo_Font, New Drawing.Font("Arial", 7.5!, Drawing.FontStyle.Regular))
        li_X = li_FormX + 130
        li_Y = li_FormY + 530
        lo_Graphic.DrawString("3.", lo_Font, lo_PreprintedBrush, li_X, li_Y)
        lo_Font = SwapFont(lo_Font, New Drawing.Font("Arial", 7.5!, Drawing.FontStyle.Bold))
        li_X = li_FormX + 156
        lo_Graphic.DrawString("TAXABLE WAGES PAID", lo_Font, lo_PreprintedBrush, li_X, li_Y)
        lo_Font = SwapFont(lo_Font, New Drawing.Font("Arial", 7.5!, Drawing.FontStyle.Regular))
        li_X = li_FormX + 156
        li_Y = li_FormY + 542
        lo_Graphic.DrawString("Up to $7000 per Employee - Line 1 minus line 2", lo_Font, lo_PreprintedBrush, li_X, li_Y)
        li_X = li_FormX + 563
        li_Y = li_FormY + 554
        lo_Graphic.DrawLine(lo_Pen, li_X, li_Y, li_X + 148, li_Y)
        li_X = li_FormX + 721
        li_Y = li_FormY + 543
        lo_Graphic.DrawString(".", lo_Font, lo_PreprintedBrush, li_X, li_Y)
        li_X = li_FormX + 731
        li_Y = li_FormY + 554
        lo_Graphic.DrawLine(lo_Pen, li_X, li_Y, li_X + 40, li_Y)

        lo_Font = SwapFont(lo_Font, New Drawing.Font("Arial", 7.5!, Drawing.FontStyle.Regular))
        li_X = li_FormX + 130
        li_Y = li_FormY + 560
        lo_Graphic.DrawString("4.", lo_Font, lo_PreprintedBrush, li_X, li_Y)
        lo_Font = SwapFont(lo_Font, New Drawing.Font("Arial", 7.5!, Drawing.FontStyle.Bold))
        li_X = li_FormX + 156
        lo_Graphic.DrawString("TAX DUE", lo_Font, lo_PreprintedBrush, li_X, li_Y)
        lo_Font = SwapFont(lo_Font, New Drawing.Font("Arial", 7.5!, Drawing.FontStyle.Regular))
        li_X = li_FormX + 156
        li_Y = li_FormY + 572
        lo_Graphic.DrawString("Line 3 X Tax Rate of", lo_Font, lo_PreprintedBrush, li_X, li_Y)
        li_X = li_FormX + 156
        li_Y = li_FormY + 584
        lo_Graphic.DrawString("The decimal equivalent =", lo_Font, lo_PreprintedBrush, li_X, li_Y)
        ' This 50 by 32 box holds the tax rate. The data block later prints the formatted rate at
        ' DataX+294, 4 units inside the box's left edge.
        li_X = li_FormX + 290
        li_Y = li_FormY + 568
        lo_Graphic.DrawRectangle(lo_Pen, li_X, li_Y, 50, 32)
        li_X = li_FormX + 563
        li_Y = li_FormY + 593
        lo_Graphic.DrawLine(lo_Pen, li_X, li_Y, li_X + 148, li_Y)
        li_X = li_FormX + 721
        li_Y = li_FormY + 582
        lo_Graphic.DrawString(".", lo_Font, lo_PreprintedBrush, li_X, li_Y)
        li_X = li_FormX + 731
        li_Y = li_FormY + 593
        lo_Graphic.DrawLine(lo_Pen, li_X, li_Y, li_X + 40, li_Y)

        lo_Font = SwapFont(lo_Font, New Drawing.Font("Arial", 7.5!, Drawing.FontStyle.Regular))
        li_X = li_FormX + 130
        li_Y = li_FormY + 603
        lo_Graphic.DrawString("5.", lo_Font, lo_PreprintedBrush, li_X, li_Y)
        lo_Font = SwapFont(lo_Font, New Drawing.Font("Arial", 7.5!, Drawing.FontStyle.Bold))
        li_X = li_FormX + 156
        lo_Graphic.DrawString("ADD INTEREST DUE", lo_Font, lo_PreprintedBrush, li_X, li_Y)
        lo_Font = SwapFont(lo_Font, New Drawing.Font("Arial", 7.5!, Drawing.FontStyle.Regular))
        li_X = li_FormX + 156
        li_Y = li_FormY + 615
        lo_Graphic.DrawString("1% of Tax Due for each month payment is late", lo_Font, lo_PreprintedBrush, li_X, li_Y)
        li_X = li_FormX + 563
        li_Y = li_FormY + 632
        lo_Graphic.DrawLine(lo_Pen, li_X, li_Y, li_X + 148, li_Y)
        li_X = li_FormX + 721
        li_Y = li_FormY + 621
        lo_Graphic.DrawString(".", lo_Font, lo_PreprintedBrush, li_X, li_Y)
        li_X = li_FormX + 731
        li_Y = li_FormY + 632
        lo_Graphic.DrawLine(lo_Pen, li_X, li_Y, li_X + 40, li_Y)

        lo_Font = SwapFont(lo_Font, New Drawing.Font("Arial", 7.5!, Drawing.FontStyle.Regular))
        li_X = li_FormX + 130
        li_Y = li_FormY + 640
        lo_Graphic.DrawString("6.", lo_Font, lo_PreprintedBrush, li_X, li_Y)
        lo_Font = SwapFont(lo_Font, New Drawing.Font("Arial", 7.5!, Drawing.FontStyle.Bold))
        li_X = li_FormX + 156
        lo_Graphic.DrawString("ADD PENALTY FOR LATE REPORT", lo_Font, lo_PreprintedBrush, li_X, li_Y)
        lo_Font = SwapFont(lo_Font, New Drawing.Font("Arial", 7.5!, Drawing.FontStyle.Regular))
        li_X = li_FormX + 156
        li_Y = li_FormY + 652
        lo_Graphic.DrawString("0.10% of Line 1 ($35 min / $200 max)", lo_Font, lo_PreprintedBrush, li_X, li_Y)
        li_X = li_FormX + 563
        li_Y = li_FormY + 659
        lo_Graphic.DrawLine(lo_Pen, li_X, li_Y, li_X + 148, li_Y)
        li_X = li_FormX + 721
        li_Y = li_FormY + 648
        lo_Graphic.DrawString(".", lo_Font, lo_PreprintedBrush, li_X, li_Y)
        li_X = li_FormX + 731
        li_Y = li_FormY + 659
        lo_Graphic.DrawLine(lo_Pen, li_X, li_Y, li_X + 40, li_Y)

        lo_Font = SwapFont(lo_Font, New Drawing.Font("Arial", 7.5!, Drawing.FontStyle.Regular))
        li_X = li_FormX + 130
        li_Y = li_FormY + 683
        lo_Graphic.DrawString("7.", lo_Font, lo_PreprintedBrush, li_X, li_Y)
        lo_Font = SwapFont(lo_Font, New Drawing.Font("Arial", 7.5!, Drawing.FontStyle.Bold))
        li_X = li_FormX + 156
        lo_Graphic.DrawString("ADD JOB TRAINING TAX DUE", lo_Font, lo_PreprintedBrush, li_X, li_Y)
        lo_Font = SwapFont(lo_Font, New Drawing.Font("Arial", 7.5!, Drawing.FontStyle.Regular))
        li_X = li_FormX + 156
        li_Y = li_FormY + 695
        lo_Graphic.DrawString("0.10% of Line 3", lo_Font, lo_PreprintedBrush, li_X, li_Y)
        li_X = li_FormX + 563
        li_Y = li_FormY + 712
        lo_Graphic.DrawLine(lo_Pen, li_X, li_Y, li_X + 148, li_Y)
        li_X = li_FormX + 721
        li_Y = li_FormY + 701
        lo_Graphic.DrawString(".", lo_Font, lo_PreprintedBrush, li_X, li_Y)
        li_X = li_FormX + 731
        li_Y = li_FormY + 712
        lo_Graphic.DrawLine(lo_Pen, li_X, li_Y, li_X + 40, li_Y)

        lo_Font = SwapFont(lo_Font, New Drawing.Font("Arial", 7.5!, Drawing.FontStyle.Regular))
        li_X = li_FormX + 130
        li_Y = li_FormY + 724
        lo_Graphic.DrawString("8.", lo_Font, lo_PreprintedBrush, li_X, li_Y)
        lo_Font = SwapFont(lo_Font, New Drawing.Font("Arial", 7.5!, Drawing.FontStyle.Bold))
        li_X = li_FormX + 156
        lo_Graphic.DrawString("TOTAL PAYMENT DUE", lo_Font, lo_PreprintedBrush, li_X, li_Y)
        lo_Font = SwapFont(lo_Font, New Drawing.Font("Arial", 7.5!, Drawing.FontStyle.Regular))
        li_X = li_FormX + 156
        li_Y = li_FormY + 736
        lo_Graphic.DrawString("If the sum of lines 4 & 7 is equal to or less than", lo_Font, lo_PreprintedBrush, li_X, li_Y)
        li_X = li_FormX + 156
        li_Y = li_FormY + 746
        lo_Graphic.DrawString("$9.99, payment of the taxes due is not required.", lo_Font, lo_PreprintedBrush, li_X, li_Y)
        li_X = li_FormX + 563
        li_Y = li_FormY + 752
        lo_Graphic.DrawLine(lo_Pen, li_X, li_Y, li_X + 148, li_Y)
        li_X = li_FormX + 721
        li_Y = li_FormY + 741
        lo_Graphic.DrawString(".", lo_Font, lo_PreprintedBrush, li_X, li_Y)
        li_X = li_FormX + 731
        li_Y = li_FormY + 752
        lo_Graphic.DrawLine(lo_Pen, li_X, li_Y, li_X + 40, li_Y)

        lo_Font = SwapFont(lo_Font, New Drawing.Font("Arial", 7.5!, Drawing.FontStyle.Regular))
        li_X = li_FormX + 130
        li_Y = li_FormY + 775
        lo_Graphic.DrawString("9.", lo_Font, lo_PreprintedBrush, li_X, li_Y)
        lo_Font = SwapFont(lo_Font, New Drawing.Font("Arial", 7.5!, Drawing.FontStyle.Bold))
        li_X = li_FormX + 156
        lo_Graphic.DrawString("SUBTRACT ANY CREDIT BALANCE", lo_Font, lo_PreprintedBrush, li_X, li_Y)
        lo_Font = SwapFont(lo_Font, New Drawing.Font("Arial", 7.5!, Drawing.FontStyle.Regular))
        li_X = li_FormX + 156
        li_Y = li_FormY + 787
        lo_Graphic.DrawString("If a balance is listed, subtract from Line 8.", lo_Font, lo_PreprintedBrush, li_X, li_Y)
        li_X = li_FormX + 563
        li_Y = li_FormY + 792
        lo_Graphic.DrawLine(lo_Pen, li_X, li_Y, li_X + 148, li_Y)
        li_X = li_FormX + 721
        li_Y = li_FormY + 781
        lo_Graphic.DrawString(".", lo_Font, lo_PreprintedBrush, li_X, li_Y)
        li_X = li_FormX + 731
        li_Y = li_FormY + 792
        lo_Graphic.DrawLine(lo_Pen, li_X, li_Y, li_X + 40, li_Y)

        lo_Font = SwapFont(lo_Font, New Drawing.Font("Arial", 7.5!, Drawing.FontStyle.Regular))
        li_X = li_FormX + 130
        li_Y = li_FormY + 816
        lo_Graphic.DrawString("10.", lo_Font, lo_PreprintedBrush, li_X, li_Y)
        lo_Font = SwapFont(lo_Font, New Drawing.Font("Arial", 7.5!, Drawing.FontStyle.Bold))
        li_X = li_FormX + 156
        lo_Graphic.DrawString("AMOUNT PAID", lo_Font, lo_PreprintedBrush, li_X, li_Y)
        lo_Font = SwapFont(lo_Font, New Drawing.Font("Arial", 7.5!, Drawing.FontStyle.Regular))
        li_X = li_FormX + 156
        li_Y = li_FormY + 828
        lo_Graphic.DrawString("Make check payable to DES-Unemployment Tax", lo_Font, lo_PreprintedBrush, li_X, li_Y)
        li_X = li_FormX + 563
        li_Y = li_FormY + 832
        lo_Graphic.DrawLine(lo_Pen, li_X, li_Y, li_X + 148, li_Y)
        li_X = li_FormX + 721
        li_Y = li_FormY + 821
        lo_Graphic.DrawString(".", lo_Font, lo_PreprintedBrush, li_X, li_Y)
        li_X = li_FormX + 731
        li_Y = li_FormY + 832
        lo_Graphic.DrawLine(lo_Pen, li_X, li_Y, li_X + 40, li_Y)

        lo_Font = SwapFont(lo_Font, New Drawing.Font("Arial", 7.5!, System.Drawing.FontStyle.Bold))
        li_X = li_FormX + 233
        li_Y = li_FormY + 865
        lo_Graphic.DrawString("LIEN MAY BE FILED WITHOUT FURTHER NOTICE ON DELINQUENT TAXES.", lo_Font, lo_PreprintedBrush, li_X, li_Y)

        ' The signature area is a 703 by 89 rectangle. Two horizontal lines split it into three
        ' rows, 29 units apart (894, 923, 952), and the vertical line at x 425 splits it into a
        ' left and a right column. The labels sit 8 units inside each column, and the title, total
        ' wages, preparer and telephone values are placed into the matching cells later on.
        li_X = li_FormX + 102
        li_Y = li_FormY + 894
        lo_Graphic.DrawRectangle(lo_Pen, li_X, li_Y, 703, 89)

        li_X = li_FormX + 102
        li_Y = li_FormY + 923
        lo_Graphic.DrawLine(lo_Pen, li_X, li_Y, li_X + 703, li_Y)

        li_X = li_FormX + 102
        li_Y = li_FormY + 952
        lo_Graphic.DrawLine(lo_Pen, li_X, li_Y, li_X + 703, li_Y)

        li_X = li_FormX + 425
        li_Y = li_FormY + 894
        lo_Graphic.DrawLine(lo_Pen, li_X, li_Y, li_X, li_Y + 89)

        lo_Font = SwapFont(lo_Font, New Drawing.Font("Arial", 7.5!, Drawing.FontStyle.Regular))
        li_X = li_FormX + 110
        li_Y = li_FormY + 908
        lo_Graphic.DrawString("Signature:", lo_Font, lo_PreprintedBrush, li_X, li_Y)

        li_X = li_FormX + 110
        li_Y = li_FormY + 936
        lo_Graphic.DrawString("Title:", lo_Font, lo_PreprintedBrush, li_X, li_Y)

        li_X = li_FormX + 110
        li_Y = li_FormY + 964
        lo_Graphic.DrawString("Date:", lo_Font, lo_PreprintedBrush, li_X, li_Y)

        li_X = li_FormX + 435
        li_Y = li_FormY + 908
        lo_Graphic.DrawString("Total Wages all Pages:", lo_Font, lo_PreprintedBrush, li_X, li_Y)

        li_X = li_FormX + 435
        li_Y = li_FormY + 936
        lo_Graphic.DrawString("Prepared by:", lo_Font, lo_PreprintedBrush, li_X, li_Y)

        li_X = li_FormX + 435
        li_Y = li_FormY + 964
        lo_Graphic.DrawString("Telephone:", lo_Font, lo_PreprintedBrush, li_X, li_Y)

    End Select


    Select Case ao_Control.PrintOption

      ' FormAndData reaches this block too, so the values are drawn after, and over, the artwork
      ' drawn above. DataWithLabel draws exactly what DataOnly draws here.
      Case FormSupport.PrintOption.DataOnly, FormSupport.PrintOption.DataWithLabel, FormSupport.PrintOption.FormAndData

        li_X = li_DataX + 70
        li_Y = li_DataY + 140
        ' An XPath starting with "//" matches the element anywhere in the document, and
        ' SelectSingleNode takes the first match in document order. The company name anchors the
        ' address block: li_Y starts at DataY+140 and every following name or address line is
        ' stacked below it.
        ls_Text = ao_Data.SelectSingleNode("//CompanyIdentification/Company").InnerText
        lo_Graphic.DrawString(ls_Text, ao_BodyFont, lo_PreprintedBrush, li_X, li_Y)

        ls_Text = ao_Data.SelectSingleNode("//CompanyIdentification/DoingBusinessAs").InnerText
        ' The DBA line is added only when it has text, and only then does li_Y move down one step.
        ' An empty DBA leaves the address starting directly under the company name.
        If ls_Text.Length > 0 Then
          li_X = li_DataX + 70
          li_Y = li_Y + lo_Pad
          lo_Graphic.DrawString("DBA: " + ls_Text, ao_BodyFont, lo_PreprintedBrush, li_X, li_Y)
        End If


        ' The address parts are copied into a cAddress, and its Lines or Lines2 array supplies the
        ' text lines to print. Each array is read from index 0 through its upper bound, so every
        ' element is drawn, one pad step lower than the last.
        lo_Address = New cAddress
        lo_Address.Street1 = ao_Data.SelectSingleNode("//CompanyIdentification/Street1").InnerText
        lo_Address.Street2 = ao_Data.SelectSingleNode("//CompanyIdentification/Street2").InnerText
        lo_Address.City = ao_Data.SelectSingleNode("//CompanyIdentification/City").InnerText
        lo_Address.State = ao_Data.SelectSingleNode("//CompanyIdentification/State").InnerText
        lo_Address.PostalCode = ao_Data.SelectSingleNode("//CompanyIdentification/PostalCode").InnerText

        li_X = li_DataX + 70
        ' At this point ls_Text still holds the DBA value read above. Lines2 is chosen only when
        ' the company has both a DBA and a second street line; otherwise Lines is used. Reordering
        ' the reads above would change which layout is picked.
        If ls_Text.Length > 0 And lo_Address.Street2.Length > 0 Then
          'Two line format
          li_UB = lo_Address.Lines2.GetUpperBound(0)
          For li_Pos = 0 To li_UB
            'if DBA then we want to use a two line address
            li_Y = li_Y + lo_Pad
            lo_Graphic.DrawString(lo_Address.Lines2(li_Pos), ao_BodyFont, lo_PreprintedBrush, li_X, li_Y)
          Next
        Else
          'One line format
          'Not a DBA we want to use any one line address
          li_UB = lo_Address.Lines.GetUpperBound(0)
          For li_Pos = 0 To li_UB
            li_Y = li_Y + lo_Pad
            lo_Graphic.DrawString(lo_Address.Lines(li_Pos), ao_BodyFont, lo_PreprintedBrush, li_X, li_Y)
          Next
        End If

        ' The account number, quarter end, due date and FEIN all print at DataX+685, at y 100,
        ' 116, 132 and 148. Those positions follow the right-aligned labels, which sit 4 units
        ' lower at y 104, 120, 134 and 150.
        ls_Text = ao_Data.SelectSingleNode("//CompanyIdentification/StateAccountUI").InnerText
        li_X = li_DataX + 685
        li_Y = li_DataY + 100
        lo_Graphic.DrawString(ls_Text, ao_BodyFont, lo_PreprintedBrush, li_X, li_Y)

        ' CDate parses the stored end date, which then prints as month/day/year. For example, 31
        ' March 2005 becomes "03/31/2005". The due date below is handled the same way.
        lx_Date = CDate(ao_Data.SelectSingleNode("//ReportPeriod/EndDate").InnerText)
        ls_Text = Format(lx_Date, "MM/dd/yyyy")
        li_X = li_DataX + 685
        li_Y = li_DataY + 116
        lo_Graphic.DrawString(ls_Text, ao_BodyFont, lo_PreprintedBrush, li_X, li_Y)

        lx_Date = CDate(ao_Data.SelectSingleNode("//ReportPeriod/DueDate").InnerText)
        ls_Text = Format(lx_Date, "MM/dd/yyyy")
        li_X = li_DataX + 685
        li_Y = li_DataY + 132
        lo_Graphic.DrawString(ls_Text, ao_BodyFont, lo_PreprintedBrush, li_X, li_Y)

        ls_Text = ao_Data.SelectSingleNode("//CompanyIdentification/FEIN").InnerText
        li_X = li_DataX + 685
        li_Y = li_DataY + 148
        lo_Graphic.DrawString(ls_Text, ao_BodyFont, lo_PreprintedBrush, li_X, li_Y)

        ' Each monthly count is right-aligned by subtracting its measured width. Month 1 ends at
        ' DataX+180, Month 2 at 275 and Month 3 at 370, all at y 395, which falls inside the boxes
        ' drawn from y 387.
        ls_Text = ao_Data.SelectSingleNode("//NumberOfEmployees/Month1").InnerText
        li_X = li_DataX + 180
        lo_Size = lo_Graphic.MeasureString(ls_Text, ao_BodyFont)
        li_X = li_X - lo_Size.Width
        li_Y = li_DataY + 395
        lo_Graphic.DrawString(ls_Text, ao_BodyFont, lo_PreprintedBrush, li_X, li_Y)

        ls_Text = ao_Data.SelectSingleNode("//NumberOfEmployees/Month2").InnerText
        li_X = li_DataX + 275
        lo_Size = lo_Graphic.MeasureString(ls_Text, ao_BodyFont)
        li_X = li_X - lo_Size.Width
        li_Y = li_DataY + 395
        lo_Graphic.DrawString(ls_Text, ao_BodyFont, lo_PreprintedBrush, li_X, li_Y)

        ls_Text = ao_Data.SelectSingleNode("//NumberOfEmployees/Month3").InnerText
        li_X = li_DataX + 370
        lo_Size = lo_Graphic.MeasureString(ls_Text, ao_BodyFont)
        li_X = li_X - lo_Size.Width
        li_Y = li_DataY + 395
        lo_Graphic.DrawString(ls_Text, ao_BodyFont, lo_PreprintedBrush, li_X, li_Y)

        'Line 1
        ls_Text = ao_Data.SelectSingleNode("//UIData/SubjectWages").InnerText
        ' Formatting with "0.00" in the invariant culture always yields a "." followed by two
        ' digits, so IndexOf always finds the separator. For example, "12345.6" becomes
        ' "12345.60", the dot is at index 5, the whole part is "12345", and the cents are "60".
        ' Negative amounts split the same way, with the sign staying in the whole part.
        ls_Text = CDec(ls_Text).ToString("0.00", Globalization.CultureInfo.InvariantCulture)
        li_Pos = ls_Text.IndexOf(".")
        ls_Euro1 = ls_Text.Substring(0, li_Pos)
        lo_Size = lo_Graphic.MeasureString(ls_Euro1, ao_BodyFont)
        li_Width = lo_Size.Width
        ls_Euro2 = ls_Text.Substring(li_Pos + 1)

        li_Y = li_DataY + 470
        ' The whole part is right-aligned so it ends at DataX+705, just before the end of the long
        ' rule at 711. The cents always start at DataX+740, after the printed dot at 721. This
        ' puts the digits into the two printed fields instead of printing a decimal point of their
        ' own.
        lo_Graphic.DrawString(ls_Euro1, ao_BodyFont, lo_PreprintedBrush, li_DataX + (705 - li_Width), li_Y)
        lo_Graphic.DrawString(ls_Euro2, ao_BodyFont, lo_PreprintedBrush, li_DataX + 740, li_Y)

        'Line 2
        ls_Text = ao_Data.SelectSingleNode("//UIData/ExcessWages").InnerText
        ls_Text = CDec(ls_Text).ToString("0.00", Globalization.CultureInfo.InvariantCulture)
        li_Pos = ls_Text.IndexOf(".")
        ls_Euro1 = ls_Text.Substring(0, li_Pos)
        lo_Size = lo_Graphic.MeasureString(ls_Euro1, ao_BodyFont)
        li_Width = lo_Size.Width
        ls_Euro2 = ls_Text.Substring(li_Pos + 1)

        li_Y = li_DataY + 497
        lo_Graphic.DrawString(ls_Euro1, ao_BodyFont, lo_PreprintedBrush, li_DataX + (705 - li_Width), li_Y)
        lo_Graphic.DrawString(ls_Euro2, ao_BodyFont, lo_PreprintedBrush, li_DataX + 740, li_Y)

        'Line 3
        ls_Text = ao_Data.SelectSingleNode("//UIData/TaxableWages").InnerText
        ls_Text = CDec(ls_Text).ToString("0.00", Globalization.CultureInfo.InvariantCulture)
        li_Pos = ls_Text.IndexOf(".")
        ls_Euro1 = ls_Text.Substring(0, li_Pos)
        lo_Size = lo_Graphic.MeasureString(ls_Euro1, ao_BodyFont)
        li_Width = lo_Size.Width
        ls_Euro2 = ls_Text.Substring(li_Pos + 1)

        li_Y = li_DataY + 537
        lo_Graphic.DrawString(ls_Euro1, ao_BodyFont, lo_PreprintedBrush, li_DataX + (705 - li_Width), li_Y)
        lo_Graphic.DrawString(ls_Euro2, ao_BodyFont, lo_PreprintedBrush, li_DataX + 740, li_Y)


        'Line 4 left section
        ls_Text = ao_Data.SelectSingleNode("//UIData/Rate").InnerText
        ' In this custom format, "\%" is a literal percent sign, so the value is not multiplied by
        ' 100. A stored 2.7 prints as "2.70%", and 1.234567 prints as "1.234567%". At least two
        ' and up to six decimal places are shown.
        ls_Text = Format(CDec(ls_Text), "#0.00####\%")

        li_X = li_DataX + 294
        li_Y = li_DataY + 576
        lo_Graphic.DrawString(ls_Text, ao_BodyFont, lo_PreprintedBrush, li_X, li_Y)

        li_Y = li_DataY + 576
        ls_Text = ao_Data.SelectSingleNode("//UIData/TaxDue").InnerText
        ls_Text = CDec(ls_Text).ToString("0.00", Globalization.CultureInfo.InvariantCulture)
        li_Pos = ls_Text.IndexOf(".")
        ls_Euro1 = ls_Text.Substring(0, li_Pos)
        lo_Size = lo_Graphic.MeasureString(ls_Euro1, ao_BodyFont)
        li_Width = lo_Size.Width
        ls_Euro2 = ls_Text.Substring(li_Pos + 1)

        lo_Graphic.DrawString(ls_Euro1, ao_BodyFont, lo_PreprintedBrush, li_DataX + (705 - li_Width), li_Y)
        lo_Graphic.DrawString(ls_Euro2, ao_BodyFont, lo_PreprintedBrush, li_DataX + 740, li_Y)

        'Line 5
        ls_Text = ao_Data.SelectSingleNode("//UIData/Interest").InnerText
        ls_Text = CDec(ls_Text).ToString("0.00", Globalization.CultureInfo.InvariantCulture)
        li_Pos = ls_Text.IndexOf(".")
        ls_Euro1 = ls_Text.Substring(0, li_Pos)
        lo_Size = lo_Graphic.MeasureString(ls_Euro1, ao_BodyFont)
        li_Width = lo_Size.Width
        ls_Euro2 = ls_Text.Substring(li_Pos + 1)

        li_Y = li_DataY + 615
        lo_Graphic.DrawString(ls_Euro1, ao_BodyFont, lo_PreprintedBrush, li_DataX + (705 - li_Width), li_Y)
        lo_Graphic.DrawString(ls_Euro2, ao_BodyFont, lo_PreprintedBrush, li_DataX + 740, li_Y)

        'Line 6
        ls_Text = ao_Data.SelectSingleNode("//UIData/Penalty").InnerText
        ls_Text = CDec(ls_Text).ToString("0.00", Globalization.CultureInfo.InvariantCulture)
        li_Pos = ls_Text.IndexOf(".")
        ls_Euro1 = ls_Text.Substring(0, li_Pos)
        lo_Size = lo_Graphic.MeasureString(ls_Euro1, ao_BodyFont)
        li_Width = lo_Size.Width
        ls_Euro2 = ls_Text.Substring(li_Pos + 1)

        li_Y = li_DataY + 642
        lo_Graphic.DrawString(ls_Euro1, ao_BodyFont, lo_PreprintedBrush, li_DataX + (705 - li_Width), li_Y)
        lo_Graphic.DrawString(ls_Euro2, ao_BodyFont, lo_PreprintedBrush, li_DataX + 740, li_Y)

        'Line 7
        ls_Text = ao_Data.SelectSingleNode("//UIData/JobTrainingTax").InnerText
        ls_Text = CDec(ls_Text).ToString("0.00", Globalization.CultureInfo.InvariantCulture)
        li_Pos = ls_Text.IndexOf(".")
        ls_Euro1 = ls_Text.Substring(0, li_Pos)
        lo_Size = lo_Graphic.MeasureString(ls_Euro1, ao_BodyFont)
        li_Width = lo_Size.Width
        ls_Euro2 = ls_Text.Substring(li_Pos + 1)

        li_Y = li_DataY + 695
        lo_Graphic.DrawString(ls_Euro1, ao_BodyFont, lo_PreprintedBrush, li_DataX + (705 - li_Width), li_Y)
        lo_Graphic.DrawString(ls_Euro2, ao_BodyFont, lo_PreprintedBrush, li_DataX + 740, li_Y)

        'Line 8
        ls_Text = ao_Data.SelectSingleNode("//UIData/PaymentDue").InnerText
        ls_Text = CDec(ls_Text).ToString("0.00", Globalization.CultureInfo.InvariantCulture)
        li_Pos = ls_Text.IndexOf(".")
        ls_Euro1 = ls_Text.Substring(0, li_Pos)
        lo_Size = lo_Graphic.MeasureString(ls_Euro1, ao_BodyFont)
        li_Width = lo_Size.Width
        ls_Euro2 = ls_Text.Substring(li_Pos + 1)

        li_Y = li_DataY + 735
        lo_Graphic.DrawString(ls_Euro1, ao_BodyFont, lo_PreprintedBrush, li_DataX + (705 - li_Width), li_Y)
        lo_Graphic.DrawString(ls_Euro2, ao_BodyFont, lo_PreprintedBrush, li_DataX + 740, li_Y)

        'Line 9
        ls_Text = ao_Data.SelectSingleNode("//UIData/Credit").InnerText
        ls_Text = CDec(ls_Text).ToString("0.00", Globalization.CultureInfo.InvariantCulture)
        li_Pos = ls_Text.IndexOf(".")
        ls_Euro1 = ls_Text.Substring(0, li_Pos)
        lo_Size = lo_Graphic.MeasureString(ls_Euro1, ao_BodyFont)
        li_Width = lo_Size.Width
        ls_Euro2 = ls_Text.Substring(li_Pos + 1)

        li_Y = li_DataY + 775
        lo_Graphic.DrawString(ls_Euro1, ao_BodyFont, lo_PreprintedBrush, li_DataX + (705 - li_Width), li_Y)
        lo_Graphic.DrawString(ls_Euro2, ao_BodyFont, lo_PreprintedBrush, li_DataX + 740, li_Y)

        'Line 10
        ls_Text = ao_Data.SelectSingleNode("//UIData/AmountPaid").InnerText
        ls_Text = CDec(ls_Text).ToString("0.00", Globalization.CultureInfo.InvariantCulture)
        li_Pos = ls_Text.IndexOf(".")
        ls_Euro1 = ls_Text.Substring(0, li_Pos)
        lo_Size = lo_Graphic.MeasureString(ls_Euro1, ao_BodyFont)
        li_Width = lo_Size.Width
        ls_Euro2 = ls_Text.Substring(li_Pos + 1)

        li_Y = li_DataY + 815
        lo_Graphic.DrawString(ls_Euro1, ao_BodyFont, lo_PreprintedBrush, li_DataX + (705 - li_Width), li_Y)
        lo_Graphic.DrawString(ls_Euro2, ao_BodyFont, lo_PreprintedBrush, li_DataX + 740, li_Y)

        'TITLE
        ls_Text = ao_Data.SelectSingleNode("//Signatory/Title").InnerText
        ' The title goes into the middle-left cell of the signature grid, 30 units to the right of
        ' the "Title:" label.
        li_X = li_DataX + 140
        li_Y = li_DataY + 933
        lo_Graphic.DrawString(ls_Text, ao_BodyFont, lo_PreprintedBrush, li_X, li_Y)

        'Total Wages
        ls_Text = ao_Data.SelectSingleNode("//UIData/SubjectWages").InnerText
        ' Format with "0.00" uses the current culture's decimal separator, unlike the
        ' invariant-culture split used for the amount lines above.
        ls_Text = Format(CDec(ls_Text), "0.00")
        li_X = li_DataX + 560
        li_Y = li_DataY + 905
        lo_Graphic.DrawString(ls_Text, ao_BodyFont, lo_PreprintedBrush, li_X, li_Y)

        'PREPARED BY
        ls_Text = ao_Data.SelectSingleNode("//Preparer/Name").InnerText
        ' The preparer's name and telephone go into the right-hand column at x 510, in the middle
        ' and bottom rows, to the right of their labels at 435.
        li_X = li_DataX + 510
        li_Y = li_DataY + 933
        lo_Graphic.DrawString(ls_Text, ao_BodyFont, lo_PreprintedBrush, li_X, li_Y)

        'TELEPHONE
        ls_Text = ao_Data.SelectSingleNode("//Preparer/Telephone").InnerText
        li_X = li_DataX + 510
        li_Y = li_DataY + 961
        lo_Graphic.DrawString(ls_Text, ao_BodyFont, lo_PreprintedBrush, li_X, li_Y)


    End Select
    ' Only objects created in this method are released here: the last artwork font, which is still
    ' Nothing in data-only modes, the pen and both brushes. The body font and the surface belong
    ' to the caller, so they are left open.
    If lo_Font IsNot Nothing Then lo_Font.Dispose()
    lo_Pen.Dispose()
    lo_PreprintedBrush.Dispose()
    lo_ShadeBrush.Dispose()
    ' Setting lo_Graphic to Nothing only drops this local reference. The Graphics object itself
    ' stays with ao_Control.
    lo_Graphic = Nothing
  End Sub

  ''' <summary>
  ''' Disposes the outgoing font and hands back the replacement, so a caller can write lo_Font =
  ''' SwapFont(lo_Font, New Font(...)) without leaking the old font. The new font is built as an
  ''' argument before the old one is disposed. Passing Nothing as the old font is allowed and simply
  ''' skips the disposal.
  ''' </summary>
  Private Shared Function SwapFont(ByVal ao_Old As Drawing.Font, ByVal ao_New As Drawing.Font) As Drawing.Font
    If ao_Old IsNot Nothing Then ao_Old.Dispose()
    Return ao_New
  End Function
End Class
