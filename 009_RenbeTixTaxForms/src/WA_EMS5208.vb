' Renders a state quarterly unemployment-insurance filing onto a drawing surface, one page per
' call. Page 1 is the tax report (5208 A), and every later page is a wage detail sheet (5208 B).
' Print is the entry point and routes by page number, shifting later pages down by one so that
' printed page 2 reads the XML node Page1. Each page method builds a form origin and a data origin
' from the control's offsets. It then runs up to three Select Case passes on PrintOption: static
' artwork and labels for FormAndData only, header identification fields for FormAndData and
' DataWithLabel, and the remaining values for those two plus DataOnly. Every value comes from an
' XPath lookup in the supplied XmlDocument, and InnerText is read straight off each result, so
' every node read must exist.
Option Explicit On

Imports System.Drawing.Drawing2D
Imports System.Drawing.Text
Imports System.Xml

''' <summary>
''' Holds only Shared methods and keeps no fields, so nothing is constructed and separate page calls
''' share nothing beyond the arguments passed in.
''' </summary>
Public Class WA_EMS5208

  ''' <summary>
  ''' Dispatches one printed page. Page 1 goes to PrintPage1, and any other value goes to PrintPageX
  ''' with the number reduced by one, so page 2 draws sheet 1, page 3 draws sheet 2, and so on. A
  ''' page of 0 or below becomes a sheet number of -1 or lower, whose //Page node is not found, and
  ''' PrintPageX then throws NullReferenceException when it calls SelectNodes on Nothing.
  ''' </summary>
  Public Shared Sub Print( _
      ByVal ao_Control As FormSupport.FormControlType, _
      ByVal ao_Data As System.Xml.XmlDocument, _
      ByVal ai_Page As Integer, _
      ByVal ao_BodyFont As Font)
    If ai_Page = 1 Then
      PrintPage1(ao_Control, ao_Data, ao_BodyFont)
    Else
      PrintPageX(ao_Control, ao_Data, ai_Page - 1, ao_BodyFont)
    End If
  End Sub

#Region " Print Page 1 (Form 5208A) "
  ''' <summary>
  ''' Draws the quarterly tax report. The surface, offsets and print mode come from ao_Control.
  ''' ao_BodyFont is used for every filled-in value and is never disposed here, while every label
  ''' font created in this method is disposed before it returns.
  ''' </summary>
  Public Shared Sub PrintPage1(ByVal ao_Control As FormSupport.FormControlType, _
                               ByVal ao_Data As System.Xml.XmlDocument, _
                               ByVal ao_BodyFont As Font)
    ' lf_X and lf_Y are reset before every draw call, always as one of the two origins plus a
    ' fixed offset in the surface's units.
    Dim lf_X, lf_Y As Single
    Dim lf_OrgX, lf_OrgY As Single
    Dim lf_OrgDataX, lf_OrgDataY As Single

    ' Page-specific nudges added on top of the caller's FormOffset. With a FormOffset of (10, 5),
    ' the form origin becomes (7, -15), and every label coordinate below is added to that origin.
    Const lf_ChangeX As Single = -3
    Const lf_ChangeY As Single = -20

    ' Kept separate from the form nudge so filled-in values can be moved relative to the printed
    ' labels by changing only these constants or DataOffset.
    Const lf_DataChangeX As Single = -3
    Const lf_DataChangeY As Single = -20

    lf_OrgX = 0 + ao_Control.FormOffset.X + lf_ChangeX
    lf_OrgY = 0 + ao_Control.FormOffset.Y + lf_ChangeY
    ' The data origin is used for every value drawn in the second and third passes, and labels use
    ' lf_OrgX and lf_OrgY instead. Swapping one for the other shifts a field by the difference
    ' between the two offsets.
    lf_OrgDataX = 0 + ao_Control.DataOffset.X + lf_DataChangeX
    lf_OrgDataY = 0 + ao_Control.DataOffset.Y + lf_DataChangeY

    '---- Pens and such... ----
    Dim lao_Pen As New Pen(Color.Black)
    Dim lao_DashPen As New Pen(Color.Black)
    lao_DashPen.DashStyle = Drawing2D.DashStyle.Dot
    ' lao_White fills with Color.Black and is the only brush on this page, used for every label
    ' and every value.
    Dim lao_White As New SolidBrush(Color.Black)

    ' Every leading-dot call below goes to the drawing surface held by ao_Control; the same
    ' surface is passed explicitly to the FormSupport triangle helpers.
    With ao_Control.Surface

      ' One font variable is reused for all labels. Each change disposes the previous Font before
      ' creating the next, so at most one label font is alive at a time, and the last one is
      ' disposed at the end of the FormAndData branch.
      Dim lao_Font As Font
      ' First pass: static artwork and caption text, drawn only when the whole form is printed.
      ' DataWithLabel and DataOnly skip this block entirely.
      Select Case ao_Control.PrintOption
        Case FormSupport.PrintOption.FormAndData
          '---- state seal ----
          lf_X = lf_OrgX + 65
          lf_Y = lf_OrgY + 57
          ' Size 23 and a trailing 0 are passed as given. The same size is used for all four
          ' triangle calls on this page: two DrawTriangleDown calls here and two DrawTriangleUp
          ' calls near the bottom.
          FormSupport.DrawTriangleDown(ao_Control.Surface, lf_X, lf_Y, 23, 0)

          ' frmImages is created only to reach its picture box image and is disposed right after
          ' the seal is drawn.
          Dim lao_forms As New frmImages
          ' Constructing a new Bitmap from the image gives a separate bitmap, so MakeTransparent
          ' changes only this one. White pixels become transparent, so the seal does not paint a
          ' white block over anything already drawn beneath it.
          Dim lao_bm As New System.Drawing.Bitmap(lao_forms.picWA_State_Seal.Image)
          lao_bm.MakeTransparent(Color.White)
          lf_X = lf_OrgX + 108
          lf_Y = lf_OrgY + 39
          ' The seal is stretched to a 55 by 57 box whatever the size of the source image.
          .DrawImage(lao_bm, lf_X, lf_Y, 55, 57)
          lao_bm.Dispose()
          lao_forms.Dispose()

          lao_Font = New Font("Arial", 18, FontStyle.Bold)
          lf_X = lf_OrgX + 177
          lf_Y = lf_OrgY + 50
          .DrawString("Quarterly Tax Report", lao_Font, lao_White, lf_X, lf_Y)

          lao_Font.Dispose()
          lao_Font = New Font("Arial", 7.2, FontStyle.Regular)
          lf_X = lf_OrgX + 183
          lf_Y = lf_OrgY + 78
          .DrawString("Washington State Employment Security Department", _
                      lao_Font, lao_White, lf_X, lf_Y)

          lao_Font.Dispose()
          lao_Font = New Font("Arial", 8, FontStyle.Regular)
          lf_X = lf_OrgX + 440
          lf_Y = lf_OrgY + 62
          .DrawString("Form 5208 A", _
                      lao_Font, lao_White, lf_X, lf_Y)

          '---- use black ink etc ----
          lf_X = lf_OrgX + 768
          lf_Y = lf_OrgY + 72
          FormSupport.DrawTriangleDown(ao_Control.Surface, lf_X, lf_Y, 23, 0)

          lao_Font.Dispose()
          lao_Font = New Font("Arial", 10, FontStyle.Bold)
          lf_X = lf_OrgX + 105
          lf_Y = lf_OrgY + 100
          .DrawString("USE BLACK INK ONLY AND ALL CAPS", _
                      lao_Font, lao_White, lf_X, lf_Y)

          lao_Font.Dispose()
          lao_Font = New Font("Arial", 7, FontStyle.Bold)
          lf_X = lf_OrgX + 107
          lf_Y = lf_OrgY + 117
          .DrawString("ALSO, DO NOT STAPLE ANYTHING TO THIS FORM, YOU MAY USE PAPER CLIPS", _
                      lao_Font, lao_White, lf_X, lf_Y)

          lao_Font.Dispose()
          lao_Font = New Font("Arial", 6, FontStyle.Regular)
          lf_X = lf_OrgX + 107
          lf_Y = lf_OrgY + 132
          .DrawString("PLEASE SEE INSTRUCTIONS FOR INFORMATION ON COMPLETING THIS FORM. YOU MUST USE CHANGE FORM 5208 C FOR ANY CHANGE TO BUSINESS STATUS", _
                      lao_Font, lao_White, lf_X, lf_Y)
          lf_X = lf_OrgX + 107
          lf_Y = lf_OrgY + 142
          .DrawString("OR ADDRESS. TO FIND MORE INFORMATION ON UNEMPLOYMENT INSURANCE TAX FORMS, YOU MAY REFER TO EMPLOYMENT SECURITY INTERNET SITE", _
                      lao_Font, lao_White, lf_X, lf_Y)
          lf_X = lf_OrgX + 107
          lf_Y = lf_OrgY + 152
          .DrawString("WWW.WA.GOV/ESD/TAX OR CALL THE EMPLOYER HELPLINE TOLL FREE AT 1-888-836-1900. TELETYPEWRITER/TELECOM(TTY), 1-800-833-6388.", _
                      lao_Font, lao_White, lf_X, lf_Y)

          lao_Font.Dispose()
          ' Captions 1 to 6 share this 7.2-point bold font. Each caption sits above the spot where
          ' the data pass writes its value; for example, the DUE DATE caption is at y 175 and its
          ' value at y 200, each relative to its own origin.
          lao_Font = New Font("Arial", 7.2, FontStyle.Bold)

          lf_X = lf_OrgX + 45
          lf_Y = lf_OrgY + 175
          .DrawString("1) DUE DATE", _
                      lao_Font, lao_White, lf_X, lf_Y)

          lf_X = lf_OrgX + 185
          lf_Y = lf_OrgY + 175
          .DrawString("2) FEDERAL ID NUMBER", _
                      lao_Font, lao_White, lf_X, lf_Y)

          lf_X = lf_OrgX + 402
          lf_Y = lf_OrgY + 175
          .DrawString("3) UBI NUMBER", _
                      lao_Font, lao_White, lf_X, lf_Y)

          lf_X = lf_OrgX + 685
          lf_Y = lf_OrgY + 175
          .DrawString("4) QTR ENDING DATE", _
                      lao_Font, lao_White, lf_X, lf_Y)

          lf_X = lf_OrgX + 45
          lf_Y = lf_OrgY + 234
          .DrawString("5) BUSINESS NAME", _
                      lao_Font, lao_White, lf_X, lf_Y)

          lf_X = lf_OrgX + 582
          lf_Y = lf_OrgY + 234
          .DrawString("6) ES REFERENCE NUMBER", _
                      lao_Font, lao_White, lf_X, lf_Y)

          lao_Font.Dispose()
          lao_Font = New Font("Arial", 6.5, FontStyle.Bold)

          ' DrawString is given a point rather than a rectangle, so it never wraps text. Each
          ' wrapped paragraph on this form is split into separate calls placed 10 units apart by
          ' hand, as these four lines are.
          lf_X = lf_OrgX + 595
          lf_Y = lf_OrgY + 295
          .DrawString("MANDATORY FIELD - IF YOU DON'T HAVE", _
                      lao_Font, lao_White, lf_X, lf_Y)
          lf_X = lf_OrgX + 595
          lf_Y = lf_OrgY + 305
          .DrawString("AN ES REFERENCE NUMBER YOU MUST", _
                      lao_Font, lao_White, lf_X, lf_Y)
          lf_X = lf_OrgX + 595
          lf_Y = lf_OrgY + 315
          .DrawString("ALSO SUBMIT A CHANGE FORM (5208C)", _
                      lao_Font, lao_White, lf_X, lf_Y)
          lf_X = lf_OrgX + 595
          lf_Y = lf_OrgY + 325
          .DrawString("WITH NAME & ADDRESS COMPLETED", _
                      lao_Font, lao_White, lf_X, lf_Y)

          lao_Font.Dispose()
          lao_Font = New Font("Arial", 7.2, FontStyle.Bold)

          lf_X = lf_OrgX + 45
          lf_Y = lf_OrgY + 292
          .DrawString("7) PREPARERS INFORMATION", _
                      lao_Font, lao_White, lf_X, lf_Y)

          lao_Font.Dispose()
          lao_Font = New Font("Arial", 6.5, FontStyle.Regular)

          ' Preparer sub-labels. FIRST NAME at y 311 and LAST NAME at y 375 pair with the data
          ' pass, which writes the first name at 327 and the last name at 392.
          lf_X = lf_OrgX + 55
          lf_Y = lf_OrgY + 311
          .DrawString("FIRST NAME", _
                      lao_Font, lao_White, lf_X, lf_Y)
          lf_X = lf_OrgX + 357
          lf_Y = lf_OrgY + 311
          .DrawString("AREA CODE", _
                      lao_Font, lao_White, lf_X, lf_Y)
          lf_X = lf_OrgX + 425
          lf_Y = lf_OrgY + 311
          .DrawString("PHONE NUMBER", _
                      lao_Font, lao_White, lf_X, lf_Y)

          lf_X = lf_OrgX + 55
          lf_Y = lf_OrgY + 375
          .DrawString("LAST NAME", _
                      lao_Font, lao_White, lf_X, lf_Y)
          ' The FAX NUMBER caption sits 10 units above its AREA CODE and NUMBER sub-labels. The
          ' phone labels, by contrast, share a single row at 311.
          lf_X = lf_OrgX + 420
          lf_Y = lf_OrgY + 365
          .DrawString("FAX NUMBER", _
                      lao_Font, lao_White, lf_X, lf_Y)
          lf_X = lf_OrgX + 420
          lf_Y = lf_OrgY + 375
          .DrawString("AREA CODE", _
                      lao_Font, lao_White, lf_X, lf_Y)
          lf_X = lf_OrgX + 485
          lf_Y = lf_OrgY + 375
          .DrawString("NUMBER", _
                      lao_Font, lao_White, lf_X, lf_Y)
          lf_X = lf_OrgX + 702
          lf_Y = lf_OrgY + 375
          .DrawString("PREPARATION DATE", _
                      lao_Font, lao_White, lf_X, lf_Y)

          lao_Font.Dispose()
          lao_Font = New Font("Arial", 7.2, FontStyle.Bold)
          lf_X = lf_OrgX + 45
          lf_Y = lf_OrgY + 429
          .DrawString("8)", _
                      lao_Font, lao_White, lf_X, lf_Y)

          lao_Font.Dispose()
          lao_Font = New Font("Arial", 8, FontStyle.Bold)
          lf_X = lf_OrgX + 80
          lf_Y = lf_OrgY + 427
          .DrawString("NO PAYROLL THIS QUARTER", _
                      lao_Font, lao_White, lf_X, lf_Y)

          lao_Font.Dispose()
          lao_Font = New Font("Arial", 5.8, FontStyle.Regular)
          lf_X = lf_OrgX + 250
          lf_Y = lf_OrgY + 428
          .DrawString("COMPLETE #9 AND #10 BELOW AND MAIL OR FILE NO PAYROLL REPORTS VIA TOLL FREE EMPLOYER HELPLINE.", _
                      lao_Font, lao_White, lf_X, lf_Y)

          lao_Font.Dispose()
          lao_Font = New Font("Arial", 5.8, FontStyle.Bold)
          lf_X = lf_OrgX + 705
          lf_Y = lf_OrgY + 428
          .DrawString("1-888-836-1900", _
                      lao_Font, lao_White, lf_X, lf_Y)

          lf_X = lf_OrgX + 52
          lf_Y = lf_OrgY + 449
          .DrawLine(lao_Pen, lf_X, lf_Y, _
                    lf_OrgX + 805, lf_Y)

          lao_Font.Dispose()
          lao_Font = New Font("Arial", 7.2, FontStyle.Bold)
          lf_X = lf_OrgX + 45
          lf_Y = lf_OrgY + 455
          .DrawString("9) TOTAL EXEMPT CORPORATE OFFICERS", _
                      lao_Font, lao_White, lf_X, lf_Y)
          lf_X = lf_OrgX + 57
          lf_Y = lf_OrgY + 467
          .DrawString("EARNINGS THIS QUARTER", _
                      lao_Font, lao_White, lf_X, lf_Y)

          lao_Font.Dispose()
          lao_Font = New Font("Arial", 7.2, FontStyle.Bold)
          lf_X = lf_OrgX + 45
          lf_Y = lf_OrgY + 556
          .DrawString("10) NUMBER OF CORPORATE OFFICERS", _
                      lao_Font, lao_White, lf_X, lf_Y)
          lf_X = lf_OrgX + 62
          lf_Y = lf_OrgY + 568
          .DrawString("EXEMPT FROM COVERAGE THIS QUARTER", _
                      lao_Font, lao_White, lf_X, lf_Y)

          lao_Font.Dispose()
          lao_Font = New Font("Arial", 7.2, FontStyle.Bold)
          lf_X = lf_OrgX + 45
          lf_Y = lf_OrgY + 664
          .DrawString("11) NUMBER OF EMPLOYEES OF ALL TYPES WHO", _
                      lao_Font, lao_White, lf_X, lf_Y)
          lf_X = lf_OrgX + 62
          lf_Y = lf_OrgY + 676
          .DrawString("WERE PAID WAGES DURING THE PAYROLL PERIOD", _
                      lao_Font, lao_White, lf_X, lf_Y)
          lf_X = lf_OrgX + 62
          lf_Y = lf_OrgY + 688
          .DrawString("WHICH INCLUDES THE 12TH DAY OF THE MONTH", _
                      lao_Font, lao_White, lf_X, lf_Y)

          lao_Font.Dispose()
          lao_Font = New Font("Arial", 6.2, FontStyle.Regular)
          lf_X = lf_OrgX + 62
          lf_Y = lf_OrgY + 700
          .DrawString("(SEE INSTRUCTIONS)", _
                      lao_Font, lao_White, lf_X, lf_Y)

          lf_X = lf_OrgX + 51
          lf_Y = lf_OrgY + 723
          .DrawString("1ST MONTH", _
                      lao_Font, lao_White, lf_X, lf_Y)
          lf_X = lf_OrgX + 134
          lf_Y = lf_OrgY + 723
          .DrawString("2ND MONTH", _
                      lao_Font, lao_White, lf_X, lf_Y)
          lf_X = lf_OrgX + 217
          lf_Y = lf_OrgY + 723
          .DrawString("3RD MONTH", _
                      lao_Font, lao_White, lf_X, lf_Y)

          ' The office-use box is 207 by 120. The horizontal lines at 836 and 868 span 90 units,
          ' and the one at 901 spans the full width. The vertical line at x 140 splits only the
          ' 868 to 900 band, giving the cells labelled below.
          lf_X = lf_OrgX + 50
          lf_Y = lf_OrgY + 817
          .DrawRectangle(lao_Pen, lf_X, lf_Y, _
                         207, 120)

          lf_X = lf_OrgX + 50
          lf_Y = lf_OrgY + 836
          .DrawLine(lao_Pen, lf_X, lf_Y, _
                    lf_X + 90, lf_Y)

          lf_X = lf_OrgX + 50
          lf_Y = lf_OrgY + 868
          .DrawLine(lao_Pen, lf_X, lf_Y, _
                    lf_X + 90, lf_Y)

          lf_X = lf_OrgX + 50
          lf_Y = lf_OrgY + 901
          .DrawLine(lao_Pen, lf_X, lf_Y, _
                    lf_X + 207, lf_Y)

          lf_X = lf_OrgX + 140
          lf_Y = lf_OrgY + 868
          .DrawLine(lao_Pen, lf_X, lf_Y, _
                    lf_X, lf_Y + 32)

          lao_Font.Dispose()
          lao_Font = New Font("Arial", 7, FontStyle.Bold)
          lf_X = lf_OrgX + 107
          lf_Y = lf_OrgY + 821
          .DrawString("OFFICE USE ONLY", _
                      lao_Font, lao_White, lf_X, lf_Y)

          lao_Font.Dispose()
          lao_Font = New Font("Arial", 6.5, FontStyle.Regular)
          lf_X = lf_OrgX + 53
          lf_Y = lf_OrgY + 838
          .DrawString("DATE RECEIVED", _
                      lao_Font, lao_White, lf_X, lf_Y)
          lf_X = lf_OrgX + 53
          lf_Y = lf_OrgY + 870
          .DrawString("RECEIVED BY", _
                      lao_Font, lao_White, lf_X, lf_Y)
          lf_X = lf_OrgX + 143
          lf_Y = lf_OrgY + 870
          .DrawString("CLASS CODE", _
                      lao_Font, lao_White, lf_X, lf_Y)
          lf_X = lf_OrgX + 53
          lf_Y = lf_OrgY + 903
          .DrawString("DTO", _
                      lao_Font, lao_White, lf_X, lf_Y)

          lao_Font.Dispose()
          lao_Font = New Font("Arial", 7.2, FontStyle.Bold)
          lf_X = lf_OrgX + 345
          lf_Y = lf_OrgY + 455
          .DrawString("12) TOTAL GROSS WAGES", _
                      lao_Font, lao_White, lf_X, lf_Y)

          lao_Font.Dispose()
          lao_Font = New Font("Arial", 6.5, FontStyle.Regular)
          lf_X = lf_OrgX + 365
          lf_Y = lf_OrgY + 466
          .DrawString("FROM QUARTERLY WAGE DETAIL (5208 B)", _
                      lao_Font, lao_White, lf_X, lf_Y)
          lf_X = lf_OrgX + 365
          lf_Y = lf_OrgY + 476
          .DrawString("PAID FOR COVERED EMPLOYMENT THIS", _
                      lao_Font, lao_White, lf_X, lf_Y)
          lf_X = lf_OrgX + 365
          lf_Y = lf_OrgY + 486
          .DrawString("QUARTER REPORTABLE TO WASHINGTON STATE", _
                      lao_Font, lao_White, lf_X, lf_Y)

          lao_Font.Dispose()
          lao_Font = New Font("Arial", 7.2, FontStyle.Bold)
          lf_X = lf_OrgX + 345
          lf_Y = lf_OrgY + 504
          .DrawString("13) EXCESS WAGES", _
                      lao_Font, lao_White, lf_X, lf_Y)

          lao_Font.Dispose()
          lao_Font = New Font("Arial", 6.5, FontStyle.Regular)
          lf_X = lf_OrgX + 365
          lf_Y = lf_OrgY + 515
          .DrawString("ENTER TOTAL WAGES PAID DURING THIS QUARTER", _
                      lao_Font, lao_White, lf_X, lf_Y)
          lf_X = lf_OrgX + 365
          lf_Y = lf_OrgY + 525
          ' The dollar figure after IN EXCESS OF $ is not part of this label. The second pass
          ' draws the formatted wage base at data position (440, 525) to fill the gap.
          .DrawString("IN EXCESS OF $", _
                      lao_Font, lao_White, lf_X, lf_Y)
          lf_X = lf_OrgX + 365
          lf_Y = lf_OrgY + 535
          .DrawString("PER EMPLOYEE", _
                      lao_Font, lao_White, lf_X, lf_Y)
          lf_X = lf_OrgX + 365
          lf_Y = lf_OrgY + 545
          .DrawString("SINCE JANUARY 1 (SEE INSTRUCTIONS)", _
                      lao_Font, lao_White, lf_X, lf_Y)

          lao_Font.Dispose()
          lao_Font = New Font("Arial", 6, FontStyle.Bold)
          lf_X = lf_OrgX + 365
          lf_Y = lf_OrgY + 555
          .DrawString("Includes out-of-state wages:", _
                      lao_Font, lao_White, lf_X, lf_Y)
          ' Two 9 by 9 check boxes. The X drawn at the second box's position always marks No,
          ' because nothing in this method reads a value for this choice.
          lf_X = lf_OrgX + 481
          lf_Y = lf_OrgY + 555
          .DrawRectangle(lao_Pen, lf_X, lf_Y, _
                         9, 9)
          lf_X = lf_OrgX + 490
          lf_Y = lf_OrgY + 555
          .DrawString("Yes", _
                      lao_Font, lao_White, lf_X, lf_Y)
          lf_X = lf_OrgX + 510
          lf_Y = lf_OrgY + 555
          .DrawRectangle(lao_Pen, lf_X, lf_Y, _
                         9, 9)
          lf_X = lf_OrgX + 510
          lf_Y = lf_OrgY + 555
          .DrawString("X", _
                      lao_Font, lao_White, lf_X, lf_Y)
          lf_X = lf_OrgX + 520
          lf_Y = lf_OrgY + 555
          .DrawString("No", _
                      lao_Font, lao_White, lf_X, lf_Y)

          lao_Font.Dispose()
          lao_Font = New Font("Arial", 7.2, FontStyle.Bold)
          lf_X = lf_OrgX + 345
          lf_Y = lf_OrgY + 573
          .DrawString("14) TAXABLE WAGES", _
                      lao_Font, lao_White, lf_X, lf_Y)

          lao_Font.Dispose()
          lao_Font = New Font("Arial", 6.5, FontStyle.Regular)
          lf_X = lf_OrgX + 365
          lf_Y = lf_OrgY + 584
          .DrawString("SUBTRACT LINE 13 FROM LINE 12", _
                      lao_Font, lao_White, lf_X, lf_Y)

          lao_Font.Dispose()
          lao_Font = New Font("Arial", 7.2, FontStyle.Bold)
          lf_X = lf_OrgX + 345
          lf_Y = lf_OrgY + 607
          .DrawString("15) UI TAX DUE FOR THIS QUARTER", _
                      lao_Font, lao_White, lf_X, lf_Y)

          lao_Font.Dispose()
          lao_Font = New Font("Arial", 6.5, FontStyle.Regular)
          lf_X = lf_OrgX + 365
          lf_Y = lf_OrgY + 618
          ' The rate itself is printed by the second pass at data y 628, as a four-place decimal
          ' beside these two lines.
          .DrawString("MULTIPLY LINE 14", _
                      lao_Font, lao_White, lf_X, lf_Y)
          lf_X = lf_OrgX + 365
          lf_Y = lf_OrgY + 628
          .DrawString("BY TAX RATE", _
                      lao_Font, lao_White, lf_X, lf_Y)

          lao_Font.Dispose()
          lao_Font = New Font("Arial", 7.2, FontStyle.Bold)
          lf_X = lf_OrgX + 345
          lf_Y = lf_OrgY + 659
          .DrawString("16) EMPLOYMENT ADMINISTRATION FUND (EAF)", _
                      lao_Font, lao_White, lf_X, lf_Y)

          lao_Font.Dispose()
          lao_Font = New Font("Arial", 6.5, FontStyle.Regular)
          lf_X = lf_OrgX + 365
          lf_Y = lf_OrgY + 670
          ' The EAF rate is printed by the second pass at data y 680, right after this two-line
          ' caption.
          .DrawString("MULTIPLY TAXABLE", _
                      lao_Font, lao_White, lf_X, lf_Y)
          lf_X = lf_OrgX + 365
          lf_Y = lf_OrgY + 680
          .DrawString("WAGES (LINE 14) BY", _
                      lao_Font, lao_White, lf_X, lf_Y)

          lao_Font.Dispose()
          lao_Font = New Font("Arial", 10, FontStyle.Bold)
          lf_X = lf_OrgX + 342
          lf_Y = lf_OrgY + 709
          .DrawString("17) TOTAL TAX AMOUNT DUE", _
                      lao_Font, lao_White, lf_X, lf_Y)

          lao_Font.Dispose()
          lao_Font = New Font("Arial", 6.5, FontStyle.Regular)
          lf_X = lf_OrgX + 365
          lf_Y = lf_OrgY + 726
          .DrawString("ADD LINES 15 AND 16", _
                      lao_Font, lao_White, lf_X, lf_Y)

          lao_Font.Dispose()
          lao_Font = New Font("Arial", 7.2, FontStyle.Bold)
          lf_X = lf_OrgX + 345
          lf_Y = lf_OrgY + 756
          .DrawString("18) LATE PAYMENT PENALTY", _
                      lao_Font, lao_White, lf_X, lf_Y)

          lao_Font.Dispose()
          lao_Font = New Font("Arial", 6.5, FontStyle.Regular)
          lf_X = lf_OrgX + 365
          lf_Y = lf_OrgY + 767
          .DrawString("(SEE INSTRUCTIONS)", _
                      lao_Font, lao_White, lf_X, lf_Y)

          lao_Font.Dispose()
          lao_Font = New Font("Arial", 7.2, FontStyle.Bold)
          lf_X = lf_OrgX + 345
          lf_Y = lf_OrgY + 804
          .DrawString("19) INTEREST", _
                      lao_Font, lao_White, lf_X, lf_Y)

          lao_Font.Dispose()
          lao_Font = New Font("Arial", 6.5, FontStyle.Regular)
          lf_X = lf_OrgX + 365
          lf_Y = lf_OrgY + 815
          .DrawString("(SEE INSTRUCTIONS)", _
                      lao_Font, lao_White, lf_X, lf_Y)

          lao_Font.Dispose()
          lao_Font = New Font("Arial", 7.2, FontStyle.Bold)
          lf_X = lf_OrgX + 345
          lf_Y = lf_OrgY + 852
          .DrawString("20) LATE REPORT PENALTY", _
                      lao_Font, lao_White, lf_X, lf_Y)

          lao_Font.Dispose()
          lao_Font = New Font("Arial", 6.5, FontStyle.Regular)
          lf_X = lf_OrgX + 365
          lf_Y = lf_OrgY + 863
          .DrawString("(SEE INSTRUCTIONS)", _
                      lao_Font, lao_White, lf_X, lf_Y)

          lao_Font.Dispose()
          lao_Font = New Font("Arial", 7.2, FontStyle.Bold)
          lf_X = lf_OrgX + 345
          lf_Y = lf_OrgY + 896
          .DrawString("21) PRIOR BALANCE OR CREDITS", _
                      lao_Font, lao_White, lf_X, lf_Y)

          lao_Font.Dispose()
          lao_Font = New Font("Arial", 6.5, FontStyle.Regular)
          lf_X = lf_OrgX + 365
          lf_Y = lf_OrgY + 907
          .DrawString("(SEE INSTRUCTIONS)", _
                      lao_Font, lao_White, lf_X, lf_Y)

          lao_Font.Dispose()
          lao_Font = New Font("Arial", 7.2, FontStyle.Bold)
          lf_X = lf_OrgX + 345
          lf_Y = lf_OrgY + 944
          .DrawString("22) AMOUNT DUE", _
                      lao_Font, lao_White, lf_X, lf_Y)

          lao_Font.Dispose()
          lao_Font = New Font("Arial", 6.5, FontStyle.Regular)
          lf_X = lf_OrgX + 365
          lf_Y = lf_OrgY + 955
          .DrawString("ADD LINES 17, 18, 19, 20, AND 21", _
                      lao_Font, lao_White, lf_X, lf_Y)

          lao_Font.Dispose()
          lao_Font = New Font("Arial", 10, FontStyle.Bold)
          lf_X = lf_OrgX + 373
          lf_Y = lf_OrgY + 986
          .DrawString("23) AMOUNT REMITTED", _
                      lao_Font, lao_White, lf_X, lf_Y)

          lao_Font.Dispose()
          lao_Font = New Font("Arial", 5.5, FontStyle.Bold)
          lf_X = lf_OrgX + 373
          lf_Y = lf_OrgY + 1001
          .DrawString("MAKE CHECK PAYABLE TO EMPLOYMENT SECURITY", _
                      lao_Font, lao_White, lf_X, lf_Y)
          lf_X = lf_OrgX + 373
          lf_Y = lf_OrgY + 1009
          .DrawString("DEPARTMENT PLEASE WRITE ES REF# ON CHECK", _
                      lao_Font, lao_White, lf_X, lf_Y)

          lf_X = lf_OrgX + 70
          lf_Y = lf_OrgY + 1023
          FormSupport.DrawTriangleUp(ao_Control.Surface, lf_X, lf_Y, 23)

          '---- Bottom instruction ----
          lao_Font.Dispose()
          lao_Font = New Font("Arial", 6, FontStyle.Regular)
          lf_X = lf_OrgX + 50
          lf_Y = lf_OrgY + 1065
          .DrawString("EMS 5208 A", _
                      lao_Font, lao_White, lf_X, lf_Y)
          lf_X = lf_OrgX + 50
          lf_Y = lf_OrgY + 1073
          .DrawString("(Rev. June 2002)", _
                      lao_Font, lao_White, lf_X, lf_Y)
          lf_X = lf_OrgX + 50
          lf_Y = lf_OrgY + 1081
          .DrawString("CC 7540-032-819", _
                      lao_Font, lao_White, lf_X, lf_Y)

          lao_Font.Dispose()
          lao_Font = New Font("Arial", 7.2, FontStyle.Bold)
          lf_X = lf_OrgX + 368
          lf_Y = lf_OrgY + 1030
          .DrawString("MAIL THE COMPLETED TAX (A) & WAGE (B) REPORTS", _
                      lao_Font, lao_White, lf_X, lf_Y)

          lf_X = lf_OrgX + 368
          lf_Y = lf_OrgY + 1040
          .DrawString("AND YOUR CHECK TO : EMPLOYMENT SECURITY DEPARTMENT", _
                      lao_Font, lao_White, lf_X, lf_Y)

          lf_X = lf_OrgX + 480
          lf_Y = lf_OrgY + 1050
          .DrawString("PO BOX 34729 SEATTLE, WASHINGTON 98124-1729", _
                      lao_Font, lao_White, lf_X, lf_Y)


          lf_X = lf_OrgX + 768
          lf_Y = lf_OrgY + 1042
          FormSupport.DrawTriangleUp(ao_Control.Surface, lf_X, lf_Y, 23)

          '---- form id
          lao_Font.Dispose()
          lao_Font = New Font("Arial", 7, FontStyle.Regular)
          lf_X = lf_OrgX + 380
          lf_Y = lf_OrgY + 1070
          .DrawString("RenbeTixB 1-0906", _
                      lao_Font, lao_White, lf_X, lf_Y)
          ' The last label font is disposed here, and nothing after this Select uses lao_Font.
          lao_Font.Dispose()


      End Select

      '---- Print DATA from record ----
      Dim ls_data As String
      ' Second pass: period and company identification plus the wage base and two rates. It runs
      ' for FormAndData and DataWithLabel but not for DataOnly, so a DataOnly print leaves these
      ' boxes blank.
      Select Case ao_Control.PrintOption
        Case FormSupport.PrintOption.FormAndData, _
             FormSupport.PrintOption.DataWithLabel

          '---- DUE DATE ----
          ls_data = Format(CDate(ao_Data.SelectSingleNode("//ReportPeriod/DueDate").InnerText), "MMddyy")
          ' CDate parses the due-date text using the current culture, and Format renders it as
          ' MMddyy: two-digit month, day and year with no separators, six characters in all. Text
          ' that CDate cannot parse throws InvalidCastException.
          lf_X = lf_OrgDataX + 57
          lf_Y = lf_OrgDataY + 200
          .DrawString(ls_data, ao_BodyFont, lao_White, lf_X, lf_Y)

          '---- FEDERAL ID NUMBER ----
          ls_data = ao_Data.SelectSingleNode("//CompanyIdentification/FEIN").InnerText
          ' Hyphens become spaces rather than being removed, so the string keeps its length and
          ' each digit stays in the same character position. Unlike the other identifiers, FEIN is
          ' not upper-cased.
          ls_data = ls_data.Replace("-", " ")
          lf_X = lf_OrgDataX + 203
          lf_Y = lf_OrgDataY + 200
          .DrawString(ls_data, ao_BodyFont, lao_White, lf_X, lf_Y)

          '------ UBI NUMBER ----
          ls_data = ao_Data.SelectSingleNode("//CompanyIdentification/StateAccountWH").InnerText.ToUpper
          ' Both hyphens and slashes are turned into spaces, again keeping the length and digit
          ' positions unchanged.
          ls_data = ls_data.Replace("-", " ")
          ls_data = ls_data.Replace("/", " ")
          lf_X = lf_OrgDataX + 422
          lf_Y = lf_OrgDataY + 200
          .DrawString(ls_data, ao_BodyFont, lao_White, lf_X, lf_Y)

          '---- QUARTER ENDING DATE ----
          ls_data = Format(CDate(ao_Data.SelectSingleNode("//ReportPeriod/EndDate").InnerText), "MMddyy")
          lf_X = lf_OrgDataX + 709
          lf_Y = lf_OrgDataY + 200
          .DrawString(ls_data, ao_BodyFont, lao_White, lf_X, lf_Y)

          '--- BUSINESS NAME ----
          ls_data = ao_Data.SelectSingleNode("//CompanyIdentification/Company").InnerText.ToUpper
          ' Names longer than 24 characters are cut to their first 24; shorter names print as they
          ' are. The wage detail sheet applies the same limit.
          If ls_data.Length > 24 Then
            ls_data = ls_data.Substring(0, 24)
          End If
          lf_X = lf_OrgDataX + 57
          lf_Y = lf_OrgDataY + 260
          .DrawString(ls_data, ao_BodyFont, lao_White, lf_X, lf_Y)

          '------ ES REFERENCE NUMBER ----
          ls_data = ao_Data.SelectSingleNode("//CompanyIdentification/StateAccountUI").InnerText.ToUpper
          ' The ES reference number uses the same separator rule as the UBI number.
          ls_data = ls_data.Replace("-", " ")
          ls_data = ls_data.Replace("/", " ")
          lf_X = lf_OrgDataX + 600
          lf_Y = lf_OrgDataY + 260
          .DrawString(ls_data, ao_BodyFont, lao_White, lf_X, lf_Y)

          '---- Wage base ----
          ls_data = ao_Data.SelectSingleNode("//UIData/Wagebase").InnerText.ToUpper
          ls_data = Format(CDec(ls_data), "00,000")
          ' A 7-point font with the body font's face and style, smaller than the body font. It is
          ' disposed and recreated identically before each of the next two values and disposed
          ' after the last one.
          Dim lao_font7 As New Font(ao_BodyFont.Name, 7, ao_BodyFont.Style)
          lf_X = lf_OrgDataX + 440
          lf_Y = lf_OrgDataY + 525
          .DrawString(ls_data, lao_font7, lao_White, lf_X, lf_Y)

          '---- UI Rate-----
          ls_data = ao_Data.SelectSingleNode("//UIData/Rate").InnerText.ToUpper
          ' The stored rate is divided by 100 and shown with four decimals and no leading zero. A
          ' stored 1.5 becomes 0.015 and prints as .0150.
          ls_data = Format(CDec(ls_data) / 100, ".0000")
          lao_font7.Dispose()
          lao_font7 = New Font(ao_BodyFont.Name, 7, ao_BodyFont.Style)
          lf_X = lf_OrgDataX + 430
          lf_Y = lf_OrgDataY + 628
          .DrawString(ls_data, lao_font7, lao_White, lf_X, lf_Y)

          '---- EAF Rate -----
          ls_data = ao_Data.SelectSingleNode("//UIData/EAFRate").InnerText.ToUpper
          ' The EAF rate goes through the same conversion, so a stored 0.03 becomes 0.0003 and
          ' prints as .0003.
          ls_data = Format(CDec(ls_data) / 100, ".0000")
          lao_font7.Dispose()
          lao_font7 = New Font(ao_BodyFont.Name, 7, ao_BodyFont.Style)
          lf_X = lf_OrgDataX + 457
          lf_Y = lf_OrgDataY + 680
          .DrawString(ls_data, lao_font7, lao_White, lf_X, lf_Y)
          lao_font7.Dispose()

      End Select

      '---- Rest of data ----
      Select Case ao_Control.PrintOption
        ' Third pass: preparer details and every amount. DataOnly is included here, so these
        ' values print in all three modes this file tests. Because DataOnly skips the header
        ' fields, it fills only this part.
        Case FormSupport.PrintOption.DataOnly, _
             FormSupport.PrintOption.FormAndData, _
             FormSupport.PrintOption.DataWithLabel
          '---- Data only ----

          '---- PREPARER NAME (FIRST/LAST) ----
          ls_data = ao_Data.SelectSingleNode("//Preparer/Name").InnerText.ToUpper
          ' The last space splits the upper-cased preparer name. Everything before it is the first
          ' name, trimmed and cut to 12 characters; the final word is the last name, cut to 17.
          ' For AAA BBB CCC, the first name is AAA BBB and the last name is CCC.
          Dim li_index As Integer = ls_data.LastIndexOf(" ")
          ' An index of -1 (no space) or 0 (a space only at the start) sends the whole name to the
          ' last-name line. InnerText is not trimmed before the search, so a trailing space yields
          ' an empty last name and puts the rest on the first-name line.
          If li_index > 0 Then
            Dim ls_FirstName As String = ls_data.Substring(0, li_index).Trim
            If ls_FirstName.Length > 12 Then
              ls_FirstName = ls_FirstName.Substring(0, 12)
            End If
            lf_X = lf_OrgDataX + 57
            lf_Y = lf_OrgDataY + 327
            .DrawString(ls_FirstName, ao_BodyFont, lao_White, lf_X, lf_Y)

            Dim ls_LastName As String = ls_data.Substring(li_index).Trim
            If ls_LastName.Length > 17 Then
              ls_LastName = ls_LastName.Substring(0, 17)
            End If
            lf_X = lf_OrgDataX + 57
            lf_Y = lf_OrgDataY + 392
            .DrawString(ls_LastName, ao_BodyFont, lao_White, lf_X, lf_Y)

          Else
            If ls_data.Length > 17 Then
              ls_data = ls_data.Substring(0, 17)
            End If
            lf_X = lf_OrgDataX + 57
            lf_Y = lf_OrgDataY + 392
            .DrawString(ls_data, ao_BodyFont, lao_White, lf_X, lf_Y)
          End If

          '---- PREPARER TELEPHONE ----
          ls_data = ao_Data.SelectSingleNode("//Preparer/Telephone").InnerText.ToUpper
          ' Parentheses, spaces and hyphens are stripped. When exactly ten characters remain, a
          ' space is inserted after the area code, so (123) 456-7890 prints as 123 4567890; any
          ' other length prints unseparated.
          ls_data = ls_data.Replace("(", "")
          ls_data = ls_data.Replace(")", "")
          ls_data = ls_data.Replace(" ", "")
          ls_data = ls_data.Replace("-", "")
          If ls_data.Length = 10 Then ls_data = ls_data.Substring(0, 3) & " " & ls_data.Substring(3)
          lf_X = lf_OrgDataX + 360
          lf_Y = lf_OrgDataY + 327
          .DrawString(ls_data, ao_BodyFont, lao_White, lf_X, lf_Y)

          '---- PREPARER FAX NUMBER ----
          ls_data = ao_Data.SelectSingleNode("//Preparer/Fax").InnerText.ToUpper
          ' The fax number gets the same cleanup and is drawn at x 425, 65 units right of the
          ' phone, because its AREA CODE label sits at 420 rather than 357.
          ls_data = ls_data.Replace("(", "")
          ls_data = ls_data.Replace(")", "")
          ls_data = ls_data.Replace(" ", "")
          ls_data = ls_data.Replace("-", "")
          If ls_data.Length = 10 Then ls_data = ls_data.Substring(0, 3) & " " & ls_data.Substring(3)
          lf_X = lf_OrgDataX + 425
          lf_Y = lf_OrgDataY + 392
          .DrawString(ls_data, ao_BodyFont, lao_White, lf_X, lf_Y)

          '---- PREPARATION DATE ----
          ls_data = Format(Today, "MMddyy")
          ' The preparation date comes from the machine's clock at print time, not from the XML,
          ' so reprinting on another day changes it.
          lf_X = lf_OrgDataX + 705
          lf_Y = lf_OrgDataY + 392
          .DrawString(ls_data, ao_BodyFont, lao_White, lf_X, lf_Y)

          '---- Total Exempt Corporate Officers ----
          Dim lf_MaxRight As Single
          ' From here on, amounts are right-aligned: the text is measured with the body font and
          ' its left edge is placed at lf_MaxRight minus that width. With a right edge of 278 and
          ' text 40 wide, drawing starts at 238, both relative to the data origin. MeasureString
          ' adds a little padding, so the glyphs end slightly short of the edge.
          Dim lao_LastTextSize As SizeF
          ' Amounts are printed exactly as stored in the XML text, with no parsing or
          ' reformatting, so any separators or decimal places must already be in the data.
          ls_data = ao_Data.SelectSingleNode("//UIAdjustments/OfficerExemptAmount").InnerText.ToUpper
          lf_MaxRight = lf_OrgDataX + 278
          lao_LastTextSize = .MeasureString(ls_data, ao_BodyFont)
          lf_X = lf_MaxRight - lao_LastTextSize.Width
          lf_Y = lf_OrgDataY + 497
          .DrawString(ls_data, ao_BodyFont, lao_White, lf_X, lf_Y)

          '---- Number of Exempt Officers ----
          ls_data = ao_Data.SelectSingleNode("//UIAdjustments/NumberOfExemptOfficers").InnerText.ToUpper
          ' The officer count is right-aligned to x 120, the same edge as the first monthly head
          ' count below.
          lf_MaxRight = lf_OrgDataX + 120
          lao_LastTextSize = .MeasureString(ls_data, ao_BodyFont)
          lf_X = lf_MaxRight - lao_LastTextSize.Width
          lf_Y = lf_OrgDataY + 595
          .DrawString(ls_data, ao_BodyFont, lao_White, lf_X, lf_Y)

          '---- Number of employees of all types ----
          ls_data = ao_Data.SelectSingleNode("//UIWageList/NumberOfEmployees/Month1").InnerText.ToUpper
          ' The three monthly head counts share y 746 and are right-aligned to 120, 202 and 284,
          ' about 82 units apart. They sit under the 1ST, 2ND and 3RD MONTH captions at form x 51,
          ' 134 and 217.
          lf_MaxRight = lf_OrgDataX + 120
          lao_LastTextSize = .MeasureString(ls_data, ao_BodyFont)
          lf_X = lf_MaxRight - lao_LastTextSize.Width
          lf_Y = lf_OrgDataY + 746
          .DrawString(ls_data, ao_BodyFont, lao_White, lf_X, lf_Y)

          ls_data = ao_Data.SelectSingleNode("//UIWageList/NumberOfEmployees/Month2").InnerText.ToUpper
          lf_MaxRight = lf_OrgDataX + 202
          lao_LastTextSize = .MeasureString(ls_data, ao_BodyFont)
          lf_X = lf_MaxRight - lao_LastTextSize.Width
          lf_Y = lf_OrgDataY + 746
          .DrawString(ls_data, ao_BodyFont, lao_White, lf_X, lf_Y)

          ls_data = ao_Data.SelectSingleNode("//UIWageList/NumberOfEmployees/Month3").InnerText.ToUpper
          lf_MaxRight = lf_OrgDataX + 284
          lao_LastTextSize = .MeasureString(ls_data, ao_BodyFont)
          lf_X = lf_MaxRight - lao_LastTextSize.Width
          lf_Y = lf_OrgDataY + 746
          .DrawString(ls_data, ao_BodyFont, lao_White, lf_X, lf_Y)

          '---- Wages ----

          '---- Total Gross Wages
          ls_data = ao_Data.SelectSingleNode("//UIData/SubjectWages").InnerText.ToUpper
          lf_MaxRight = lf_OrgDataX + 805
          lao_LastTextSize = .MeasureString(ls_data, ao_BodyFont)
          lf_X = lf_MaxRight - lao_LastTextSize.Width
          lf_Y = lf_OrgDataY + 465
          .DrawString(ls_data, ao_BodyFont, lao_White, lf_X, lf_Y)

          '---- Excess Wages
          ls_data = ao_Data.SelectSingleNode("//UIData/ExcessWages").InnerText.ToUpper
          lf_MaxRight = lf_OrgDataX + 805
          lao_LastTextSize = .MeasureString(ls_data, ao_BodyFont)
          lf_X = lf_MaxRight - lao_LastTextSize.Width
          lf_Y = lf_OrgDataY + 515
          .DrawString(ls_data, ao_BodyFont, lao_White, lf_X, lf_Y)

          '---- Taxable Wages
          ls_data = ao_Data.SelectSingleNode("//UIData/TaxableWages").InnerText.ToUpper
          lf_MaxRight = lf_OrgDataX + 805
          lao_LastTextSize = .MeasureString(ls_data, ao_BodyFont)
          lf_X = lf_MaxRight - lao_LastTextSize.Width
          lf_Y = lf_OrgDataY + 565
          .DrawString(ls_data, ao_BodyFont, lao_White, lf_X, lf_Y)

          '---- UI tax due
          ls_data = ao_Data.SelectSingleNode("//UIData/TaxDue").InnerText.ToUpper
          lf_MaxRight = lf_OrgDataX + 805
          lao_LastTextSize = .MeasureString(ls_data, ao_BodyFont)
          lf_X = lf_MaxRight - lao_LastTextSize.Width
          lf_Y = lf_OrgDataY + 615
          .DrawString(ls_data, ao_BodyFont, lao_White, lf_X, lf_Y)

          '---- EAF tax due
          ls_data = ao_Data.SelectSingleNode("//UIData/EAFTaxDue").InnerText.ToUpper
          lf_MaxRight = lf_OrgDataX + 805
          lao_LastTextSize = .MeasureString(ls_data, ao_BodyFont)
          lf_X = lf_MaxRight - lao_LastTextSize.Width
          lf_Y = lf_OrgDataY + 665
          .DrawString(ls_data, ao_BodyFont, lao_White, lf_X, lf_Y)

          '---- Subtotal Tax due
          ls_data = ao_Data.SelectSingleNode("//UIData/SubTotal").InnerText.ToUpper
          lf_MaxRight = lf_OrgDataX + 805
          lao_LastTextSize = .MeasureString(ls_data, ao_BodyFont)
          lf_X = lf_MaxRight - lao_LastTextSize.Width
          lf_Y = lf_OrgDataY + 715
          .DrawString(ls_data, ao_BodyFont, lao_White, lf_X, lf_Y)

          '---- Adjustments ----
          '---- late payment penalty
          ls_data = ao_Data.SelectSingleNode("//UIAdjustments/LatePaymentPenalty").InnerText.ToUpper
          lf_MaxRight = lf_OrgDataX + 805
          lao_LastTextSize = .MeasureString(ls_data, ao_BodyFont)
          lf_X = lf_MaxRight - lao_LastTextSize.Width
          lf_Y = lf_OrgDataY + 761
          .DrawString(ls_data, ao_BodyFont, lao_White, lf_X, lf_Y)

          '---- interest 
          ls_data = ao_Data.SelectSingleNode("//UIAdjustments/Interest").InnerText.ToUpper
          lf_MaxRight = lf_OrgDataX + 805
          lao_LastTextSize = .MeasureString(ls_data, ao_BodyFont)
          lf_X = lf_MaxRight - lao_LastTextSize.Width
          lf_Y = lf_OrgDataY + 810
          .DrawString(ls_data, ao_BodyFont, lao_White, lf_X, lf_Y)

          '---- late report penalty
          ls_data = ao_Data.SelectSingleNode("//UIAdjustments/LateReportPenalty").InnerText.ToUpper
          lf_MaxRight = lf_OrgDataX + 805
          lao_LastTextSize = .MeasureString(ls_data, ao_BodyFont)
          lf_X = lf_MaxRight - lao_LastTextSize.Width
          lf_Y = lf_OrgDataY + 859
          .DrawString(ls_data, ao_BodyFont, lao_White, lf_X, lf_Y)

          '---- prior balance
          ls_data = ao_Data.SelectSingleNode("//UIAdjustments/PriorBalance").InnerText.ToUpper
          lf_MaxRight = lf_OrgDataX + 805
          lao_LastTextSize = .MeasureString(ls_data, ao_BodyFont)
          lf_X = lf_MaxRight - lao_LastTextSize.Width
          lf_Y = lf_OrgDataY + 908
          .DrawString(ls_data, ao_BodyFont, lao_White, lf_X, lf_Y)

          '---- amount due
          ls_data = ao_Data.SelectSingleNode("//UIAdjustments/AmountDue").InnerText.ToUpper
          lf_MaxRight = lf_OrgDataX + 805
          lao_LastTextSize = .MeasureString(ls_data, ao_BodyFont)
          lf_X = lf_MaxRight - lao_LastTextSize.Width
          lf_Y = lf_OrgDataY + 957
          .DrawString(ls_data, ao_BodyFont, lao_White, lf_X, lf_Y)

          '---- amount remitted
          ls_data = ao_Data.SelectSingleNode("//UIAdjustments/AmountRemitted").InnerText.ToUpper
          lf_MaxRight = lf_OrgDataX + 805
          lao_LastTextSize = .MeasureString(ls_data, ao_BodyFont)
          lf_X = lf_MaxRight - lao_LastTextSize.Width
          lf_Y = lf_OrgDataY + 1002
          .DrawString(ls_data, ao_BodyFont, lao_White, lf_X, lf_Y)

      End Select

    End With
    ' The pens and brush are disposed after the With block ends. The surface and ao_BodyFont
    ' belong to the caller and are left open.
    lao_Pen.Dispose()
    lao_DashPen.Dispose()
    lao_White.Dispose()
  End Sub
#End Region

#Region " Print Page x (Form 5208B) "
  ''' <summary>
  ''' Draws one wage detail sheet. ai_Page is the sheet number after Print's shift and selects the
  ''' //PageN node, whose Employee children and UIWages total are printed. The header fields repeat
  ''' the page 1 company data at this sheet's own positions.
  ''' </summary>
  Public Shared Sub PrintPageX(ByVal ao_Control As FormSupport.FormControlType, _
                               ByVal ao_Data As System.Xml.XmlDocument, _
                               ByVal ai_Page As Integer, _
                               ByVal ao_BodyFont As Font)
    Dim lf_X, lf_Y As Single
    Dim lf_OrgX, lf_OrgY As Single
    Dim lf_OrgDataX, lf_OrgDataY As Single

    ' A smaller nudge than on page 1: no horizontal shift and 13 units up. A FormOffset of (10, 5)
    ' therefore gives an origin of (10, -8).
    Const lf_ChangeX As Single = 0
    Const lf_ChangeY As Single = -13

    Const lf_DataChangeX As Single = 0
    Const lf_DataChangeY As Single = -13

    lf_OrgX = 0 + ao_Control.FormOffset.X + lf_ChangeX
    lf_OrgY = 0 + ao_Control.FormOffset.Y + lf_ChangeY
    lf_OrgDataX = 0 + ao_Control.DataOffset.X + lf_DataChangeX
    lf_OrgDataY = 0 + ao_Control.DataOffset.Y + lf_DataChangeY

    ' Counts the employees drawn so far on this sheet and picks each row's vertical slot.
    Dim li_employeeIndex As Integer
    '---- Pens and such... ----
    Dim lao_Pen As New Pen(Color.Black)
    Dim lao_DashPen As New Pen(Color.Black)
    lao_DashPen.DashStyle = Drawing2D.DashStyle.Dot
    ' A 3.5-wide pen for the L-shaped marks drawn at the four corners of the sheet, each arm about
    ' 40 units long.
    Dim lao_ThickPen As New Pen(Color.Black)
    lao_ThickPen.Width = 3.5
    Dim lao_White As New SolidBrush(Color.Black)

    With ao_Control.Surface

      '---- Labels on the form ----
      Dim lao_Font As Font
      ' Static artwork and labels for the sheet, drawn only for FormAndData, as on page 1.
      Select Case ao_Control.PrintOption
        Case FormSupport.PrintOption.FormAndData
          lf_X = lf_OrgX + 27
          lf_Y = lf_OrgY + 25
          .DrawLine(lao_ThickPen, lf_X, lf_Y, _
                    lf_X + 40, lf_Y)
          .DrawLine(lao_ThickPen, lf_X + 1, lf_Y - 1, _
                    lf_X, lf_Y + 39)

          lf_X = lf_OrgX + 208
          lf_Y = lf_OrgY + 25
          .DrawRectangle(lao_Pen, lf_X, lf_Y, _
                         420, 32)

          ' A 14.2-point bold italic banner written inside the 420 by 32 box drawn just above it.
          lao_Font = New Font("Arial", 14.2, FontStyle.Bold Or FontStyle.Italic)
          lf_X = lf_OrgX + 215
          lf_Y = lf_OrgY + 30
          .DrawString("To file electronically visit efile.go2ui.com", _
                      lao_Font, lao_White, lf_X, lf_Y)

          lf_X = lf_OrgX + 822
          lf_Y = lf_OrgY + 25
          .DrawLine(lao_ThickPen, lf_X - 40, lf_Y, _
                    lf_X, lf_Y)
          .DrawLine(lao_ThickPen, lf_X - 1, lf_Y - 1, _
                    lf_X, lf_Y + 39)

          '---- ES Logo ----
          Dim lao_forms As New frmImages
          ' The logo gets the same copy-then-MakeTransparent handling as the seal on page 1 and is
          ' stretched into a 50 by 33 box.
          Dim lao_bm As New System.Drawing.Bitmap(lao_forms.picWA_ESD_Logo.Image)
          lao_bm.MakeTransparent(Color.White)
          lf_X = lf_OrgX + 70
          lf_Y = lf_OrgY + 50
          .DrawImage(lao_bm, lf_X, lf_Y, 50, 33)
          lao_bm.Dispose()
          lao_forms.Dispose()

          ' Releases the banner font before lao_Font is pointed at the first label font.
          lao_Font.Dispose()
          lao_Font = New Font("Arial", 7.2, FontStyle.Bold)
          lf_X = lf_OrgX + 125
          lf_Y = lf_OrgY + 50
          .DrawString("Employment", _
                      lao_Font, lao_White, lf_X, lf_Y)
          lf_X = lf_OrgX + 125
          lf_Y = lf_OrgY + 63
          .DrawString("Security", _
                      lao_Font, lao_White, lf_X, lf_Y)
          lf_X = lf_OrgX + 125
          lf_Y = lf_OrgY + 76
          .DrawString("Department", _
                      lao_Font, lao_White, lf_X, lf_Y)

          lao_Font.Dispose()
          lao_Font = New Font("Arial", 4.8, FontStyle.Regular)
          lf_X = lf_OrgX + 125
          lf_Y = lf_OrgY + 90
          .DrawString("WASHINGTON STATE", _
                      lao_Font, lao_White, lf_X, lf_Y)

          lao_Font.Dispose()
          lao_Font = New Font("Arial", 17.2, FontStyle.Bold)
          lf_X = lf_OrgX + 210
          lf_Y = lf_OrgY + 62
          .DrawString("Quarterly Wage Detail Report", _
                      lao_Font, lao_White, lf_X, lf_Y)

          lao_Font.Dispose()
          lao_Font = New Font("Arial", 8.5, FontStyle.Regular)
          lf_X = lf_OrgX + 555
          lf_Y = lf_OrgY + 72
          .DrawString("(Form 5208B)", _
                      lao_Font, lao_White, lf_X, lf_Y)

          lao_Font.Dispose()
          lao_Font = New Font("Arial", 8, FontStyle.Regular)
          lf_X = lf_OrgX + 50
          lf_Y = lf_OrgY + 111
          .DrawString("See instructions on back of 5208A", _
                      lao_Font, lao_White, lf_X, lf_Y)
          lf_X = lf_OrgX + 50
          lf_Y = lf_OrgY + 124
          .DrawString("All capital letters and black ink required", _
                      lao_Font, lao_White, lf_X, lf_Y)
          lf_X = lf_OrgX + 50
          lf_Y = lf_OrgY + 137
          .DrawString("Do not submit copies - Use originals only", _
                      lao_Font, lao_White, lf_X, lf_Y)

          lao_Font.Dispose()
          lao_Font = New Font("Arial", 7, FontStyle.Bold)
          '---- QUARTER ENDING DATE ----
          lf_X = lf_OrgX + 588
          lf_Y = lf_OrgY + 100
          .DrawString("1) QTR ENDING DATE (MMDDYY)", _
                      lao_Font, lao_White, lf_X, lf_Y)

          '---- BUSINESS NAME ----
          lf_X = lf_OrgX + 50
          lf_Y = lf_OrgY + 152
          .DrawString("2) BUSINESS NAME", _
                      lao_Font, lao_White, lf_X, lf_Y)

          '---- ES REFERENCE NUMBER ----
          lf_X = lf_OrgX + 588
          lf_Y = lf_OrgY + 152
          .DrawString("3) ES REFERENCE NUMBER", _
                      lao_Font, lao_White, lf_X, lf_Y)
          '---- FEDERAL ID ----
          lf_X = lf_OrgX + 50
          lf_Y = lf_OrgY + 210
          .DrawString("4) FEDERAL ID NUMBER", _
                      lao_Font, lao_White, lf_X, lf_Y)
          lf_X = lf_OrgX + 280
          lf_Y = lf_OrgY + 210
          .DrawString("5) UBI NUMBER", _
                      lao_Font, lao_White, lf_X, lf_Y)
          '---- DUE DATE
          lf_X = lf_OrgX + 588
          lf_Y = lf_OrgY + 210
          .DrawString("6) DUE DATE (MMDDYY)", _
                      lao_Font, lao_White, lf_X, lf_Y)

          ' Row letters A) to F) are 112 units apart starting at y 314. Employee data rows are
          ' 112.5 apart starting at data y 322, so each of the first six employees lands beside
          ' one letter, and the half-unit step adds 2.5 units of drift by row F.
          lf_X = lf_OrgX + 30
          lf_Y = lf_OrgY + 314
          .DrawString("A)", _
                      lao_Font, lao_White, lf_X, lf_Y)
          lf_X = lf_OrgX + 30
          lf_Y = lf_OrgY + 426
          .DrawString("B)", _
                      lao_Font, lao_White, lf_X, lf_Y)
          lf_X = lf_OrgX + 30
          lf_Y = lf_OrgY + 538
          .DrawString("C)", _
                      lao_Font, lao_White, lf_X, lf_Y)
          lf_X = lf_OrgX + 30
          lf_Y = lf_OrgY + 650
          .DrawString("D)", _
                      lao_Font, lao_White, lf_X, lf_Y)
          lf_X = lf_OrgX + 30
          lf_Y = lf_OrgY + 762
          .DrawString("E)", _
                      lao_Font, lao_White, lf_X, lf_Y)
          lf_X = lf_OrgX + 30
          lf_Y = lf_OrgY + 874
          .DrawString("F)", _
                      lao_Font, lao_White, lf_X, lf_Y)


          '---- form footer
          lao_Font.Dispose()
          lao_Font = New Font("Arial", 6, FontStyle.Regular)
          lf_X = lf_OrgX + 25
          lf_Y = lf_OrgY + 985
          .DrawString("EMS 5208 B (Rev. 12/05)", _
                      lao_Font, lao_White, lf_X, lf_Y)
          lf_X = lf_OrgX + 25
          lf_Y = lf_OrgY + 995
          .DrawString("CC 7540-032-820", _
                      lao_Font, lao_White, lf_X, lf_Y)
          lao_Font.Dispose()
          lao_Font = New Font("Arial", 8, FontStyle.Bold)
          lf_X = lf_OrgX + 282
          lf_Y = lf_OrgY + 985
          .DrawString("Total Gross Wages paid to ALL employees", _
                      lao_Font, lao_White, lf_X, lf_Y)
          lf_X = lf_OrgX + 282
          lf_Y = lf_OrgY + 998
          .DrawString("must equal line 12 on Quarterly Tax Report", _
                      lao_Font, lao_White, lf_X, lf_Y)
          lao_Font.Dispose()
          lao_Font = New Font("Arial", 12, FontStyle.Bold)
          ' This $ sign precedes the sheet total, which the data pass right-aligns to x 800 at y
          ' 1003.
          lf_X = lf_OrgX + 593
          lf_Y = lf_OrgY + 1005
          .DrawString("$", _
                      lao_Font, lao_White, lf_X, lf_Y)

          lf_X = lf_OrgX + 27
          lf_Y = lf_OrgY + 1078
          ' The bottom corner marks mirror the top ones, with arms ending at y 1078 and rising 38
          ' units.
          .DrawLine(lao_ThickPen, lf_X + 1, lf_Y - 38, _
                    lf_X, lf_Y)
          .DrawLine(lao_ThickPen, lf_X, lf_Y - 1, _
                    lf_X + 40, lf_Y - 1)

          lf_X = lf_OrgX + 822
          lf_Y = lf_OrgY + 1078
          .DrawLine(lao_ThickPen, lf_X, lf_Y - 38, _
                    lf_X, lf_Y)
          .DrawLine(lao_ThickPen, lf_X - 40, lf_Y - 1, _
                    lf_X, lf_Y - 1)

          '---- form id
          lao_Font.Dispose()
          lao_Font = New Font("Arial", 7, FontStyle.Regular)
          lf_X = lf_OrgX + 380
          lf_Y = lf_OrgY + 1065
          .DrawString("RenbeTixB 1-0906", _
                      lao_Font, lao_White, lf_X, lf_Y)
          lao_Font.Dispose()


      End Select

      '---- Information on the form ----
      Select Case ao_Control.PrintOption
        ' The header repeats the page 1 values with the same formatting: MMddyy dates, the
        ' 24-character name limit, and separators turned into spaces. DataOnly skips this block
        ' here too.
        Case FormSupport.PrintOption.FormAndData, _
             FormSupport.PrintOption.DataWithLabel


          '---- QUARTER ENDING DATE ----
          Dim ls_data As String
          ls_data = Format(CDate(ao_Data.SelectSingleNode("//ReportPeriod/EndDate").InnerText), "MMddyy")
          lf_X = lf_OrgDataX + 600
          lf_Y = lf_OrgDataY + 125
          .DrawString(ls_data, ao_BodyFont, lao_White, lf_X, lf_Y)

          '------ BUSINESS NAME ----
          ls_data = ao_Data.SelectSingleNode("//CompanyIdentification/Company").InnerText.ToUpper
          If ls_data.Length > 24 Then
            ls_data = ls_data.Substring(0, 24)
          End If
          lf_X = lf_OrgDataX + 60
          lf_Y = lf_OrgDataY + 180
          .DrawString(ls_data, ao_BodyFont, lao_White, lf_X, lf_Y)

          '------ ES REFERENCE NUMBER ----
          ls_data = ao_Data.SelectSingleNode("//CompanyIdentification/StateAccountUI").InnerText.ToUpper
          ls_data = ls_data.Replace("-", " ")
          ls_data = ls_data.Replace("/", " ")
          lf_X = lf_OrgDataX + 600
          lf_Y = lf_OrgDataY + 180
          .DrawString(ls_data, ao_BodyFont, lao_White, lf_X, lf_Y)

          '---- FEDERAL ID NUMBER ----
          ls_data = ao_Data.SelectSingleNode("//CompanyIdentification/FEIN").InnerText
          ls_data = ls_data.Replace("-", " ")
          lf_X = lf_OrgDataX + 60
          lf_Y = lf_OrgDataY + 235
          .DrawString(ls_data, ao_BodyFont, lao_White, lf_X, lf_Y)

          '------ UBI NUMBER ----
          ls_data = ao_Data.SelectSingleNode("//CompanyIdentification/StateAccountWH").InnerText.ToUpper
          ls_data = ls_data.Replace("-", " ")
          ls_data = ls_data.Replace("/", " ")
          lf_X = lf_OrgDataX + 290
          lf_Y = lf_OrgDataY + 235
          .DrawString(ls_data, ao_BodyFont, lao_White, lf_X, lf_Y)

          '---- QUARTER DUE DATE ----
          ls_data = Format(CDate(ao_Data.SelectSingleNode("//ReportPeriod/DueDate").InnerText), "MMddyy")
          lf_X = lf_OrgDataX + 600
          lf_Y = lf_OrgDataY + 235
          .DrawString(ls_data, ao_BodyFont, lao_White, lf_X, lf_Y)

      End Select

      ' Employee rows and the sheet total print in every one of the three modes tested here.
      Select Case ao_Control.PrintOption
        Case FormSupport.PrintOption.FormAndData, _
             FormSupport.PrintOption.DataOnly, _
             FormSupport.PrintOption.DataWithLabel
          '---- Data only ----

          '---- Page Node ----
          Dim lao_Page As XmlNode
          Dim lao_Employee As XmlNode
          Dim lao_Employees As XmlNodeList
          Dim ls_data As String
          ' ai_Page is appended to build the XPath, so sheet 1 reads //Page1. If no such node
          ' exists, lao_Page is Nothing and the SelectNodes call below throws
          ' NullReferenceException.
          lao_Page = ao_Data.SelectSingleNode("//Page" & ai_Page)

          '---- Employees
          li_employeeIndex = 0
          ' Only direct Employee children of this page node are read, in document order. Each one
          ' goes into the next slot down, whatever the number of nodes.
          lao_Employees = lao_Page.SelectNodes("Employee")
          For Each lao_Employee In lao_Employees
            Dim lf_EmployeeStartY As Single
            Dim lao_LastTextSize As SizeF
            '---- lf_MaxRight = last possible digit for a value ----
            Dim lf_MaxRight As Single
            Dim lf_EmployeeIndexY As Single
            ' Each employee slot is 112.5 units tall from data y 322, so employee 0 is at 322 and
            ' employee 2 at 322 + 225 = 547. The slot's first line holds last name, suffix and
            ' SSAN; the second line, 48 units lower (3 × 16), holds first name, middle initial,
            ' hours and wages.
            lf_EmployeeIndexY = lf_OrgDataY + 322 + (li_employeeIndex * 112.5)

            '---- employees last name ----
            lf_EmployeeStartY = lf_EmployeeIndexY + (0 * 16)
            ' The value is trimmed before it is upper-cased and cut to 20 characters, so stray
            ' spaces in the XML do not use up the limit.
            ls_data = lao_Employee.SelectSingleNode("LastName").InnerText.Trim.ToUpper
            If ls_data.Length > 20 Then
              ls_data = ls_data.Substring(0, 20)
            End If
            lf_X = lf_OrgDataX + 60
            lf_Y = lf_EmployeeStartY
            .DrawString(ls_data, ao_BodyFont, lao_White, lf_X, lf_Y)

            '---- employees suffix ----
            ls_data = lao_Employee.SelectSingleNode("Suffix").InnerText.Trim.ToUpper
            ' The suffix keeps at most four characters. An empty element prints nothing, but the
            ' node must still exist or InnerText throws.
            If ls_data.Length > 4 Then
              ls_data = ls_data.Substring(0, 4)
            End If
            lf_X = lf_OrgDataX + 480
            lf_Y = lf_EmployeeStartY
            .DrawString(ls_data, ao_BodyFont, lao_White, lf_X, lf_Y)

            '---- employees SSAN ----
            ls_data = lao_Employee.SelectSingleNode("SSAN").InnerText
            ' Hyphens become spaces, so the digit groups stay in their character positions with
            ' the string's length unchanged.
            ls_data = ls_data.Replace("-", " ")
            lf_X = lf_OrgDataX + 610
            lf_Y = lf_EmployeeStartY
            .DrawString(ls_data, ao_BodyFont, lao_White, lf_X, lf_Y)

            '---- employees First Name ----
            lf_EmployeeStartY = lf_EmployeeIndexY + (3 * 16)
            ' The first name is limited to 15 characters. The middle name below is cut to its
            ' first letter, so a full middle name in the XML still prints as a single initial.
            ls_data = lao_Employee.SelectSingleNode("FirstName").InnerText.Trim.ToUpper
            If ls_data.Length > 15 Then
              ls_data = ls_data.Substring(0, 15)
            End If
            lf_X = lf_OrgDataX + 60
            lf_Y = lf_EmployeeStartY
            .DrawString(ls_data, ao_BodyFont, lao_White, lf_X, lf_Y)

            '---- employees middle initial ----
            ls_data = lao_Employee.SelectSingleNode("MiddleName").InnerText.Trim.ToUpper
            If ls_data.Length > 1 Then
              ls_data = ls_data.Substring(0, 1)
            End If
            lf_X = lf_OrgDataX + 380
            lf_Y = lf_EmployeeStartY
            .DrawString(ls_data, ao_BodyFont, lao_White, lf_X, lf_Y)

            '---- employees hours ----
            ls_data = lao_Employee.SelectSingleNode("Hours").InnerText
            ' Hours are right-aligned to data x 515 and UI wages to 800, both printed as stored
            ' with no numeric formatting.
            lf_MaxRight = lf_OrgDataX + 515
            lao_LastTextSize = .MeasureString(ls_data, ao_BodyFont)
            lf_X = lf_MaxRight - lao_LastTextSize.Width
            lf_Y = lf_EmployeeStartY
            .DrawString(ls_data, ao_BodyFont, lao_White, lf_X, lf_Y)

            '---- employees UI wages ----
            ls_data = lao_Employee.SelectSingleNode("UIWages").InnerText
            lf_MaxRight = lf_OrgDataX + 800
            lao_LastTextSize = .MeasureString(ls_data, ao_BodyFont)
            lf_X = lf_MaxRight - lao_LastTextSize.Width
            lf_Y = lf_EmployeeStartY
            .DrawString(ls_data, ao_BodyFont, lao_White, lf_X, lf_Y)

            ' The counter advances only after every field of this employee is drawn, so the first
            ' employee uses slot 0.
            li_employeeIndex += 1
          Next

          '---- TOTAL UI GROSS WAGES ----
          ls_data = lao_Page.SelectSingleNode("UIWages").InnerText
          ' The sheet total is read from this page node's own UIWages element, not summed from the
          ' employee rows. lf_Rate holds its right edge, 800, the same edge as the per-employee
          ' wages.
          Dim lf_Rate As Single
          Dim lao_LastTextSize2 As SizeF
          lf_Rate = lf_OrgDataX + 800
          lao_LastTextSize2 = .MeasureString(ls_data, ao_BodyFont)
          lf_X = lf_Rate - lao_LastTextSize2.Width
          lf_Y = lf_OrgDataY + 1003
          .DrawString(ls_data, ao_BodyFont, lao_White, lf_X, lf_Y)

      End Select

    End With
    ' ThickPen is the extra pen on this sheet, and all four drawing objects are disposed once
    ' drawing ends.
    lao_Pen.Dispose()
    lao_DashPen.Dispose()
    lao_ThickPen.Dispose()
    lao_White.Dispose()
  End Sub
#End Region

End Class
