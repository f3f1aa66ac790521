' Prints a state quarterly wage report onto a Graphics surface held by a form-control object.
' Depending on the print option, it draws the preprinted form artwork, the filled-in values from
' an XML document, or both. Print is the entry point: it stores the magnetic-media flag from the
' XML in a shared field and sends page 0, and every page when that flag is set, to PrintPage1,
' page 1 to PrintPage1Reverse, and later pages to PrintPageX. Each page routine works out separate
' form and data origins from the control's offsets, draws labels and rules at fixed coordinates,
' and fills employee rows from the matching PageN node. PrintPage1 depends on the flag that Print
' sets, so Print must run first.
Imports RenbeTix.FormSupport
Imports RenbeTix.Support

Public Class TN_LB0851

  ''' <summary>
  ''' Shared by all calls. Print overwrites it on every call before dispatching, and PrintPage1
  ''' reads it to choose between per-company magnetic-media data and the regular employee listing.
  ''' Calling PrintPage1 directly uses whatever value the previous Print call left, or False if
  ''' Print never ran.
  ''' </summary>
  Private Shared mb_IsMagMedia As Boolean
  
  '**************************************************************************************************
  '  Routine:    Description()
  '''<summary>
  ''' does nothing more than describe this form and returns a FormInfoType object
  '''</summary>
  ''' 
  Public Overloads Shared Function Description() As FormInfoType
    ' A new FormInfoType is built on every call, so a caller can change the returned object
    ' without affecting later calls.
    Dim lo_Info As New FormInfoType
    With lo_Info
      .Government = "Tennessee"
      .Abbreviation = "TN"
      .Agency = ""
      .Number = "LB-0851"
      .Title = "Quarterly Wage Report"
      .Revision = "(REV. 12/98)"
      ' RevisionAlt is copied from Revision, so both fields hold the same revision text.
      .RevisionAlt = .Revision
      .Approval = "XXXXXXXXX"
    End With
    Return lo_Info
  End Function 'Description

  '**************************************************************************************************
  '  Routine:    Print()
  '''<summary>
  ''' called by the Design to print the state specific form on primary data according to layout
  '''</summary>

  '''<revision date="04/28/2005" version="2.2.141">
  ''' Corrected check not generating page 2
  ''' Added processing for attachment page
  '''</revision>

  Public Overloads Shared Sub Print( _
  ByVal ao_Control As FormControlType, _
  ByVal ao_Data As Xml.XmlDocument, _
  ByVal ai_Page As Integer, _
  ByVal ao_BodyFont As System.Drawing.Font)

    ' The IsMagMedia node must exist and hold text that CBool accepts, such as True, False or a
    ' number. A missing node makes InnerText fail, and other text makes the conversion throw.
    mb_IsMagMedia = CBool(ao_Data.SelectSingleNode("//IsMagMedia").InnerText)
    ' Routing: page 0 goes to PrintPage1. When the magnetic-media flag is set, every page index
    ' goes there too, and PrintPage1 then uses the index to pick the Company node. For example,
    ' with the flag set, page 2 prints from Company3.
    If ai_Page = 0 Or mb_IsMagMedia Then
      PrintPage1(ao_Control, ao_Data, ai_Page, ao_BodyFont)
    ElseIf ai_Page = 1 Then
      ' PrintPage1Reverse receives no page index because it reads the fixed //Page2 node.
      PrintPage1Reverse(ao_Control, ao_Data, ao_BodyFont)
    Else
      ' Only reached for pages 2 and up when the flag is off. PrintPageX reads //Page(ai_Page +
      ' 1), so page 2 prints from //Page3.
      PrintPageX(ao_Control, ao_Data, ai_Page, ao_BodyFont)
    End If

  End Sub 'Print

  '**************************************************************************************************
  '  Routine:    PrintPage1()
  '''<summary>
  ''' does the actual printing of the specific form
  '''</summary>

  '''<revision date="04/28/2005" version="2.2.141">
  ''' Corrected check not generating page 2
  ''' Added processing for attachment page
  '''</revision>

  Public Overloads Shared Sub PrintPage1( _
  ByVal ao_Control As FormControlType, _
  ByVal ao_Data As Xml.XmlDocument, _
  ByVal ai_Page As Integer, _
  ByVal ao_BodyFont As System.Drawing.Font)

    ' The form origin is the control's form offset moved 3 left and 15 up. For example, FormOffset
    ' (10, 20) gives lf_foX = 7 and lf_foY = 5. Every preprinted label and rule below is placed
    ' relative to this origin.
    Dim lf_foX As Single = 0 + ao_Control.FormOffset.X - 3
    Dim lf_foY As Single = 0 + ao_Control.FormOffset.Y - 15
    ' The data origin uses DataOffset with the same -3/-15 shift. Filled-in values can therefore
    ' be nudged independently of the artwork, which helps when printing onto preprinted stock.
    Dim lf_doX As Single = 0 + ao_Control.DataOffset.X - 3
    Dim lf_doY As Single = 0 + ao_Control.DataOffset.Y - 15

    Dim li As Integer
    Dim ldt_Date As Date
    Dim li_Group As Integer
    Dim li_GroupCount As Integer
    Dim lc_Company As Xml.XmlNode
    Dim lo_Image As Bitmap
    ' Pens of width 1, 2 and 3 are used for fine rules, box borders and the heavy corner marks.
    ' All three, plus the brush, are disposed at the end of the routine.
    Dim lo_PenFine As New Pen(Color.Black)
    Dim lo_PenBold As New Pen(Color.Black, 2)
    Dim lo_PenLine As New Pen(Color.Black, 3)
    Dim lo_Brush As Brush = New SolidBrush(Color.Black)
    Dim lo_Font As Font
    Dim lo_FontWagesData As Font

    Dim lf_LineHeight As Single
    Dim lc_Employees As Xml.XmlNodeList
    Dim lc_Previous As Xml.XmlNode
    Dim lc_Employee As Xml.XmlNode
    Dim ls_Data As String
    Dim lf_X As Single
    Dim lf_Y As Single
    Dim lo_Frm As frmImages
    Dim lo_Address As cAddress

    '  Calculate the line height
    '-----------------------------------------------------------------------------------------------
    Dim lo_Surface As Graphics = ao_Control.Surface
    ' The line height is 80% of the measured height of one "X" in the body font. For example, a
    ' measured height of 15 gives 12. Multi-line company addresses are stepped by this amount, so
    ' a larger body font spreads them further apart.
    With lo_Surface.MeasureString("X", ao_BodyFont)
      lf_LineHeight = .Height * 0.8
    End With

    '  Print the form characters
    '-----------------------------------------------------------------------------------------------
    With ao_Control
      ' Form artwork is drawn only for FormOnly and FormAndData. For the data-only options lo_Font
      ' stays Nothing, which is why the final Dispose is guarded.
      Select Case .PrintOption
        Case PrintOption.FormOnly, PrintOption.FormAndData

          lo_Font = New Font("Arial", 8.2, FontStyle.Bold)
          lf_X = lf_foX + 170
          lf_Y = lf_foY + 25
          lo_Surface.DrawString("TENNESSEE DEPARTMENT OF LABOR AND WORKFORCE DEVELOPMENT WAGE REPORT", _
                                lo_Font, lo_Brush, lf_X, lf_Y)

          ' Each label font is disposed before the next replaces it, so only one label font is
          ' alive at a time and the last one is released at the end.
          lo_Font.Dispose()
          lo_Font = New Font("Arial", 8.2, FontStyle.Regular)
          lf_X = lf_foX + 195
          lf_Y = lf_foY + 37
          lo_Surface.DrawString("EMPLOYMENT SECURITY DIVISION / BUREAU OF UNEMPLOYMENT INSURANCE", _
                                lo_Font, lo_Brush, lf_X, lf_Y)

          lo_Font.Dispose()
          lo_Font = New Font("Arial", 18, FontStyle.Bold)
          lf_X = lf_foX + 720
          lf_Y = lf_foY + 25
          lo_Surface.DrawString("W", lo_Font, lo_Brush, lf_X, lf_Y)

          '  Identification group
          '-----------------------------------------------------------------------------------------
          lf_X = lf_foX + 90
          lf_Y = lf_foY + 59
          lo_Surface.DrawRectangle(lo_PenFine, lf_X, lf_Y, 730, 50)

          lf_X = lf_foX + 90
          lf_Y = lf_foY + 71
          lo_Surface.DrawLine(lo_PenFine, lf_X, lf_Y, lf_X + 730, lf_Y)

          lf_X = lf_foX + 280
          lf_Y = lf_foY + 59
          lo_Surface.DrawLine(lo_PenFine, lf_X, lf_Y, lf_X, lf_Y + 50)
          lf_X = lf_foX + 372
          lf_Y = lf_foY + 59
          lo_Surface.DrawLine(lo_PenFine, lf_X, lf_Y, lf_X, lf_Y + 50)
          lf_X = lf_foX + 545
          lf_Y = lf_foY + 59
          lo_Surface.DrawLine(lo_PenFine, lf_X, lf_Y, lf_X, lf_Y + 50)
          lf_X = lf_foX + 746
          lf_Y = lf_foY + 59
          lo_Surface.DrawLine(lo_PenFine, lf_X, lf_Y, lf_X, lf_Y + 50)

          lo_Font.Dispose()
          lo_Font = New Font("Arial", 7, FontStyle.Regular)
          lf_X = lf_foX + 122
          lf_Y = lf_foY + 60
          ' Captions sit at y 60, one unit inside the top edge of the box at 59, so they fall in
          ' the caption strip.
          lo_Surface.DrawString("STATE ACCOUNT NUMBER", lo_Font, lo_Brush, lf_X, lf_Y)
          lf_X = lf_foX + 300
          lf_Y = lf_foY + 60
          lo_Surface.DrawString("QTR/YEAR", lo_Font, lo_Brush, lf_X, lf_Y)
          lf_X = lf_foX + 435
          lf_Y = lf_foY + 60
          lo_Surface.DrawString("DATE DUE", lo_Font, lo_Brush, lf_X, lf_Y)
          lf_X = lf_foX + 596
          lf_Y = lf_foY + 60
          lo_Surface.DrawString("FEDERAL ID NUMBER", lo_Font, lo_Brush, lf_X, lf_Y)
          lf_X = lf_foX + 770
          lf_Y = lf_foY + 60
          lo_Surface.DrawString("AREA", lo_Font, lo_Brush, lf_X, lf_Y)

          ' The seal picture comes from a control on an image-holding form. It is copied into a
          ' Bitmap so that the copy can be altered and disposed without touching the form's image.
          lo_Frm = New frmImages
          lo_Image = New Bitmap(lo_Frm.pic_TN_Seal.Image)
          ' White pixels become transparent, so the seal's background does not cover lines drawn
          ' beneath it.
          lo_Image.MakeTransparent(Color.White)
          lf_X = lf_foX + 107
          lf_Y = lf_foY + 121
          ' The seal is scaled to a fixed 59 by 59 area, whatever the size of the source picture.
          lo_Surface.DrawImage(lo_Image, lf_X, lf_Y, 59, 59)
          lo_Image.Dispose()
          lo_Frm.Dispose()

          lf_X = lf_foX + 428
          lf_Y = lf_foY + 154
          ' A vertical stroke from y 154 to 184 at x 428 meets a horizontal stroke at y 184
          ' running from x 388 to 430. Together they form a heavy L-shaped corner mark.
          lo_Surface.DrawLine(lo_PenLine, lf_X, lf_Y, lf_X, lf_Y + 30)
          lf_X = lf_foX + 388
          lf_Y = lf_foY + 184
          lo_Surface.DrawLine(lo_PenLine, lf_X, lf_Y, lf_X + 42, lf_Y)

          lo_Font.Dispose()
          ' Fixed text drawn in an OCR font. It is part of the artwork, so it is printed only with
          ' the form options.
          lo_Font = New Font("RenbeTix OCR", 12, FontStyle.Bold)
          lf_X = lf_foX + 306
          lf_Y = lf_foY + 171
          lo_Surface.DrawString("1100", lo_Font, lo_Brush, lf_X, lf_Y)

          lo_Font.Dispose()
          lo_Font = New Font("Arial", 8, FontStyle.Bold)
          lf_X = lf_foX + 490
          lf_Y = lf_foY + 121
          lo_Surface.DrawString("FOR", lo_Font, lo_Brush, lf_X, lf_Y)
          lf_Y = lf_foY + 135
          lo_Surface.DrawString("OFFICE", lo_Font, lo_Brush, lf_X, lf_Y)
          lf_Y = lf_foY + 149
          lo_Surface.DrawString("USE", lo_Font, lo_Brush, lf_X, lf_Y)
          lf_Y = lf_foY + 163
          lo_Surface.DrawString("ONLY", lo_Font, lo_Brush, lf_X, lf_Y)

          lf_X = lf_foX + 570
          lf_Y = lf_foY + 109
          lo_Surface.DrawRectangle(lo_PenBold, lf_X, lf_Y, 250, 96)

          lf_X = lf_foX + 570
          lf_Y = lf_foY + 121
          lo_Surface.DrawLine(lo_PenBold, lf_X, lf_Y, lf_X + 250, lf_Y)

          lo_Font.Dispose()
          lo_Font = New Font("Arial", 7, FontStyle.Regular)
          lf_X = lf_foX + 690
          lf_Y = lf_foY + 110
          lo_Surface.DrawString("DR", lo_Font, lo_Brush, lf_X, lf_Y)

          lf_X = lf_foX + 498
          lf_Y = lf_foY + 205
          ' Second bold box, 322 by 100, directly under the first. Its caption strip carries TW.
          lo_Surface.DrawRectangle(lo_PenBold, lf_X, lf_Y, 322, 100)

          lf_X = lf_foX + 498
          lf_Y = lf_foY + 217
          lo_Surface.DrawLine(lo_PenBold, lf_X, lf_Y, lf_X + 322, lf_Y)

          lo_Font.Dispose()
          lo_Font = New Font("Arial", 7, FontStyle.Regular)
          lf_X = lf_foX + 649
          lf_Y = lf_foY + 206
          lo_Surface.DrawString("TW", lo_Font, lo_Brush, lf_X, lf_Y)

          '  Employer Identification
          '-----------------------------------------------------------------------------------------
          lo_Font.Dispose()
          lo_Font = New Font("Arial", 9, FontStyle.Bold)
          lf_X = lf_foX + 95
          lf_Y = lf_foY + 200
          lo_Surface.DrawString("EMPLOYER NAME", lo_Font, lo_Brush, lf_X, lf_Y)

          ' Short bold strokes at x 90 and 468–482 form bracket corners (tops around y 213–224,
          ' bottoms around 237–248). They frame the area where the employer name and address are
          ' printed.
          lf_X = lf_foX + 90
          lf_Y = lf_foY + 214
          lo_Surface.DrawLine(lo_PenBold, lf_X, lf_Y, lf_X + 15, lf_Y)

          lf_X = lf_foX + 90
          lf_Y = lf_foY + 213
          lo_Surface.DrawLine(lo_PenBold, lf_X, lf_Y, lf_X, lf_Y + 10)

          lf_X = lf_foX + 90
          lf_Y = lf_foY + 237
          lo_Surface.DrawLine(lo_PenBold, lf_X, lf_Y, lf_X, lf_Y + 11)

          lf_X = lf_foX + 90
          lf_Y = lf_foY + 247
          lo_Surface.DrawLine(lo_PenBold, lf_X, lf_Y, lf_X + 15, lf_Y)

          lf_X = lf_foX + 468
          lf_Y = lf_foY + 214
          lo_Surface.DrawLine(lo_PenBold, lf_X, lf_Y, lf_X + 15, lf_Y)

          lf_X = lf_foX + 482
          lf_Y = lf_foY + 213
          lo_Surface.DrawLine(lo_PenBold, lf_X, lf_Y, lf_X, lf_Y + 11)
          lf_X = lf_foX + 482
          lf_Y = lf_foY + 237
          lo_Surface.DrawLine(lo_PenBold, lf_X, lf_Y, lf_X, lf_Y + 11)

          lf_X = lf_foX + 468
          lf_Y = lf_foY + 247
          lo_Surface.DrawLine(lo_PenBold, lf_X, lf_Y, lf_X + 15, lf_Y)

          '  Employer Signature
          '-----------------------------------------------------------------------------------------
          lo_Font.Dispose()
          lo_Font = New Font("Arial", 11.8, FontStyle.Bold)
          lf_X = lf_foX + 80
          lf_Y = lf_foY + 488
          ' Signature block. Each caption is followed by a fine line to write on. The data pass
          ' later prints the signatory title and telephone onto the Title and Phone lines.
          lo_Surface.DrawString("PLEASE SUBMIT ORIGINALS ONLY (NO PHOTOCOPIES)", lo_Font, lo_Brush, lf_X, lf_Y)

          lo_Font.Dispose()
          lo_Font = New Font("Arial", 8, FontStyle.Regular)
          lf_X = lf_foX + 80
          lf_Y = lf_foY + 513
          lo_Surface.DrawString("I certify that the information on this report is true and correct.", lo_Font, lo_Brush, lf_X, lf_Y)

          lo_Font.Dispose()
          lo_Font = New Font("Arial", 8.2, FontStyle.Regular)
          lf_X = lf_foX + 80
          lf_Y = lf_foY + 541
          lo_Surface.DrawString("Signature", lo_Font, lo_Brush, lf_X, lf_Y)
          lf_X = lf_foX + 140
          lf_Y = lf_foY + 554
          lo_Surface.DrawLine(lo_PenFine, lf_X, lf_Y, lf_X + 320, lf_Y)

          lf_X = lf_foX + 80
          lf_Y = lf_foY + 564
          lo_Surface.DrawString("Title", lo_Font, lo_Brush, lf_X, lf_Y)
          lf_X = lf_foX + 115
          lf_Y = lf_foY + 576
          lo_Surface.DrawLine(lo_PenFine, lf_X, lf_Y, lf_X + 345, lf_Y)

          lf_X = lf_foX + 80
          lf_Y = lf_foY + 590
          lo_Surface.DrawString("Date", lo_Font, lo_Brush, lf_X, lf_Y)
          lf_X = lf_foX + 115
          lf_Y = lf_foY + 602
          lo_Surface.DrawLine(lo_PenFine, lf_X, lf_Y, lf_X + 120, lf_Y)
          lf_X = lf_foX + 235
          lf_Y = lf_foY + 590
          lo_Surface.DrawString("Phone #", lo_Font, lo_Brush, lf_X, lf_Y)
          lf_X = lf_foX + 285
          lf_Y = lf_foY + 602
          lo_Surface.DrawLine(lo_PenFine, lf_X, lf_Y, lf_X + 170, lf_Y)

          '  Column headings
          '-----------------------------------------------------------------------------------------
          lo_Font.Dispose()
          lo_Font = New Font("Arial", 8, FontStyle.Bold)
          ' The TOTAL WAGES heading and its DOLLARS/CENTS captions sit above the area where the
          ' grand total wages value is printed at data y 555.
          lf_X = lf_foX + 648
          lf_Y = lf_foY + 495
          lo_Surface.DrawString("TOTAL WAGES", lo_Font, lo_Brush, lf_X, lf_Y)
          lo_Font.Dispose()
          lo_Font = New Font("Arial", 7.5, FontStyle.Regular)
          lf_X = lf_foX + 582
          lf_Y = lf_foY + 510
          lo_Surface.DrawString("DOLLARS", lo_Font, lo_Brush, lf_X, lf_Y)
          lf_X = lf_foX + 750
          lf_Y = lf_foY + 510
          lo_Surface.DrawString("CENTS", lo_Font, lo_Brush, lf_X, lf_Y)

          lo_Font.Dispose()
          lo_Font = New Font("Arial", 8, FontStyle.Bold)
          lf_X = lf_foX + 66
          lf_Y = lf_foY + 612
          ' Employee column headings. The x positions of SSN, FI, MI, LAST NAME and wages line up
          ' with the data columns at 50, 275, 330, 380 and 555 when the form and data offsets are
          ' equal.
          lo_Surface.DrawString("SOCIAL SECURITY NUMBER", lo_Font, lo_Brush, lf_X, lf_Y)
          lf_X = lf_foX + 280
          lf_Y = lf_foY + 612
          lo_Surface.DrawString("FI", lo_Font, lo_Brush, lf_X, lf_Y)
          lf_X = lf_foX + 328
          lf_Y = lf_foY + 612
          lo_Surface.DrawString("MI", lo_Font, lo_Brush, lf_X, lf_Y)
          lf_X = lf_foX + 410
          lf_Y = lf_foY + 612
          lo_Surface.DrawString("LAST NAME", lo_Font, lo_Brush, lf_X, lf_Y)

          lf_X = lf_foX + 616
          lf_Y = lf_foY + 601
          lo_Surface.DrawString("TOTAL WAGES PAID THIS QTR", lo_Font, lo_Brush, lf_X, lf_Y)
          lo_Font.Dispose()
          lo_Font = New Font("Arial", 7.5, FontStyle.Regular)
          lf_X = lf_foX + 608
          lf_Y = lf_foY + 613
          lo_Surface.DrawString("DOLLARS", lo_Font, lo_Brush, lf_X, lf_Y)
          lf_X = lf_foX + 750
          lf_Y = lf_foY + 613
          lo_Surface.DrawString("CENTS", lo_Font, lo_Brush, lf_X, lf_Y)

          '  Column totals
          '-----------------------------------------------------------------------------------------

          lo_Font.Dispose()
          ' Totals captions near the foot of the page. The matching data values are printed at
          ' data y 1023, below these captions.
          lo_Font = New Font("Arial", 7.2, FontStyle.Regular)
          lf_X = lf_foX + 97
          lf_Y = lf_foY + 973
          lo_Surface.DrawString("TOTAL WAGE ITEMS THIS REPORT", lo_Font, lo_Brush, lf_X, lf_Y)
          lf_X = lf_foX + 315
          lf_Y = lf_foY + 968
          lo_Surface.DrawString("FILED ON MAGNETIC MEDIA", lo_Font, lo_Brush, lf_X, lf_Y)
          lf_X = lf_foX + 317
          lf_Y = lf_foY + 980
          lo_Surface.DrawString("(MARK APPROPRIATE BOX)", lo_Font, lo_Brush, lf_X, lf_Y)

          lf_X = lf_foX + 596
          lf_Y = lf_foY + 973
          lo_Surface.DrawString("TOTAL WAGES THIS PAGE", lo_Font, lo_Brush, lf_X, lf_Y)

          lf_X = lf_foX + 328
          lf_Y = lf_foY + 1060
          ' The DISKETTE and TAPE captions belong to the magnetic-media box. In magnetic-media
          ' mode an X is drawn near them.
          lo_Surface.DrawString("DISKETTE", lo_Font, lo_Brush, lf_X, lf_Y)
          lf_X = lf_foX + 398
          lf_Y = lf_foY + 1060
          lo_Surface.DrawString("TAPE", lo_Font, lo_Brush, lf_X, lf_Y)

          lo_Font.Dispose()
          lo_Font = New Font("Arial", 6.5, FontStyle.Bold)
          lf_X = lf_foX + 26
          lf_Y = lf_foY + 1065
          ' Footer identifiers are drawn as fixed text and are not taken from Description.
          lo_Surface.DrawString("LB-0851 (REV.12/98)", lo_Font, lo_Brush, lf_X, lf_Y)
          lf_X = lf_foX + 770
          lf_Y = lf_foY + 1065
          lo_Surface.DrawString("RDA 2438", lo_Font, lo_Brush, lf_X, lf_Y)

      End Select

      '  Identification - Company, Quarter, SAN, Due Date, FEIN
      '-----------------------------------------------------------------------------------------
      Select Case .PrintOption
        ' Identification values print only for DataWithLabel and FormAndData. DataOnly skips this
        ' block and goes straight to the wages section.
        Case PrintOption.DataWithLabel, PrintOption.FormAndData
          If mb_IsMagMedia Then
            ' In magnetic-media mode, nothing is printed in this section unless MagMediaValid
            ' converts to True. The node must exist for the conversion to run.
            If CBool(ao_Data.SelectSingleNode("//MagMediaValid").InnerText) Then
              ' The company node is chosen by page: page 0 reads Company1, page 1 reads Company2,
              ' and so on. The Name, Address, City, State, PostalCode, StateAccountNumber and FEIN
              ' child nodes must all exist.
              lc_Company = ao_Data.SelectSingleNode("//Company" + CStr(ai_Page + 1))
              lf_X = lf_doX + 105
              lf_Y = lf_doY + 223
              ls_Data = lc_Company.SelectSingleNode("Name").InnerText.ToUpper
              lo_Surface.DrawString(ls_Data, ao_BodyFont, lo_Brush, lf_X, lf_Y)
              ' Name, address and city line are stacked one line height apart starting at data y
              ' 223. For example, a line height of 12 puts them at 223, 235 and 247.
              lf_Y += lf_LineHeight
              ls_Data = lc_Company.SelectSingleNode("Address").InnerText.ToUpper
              lo_Surface.DrawString(ls_Data, ao_BodyFont, lo_Brush, lf_X, lf_Y)
              lf_Y += lf_LineHeight
              ' City is trimmed before State and PostalCode are appended with single spaces. This
              ' keeps trailing blanks in the city text from widening the gap.
              ls_Data = lc_Company.SelectSingleNode("City").InnerText.ToUpper.Trim
              ls_Data += " " + lc_Company.SelectSingleNode("State").InnerText.ToUpper
              ls_Data += " " + lc_Company.SelectSingleNode("PostalCode").InnerText.ToUpper
              lo_Surface.DrawString(ls_Data, ao_BodyFont, lo_Brush, lf_X, lf_Y)

              lf_X = lf_doX + 140
              ' All four identification values share data y 85, which places them in the
              ' identification box cells under their captions.
              lf_Y = lf_doY + 85
              ls_Data = lc_Company.SelectSingleNode("StateAccountNumber").InnerText.ToUpper
              lo_Surface.DrawString(ls_Data, ao_BodyFont, lo_Brush, lf_X, lf_Y)
              lf_X = lf_doX + 305
              lf_Y = lf_doY + 85
              ls_Data = ao_Data.SelectSingleNode("//ReportPeriod/Quarter").InnerText.ToUpper
              ' Quarter and year are joined with a hyphen, giving quarter text, "-", then year
              ' text, with no zero padding added.
              ls_Data += "-" + ao_Data.SelectSingleNode("//ReportPeriod/Year").InnerText.ToUpper
              lo_Surface.DrawString(ls_Data, ao_BodyFont, lo_Brush, lf_X, lf_Y)
              lf_X = lf_doX + 420
              lf_Y = lf_doY + 85
              ' The due date is parsed with CDate and reformatted as MM-dd-yyyy. Text that CDate
              ' cannot read as a date makes it throw.
              ldt_Date = CDate(ao_Data.SelectSingleNode("//ReportPeriod/DueDate").InnerText)
              ls_Data = Format(ldt_Date, "MM-dd-yyyy")
              lo_Surface.DrawString(ls_Data, ao_BodyFont, lo_Brush, lf_X, lf_Y)
              lf_X = lf_doX + 600
              lf_Y = lf_doY + 85
              ls_Data = lc_Company.SelectSingleNode("FEIN").InnerText.ToUpper
              lo_Surface.DrawString(ls_Data, ao_BodyFont, lo_Brush, lf_X, lf_Y)

            End If
          Else
            lf_X = lf_doX + 105
            lf_Y = lf_doY + 223
            ' Regular mode takes identification from CompanyIdentification instead of a per-page
            ' Company node. The name prints at the same spot as in magnetic-media mode.
            ls_Data = ao_Data.SelectSingleNode("//CompanyIdentification/Company").InnerText.ToUpper
            lo_Surface.DrawString(ls_Data, ao_BodyFont, lo_Brush, lf_X, lf_Y)
            ' The address parts are handed to cAddress, and each entry of its Lines array is
            ' drawn. The layout of those lines is left to that class.
            lo_Address = New cAddress
            lo_Address.Street1 = ao_Data.SelectSingleNode("//CompanyIdentification/Street1").InnerText.ToUpper
            lo_Address.Street2 = ao_Data.SelectSingleNode("//CompanyIdentification/Street2").InnerText.ToUpper
            lo_Address.City = ao_Data.SelectSingleNode("//CompanyIdentification/City").InnerText.ToUpper
            lo_Address.State = ao_Data.SelectSingleNode("//CompanyIdentification/State").InnerText.ToUpper
            lo_Address.PostalCode = ao_Data.SelectSingleNode("//CompanyIdentification/PostalCode").InnerText.ToUpper
            For li = 0 To lo_Address.Lines.GetUpperBound(0)
              lf_X = lf_doX + 105
              lf_Y = lf_doY + 260 + (li * lf_LineHeight)
              lo_Surface.DrawString(lo_Address.Lines(li), ao_BodyFont, lo_Brush, lf_X, lf_Y)
            Next li

            lf_X = lf_doX + 140
            lf_Y = lf_doY + 85
            ' Regular mode prints the StateAccountUI node, while magnetic-media mode prints
            ' StateAccountNumber from the Company node.
            ls_Data = ao_Data.SelectSingleNode("//CompanyIdentification/StateAccountUI").InnerText.ToUpper
            lo_Surface.DrawString(ls_Data, ao_BodyFont, lo_Brush, lf_X, lf_Y)
            lf_X = lf_doX + 305
            lf_Y = lf_doY + 85
            ls_Data = ao_Data.SelectSingleNode("//ReportPeriod/Quarter").InnerText.ToUpper
            ls_Data += "-" + ao_Data.SelectSingleNode("//ReportPeriod/Year").InnerText.ToUpper
            lo_Surface.DrawString(ls_Data, ao_BodyFont, lo_Brush, lf_X, lf_Y)
            lf_X = lf_doX + 420
            lf_Y = lf_doY + 85
            ldt_Date = CDate(ao_Data.SelectSingleNode("//ReportPeriod/DueDate").InnerText)
            ls_Data = Format(ldt_Date, "MM-dd-yyyy")
            lo_Surface.DrawString(ls_Data, ao_BodyFont, lo_Brush, lf_X, lf_Y)
            lf_X = lf_doX + 600
            lf_Y = lf_doY + 85
            ' Unlike the other identification values, the FEIN is printed as stored, without
            ' upper-casing.
            ls_Data = ao_Data.SelectSingleNode("//CompanyIdentification/FEIN").InnerText
            lo_Surface.DrawString(ls_Data, ao_BodyFont, lo_Brush, lf_X, lf_Y)

          End If

      End Select

      '  Wages and State Report Costs
      '-----------------------------------------------------------------------------------------
      Select Case .PrintOption
        ' This section runs for every option except FormOnly, so DataOnly still prints wages and
        ' employees even though it skipped identification.
        Case PrintOption.DataOnly, PrintOption.DataWithLabel, PrintOption.FormAndData
          lo_FontWagesData = New Font("Courier New", 12, FontStyle.Bold)

          If mb_IsMagMedia Then
            If CBool(ao_Data.SelectSingleNode("//MagMediaValid").InnerText) Then
              lc_Company = ao_Data.SelectSingleNode("//Company" + CStr(ai_Page + 1))
              ' In magnetic-media mode, the company's TotalWages is printed at data (510, 555),
              ' the same place regular mode puts the grand total wages.
              ls_Data = lc_Company.SelectSingleNode("TotalWages").InnerText.ToUpper
              lf_X = lf_doX + 510
              lf_Y = lf_doY + 555
              lo_Surface.DrawString(ls_Data, ao_BodyFont, lo_Brush, lf_X, lf_Y)
              lf_X = lf_doX + 346
              lf_Y = lf_doY + 1023
              ' Marks the magnetic-media box with an X at data x 346. With equal offsets this lies
              ' between the DISKETTE caption at 328 and TAPE at 398.
              lo_Surface.DrawString("X", ao_BodyFont, lo_Brush, lf_X, lf_Y)
            End If
          Else
            ' Signatory title and telephone print only in regular mode, on the Title line (form y
            ' 576) and the Phone # line (form y 602).
            ls_Data = ao_Data.SelectSingleNode("//Signatory/Title").InnerText
            lf_X = lf_doX + 130
            lf_Y = lf_doY + 558
            lo_Surface.DrawString(ls_Data, ao_BodyFont, lo_Brush, lf_X, lf_Y)
            ls_Data = ao_Data.SelectSingleNode("//Signatory/Telephone").InnerText
            lf_X = lf_doX + 290
            lf_Y = lf_doY + 585
            lo_Surface.DrawString(ls_Data, ao_BodyFont, lo_Brush, lf_X, lf_Y)
            '  Organization Grand total wages
            '---------------------------------------------------------------------------------------
            ls_Data = ao_Data.SelectSingleNode("//GrandTotals/UIWages").InnerText
            ' The grand total wages text is printed as stored; no currency formatting is applied.
            lf_X = lf_doX + 510
            lf_Y = lf_doY + 555
            lo_Surface.DrawString(ls_Data, ao_BodyFont, lo_Brush, lf_X, lf_Y)

            '  Employee Grand Total
            '---------------------------------------------------------------------------------------
            lc_Previous = ao_Data.SelectSingleNode("//Page1")
            ' Page 1 rows come from the //Page1 node. Unlike the continuation routines, its
            ' existence is not checked first, so the node must be present in regular mode.
            li_Group = 0
            li_GroupCount = 0
            lc_Employees = lc_Previous.SelectNodes("Employee")
            ' The first employee row is at data y 660, just below the column headings at form y
            ' 612 when the offsets match.
            lf_Y = lf_doY + 660
            For Each lc_Employee In lc_Employees
              ' Dashes are removed from the SSAN, so a grouped number prints as one unbroken run
              ' of digits.
              ls_Data = lc_Employee.SelectSingleNode("SSAN").InnerText.Replace("-", "")
              lf_X = lf_doX + 50
              lo_Surface.DrawString(ls_Data, ao_BodyFont, lo_Brush, lf_X, lf_Y)
              ls_Data = lc_Employee.SelectSingleNode("FirstName").InnerText.ToUpper
              ' Only the first letter of the first name is printed. Empty names are skipped
              ' because Substring(0, 1) would throw on an empty string.
              If ls_Data.Length > 0 Then
                ls_Data = ls_Data.Substring(0, 1)
                lf_X = lf_doX + 275
                lo_Surface.DrawString(ls_Data, ao_BodyFont, lo_Brush, lf_X, lf_Y)
              End If
              ls_Data = lc_Employee.SelectSingleNode("MiddleName").InnerText.ToUpper
              If ls_Data.Length > 0 Then
                ls_Data = ls_Data.Substring(0, 1)
                lf_X = lf_doX + 330
                lo_Surface.DrawString(ls_Data, ao_BodyFont, lo_Brush, lf_X, lf_Y)
              End If
              ' The last name is printed in full and upper-cased.
              ls_Data = lc_Employee.SelectSingleNode("LastName").InnerText.ToUpper
              lf_X = lf_doX + 380
              lo_Surface.DrawString(ls_Data, ao_BodyFont, lo_Brush, lf_X, lf_Y)
              ' The wage amount is printed exactly as stored, so any decimal or thousands
              ' formatting must already be in the data.
              ls_Data = lc_Employee.SelectSingleNode("UIWages").InnerText
              lf_X = lf_doX + 555
              lo_Surface.DrawString(ls_Data, ao_BodyFont, lo_Brush, lf_X, lf_Y)
              li_GroupCount += 1
              ' Rows are 30 apart, with an extra 10 after every third row. Starting at 660, rows
              ' fall at 660, 690, 720, then 760, 790, 820, then 860.
              lf_Y += 30
              li_Group += 1
              If li_Group >= 3 Then
                li_Group = 0
                lf_Y += 10
              End If
            Next

            '  Page Totals
            '---------------------------------------------------------------------------------------
            ls_Data = lc_Previous.SelectSingleNode("UIWages").InnerText
            ' The page total is read from Page1's own UIWages node rather than summed from the
            ' rows drawn above, so the data must supply it.
            lf_X = lf_doX + 535
            ' Both positions use the data offset, so the total moves with the other data.
            lf_Y = lf_doY + 1023
            lo_Surface.DrawString(ls_Data, ao_BodyFont, lo_Brush, lf_X, lf_Y)

            ' The employee count comes from GrandTotals, so it covers the whole report, not just
            ' the rows on this page.
            ls_Data = ao_Data.SelectSingleNode("//GrandTotals/EmployeeCount").InnerText
            lf_X = lf_doX + 130
            lf_Y = lf_doY + 1023
            lo_Surface.DrawString(ls_Data, ao_BodyFont, lo_Brush, lf_X, lf_Y)
          End If
      End Select

    End With

    ' Drawing objects created here are disposed. The body font belongs to the caller and is left
    ' alone.
    lo_PenFine.Dispose()
    lo_PenBold.Dispose()
    lo_PenLine.Dispose()
    lo_Brush.Dispose()
    ' lo_Font is Nothing when no artwork was drawn, and lo_FontWagesData is Nothing under
    ' FormOnly. Both disposals are therefore guarded.
    If lo_Font IsNot Nothing Then lo_Font.Dispose()
    If lo_FontWagesData IsNot Nothing Then lo_FontWagesData.Dispose()

    ' Only the local reference is cleared. The Graphics object is not disposed here and stays with
    ' ao_Control.
    lo_Surface = Nothing

  End Sub 'PrintPage1

  '**************************************************************************************************
  '  Routine:    PrintPage1Reverse()
  '''<summary>
  ''' does the actual printing of the specific form
  '''</summary>

  Public Overloads Shared Sub PrintPage1Reverse( _
  ByVal ao_Control As FormControlType, _
  ByVal ao_Data As Xml.XmlDocument, _
  ByVal ao_BodyFont As System.Drawing.Font)

    ' Same -3/-15 origin shift as PrintPage1, so the continuation page aligns with page 1 for the
    ' same control offsets.
    Dim lf_foX As Single = 0 + ao_Control.FormOffset.X - 3
    Dim lf_foY As Single = 0 + ao_Control.FormOffset.Y - 15
    Dim lf_doX As Single = 0 + ao_Control.DataOffset.X - 3
    Dim lf_doY As Single = 0 + ao_Control.DataOffset.Y - 15

    Dim li_Group As Integer
    Dim li_GroupCount As Integer
    Dim lo_PenFine As New Pen(Color.Black)
    Dim lo_PenLine As New Pen(Color.Black, 3)
    Dim lo_Brush As Brush = New SolidBrush(Color.Black)
    Dim lo_Font As Font
    Dim lo_FontWagesData As Font

    Dim lc_Employees As Xml.XmlNodeList
    Dim lc_Previous As Xml.XmlNode
    Dim lc_Employee As Xml.XmlNode
    Dim ls_Data As String
    Dim lf_X As Single
    Dim lf_Y As Single
    Dim lo_Surface As Graphics = ao_Control.Surface

    '  Print the form characters
    '-----------------------------------------------------------------------------------------------
    With ao_Control
      ' Artwork for the second page: a title, an L-shaped corner mark, a two-cell quarter/account
      ' box, column headings and the page-total caption.
      Select Case .PrintOption
        Case PrintOption.FormOnly, PrintOption.FormAndData

          lo_Font = New Font("Arial", 8, FontStyle.Bold)
          lf_X = lf_foX + 180
          lf_Y = lf_foY + 25
          lo_Surface.DrawString("TENNESSEE DEPARTMENT OF LABOR AND WORKFORCE DEVELOPMENT WAGE REPORT CONTINUANCE", _
                                lo_Font, lo_Brush, lf_X, lf_Y)

          lf_X = lf_foX + 55
          lf_Y = lf_foY + 37
          ' Two heavy strokes from (55, 37) run 40 right and 30 down, forming a top-left corner
          ' mark.
          lo_Surface.DrawLine(lo_PenLine, lf_X, lf_Y, lf_X + 40, lf_Y)
          lf_X = lf_foX + 55
          lf_Y = lf_foY + 37
          lo_Surface.DrawLine(lo_PenLine, lf_X, lf_Y, lf_X, lf_Y + 30)

          lf_X = lf_foX + 460
          lf_Y = lf_foY + 48
          ' Box 303 by 50 with a caption strip 12 down, split at x 589 into a quarter/year cell
          ' and an account-number cell.
          lo_Surface.DrawRectangle(lo_PenFine, lf_X, lf_Y, 303, 50)

          lf_X = lf_foX + 460
          lf_Y = lf_foY + 60
          lo_Surface.DrawLine(lo_PenFine, lf_X, lf_Y, lf_X + 303, lf_Y)
          lf_X = lf_foX + 589
          lf_Y = lf_foY + 48
          lo_Surface.DrawLine(lo_PenFine, lf_X, lf_Y, lf_X, lf_Y + 50)

          lo_Font.Dispose()
          lo_Font = New Font("Arial", 7, FontStyle.Regular)
          lf_X = lf_foX + 500
          lf_Y = lf_foY + 49
          ' The cell order is reversed from page 1: quarter/year is on the left here and the
          ' account number on the right.
          lo_Surface.DrawString("QTR/YEAR", lo_Font, lo_Brush, lf_X, lf_Y)
          lf_X = lf_foX + 612
          lf_Y = lf_foY + 49
          lo_Surface.DrawString("STATE ACCOUNT NUMBER", lo_Font, lo_Brush, lf_X, lf_Y)

          lo_Font.Dispose()
          lo_Font = New Font("Arial", 7.7, FontStyle.Bold)
          ' Column headings keep page 1's x positions but sit at y 111 instead of 612, so the same
          ' data columns fit under them.
          lf_X = lf_foX + 66
          lf_Y = lf_foY + 111
          lo_Surface.DrawString("SOCIAL SECURITY NUMBER", lo_Font, lo_Brush, lf_X, lf_Y)
          lf_X = lf_foX + 280
          lf_Y = lf_foY + 111
          lo_Surface.DrawString("FI", lo_Font, lo_Brush, lf_X, lf_Y)
          lf_X = lf_foX + 328
          lf_Y = lf_foY + 111
          lo_Surface.DrawString("MI", lo_Font, lo_Brush, lf_X, lf_Y)
          lf_X = lf_foX + 410
          lf_Y = lf_foY + 111
          lo_Surface.DrawString("LAST NAME", lo_Font, lo_Brush, lf_X, lf_Y)

          lf_X = lf_foX + 616
          lf_Y = lf_foY + 100
          lo_Surface.DrawString("TOTAL WAGES PAID THIS QTR", lo_Font, lo_Brush, lf_X, lf_Y)
          lo_Font.Dispose()
          lo_Font = New Font("Arial", 7.5, FontStyle.Regular)
          lf_X = lf_foX + 608
          lf_Y = lf_foY + 112
          lo_Surface.DrawString("DOLLARS", lo_Font, lo_Brush, lf_X, lf_Y)
          lf_X = lf_foX + 750
          lf_Y = lf_foY + 112
          lo_Surface.DrawString("CENTS", lo_Font, lo_Brush, lf_X, lf_Y)

          lo_Font.Dispose()
          lo_Font = New Font("Arial", 7.7, FontStyle.Bold)
          ' This caption heads the page total printed at data y 1030.
          lf_X = lf_foX + 590
          lf_Y = lf_foY + 990
          lo_Surface.DrawString("TOTAL WAGES THIS PAGE", lo_Font, lo_Brush, lf_X, lf_Y)

      End Select

      '  Identification - Company, Quarter, SAN, Due Date, FEIN
      '-----------------------------------------------------------------------------------------
      Select Case .PrintOption
        ' No magnetic-media branch here. The quarter and account number always come from
        ' ReportPeriod and CompanyIdentification, and these nodes must exist.
        Case PrintOption.DataWithLabel, PrintOption.FormAndData
            lf_X = lf_doX + 500
            ' Both values sit at data y 73, inside the two-cell box, whose caption strip ends at
            ' form y 60.
            lf_Y = lf_doY + 73
            ls_Data = ao_Data.SelectSingleNode("//ReportPeriod/Quarter").InnerText.ToUpper
            ls_Data += "-" + ao_Data.SelectSingleNode("//ReportPeriod/Year").InnerText.ToUpper
            lo_Surface.DrawString(ls_Data, ao_BodyFont, lo_Brush, lf_X, lf_Y)
            lf_X = lf_doX + 635
            lf_Y = lf_doY + 73
            ls_Data = ao_Data.SelectSingleNode("//CompanyIdentification/StateAccountUI").InnerText.ToUpper
            lo_Surface.DrawString(ls_Data, ao_BodyFont, lo_Brush, lf_X, lf_Y)
      End Select

      '  Wages and State Report Costs
      '-----------------------------------------------------------------------------------------
      Select Case .PrintOption
        ' Runs for every option except FormOnly, including DataOnly.
        Case PrintOption.DataOnly, PrintOption.DataWithLabel, PrintOption.FormAndData
          lo_FontWagesData = New Font("Courier New", 12, FontStyle.Bold)

            ' When //Page2 is absent, no rows and no page total are drawn. The artwork and
            ' identification above still print, giving a blank continuation sheet.
            If Not IsNothing(ao_Data.SelectSingleNode("//Page2")) Then
              lc_Previous = ao_Data.SelectSingleNode("//Page2")
              li_Group = 0
              li_GroupCount = 0
              lc_Employees = lc_Previous.SelectNodes("Employee")
              ' Rows start at data y 155, below the headings at 111, and use the same 30-unit step
              ' with an extra 10 after each group of three as page 1.
              lf_Y = lf_doY + 155
              For Each lc_Employee In lc_Employees
                ls_Data = lc_Employee.SelectSingleNode("SSAN").InnerText.Replace("-", "")
                lf_X = lf_doX + 50
                lo_Surface.DrawString(ls_Data, ao_BodyFont, lo_Brush, lf_X, lf_Y)
                ls_Data = lc_Employee.SelectSingleNode("FirstName").InnerText.ToUpper
                If ls_Data.Length > 0 Then
                  ls_Data = ls_Data.Substring(0, 1)
                  lf_X = lf_doX + 275
                  lo_Surface.DrawString(ls_Data, ao_BodyFont, lo_Brush, lf_X, lf_Y)
                End If
                ls_Data = lc_Employee.SelectSingleNode("MiddleName").InnerText.ToUpper
                If ls_Data.Length > 0 Then
                  ls_Data = ls_Data.Substring(0, 1)
                  lf_X = lf_doX + 330
                  lo_Surface.DrawString(ls_Data, ao_BodyFont, lo_Brush, lf_X, lf_Y)
                End If
                ls_Data = lc_Employee.SelectSingleNode("LastName").InnerText.ToUpper
                lf_X = lf_doX + 380
                lo_Surface.DrawString(ls_Data, ao_BodyFont, lo_Brush, lf_X, lf_Y)
                ls_Data = lc_Employee.SelectSingleNode("UIWages").InnerText
                lf_X = lf_doX + 555
                lo_Surface.DrawString(ls_Data, ao_BodyFont, lo_Brush, lf_X, lf_Y)
                li_GroupCount += 1
                lf_Y += 30
                li_Group += 1
                If li_Group >= 3 Then
                  li_Group = 0
                  lf_Y += 10
                End If
              Next

              '  Page Totals
              '---------------------------------------------------------------------------------------
              ls_Data = lc_Previous.SelectSingleNode("UIWages").InnerText
              ' The page total comes from Page2's own UIWages node and prints at data y 1030,
              ' seven units lower than page 1's 1023.
              lf_X = lf_doX + 535
              lf_Y = lf_doY + 1030
              lo_Surface.DrawString(ls_Data, ao_BodyFont, lo_Brush, lf_X, lf_Y)
            End If

      End Select

    End With

    ' No bold pen is created on this page, so only the fine and heavy pens and the brush are
    ' released.
    lo_PenFine.Dispose()
    lo_PenLine.Dispose()
    lo_Brush.Dispose()
    ' Guarded for the same reason as in PrintPage1: lo_Font stays Nothing when the artwork was
    ' skipped.
    If lo_Font IsNot Nothing Then lo_Font.Dispose()
    If lo_FontWagesData IsNot Nothing Then lo_FontWagesData.Dispose()

    lo_Surface = Nothing

  End Sub 'PrintPage1Reverse

  '**************************************************************************************************
  '  Routine:    PrintPageX()
  '''<summary>
  ''' print overflow or attachment page
  '''</summary>
  Public Overloads Shared Sub PrintPageX( _
  ByVal ao_Control As FormControlType, _
  ByVal ao_Data As Xml.XmlDocument, _
  ByVal ai_Page As Integer, _
  ByVal ao_BodyFont As System.Drawing.Font)

    ' Same origin shift as the other pages, keeping offsets consistent across all pages of a
    ' report.
    Dim lf_foX As Single = 0 + ao_Control.FormOffset.X - 3
    Dim lf_foY As Single = 0 + ao_Control.FormOffset.Y - 15
    Dim lf_doX As Single = 0 + ao_Control.DataOffset.X - 3
    Dim lf_doY As Single = 0 + ao_Control.DataOffset.Y - 15

    Dim li_Group As Integer
    Dim li_GroupCount As Integer
    Dim lo_PenFine As New Pen(Color.Black)
    Dim lo_PenLine As New Pen(Color.Black, 3)
    Dim lo_Brush As Brush = New SolidBrush(Color.Black)
    Dim lo_Font As Font
    Dim lo_FontWagesData As Font

    Dim lc_Employees As Xml.XmlNodeList
    Dim lc_Previous As Xml.XmlNode
    Dim lc_Employee As Xml.XmlNode
    Dim ls_Data As String
    Dim lf_X As Single
    Dim lf_Y As Single
    Dim lo_Surface As Graphics = ao_Control.Surface

    '  Print the form characters
    '-----------------------------------------------------------------------------------------------
    With ao_Control
      Select Case .PrintOption
        Case PrintOption.FormOnly, PrintOption.FormAndData

          ' Same layout as the second page except for the title wording, the extra OCR text and
          ' the footer identifiers.
          lo_Font = New Font("Arial", 8, FontStyle.Bold)
          lf_X = lf_foX + 180
          lf_Y = lf_foY + 25
          lo_Surface.DrawString("TENNESSEE DEPARTMENT OF LABOR AND WORKFORCE DEVELOPMENT WAGE REPORT (CONTINUATION FORM)", _
                                lo_Font, lo_Brush, lf_X, lf_Y)

          lf_X = lf_foX + 55
          lf_Y = lf_foY + 37
          lo_Surface.DrawLine(lo_PenLine, lf_X, lf_Y, lf_X + 40, lf_Y)
          lf_X = lf_foX + 55
          lf_Y = lf_foY + 37
          lo_Surface.DrawLine(lo_PenLine, lf_X, lf_Y, lf_X, lf_Y + 30)

          lo_Font.Dispose()
          ' A different fixed OCR string from page 1, drawn only with the artwork.
          lo_Font = New Font("RenbeTix OCR", 12, FontStyle.Bold)
          lf_X = lf_foX + 155
          lf_Y = lf_foY + 66
          lo_Surface.DrawString("1110", lo_Font, lo_Brush, lf_X, lf_Y)

          lf_X = lf_foX + 460
          lf_Y = lf_foY + 48
          lo_Surface.DrawRectangle(lo_PenFine, lf_X, lf_Y, 303, 50)

          lf_X = lf_foX + 460
          lf_Y = lf_foY + 60
          lo_Surface.DrawLine(lo_PenFine, lf_X, lf_Y, lf_X + 303, lf_Y)
          lf_X = lf_foX + 589
          lf_Y = lf_foY + 48
          lo_Surface.DrawLine(lo_PenFine, lf_X, lf_Y, lf_X, lf_Y + 50)

          lo_Font.Dispose()
          lo_Font = New Font("Arial", 7, FontStyle.Regular)
          lf_X = lf_foX + 500
          lf_Y = lf_foY + 49
          lo_Surface.DrawString("QTR/YEAR", lo_Font, lo_Brush, lf_X, lf_Y)
          lf_X = lf_foX + 612
          lf_Y = lf_foY + 49
          lo_Surface.DrawString("STATE ACCOUNT NUMBER", lo_Font, lo_Brush, lf_X, lf_Y)

          lo_Font.Dispose()
          lo_Font = New Font("Arial", 7.7, FontStyle.Bold)
          lf_X = lf_foX + 66
          lf_Y = lf_foY + 111
          lo_Surface.DrawString("SOCIAL SECURITY NUMBER", lo_Font, lo_Brush, lf_X, lf_Y)
          lf_X = lf_foX + 280
          lf_Y = lf_foY + 111
          lo_Surface.DrawString("FI", lo_Font, lo_Brush, lf_X, lf_Y)
          lf_X = lf_foX + 328
          lf_Y = lf_foY + 111
          lo_Surface.DrawString("MI", lo_Font, lo_Brush, lf_X, lf_Y)
          lf_X = lf_foX + 410
          lf_Y = lf_foY + 111
          lo_Surface.DrawString("LAST NAME", lo_Font, lo_Brush, lf_X, lf_Y)

          lf_X = lf_foX + 616
          lf_Y = lf_foY + 100
          lo_Surface.DrawString("TOTAL WAGES PAID THIS QTR", lo_Font, lo_Brush, lf_X, lf_Y)
          lo_Font.Dispose()
          lo_Font = New Font("Arial", 7.5, FontStyle.Regular)
          lf_X = lf_foX + 608
          lf_Y = lf_foY + 112
          lo_Surface.DrawString("DOLLARS", lo_Font, lo_Brush, lf_X, lf_Y)
          lf_X = lf_foX + 750
          lf_Y = lf_foY + 112
          lo_Surface.DrawString("CENTS", lo_Font, lo_Brush, lf_X, lf_Y)

          lo_Font.Dispose()
          lo_Font = New Font("Arial", 7.7, FontStyle.Bold)
          lf_X = lf_foX + 590
          lf_Y = lf_foY + 990
          lo_Surface.DrawString("TOTAL WAGES THIS PAGE", lo_Font, lo_Brush, lf_X, lf_Y)

          lo_Font.Dispose()
          lo_Font = New Font("Arial", 6.5, FontStyle.Bold)
          lf_X = lf_foX + 26
          lf_Y = lf_foY + 1065
          ' The footer identifier differs from page 1's, and no revision text follows it.
          lo_Surface.DrawString("LB-0852", lo_Font, lo_Brush, lf_X, lf_Y)
          lf_X = lf_foX + 770
          lf_Y = lf_foY + 1065
          lo_Surface.DrawString("RDA 2438", lo_Font, lo_Brush, lf_X, lf_Y)
      End Select

      '  Identification - Company, Quarter, SAN, Due Date, FEIN
      '-----------------------------------------------------------------------------------------
      Select Case .PrintOption
        ' Identification uses the same nodes and positions as PrintPage1Reverse, so every
        ' continuation page repeats the quarter and account number.
        Case PrintOption.DataWithLabel, PrintOption.FormAndData
          lf_X = lf_doX + 500
          lf_Y = lf_doY + 73
          ls_Data = ao_Data.SelectSingleNode("//ReportPeriod/Quarter").InnerText.ToUpper
          ls_Data += "-" + ao_Data.SelectSingleNode("//ReportPeriod/Year").InnerText.ToUpper
          lo_Surface.DrawString(ls_Data, ao_BodyFont, lo_Brush, lf_X, lf_Y)
          lf_X = lf_doX + 635
          lf_Y = lf_doY + 73
          ls_Data = ao_Data.SelectSingleNode("//CompanyIdentification/StateAccountUI").InnerText.ToUpper
          lo_Surface.DrawString(ls_Data, ao_BodyFont, lo_Brush, lf_X, lf_Y)
      End Select

      '  Wages and State Report Costs
      '-----------------------------------------------------------------------------------------
      Select Case .PrintOption
        Case PrintOption.DataOnly, PrintOption.DataWithLabel, PrintOption.FormAndData
          lo_FontWagesData = New Font("Courier New", 12, FontStyle.Bold)

            ' The page node is picked by index: ai_Page 2 reads //Page3 and ai_Page 3 reads
            ' //Page4. A missing node leaves the sheet with artwork and identification only.
            If Not IsNothing(ao_Data.SelectSingleNode("//Page" + CStr(ai_Page + 1))) Then
              lc_Previous = ao_Data.SelectSingleNode("//Page" + CStr(ai_Page + 1))
              li_Group = 0
              li_GroupCount = 0
              lc_Employees = lc_Previous.SelectNodes("Employee")
              ' Row layout matches PrintPage1Reverse: the first row at data y 155, then 30 per row
              ' with an extra 10 after every third.
              lf_Y = lf_doY + 155
              For Each lc_Employee In lc_Employees
                ' Dashes are stripped from the SSAN here just as on the first two pages.
                ls_Data = lc_Employee.SelectSingleNode("SSAN").InnerText.Replace("-", "")
                lf_X = lf_doX + 50
                lo_Surface.DrawString(ls_Data, ao_BodyFont, lo_Brush, lf_X, lf_Y)
                ls_Data = lc_Employee.SelectSingleNode("FirstName").InnerText.ToUpper
                If ls_Data.Length > 0 Then
                  ls_Data = ls_Data.Substring(0, 1)
                  lf_X = lf_doX + 275
                  lo_Surface.DrawString(ls_Data, ao_BodyFont, lo_Brush, lf_X, lf_Y)
                End If
                ls_Data = lc_Employee.SelectSingleNode("MiddleName").InnerText.ToUpper
                If ls_Data.Length > 0 Then
                  ls_Data = ls_Data.Substring(0, 1)
                  lf_X = lf_doX + 330
                  lo_Surface.DrawString(ls_Data, ao_BodyFont, lo_Brush, lf_X, lf_Y)
                End If
                ls_Data = lc_Employee.SelectSingleNode("LastName").InnerText.ToUpper
                lf_X = lf_doX + 380
                lo_Surface.DrawString(ls_Data, ao_BodyFont, lo_Brush, lf_X, lf_Y)
                ls_Data = lc_Employee.SelectSingleNode("UIWages").InnerText
                lf_X = lf_doX + 555
                lo_Surface.DrawString(ls_Data, ao_BodyFont, lo_Brush, lf_X, lf_Y)
                li_GroupCount += 1
                lf_Y += 30
                li_Group += 1
                If li_Group >= 3 Then
                  li_Group = 0
                  lf_Y += 10
                End If
              Next

              '  Page Totals
              '---------------------------------------------------------------------------------------
              ls_Data = lc_Previous.SelectSingleNode("UIWages").InnerText
              lf_X = lf_doX + 535
              ' The page total is read from this page node's UIWages and printed at data y 1030,
              ' like the second page.
              lf_Y = lf_doY + 1030
              lo_Surface.DrawString(ls_Data, ao_BodyFont, lo_Brush, lf_X, lf_Y)
            End If

      End Select

    End With

    ' Pens and brush created here are disposed. The caller's body font and surface are not.
    lo_PenFine.Dispose()
    lo_PenLine.Dispose()
    lo_Brush.Dispose()
    If lo_Font IsNot Nothing Then lo_Font.Dispose()
    If lo_FontWagesData IsNot Nothing Then lo_FontWagesData.Dispose()

    ' Only the local reference is cleared. Disposing the Graphics object is left to whoever owns
    ' ao_Control.
    lo_Surface = Nothing

  End Sub 'PrintPageX
  
End Class 'TN_LB0851
