' Prints one quarterly employer contribution report. Description returns the fixed metadata that
' identifies the form, and Print draws the whole form onto the caller's graphics surface and then
' fills it from an XML data document. Print makes two passes over the same surface. The first
' draws the static rules, boxes and captions, positioned from the form offset. The second draws
' the data, positioned from a separate data offset, so the values can be shifted against the
' layout independently. The data pass reads fixed XPath locations and ends by building one
' OCR-font scan line from the quarter, year, rate and account number.
Option Strict On
Option Explicit On

Imports Neodynamic.WinControls.BarcodeProfessional
Imports System.Drawing

''' <summary>
''' Holds only Shared members, so callers use it without creating an instance.
''' </summary>
Public Class OH_JFS66111

#Region "Description"

  ''' <summary>
  ''' Builds a new FormInfoType on every call, so each caller gets its own copy of the form's
  ''' identifying metadata.
  ''' </summary>
  Public Shared Function Description() As FormSupport.FormInfoType
    Dim as_Description As New FormSupport.FormInfoType

    'Properties unique for each form:
    as_Description.Government = "Ohio"
    as_Description.Abbreviation = "OH"    'used as key for list of Forms by States
    as_Description.Agency = ""
    as_Description.Number = "JFS-66111"
    as_Description.Title = "Employer's Report of Wages"
    as_Description.Revision = "Rev. 12/2002"
    ' RevisionAlt gets the same text as Revision, because this form defines no separate alternate
    ' revision.
    as_Description.RevisionAlt = as_Description.Revision
    as_Description.Sequence = "" 'example 21-f, "f" is the sequence, to identify multiple versions per year
    as_Description.Approval = ""

    Return as_Description
  End Function

#End Region

#Region "PrintForm"

  ''' <summary>
  ''' Everything starting with a dot inside the With block below draws on ao_Control.Surface.
  ''' ao_BodyFont is never read, because each section creates its own font. The caller keeps
  ''' ownership of the surface and of the XML document; only the fonts, pens and brush created here
  ''' are disposed.
  ''' </summary>
  Public Shared Sub Print(ByVal ao_Control As FormSupport.FormControlType, ByVal ao_Data As Xml.XmlDocument, ByVal ao_BodyFont As Font)
    'Note: In Word all dimensions are in inches, in .NET inches are converted to 100th of inches (*100)

    'Form offset
    Dim lf_FormOffsetX As Single = ao_Control.FormOffset.X
    Dim lf_FormOffsetY As Single = ao_Control.FormOffset.Y
    'Base offset for form
    Dim lf_OffsetX As Single = lf_FormOffsetX + 50
    ' Layout and data get the same 50-unit margin, but from different offsets. For example, a form
    ' offset of (0,0) and a data offset of (5,-3) start the layout at (50,50) and the data at
    ' (55,47).
    Dim lf_OffsetY As Single = lf_FormOffsetY + 50

    'Data offset
    Dim lf_DataOffsetX As Single = ao_Control.DataOffset.X
    Dim lf_DataOffsetY As Single = ao_Control.DataOffset.Y
    'Base offset for data on form
    Dim lf_x As Single = lf_DataOffsetX + 50
    Dim lf_y As Single = lf_DataOffsetY + 50

    'Define pen
    Dim lo_Pen As New Pen(Color.Black)
    ' The solid pen draws the form's rules and boxes; the dashed pen is used only for the cut
    ' lines that frame the form.
    Dim lo_PenD As New Pen(Color.Black)
    lo_PenD.DashStyle = Drawing2D.DashStyle.Dash
    Dim lo_Brush As Brush = New SolidBrush(Color.Black)

    'Print Data
    Const ls_FontName As String = "Courier New"

    'Temp variables for form specific use
    Dim lf_LineHeight As Single
    ' ll_x and ll_y are reassigned before every draw call, so each element's position depends only
    ' on the base offsets and its own constants, never on the element drawn before it.
    Dim ls_Data As String
    Dim ll_x As Single
    Dim ll_y As Single
    With ao_Control.Surface
      Dim lo_Font As Font
      Dim li_Month As Integer
      Dim ls_Month1 As String
      Dim ls_Month2 As String
      Dim ls_Month3 As String
      ' ldec_Rate first holds the contribution rate and is later reused for each money amount
      ' printed in the right-hand column.
      Dim ldec_Rate As Decimal
      Dim ldtm_Date As Date
      Dim la_Address As RenbeTix.Support.cAddress

      Dim li_ix As Integer
      Dim lsize_Size As SizeF

      ' The cut frame is 900 units wide, starting 25 left of the form origin. It has dashed
      ' horizontal lines at the top and at 425 below it, plus dashed verticals just outside the
      ' left and right edges, each labelled Cut Here.
      lo_Font = New Font("Arial", 7)
      ll_x = lf_OffsetX + 400
      ll_y = lf_OffsetY - 15
      .DrawString("Cut Here", lo_Font, lo_Brush, ll_x, ll_y)
      ll_x = lf_OffsetX - 25
      ll_y = lf_OffsetY
      .DrawLine(lo_PenD, ll_x, ll_y, ll_x + 900, ll_y)
      ' While rotated by -90, a point (x,y) lands on the page at (y,-x). So (-OffsetY-220,
      ' OffsetX-15) prints at (OffsetX-15, OffsetY+220), reading upward just left of the left cut
      ' line.
      .RotateTransform(-90)
      ll_x = -lf_OffsetY - 220
      ll_y = lf_OffsetX - 15
      .DrawString("Cut Here", lo_Font, lo_Brush, ll_x, ll_y)
      ' The opposite rotation restores the earlier transform; without it every later coordinate
      ' would be drawn turned on its side.
      .RotateTransform(90)

      ll_x = lf_OffsetX - 3
      ll_y = lf_OffsetY - 25
      .DrawLine(lo_PenD, ll_x, ll_y, ll_x, ll_y + 475)
      ' While rotated by +90, a point (x,y) lands at (-y,x). So (OffsetY+220, -OffsetX-865) prints
      ' at (OffsetX+865, OffsetY+220), reading downward just right of the right cut line at
      ' OffsetX+853.
      .RotateTransform(90)
      ll_x = lf_OffsetY + 220
      ll_y = -lf_OffsetX - 865
      .DrawString("Cut Here", lo_Font, lo_Brush, ll_x, ll_y)
      .RotateTransform(-90)
      ll_x = lf_OffsetX + 850 + 3
      ll_y = lf_OffsetY - 25
      .DrawLine(lo_PenD, ll_x, ll_y, ll_x, ll_y + 475)

      ll_x = lf_OffsetX + 400
      ll_y = lf_OffsetY + 430
      .DrawString("Cut Here", lo_Font, lo_Brush, ll_x, ll_y)
      ll_x = lf_OffsetX - 25
      ll_y = lf_OffsetY + 425
      .DrawLine(lo_PenD, ll_x, ll_y, ll_x + 900, ll_y)

      ' Each font is disposed before the variable takes a new one, since GDI+ fonts hold unmanaged
      ' handles; the same pattern repeats for every caption group below.
      lo_Font.Dispose()
      lo_Font = New Font("Arial", 7)
      ll_x = lf_OffsetX + 12
      ll_y = lf_OffsetY + 22
      .DrawString("To avoid assessments of", lo_Font, lo_Brush, ll_x, ll_y)
      ll_x = lf_OffsetX + 12
      ll_y = lf_OffsetY + 33
      .DrawString("forfeiture and interest both", lo_Font, lo_Brush, ll_x, ll_y)
      ll_x = lf_OffsetX + 12
      ll_y = lf_OffsetY + 44
      .DrawString("the upper and lower portions", lo_Font, lo_Brush, ll_x, ll_y)
      ll_x = lf_OffsetX + 12
      ll_y = lf_OffsetY + 55
      .DrawString("of this form and any supple-", lo_Font, lo_Brush, ll_x, ll_y)
      ll_x = lf_OffsetX + 12
      ll_y = lf_OffsetY + 66
      .DrawString("mental pages must be post-", lo_Font, lo_Brush, ll_x, ll_y)
      ll_x = lf_OffsetX + 12
      ll_y = lf_OffsetY + 77
      .DrawString("marked on or before", lo_Font, lo_Brush, ll_x, ll_y)

      lo_Font.Dispose()
      ' The 14-point bold heading is the largest text on the form and starts 200 units in from the
      ' left.
      lo_Font = New Font("Arial", 14, FontStyle.Bold)
      ll_x = lf_OffsetX + 200
      ll_y = lf_OffsetY + 10
      .DrawString("Employer's Contribution Report", lo_Font, lo_Brush, ll_x, ll_y)
      lo_Font.Dispose()
      lo_Font = New Font("Arial", 7)
      ll_x = lf_OffsetX + 227
      ll_y = lf_OffsetY + 37
      .DrawString("Please contact the Contribution Section at (614) 466-2319", lo_Font, lo_Brush, ll_x, ll_y)
      ll_x = lf_OffsetX + 270
      ll_y = lf_OffsetY + 48
      .DrawString("If you require assistance with this report", lo_Font, lo_Brush, ll_x, ll_y)
      ' The 14-unit square is the empty checkbox beside the no-workers note; nothing in the data
      ' pass marks it.
      ll_x = lf_OffsetX + 207
      ll_y = lf_OffsetY + 63
      .DrawRectangle(lo_Pen, ll_x, ll_y, 14, 14)
      ll_x = lf_OffsetX + 227
      ll_y = lf_OffsetY + 65
      .DrawString("Place an X here if you had no workers", lo_Font, lo_Brush, ll_x, ll_y)
      ll_x = lf_OffsetX + 227
      ll_y = lf_OffsetY + 76
      .DrawString("and paid no wages this quarter or file by", lo_Font, lo_Brush, ll_x, ll_y)
      ll_x = lf_OffsetX + 227
      ll_y = lf_OffsetY + 87
      .DrawString("telephone by calling toll free 1-866-448-2829", lo_Font, lo_Brush, ll_x, ll_y)

      lo_Font.Dispose()
      lo_Font = New Font("Arial", 10)
      ll_x = lf_OffsetX + 34
      ll_y = lf_OffsetY + 110
      .DrawString("EMPLOYER NUMBER", lo_Font, lo_Brush, ll_x, ll_y)

      ' This full-width rule closes the header band at 131, the same y that the vertical lines of
      ' the office-use box run down to.
      ll_x = lf_OffsetX + 6
      ll_y = lf_OffsetY + 131
      .DrawLine(lo_Pen, ll_x, ll_y, ll_x + 832, ll_y)

      ' The office-use box spans x 562 to 837, from y 8 down to the header rule. The verticals at
      ' 702 and 632 and the rules at 68 and 99 split it into the labelled cells drawn below.
      ll_x = lf_OffsetX + 562
      ll_y = lf_OffsetY + 8
      .DrawLine(lo_Pen, ll_x, ll_y, ll_x + 275, ll_y)

      ll_x = lf_OffsetX + 562
      ll_y = lf_OffsetY + 8
      .DrawLine(lo_Pen, ll_x, ll_y, ll_x, lf_OffsetY + 131)
      ll_x = lf_OffsetX + 702
      ll_y = lf_OffsetY + 25
      .DrawLine(lo_Pen, ll_x, ll_y, ll_x, lf_OffsetY + 131)

      ll_x = lf_OffsetX + 562
      ll_y = lf_OffsetY + 68
      .DrawLine(lo_Pen, ll_x, ll_y, ll_x + 140, ll_y)
      ll_x = lf_OffsetX + 562
      ll_y = lf_OffsetY + 99
      .DrawLine(lo_Pen, ll_x, ll_y, ll_x + 140, ll_y)
      ll_x = lf_OffsetX + 632
      ll_y = lf_OffsetY + 68
      .DrawLine(lo_Pen, ll_x, ll_y, ll_x, lf_OffsetY + 131)

      lo_Font.Dispose()
      lo_Font = New Font("Arial", 9, FontStyle.Bold)
      ll_x = lf_OffsetX + 607
      ll_y = lf_OffsetY + 9
      .DrawString("DO NOT WRITE IN THIS SPACE", lo_Font, lo_Brush, ll_x, ll_y)

      lo_Font.Dispose()
      lo_Font = New Font("Arial", 7)
      ll_x = lf_OffsetX + 589
      ll_y = lf_OffsetY + 26
      .DrawString("Debit Memorandum", lo_Font, lo_Brush, ll_x, ll_y)
      ll_x = lf_OffsetX + 710
      ll_y = lf_OffsetY + 26
      .DrawString("(Date Envelope Postmarked)", lo_Font, lo_Brush, ll_x, ll_y)

      ll_x = lf_OffsetX + 565
      ll_y = lf_OffsetY + 70
      .DrawString("Aud", lo_Font, lo_Brush, ll_x, ll_y)
      ll_x = lf_OffsetX + 634
      ll_y = lf_OffsetY + 70
      .DrawString("Ext", lo_Font, lo_Brush, ll_x, ll_y)
      ll_x = lf_OffsetX + 565
      ll_y = lf_OffsetY + 101
      .DrawString("Ref", lo_Font, lo_Brush, ll_x, ll_y)
      ll_x = lf_OffsetX + 634
      ll_y = lf_OffsetY + 101
      .DrawString("Adj", lo_Font, lo_Brush, ll_x, ll_y)

      ' Rules at 182, 198, 214 and 230 with verticals at 142, 263 and 384 form the rate and
      ' monthly worker-count grid. Its three month columns match the data x positions 190, 310 and
      ' 425 used in the data pass.
      ll_x = lf_OffsetX + 6
      ll_y = lf_OffsetY + 182
      .DrawLine(lo_Pen, ll_x, ll_y, lf_OffsetX + 838, ll_y)
      ll_x = lf_OffsetX + 142
      ll_y = lf_OffsetY + 198
      .DrawLine(lo_Pen, ll_x, ll_y, lf_OffsetX + 503, ll_y)
      ll_x = lf_OffsetX + 6
      ll_y = lf_OffsetY + 214
      .DrawLine(lo_Pen, ll_x, ll_y, lf_OffsetX + 503, ll_y)
      ll_x = lf_OffsetX + 6
      ll_y = lf_OffsetY + 230
      .DrawLine(lo_Pen, ll_x, ll_y, lf_OffsetX + 503, ll_y)

      ll_x = lf_OffsetX + 142
      ll_y = lf_OffsetY + 182
      .DrawLine(lo_Pen, ll_x, ll_y, ll_x, lf_OffsetY + 230)
      ll_x = lf_OffsetX + 263
      ll_y = lf_OffsetY + 198
      .DrawLine(lo_Pen, ll_x, ll_y, ll_x, lf_OffsetY + 230)
      ll_x = lf_OffsetX + 384
      ll_y = lf_OffsetY + 198
      .DrawLine(lo_Pen, ll_x, ll_y, ll_x, lf_OffsetY + 230)

      lo_Font.Dispose()
      lo_Font = New Font("Arial", 9, FontStyle.Regular)
      ll_x = lf_OffsetX + 25
      ll_y = lf_OffsetY + 186
      .DrawString("CONTRIBUTION", lo_Font, lo_Brush, ll_x, ll_y)
      ll_x = lf_OffsetX + 56
      ll_y = lf_OffsetY + 198
      .DrawString("RATE", lo_Font, lo_Brush, ll_x, ll_y)
      ' The percent sign sits right of where the rate value prints at data x 80, so the rate is
      ' printed as a plain number.
      ll_x = lf_OffsetX + 126
      ll_y = lf_OffsetY + 215
      .DrawString("%", lo_Font, lo_Brush, ll_x, ll_y)

      lo_Font.Dispose()
      lo_Font = New Font("Arial", 7)
      ll_x = lf_OffsetX + 145
      ll_y = lf_OffsetY + 184
      .DrawString("9.", lo_Font, lo_Brush, ll_x, ll_y)
      ll_x = lf_OffsetX + 243
      ll_y = lf_OffsetY + 184
      .DrawString("Number of covered workers", lo_Font, lo_Brush, ll_x, ll_y)

      ' The vertical at 62 and the short rule at 367 box the narrow column that holds the
      ' instruction printed next.
      ll_x = lf_OffsetX + 62
      ll_y = lf_OffsetY + 230
      .DrawLine(lo_Pen, ll_x, ll_y, ll_x, lf_OffsetY + 367)
      ll_x = lf_OffsetX + 6
      ll_y = lf_OffsetY + 367
      .DrawLine(lo_Pen, ll_x, ll_y, lf_OffsetX + 62, ll_y)

      lo_Font.Dispose()
      lo_Font = New Font("Arial", 6, FontStyle.Bold)
      ' The 6-point bold notice is split one or two words per line, about 10 units apart, to fit
      ' the 56-unit-wide column.
      ll_x = lf_OffsetX + 5
      ll_y = lf_OffsetY + 243
      .DrawString("PLEASE", lo_Font, lo_Brush, ll_x, ll_y)
      ll_x = lf_OffsetX + 5
      ll_y = lf_OffsetY + 253
      .DrawString("READ THE", lo_Font, lo_Brush, ll_x, ll_y)
      ll_x = lf_OffsetX + 5
      ll_y = lf_OffsetY + 264
      .DrawString("REVERSE", lo_Font, lo_Brush, ll_x, ll_y)
      ll_x = lf_OffsetX + 5
      ll_y = lf_OffsetY + 274
      .DrawString("SIDE OF", lo_Font, lo_Brush, ll_x, ll_y)
      ll_x = lf_OffsetX + 5
      ll_y = lf_OffsetY + 285
      .DrawString("EMPLOYER'S", lo_Font, lo_Brush, ll_x, ll_y)
      ll_x = lf_OffsetX + 5
      ll_y = lf_OffsetY + 295
      .DrawString("COPY", lo_Font, lo_Brush, ll_x, ll_y)
      ll_x = lf_OffsetX + 5
      ll_y = lf_OffsetY + 306
      .DrawString("BEFORE", lo_Font, lo_Brush, ll_x, ll_y)
      ll_x = lf_OffsetX + 5
      ll_y = lf_OffsetY + 316
      .DrawString("COMPLET-", lo_Font, lo_Brush, ll_x, ll_y)
      ll_x = lf_OffsetX + 5
      ll_y = lf_OffsetY + 327
      .DrawString("ING", lo_Font, lo_Brush, ll_x, ll_y)
      ll_x = lf_OffsetX + 5
      ll_y = lf_OffsetY + 337
      .DrawString("THIS", lo_Font, lo_Brush, ll_x, ll_y)
      ll_x = lf_OffsetX + 5
      ll_y = lf_OffsetY + 348
      .DrawString("FORM.", lo_Font, lo_Brush, ll_x, ll_y)

      ' Verticals at 450 and 503 with the bottom rule at 406 bound the remittance note column; the
      ' vertical at 503 is also the left edge of the item 10 to 15 area.
      ll_x = lf_OffsetX + 450
      ll_y = lf_OffsetY + 230
      .DrawLine(lo_Pen, ll_x, ll_y, ll_x, lf_OffsetY + 406)
      ll_x = lf_OffsetX + 503
      ll_y = lf_OffsetY + 182
      .DrawLine(lo_Pen, ll_x, ll_y, ll_x, lf_OffsetY + 406)
      ll_x = lf_OffsetX + 450
      ll_y = lf_OffsetY + 406
      .DrawLine(lo_Pen, ll_x, ll_y, lf_OffsetX + 838, ll_y)

      lo_Font.Dispose()
      lo_Font = New Font("Arial", 6, FontStyle.Bold)
      ll_x = lf_OffsetX + 452
      ll_y = lf_OffsetY + 245
      .DrawString("Make all", lo_Font, lo_Brush, ll_x, ll_y)
      ll_x = lf_OffsetX + 452
      ll_y = lf_OffsetY + 260
      .DrawString("remittances", lo_Font, lo_Brush, ll_x, ll_y)
      ll_x = lf_OffsetX + 452
      ll_y = lf_OffsetY + 275
      .DrawString("payable to", lo_Font, lo_Brush, ll_x, ll_y)
      ll_x = lf_OffsetX + 452
      ll_y = lf_OffsetY + 290
      ' In a VB string, two single quotes are just two literal characters, not an escape, so they
      ' print as two apostrophes around the agency name.
      .DrawString("the ''Ohio", lo_Font, lo_Brush, ll_x, ll_y)
      ll_x = lf_OffsetX + 452
      ll_y = lf_OffsetY + 305
      .DrawString("Department", lo_Font, lo_Brush, ll_x, ll_y)
      ll_x = lf_OffsetX + 452
      ll_y = lf_OffsetY + 320
      .DrawString("of Job and", lo_Font, lo_Brush, ll_x, ll_y)
      ll_x = lf_OffsetX + 452
      ll_y = lf_OffsetY + 335
      .DrawString("Family", lo_Font, lo_Brush, ll_x, ll_y)
      ll_x = lf_OffsetX + 452
      ll_y = lf_OffsetY + 350
      .DrawString("Services'' or", lo_Font, lo_Brush, ll_x, ll_y)
      ll_x = lf_OffsetX + 452
      ll_y = lf_OffsetY + 365
      .DrawString("to ''ODJFS''", lo_Font, lo_Brush, ll_x, ll_y)

      'Draw arrow
      ll_x = lf_OffsetX + 486
      ll_y = lf_OffsetY + 388
      FormSupport.DrawArrowX(ao_Control.Surface, lo_Pen, ll_x, ll_y)

      lo_Font.Dispose()
      lo_Font = New Font("Arial", 9)
      ll_x = lf_OffsetX + 19
      ll_y = lf_OffsetY + 379
      .DrawString("MAIL THIS", lo_Font, lo_Brush, ll_x, ll_y)
      ll_x = lf_OffsetX + 32
      ll_y = lf_OffsetY + 393
      .DrawString("COPY", lo_Font, lo_Brush, ll_x, ll_y)

      lo_Font.Dispose()
      lo_Font = New Font("Arial", 7)
      ll_x = lf_OffsetX + 92
      ll_y = lf_OffsetY + 367
      .DrawString("Do not show address changes on this page. Use attached form JFS 66111A.", lo_Font, lo_Brush, ll_x, ll_y)

      ll_x = lf_OffsetX + 106
      ll_y = lf_OffsetY + 385
      ' The signature and date underlines are left blank; only the preparer's title is filled in
      ' later, on the Title line at 408.
      .DrawString("Signed", lo_Font, lo_Brush, ll_x, ll_y)
      ll_x = lf_OffsetX + 140
      ll_y = lf_OffsetY + 395
      .DrawLine(lo_Pen, ll_x, ll_y, ll_x + 210, ll_y)
      ll_x = lf_OffsetX + 355
      ll_y = lf_OffsetY + 385
      .DrawString("Date", lo_Font, lo_Brush, ll_x, ll_y)
      ll_x = lf_OffsetX + 380
      ll_y = lf_OffsetY + 395
      .DrawLine(lo_Pen, ll_x, ll_y, ll_x + 65, ll_y)

      ll_x = lf_OffsetX + 106
      ll_y = lf_OffsetY + 398
      .DrawString("Title", lo_Font, lo_Brush, ll_x, ll_y)
      ll_x = lf_OffsetX + 128
      ll_y = lf_OffsetY + 408
      .DrawLine(lo_Pen, ll_x, ll_y, ll_x + 317, ll_y)

      ' The verticals at 615, 728 and 838 divide the amount area into columns; data amounts are
      ' right-aligned to data x 720, inside the column that ends at 728.
      ll_x = lf_OffsetX + 615
      ll_y = lf_OffsetY + 182
      .DrawLine(lo_Pen, ll_x, ll_y, ll_x, lf_OffsetY + 406)
      ll_x = lf_OffsetX + 728
      ll_y = lf_OffsetY + 182
      .DrawLine(lo_Pen, ll_x, ll_y, ll_x, lf_OffsetY + 406)
      ll_x = lf_OffsetX + 838
      ll_y = lf_OffsetY + 182
      .DrawLine(lo_Pen, ll_x, ll_y, ll_x, lf_OffsetY + 406)

      lo_Font.Dispose()
      lo_Font = New Font("Arial", 6)
      ll_x = lf_OffsetX + 752
      ll_y = lf_OffsetY + 185
      .DrawString("Bureau use only", lo_Font, lo_Brush, ll_x, ll_y)

      'TOTAL GROSS WAGES PAID
      ll_x = lf_OffsetX + 503
      ll_y = lf_OffsetY + 220
      .DrawLine(lo_Pen, ll_x, ll_y, lf_OffsetX + 838, ll_y)

      lo_Font.Dispose()
      lo_Font = New Font("Arial", 7)
      ll_x = lf_OffsetX + 505
      ll_y = lf_OffsetY + 184
      .DrawString("10.", lo_Font, lo_Brush, ll_x, ll_y)
      ll_x = lf_OffsetX + 522
      ll_y = lf_OffsetY + 184
      .DrawString("TOTAL GROSS", lo_Font, lo_Brush, ll_x, ll_y)
      ll_x = lf_OffsetX + 526
      ll_y = lf_OffsetY + 193
      .DrawString("WAGES PAID", lo_Font, lo_Brush, ll_x, ll_y)
      lo_Font.Dispose()
      lo_Font = New Font("Arial", 5)
      ll_x = lf_OffsetX + 538
      ll_y = lf_OffsetY + 205
      .DrawString("(must match", lo_Font, lo_Brush, ll_x, ll_y)
      ll_x = lf_OffsetX + 536
      ll_y = lf_OffsetY + 212
      .DrawString("item 2 above)", lo_Font, lo_Brush, ll_x, ll_y)

      'TAXABLE  WAGES
      ll_x = lf_OffsetX + 503
      ll_y = lf_OffsetY + 257
      .DrawLine(lo_Pen, ll_x, ll_y, lf_OffsetX + 838, ll_y)

      lo_Font.Dispose()
      lo_Font = New Font("Arial", 7)
      ll_x = lf_OffsetX + 505
      ll_y = lf_OffsetY + 222
      .DrawString("11.", lo_Font, lo_Brush, ll_x, ll_y)
      ll_x = lf_OffsetX + 537
      ll_y = lf_OffsetY + 222
      .DrawString("TAXABLE", lo_Font, lo_Brush, ll_x, ll_y)
      ll_x = lf_OffsetX + 541
      ll_y = lf_OffsetY + 231
      .DrawString("WAGES", lo_Font, lo_Brush, ll_x, ll_y)
      lo_Font.Dispose()
      lo_Font = New Font("Arial", 5)
      ll_x = lf_OffsetX + 533
      ll_y = lf_OffsetY + 241
      .DrawString("(first $9,000 paid", lo_Font, lo_Brush, ll_x, ll_y)
      ll_x = lf_OffsetX + 530
      ll_y = lf_OffsetY + 248
      .DrawString("to each employee)", lo_Font, lo_Brush, ll_x, ll_y)

      'CONTRIBUTION DUE
      ll_x = lf_OffsetX + 503
      ll_y = lf_OffsetY + 307
      .DrawLine(lo_Pen, ll_x, ll_y, lf_OffsetX + 838, ll_y)

      lo_Font.Dispose()
      lo_Font = New Font("Arial", 7)
      ll_x = lf_OffsetX + 505
      ll_y = lf_OffsetY + 260
      .DrawString("12.", lo_Font, lo_Brush, ll_x, ll_y)
      ll_x = lf_OffsetX + 522
      ll_y = lf_OffsetY + 260
      .DrawString("CONTRIBUTION", lo_Font, lo_Brush, ll_x, ll_y)
      ll_x = lf_OffsetX + 549
      ll_y = lf_OffsetY + 269
      .DrawString("DUE", lo_Font, lo_Brush, ll_x, ll_y)
      lo_Font.Dispose()
      lo_Font = New Font("Arial", 5)
      ll_x = lf_OffsetX + 520
      ll_y = lf_OffsetY + 279
      .DrawString("Multiply item 11 above by", lo_Font, lo_Brush, ll_x, ll_y)

      'FORFEITURE DUE
      ll_x = lf_OffsetX + 503
      ll_y = lf_OffsetY + 340
      .DrawLine(lo_Pen, ll_x, ll_y, lf_OffsetX + 838, ll_y)

      lo_Font.Dispose()
      lo_Font = New Font("Arial", 7)
      ll_x = lf_OffsetX + 505
      ll_y = lf_OffsetY + 309
      .DrawString("13.", lo_Font, lo_Brush, ll_x, ll_y)
      ll_x = lf_OffsetX + 529
      ll_y = lf_OffsetY + 309
      .DrawString("FORFEITURE", lo_Font, lo_Brush, ll_x, ll_y)
      ll_x = lf_OffsetX + 549
      ll_y = lf_OffsetY + 318
      .DrawString("DUE", lo_Font, lo_Brush, ll_x, ll_y)
      lo_Font.Dispose()
      lo_Font = New Font("Arial", 5)
      ll_x = lf_OffsetX + 517
      ll_y = lf_OffsetY + 328
      .DrawString("See instructions on reverse", lo_Font, lo_Brush, ll_x, ll_y)

      'INTEREST DUE
      ll_x = lf_OffsetX + 503
      ll_y = lf_OffsetY + 374
      .DrawLine(lo_Pen, ll_x, ll_y, lf_OffsetX + 838, ll_y)

      lo_Font.Dispose()
      lo_Font = New Font("Arial", 7)
      ll_x = lf_OffsetX + 505
      ll_y = lf_OffsetY + 343
      .DrawString("14.", lo_Font, lo_Brush, ll_x, ll_y)
      ll_x = lf_OffsetX + 535
      ll_y = lf_OffsetY + 343
      .DrawString("INTEREST", lo_Font, lo_Brush, ll_x, ll_y)
      ll_x = lf_OffsetX + 549
      ll_y = lf_OffsetY + 352
      .DrawString("DUE", lo_Font, lo_Brush, ll_x, ll_y)
      lo_Font.Dispose()
      lo_Font = New Font("Arial", 5)
      ll_x = lf_OffsetX + 517
      ll_y = lf_OffsetY + 362
      .DrawString("See instructions on reverse", lo_Font, lo_Brush, ll_x, ll_y)

      'TOTAL AMOUNT DUE
      lo_Font.Dispose()
      lo_Font = New Font("Arial", 7)
      ll_x = lf_OffsetX + 505
      ll_y = lf_OffsetY + 376
      .DrawString("15.", lo_Font, lo_Brush, ll_x, ll_y)
      ll_x = lf_OffsetX + 545
      ll_y = lf_OffsetY + 376
      .DrawString("TOTAL", lo_Font, lo_Brush, ll_x, ll_y)
      ll_x = lf_OffsetX + 526
      ll_y = lf_OffsetY + 385
      .DrawString("AMOUNT DUE", lo_Font, lo_Brush, ll_x, ll_y)
      lo_Font.Dispose()
      lo_Font = New Font("Arial", 5)
      ll_x = lf_OffsetX + 517
      ll_y = lf_OffsetY + 395
      .DrawString("sum of items 12, 13 and 14", lo_Font, lo_Brush, ll_x, ll_y)

      'Line height of the data font
      lo_Font.Dispose()
      lo_Font = New Font("Courier New", 10)
      lsize_Size = .MeasureString("X", lo_Font)
      lf_LineHeight = lsize_Size.Height

      'Quarter and due date
      ll_x = lf_x + 20
      ll_y = lf_y + 5
      li_Month = CInt(ao_Data.SelectSingleNode("//ReportPeriod/Quarter").InnerText)
      ls_Data = RenbeTix.Support.cGenB.QuarterAsString(li_Month - 1).ToUpper.Substring(0, 3)
      ls_Data &= " QTR " & ao_Data.SelectSingleNode("//ReportPeriod/Year").InnerText
      .DrawString(ls_Data, lo_Font, lo_Brush, ll_x, ll_y)

      ll_x = lf_x + 20
      ll_y = lf_y + 88
      ' CDate parses with the current culture. The due date then prints as an uppercased
      ' abbreviated month name, a two-digit day and a four-digit year.
      ldtm_Date = CDate(ao_Data.SelectSingleNode("//ReportPeriod/DueDate").InnerText)
      ls_Data = Format$(ldtm_Date, "MMM dd, yyyy").ToUpper
      .DrawString(ls_Data, lo_Font, lo_Brush, ll_x, ll_y)


      'Contribution Rate (%)
      ldec_Rate = CDec(ao_Data.SelectSingleNode("//UIData/Rate").InnerText)

      ' The format #0.00## keeps two to four decimals, so a rate of 5.4 prints as 5.40 and 2.7125
      ' prints as 2.7125.
      ll_x = lf_x + 80
      ll_y = lf_y + 215
      ls_Data = Format$(ldec_Rate, "#0.00##")
      .DrawString(ls_Data, lo_Font, lo_Brush, ll_x, ll_y)
      'Contribution Rate also under item 12
      'Contribution Rate, after removing percent sign
      ll_x = lf_x + 530
      ll_y = lf_y + 290
      ' Dividing by 100 turns the percentage into the multiplier item 12 asks for: 5.4 becomes
      ' 0.054 and prints as 0.054, with between three and six decimals shown.
      ls_Data = Format$(ldec_Rate / 100, "#0.000###")
      .DrawString(ls_Data, lo_Font, lo_Brush, ll_x, ll_y)

      ' li_Month actually holds the quarter number. Values 1 to 3 pick the matching three months,
      ' and any other value, including 0 or 5, falls through to October to December.
      Select Case li_Month
        Case 1
          ls_Month1 = "JAN"
          ls_Month2 = "FEB"
          ls_Month3 = "MAR"
        Case 2
          ls_Month1 = "APR"
          ls_Month2 = "MAY"
          ls_Month3 = "JUN"
        Case 3
          ls_Month1 = "JUL"
          ls_Month2 = "AUG"
          ls_Month3 = "SEP"
        Case Else
          ls_Month1 = "OCT"
          ls_Month2 = "NOV"
          ls_Month3 = "DEC"
      End Select

      'Month
      ll_x = lf_x + 190
      ll_y = lf_y + 199
      .DrawString(ls_Month1, lo_Font, lo_Brush, ll_x, ll_y)
      ll_x = lf_x + 310
      ll_y = lf_y + 199
      .DrawString(ls_Month2, lo_Font, lo_Brush, ll_x, ll_y)
      ll_x = lf_x + 425
      ll_y = lf_y + 199
      .DrawString(ls_Month3, lo_Font, lo_Brush, ll_x, ll_y)

      ' Worker counts print as raw uppercased text with no parsing, so an empty node prints
      ' nothing and non-numeric text prints as given.
      ls_Data = ao_Data.SelectSingleNode("//NumberOfEmployees/Month1").InnerText.ToUpper
      ll_x = lf_x + 195
      ll_y = lf_y + 215
      .DrawString(ls_Data, lo_Font, lo_Brush, ll_x, ll_y)
      ls_Data = ao_Data.SelectSingleNode("//NumberOfEmployees/Month2").InnerText.ToUpper
      ll_x = lf_x + 315
      ll_y = lf_y + 215
      .DrawString(ls_Data, lo_Font, lo_Brush, ll_x, ll_y)
      ls_Data = ao_Data.SelectSingleNode("//NumberOfEmployees/Month3").InnerText.ToUpper
      ll_x = lf_x + 430
      ll_y = lf_y + 215
      .DrawString(ls_Data, lo_Font, lo_Brush, ll_x, ll_y)

      'Company adddreess
      ll_x = lf_x + 90
      ll_y = lf_y + 250
      ' Every CompanyIdentification node read here, Street2 included, must exist, because
      ' SelectSingleNode returns Nothing when there is no match and reading InnerText from it
      ' throws.
      ls_Data = ao_Data.SelectSingleNode("//CompanyIdentification/Company").InnerText.ToUpper
      .DrawString(ls_Data, lo_Font, lo_Brush, ll_x, ll_y)
      la_Address = New RenbeTix.Support.cAddress
      la_Address.Street1 = ao_Data.SelectSingleNode("//CompanyIdentification/Street1").InnerText.ToUpper
      la_Address.Street2 = ao_Data.SelectSingleNode("//CompanyIdentification/Street2").InnerText.ToUpper
      la_Address.City = ao_Data.SelectSingleNode("//CompanyIdentification/City").InnerText.ToUpper
      la_Address.State = ao_Data.SelectSingleNode("//CompanyIdentification/State").InnerText.ToUpper
      la_Address.PostalCode = ao_Data.SelectSingleNode("//CompanyIdentification/PostalCode").InnerText.ToUpper
      For li_ix = 0 To la_Address.Lines.GetUpperBound(0)
        ll_x = lf_x + 90
        ll_y = lf_y + 250 + lf_LineHeight + li_ix * lf_LineHeight
        .DrawString(la_Address.Lines(li_ix), lo_Font, lo_Brush, ll_x, ll_y)
      Next

      'Preparer's title
      ll_x = lf_x + 150
      ll_y = lf_y + 395
      ls_Data = ao_Data.SelectSingleNode("//Signatory/Title").InnerText.ToUpper
      .DrawString(ls_Data, lo_Font, lo_Brush, ll_x, ll_y)


      'Yellow 
      lo_Font.Dispose()
      ' The account number and the money amounts use 12-point type, larger than the 10-point data
      ' font used above.
      lo_Font = New Font(ls_FontName, 12)

      'Account Number
      ll_x = lf_x + 200
      ll_y = lf_y + 109
      ' The account number prints exactly as stored, dashes included; the scan line below removes
      ' them.
      ls_Data = ao_Data.SelectSingleNode("//CompanyIdentification/StateAccountUI").InnerText
      .DrawString(ls_Data, lo_Font, lo_Brush, ll_x, ll_y)

      'Subject Wages in field 10
      ll_y = lf_y + 194
      ' CDec parses with the current culture, so the node must hold a number in that form; ToUpper
      ' leaves digits unchanged.
      ldec_Rate = CDec(ao_Data.SelectSingleNode("//UIData/SubjectWages").InnerText.ToUpper)
      'Each column needs to be right aligned according to column heading: 
      ls_Data = Format$(ldec_Rate, "0.00")
      ' Subtracting the measured width makes the text end at data x 720, so a string 80 units wide
      ' starts at 640. The 0.00 format rounds to two decimals without a thousands separator, so
      ' 12345.6 prints as 12345.60.
      ll_x = lf_x + 720 - .MeasureString(ls_Data, lo_Font).Width
      .DrawString(ls_Data, lo_Font, lo_Brush, ll_x, ll_y)

      'Taxable Wages
      ll_y = lf_y + 234
      ldec_Rate = CDec(ao_Data.SelectSingleNode("//UIData/TaxableWages").InnerText.ToUpper)
      'Each column needs to be right aligned according to column heading: 
      ls_Data = Format$(ldec_Rate, "0.00")
      ll_x = lf_x + 720 - .MeasureString(ls_Data, lo_Font).Width
      .DrawString(ls_Data, lo_Font, lo_Brush, ll_x, ll_y)

      'Tax Due
      ll_y = lf_y + 274
      ' Tax due, forfeiture, interest and amount due are printed as read. Nothing here checks that
      ' item 12 equals the rate times the taxable wages, or that item 15 is the sum of items 12 to
      ' 14.
      ldec_Rate = CDec(ao_Data.SelectSingleNode("//UIData/TaxDue").InnerText.ToUpper)
      'Each column needs to be right aligned according to column heading: 
      ls_Data = Format$(ldec_Rate, "0.00")
      ll_x = lf_x + 720 - .MeasureString(ls_Data, lo_Font).Width
      .DrawString(ls_Data, lo_Font, lo_Brush, ll_x, ll_y)


      'Forfeiture
      ll_y = lf_y + 318
      ldec_Rate = CDec(ao_Data.SelectSingleNode("//UIAdjustments/Forfeiture").InnerText.ToUpper)
      'Each column needs to be right aligned according to column heading: 
      ls_Data = Format$(ldec_Rate, "0.00")
      ll_x = lf_x + 720 - .MeasureString(ls_Data, lo_Font).Width
      .DrawString(ls_Data, lo_Font, lo_Brush, ll_x, ll_y)

      'Interest 
      ll_y = lf_y + 352
      ldec_Rate = CDec(ao_Data.SelectSingleNode("//UIAdjustments/Interest").InnerText.ToUpper)
      'Each column needs to be right aligned according to column heading: 
      ls_Data = Format$(ldec_Rate, "0.00")
      ll_x = lf_x + 720 - .MeasureString(ls_Data, lo_Font).Width
      .DrawString(ls_Data, lo_Font, lo_Brush, ll_x, ll_y)

      'Total in 15
      ll_y = lf_y + 384
      ldec_Rate = CDec(ao_Data.SelectSingleNode("//UIAdjustments/AmountDue").InnerText.ToUpper)
      'Each column needs to be right aligned according to column heading: 
      ls_Data = Format$(ldec_Rate, "0.00")
      ll_x = lf_x + 720 - .MeasureString(ls_Data, lo_Font).Width
      .DrawString(ls_Data, lo_Font, lo_Brush, ll_x, ll_y)

      'OCR-A version, yellow line, OCR - A font
      lo_Font.Dispose()
      ' The scan-line font must be installed. When a named family is missing, the Font constructor
      ' substitutes a default family, and the line then prints in ordinary type.
      lo_Font = New Font("RenbeTix OCR", 12)
      ll_x = lf_x + 241
      ll_y = lf_y + 150
      'Quarter/Year
      ls_Data = ao_Data.SelectSingleNode("//ReportPeriod/Quarter").InnerText
      ' The quarter text is used as stored, and the year keeps only its third and fourth
      ' characters, so the Year node must hold at least four characters or Substring throws.
      ls_Data &= ao_Data.SelectSingleNode("//ReportPeriod/Year").InnerText.Substring(2, 2)
      'Rate has format of 5.0000 without decimal point and leading zeros
      ldec_Rate = CDec(ao_Data.SelectSingleNode("//UIData/Rate").InnerText)
      ' A rate of 5.4 gives 0.054, which formats as .0540; Substring(1, 4) drops the point to
      ' leave 0540. The slice holds exactly four digits only while the rate is below 100.
      ls_Data &= Format(ldec_Rate / 100, ".0000").Substring(1, 4)
      ' Dashes are removed from the account number, so 12-345 contributes 12345 to the scan line.
      ls_Data &= ao_Data.SelectSingleNode("//CompanyIdentification/StateAccountUI").InnerText.Replace("-", "")
      'Add to top line also
      ls_Data &= ls_Data
      .DrawString(ls_Data, lo_Font, lo_Brush, ll_x, ll_y)
      ' Only the font, pens and brush created in Print are disposed here; the surface remains the
      ' caller's.
      lo_Font.Dispose()
      lo_Pen.Dispose()
      lo_PenD.Dispose()
      lo_Brush.Dispose()

    End With
  End Sub

#End Region

End Class
