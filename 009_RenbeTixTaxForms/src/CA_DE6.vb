' Prints one page of the California EDD DE 6 quarterly wage report onto a drawing surface, using
' values read from an XML document. Description returns the form's fixed metadata, and Print
' reuses its approval code. Print takes its surface, offsets and print option from the
' FormControlType and draws in a series of passes, each a Select Case on PrintOption. The
' FormAndData option also draws the form's fixed artwork. The other options draw data only, and
' DataOnly skips the dates, quarter, account number and address. Employee rows come from the
' "Page" element for the requested page number, and the monthly employee counts and quarter totals
' print only on page 1.
Imports System.Xml
Imports System.Drawing.Drawing2D
Imports System.Runtime.InteropServices

Imports RenbeTix.FormSupport

Imports Neodynamic.WinControls.BarcodeProfessional

''' <summary>
''' Has only Shared members, so callers use it without creating an instance.
''' </summary>
Public Class CA_DE6

  ''' <summary>
  ''' Builds a new FormInfoType on every call with constant values, so each caller gets its own copy
  ''' to change.
  ''' </summary>
  Public Shared Function Description() As FormInfoType
    Dim l_Info As New FormInfoType

    l_Info.Government = "California"
    l_Info.Abbreviation = "CA"
    l_Info.Agency = "EDD"
    l_Info.Number = "DE 6"
    l_Info.Title = "Quarterly Wage and Withholding Report"
    l_Info.Revision = "Rev. 3 (1-98)"
    ' No separate alternate revision is defined for this form, so the primary revision string is
    ' reused.
    l_Info.RevisionAlt = l_Info.Revision
    l_Info.Approval = "EDD 05097"
    Return l_Info
  End Function

  ''' <summary>
  ''' ai_Page is 1-based: it selects the "Page" plus number element of ao_Data, is printed as the
  ''' current page, and page 1 alone gets the month counts and quarter totals.
  ''' </summary>
  Public Shared Sub Print(ByVal ao_Control As FormControlType, ByVal ao_Data As XmlDocument, ByVal ai_Page As Integer)
    Dim lf_X, lf_Y As Single
    Dim lf_DataOffsetX As Single
    Dim lf_DataOffsetY As Single
    Dim lf_FormOffsetX As Single
    Dim lf_FormOffsetY As Single
    Dim li_Temp As Integer
    Dim ldt_Temp As Date
    Dim li_Employees As Integer

    Dim lo_BarCode As BarcodeProfessional

    Dim lo_Brush As Brush
    Dim lo_Font As Font
    Dim lo_DataFont As Font = Nothing
    Dim lo_Pen As Pen
    Dim lo_BoxPen As Pen

    ' Rows on the form are multiples of lf_LineSpace. DrawString places the top-left corner of the
    ' text, so lf_Descent is subtracted to raise each string off its row, and lf_Margin moves each
    ' x position left.
    Dim lf_LineSpace As Single = 16.66667
    Dim lf_Descent As Single = 17
    Dim lf_Margin As Single = 14

    ' Both offset pairs get the same fixed +10 x and -12 y shift. Artwork positions use the form
    ' offset and data positions use the data offset, so the two can be moved apart.
    lf_FormOffsetX = 0 + ao_Control.FormOffset.X + 10
    lf_FormOffsetY = 0 + ao_Control.FormOffset.Y - 12

    lf_DataOffsetX = 0 + ao_Control.DataOffset.X + 10
    lf_DataOffsetY = 0 + ao_Control.DataOffset.Y - 12
    lo_Pen = New Pen(Color.Black)
    lo_BoxPen = New Pen(Color.Black)
    lo_BoxPen.DashStyle = DashStyle.Dot
    lo_Brush = New SolidBrush(Color.Black)
    ' This 10-point monospaced font is used for nearly all data, and it is disposed once at the
    ' end. lo_DataFont is swapped among several sizes and styles, and each old instance is
    ' disposed first.
    lo_Font = New Font("Courier New", 10, FontStyle.Regular)

    Dim lo_Pages As XmlNodeList
    Dim lo_Page As XmlNode
    Dim lo_GrandTotals As XmlNode
    Dim ls_Temp As String

    Dim lsng_X, lsng_Y As Single

    With ao_Control.Surface
      Select Case ao_Control.PrintOption
        Case PrintOption.FormAndData
          ' draw the filled copy circles
          lsng_X = lf_FormOffsetX + 787
          lsng_Y = lf_FormOffsetY + 33.5
          ' The two 12.5-unit filled circles are drawn only when the form artwork is printed.
          .FillEllipse(lo_Brush, lsng_X, lsng_Y, 12.5F, 12.5F)

          lsng_X = lf_FormOffsetX + 95.25
          lsng_Y = lf_FormOffsetY + 1035.5
          .FillEllipse(lo_Brush, lsng_X, lsng_Y, 12.5F, 12.5F)

          '********************************************************************************
          ' Create and draw the form ID barcode
          ls_Temp = "00060198"
          lsng_X = lf_FormOffsetX + 492
          lsng_Y = lf_FormOffsetY + 28
          ' The fixed code is drawn as an Interleaved 2 of 5 barcode with no checksum and no
          ' human-readable text. The same digits are drawn as text below it in a 12-point font.
          lo_BarCode = New BarcodeProfessional
          lo_BarCode.Text = ""
          lo_BarCode.Code = ls_Temp
          lo_BarCode.Symbology = Neodynamic.WinControls.BarcodeProfessional.Symbology.Interleaved2of5
          lo_BarCode.DisplayCode = False
          lo_BarCode.Size = New System.Drawing.Size(192, 36)
          lo_BarCode.BarHeight = 23
          lo_BarCode.AddChecksum = False
          lo_BarCode.AutoSize = True
          lo_BarCode.DrawOnCanvas(ao_Control.Surface, New PointF(lsng_X, lsng_Y), 1.5)

          lo_DataFont = New Font("Courier New", 12, FontStyle.Regular)
          lsng_X = lf_FormOffsetX + 585 - lf_Margin
          ' The offsets add up to 82.5 units below the form's top offset, which puts the text
          ' under the barcode drawn at +28.
          lsng_Y = lf_FormOffsetY + 37.5 + 37.5 + 12.5 - 5
          .DrawString(ls_Temp, lo_DataFont, lo_Brush, lsng_X, lsng_Y)

          'form number
          lf_X = lf_FormOffsetX + 60 - lf_Margin
          ' Row 4 gives 16.66667 * 4 - 17, about 49.67, plus the form offset.
          lf_Y = lf_FormOffsetY + lf_LineSpace * 4 - lf_Descent
          .DrawString("DE 6", lo_Font, lo_Brush, lf_X, lf_Y)
          ' Form approval
          lf_X = lf_FormOffsetX + 260 - lf_Margin
          lf_Y = lf_FormOffsetY + lf_LineSpace * 4 - lf_Descent
          ' The approval code comes from Description, so the printed value always matches the
          ' metadata.
          .DrawString(CA_DE6.Description.Approval, lo_Font, lo_Brush, lf_X, lf_Y)

          lf_X = lf_FormOffsetX + 105
          lf_Y = lf_FormOffsetY + lf_LineSpace * 59 - lf_Descent
          ' The 12-point barcode-text font is disposed before the variable is reused, so its GDI
          ' handle is not leaked.
          If lo_DataFont IsNot Nothing Then lo_DataFont.Dispose()
          lo_DataFont = New Font("Arial", 7, FontStyle.Italic)
          .DrawString("I declare that the information herein is correct to the best of my knowledge and belief.", lo_DataFont, lo_Brush, lf_X, lf_Y)


          If lo_DataFont IsNot Nothing Then lo_DataFont.Dispose()
          lo_DataFont = New Font("Arial", 7, FontStyle.Regular)
          'sign
          lf_X = lf_FormOffsetX + 105
          ' The two-word label is stacked by drawing its halves 18 and 10 units above the row-60
          ' signature line.
          lf_Y = lf_FormOffsetY + lf_LineSpace * 60 - 18
          .DrawString("Preparer's", lo_DataFont, lo_Brush, lf_X, lf_Y)
          lf_X = lf_FormOffsetX + 105
          lf_Y = lf_FormOffsetY + lf_LineSpace * 60 - 10
          .DrawString("Signature", lo_DataFont, lo_Brush, lf_X, lf_Y)
          lf_X = lf_FormOffsetX + 155
          lf_Y = lf_FormOffsetY + lf_LineSpace * 60
          ' Each label on row 60 is followed by a blank line of fixed width (145, 135, 135 and
          ' 125) for handwritten entries.
          .DrawLine(lo_Pen, lf_X, lf_Y, lf_X + 145, lf_Y)
          'title
          lf_X = lf_FormOffsetX + 305
          lf_Y = lf_FormOffsetY + lf_LineSpace * 60 - 10
          .DrawString("Title", lo_DataFont, lo_Brush, lf_X, lf_Y)
          lf_X = lf_FormOffsetX + 335
          lf_Y = lf_FormOffsetY + lf_LineSpace * 60
          .DrawLine(lo_Pen, lf_X, lf_Y, lf_X + 135, lf_Y)
          ' phone
          lf_X = lf_FormOffsetX + 475
          lf_Y = lf_FormOffsetY + lf_LineSpace * 60 - 10
          .DrawString("Phone", lo_DataFont, lo_Brush, lf_X, lf_Y)
          lf_X = lf_FormOffsetX + 515
          lf_Y = lf_FormOffsetY + lf_LineSpace * 60
          .DrawLine(lo_Pen, lf_X, lf_Y, lf_X + 135, lf_Y)
          'date
          lf_X = lf_FormOffsetX + 655
          lf_Y = lf_FormOffsetY + lf_LineSpace * 60 - 10
          .DrawString("Date", lo_DataFont, lo_Brush, lf_X, lf_Y)
          lf_X = lf_FormOffsetX + 680
          lf_Y = lf_FormOffsetY + lf_LineSpace * 60
          .DrawLine(lo_Pen, lf_X, lf_Y, lf_X + 125, lf_Y)

      End Select

      ' get the page count.
      lo_GrandTotals = ao_Data.SelectSingleNode("//GrandTotals/Pages")

      ' lo_GrandTotals must hold the GrandTotals/Pages node here. It is reused as the employee
      ' loop variable further down, so any later use of the page count has to come before that
      ' loop.
      Select Case ao_Control.PrintOption
        Case PrintOption.FormAndData
          lf_X = lf_FormOffsetX + 100 - lf_Margin
          lf_Y = lf_FormOffsetY + lf_LineSpace * 6 - lf_Descent
          .DrawString("PAGE " & ai_Page & " OF " & lo_GrandTotals.InnerText, lo_Font, lo_Brush, lf_X, lf_Y)
        Case PrintOption.DataOnly, PrintOption.DataWithLabel
          ls_Temp = CStr(ai_Page)
          ' The width of the page number is subtracted from x, so the number's right edge sits at
          ' 170. The total at 210 is right-aligned the same way.
          lf_X = lf_DataOffsetX + 170 - .MeasureString(ls_Temp, lo_Font).Width
          lf_Y = lf_DataOffsetY + lf_LineSpace * 6 - lf_Descent
          .DrawString(CStr(ai_Page), lo_Font, lo_Brush, lf_X, lf_Y)

          ls_Temp = lo_GrandTotals.InnerText
          lf_X = lf_DataOffsetX + 210 - .MeasureString(ls_Temp, lo_Font).Width
          lf_Y = lf_DataOffsetY + lf_LineSpace * 6 - lf_Descent
          .DrawString(lo_GrandTotals.InnerText, lo_Font, lo_Brush, lf_X, lf_Y)
      End Select


      ' print the quarter end, due and delinquent dates
      Select Case ao_Control.PrintOption
        Case PrintOption.FormAndData
          lf_X = lf_FormOffsetX + 60 - lf_Margin
          lf_Y = lf_FormOffsetY + lf_LineSpace * 8 - lf_Descent
          ls_Temp = "QTR ENDED "
          ' CDate throws if a date node's text cannot be parsed. "MM dd yy" turns March 31, 2024
          ' into "03 31 24".
          ldt_Temp = CDate(ao_Data.SelectSingleNode("//ReportPeriod/EndDate").InnerText)
          ls_Temp &= Format(ldt_Temp, "MM dd yy") & "  DUE "
          ldt_Temp = CDate(ao_Data.SelectSingleNode("//ReportPeriod/DueDate").InnerText)
          ls_Temp &= Format(ldt_Temp, "MM dd yy") & "  DELINQUENT "
          ldt_Temp = CDate(ao_Data.SelectSingleNode("//ReportPeriod/DelinquentDate").InnerText)
          ls_Temp &= Format(ldt_Temp, "MM dd yy")
          .DrawString(ls_Temp, lo_Font, lo_Brush, lf_X, lf_Y)

        Case PrintOption.DataWithLabel
          ' Without the artwork, only the three bare dates are printed, in separate columns at
          ' 160, 320 and 540.
          lf_X = lf_DataOffsetX + 160 - lf_Margin
          lf_Y = lf_DataOffsetY + lf_LineSpace * 8 - lf_Descent
          ldt_Temp = CDate(ao_Data.SelectSingleNode("//ReportPeriod/EndDate").InnerText)
          ls_Temp = Format(ldt_Temp, "MM dd yy")
          .DrawString(ls_Temp, lo_Font, lo_Brush, lf_X, lf_Y)

          lf_X = lf_DataOffsetX + 320 - lf_Margin
          lf_Y = lf_DataOffsetY + lf_LineSpace * 8 - lf_Descent
          ldt_Temp = CDate(ao_Data.SelectSingleNode("//ReportPeriod/DueDate").InnerText)
          ls_Temp = Format(ldt_Temp, "MM dd yy")
          .DrawString(ls_Temp, lo_Font, lo_Brush, lf_X, lf_Y)

          lf_X = lf_DataOffsetX + 540 - lf_Margin
          lf_Y = lf_DataOffsetY + lf_LineSpace * 8 - lf_Descent
          ldt_Temp = CDate(ao_Data.SelectSingleNode("//ReportPeriod/DelinquentDate").InnerText)
          ls_Temp = Format(ldt_Temp, "MM dd yy")
          .DrawString(ls_Temp, lo_Font, lo_Brush, lf_X, lf_Y)
      End Select

      ' print the quarter
      Select Case ao_Control.PrintOption
        Case PrintOption.DataWithLabel, PrintOption.FormAndData
          ' Both options use the data offset here, so the year and quarter move with the data even
          ' when the artwork is drawn.
          lf_X = lf_DataOffsetX + 740 - lf_Margin
          lf_Y = lf_DataOffsetY + lf_LineSpace * 8 - lf_Descent
          ls_Temp = ao_Data.SelectSingleNode("//ReportPeriod/Year").InnerText
          ' Keeps the last two digits of a four-digit year, so "2024" becomes "24". A year with
          ' fewer than four characters throws.
          ls_Temp = ls_Temp.Substring(2, 2)
          .DrawString(ls_Temp, lo_Font, lo_Brush, lf_X, lf_Y)

          lf_X = lf_DataOffsetX + 770 - lf_Margin
          lf_Y = lf_DataOffsetY + lf_LineSpace * 8 - lf_Descent
          ' The quarter is moved 8 units right only for DataWithLabel.
          If ao_Control.PrintOption = PrintOption.DataWithLabel Then
            lf_X += 8
          End If
          ls_Temp = ao_Data.SelectSingleNode("//ReportPeriod/Quarter").InnerText
          .DrawString(ls_Temp, lo_Font, lo_Brush, lf_X, lf_Y)
      End Select

      Select Case ao_Control.PrintOption
        Case PrintOption.DataWithLabel, PrintOption.FormAndData
          lf_X = lf_DataOffsetX + 680 - lf_Margin
          lf_Y = lf_DataOffsetY + lf_LineSpace * 11 - lf_Descent
          ls_Temp = ao_Data.SelectSingleNode("//CompanyIdentification/StateAccountUI").InnerText
          ' The account number's dashes become spaces, so "123-4567-8" prints as "123 4567 8".
          ls_Temp = ls_Temp.Replace("-", " ")
          .DrawString(ls_Temp, lo_Font, lo_Brush, lf_X, lf_Y)
      End Select

      ' draw the checkboxes
      Select Case ao_Control.PrintOption
        Case PrintOption.DataOnly, PrintOption.DataWithLabel, PrintOption.FormAndData
          ' exemptions
          ls_Temp = ""
          ' A flag counts as set only when its text is exactly "1". Each Options node must exist,
          ' or InnerText fails on Nothing.
          If ao_Data.SelectSingleNode("//Options/ExemptReligious").InnerText = "1" Then
            ls_Temp &= "RELIGIOUS EXEMPT "
          End If
          If ao_Data.SelectSingleNode("//Options/ExemptStockHolder").InnerText = "1" Then
            ls_Temp &= "SOLE STOCKHOLDER "
          End If
          If ao_Data.SelectSingleNode("//Options/ExemptSickPay").InnerText = "1" Then
            ls_Temp &= "THIRD PARTY SICK PAY"
          End If
          ' Each exemption ends in a space except the last, so Trim removes the trailing space.
          ' When no flag is set the string is empty and nothing is drawn.
          ls_Temp = ls_Temp.Trim
          If ls_Temp.Length > 0 Then
            lf_X = lf_DataOffsetX + 100 - lf_Margin
            lf_Y = lf_DataOffsetY + lf_LineSpace * 13 - lf_Descent
            .DrawString(ls_Temp, lo_Font, lo_Brush, lf_X, lf_Y)
          End If

          ' voluntary plan DI
          If ao_Data.SelectSingleNode("//Options/VoluntaryDI").InnerText = "1" Then
            lf_X = lf_DataOffsetX + 120 - lf_Margin
            lf_Y = lf_DataOffsetY + lf_LineSpace * 22 - lf_Descent
            .DrawString("X", lo_Font, lo_Brush, lf_X, lf_Y)

            ' The "X" marks the box in every option. The text label next to it is added only when
            ' the form itself is printed.
            If ao_Control.PrintOption = PrintOption.FormAndData Then
              lf_X = lf_DataOffsetX + 150 - lf_Margin
              lf_Y = lf_DataOffsetY + lf_LineSpace * 22 - lf_Descent
              .DrawString("VOLUNTARY PLAN DI", lo_Font, lo_Brush, lf_X, lf_Y)
            End If
          End If

          ' no payroll here
          If ao_Data.SelectSingleNode("//Options/NoPayroll").InnerText = "1" Then
            lf_X = lf_DataOffsetX + 512 - lf_Margin
            lf_Y = lf_DataOffsetY + lf_LineSpace * 22 - lf_Descent
            .DrawString("X", lo_Font, lo_Brush, lf_X, lf_Y)
            If ao_Control.PrintOption = PrintOption.FormAndData Then
              lf_X = lf_DataOffsetX + 530 - lf_Margin
              lf_Y = lf_DataOffsetY + lf_LineSpace * 22 - lf_Descent + 4
              ' The smaller 7-point label is moved down 4 units so it lines up with the 10-point
              ' "X". The earlier data font is disposed first.
              If lo_DataFont IsNot Nothing Then lo_DataFont.Dispose()
              lo_DataFont = New Font("Courier New", 7, FontStyle.Regular)
              .DrawString("No Payroll", lo_DataFont, lo_Brush, lf_X, lf_Y)
            End If
          End If

          ' final return
          If ao_Data.SelectSingleNode("//Options/Final").InnerText = "1" Then
            lf_X = lf_DataOffsetX + 612 - lf_Margin
            lf_Y = lf_DataOffsetY + lf_LineSpace * 22 - lf_Descent
            .DrawString("X", lo_Font, lo_Brush, lf_X, lf_Y)
            If ao_Control.PrintOption = PrintOption.FormAndData Then
              lf_X = lf_DataOffsetX + 640 - lf_Margin
              lf_Y = lf_DataOffsetY + lf_LineSpace * 22 - lf_Descent + 4
              If lo_DataFont IsNot Nothing Then lo_DataFont.Dispose()
              lo_DataFont = New Font("Courier New", 7, FontStyle.Regular)
              .DrawString("Final Return", lo_DataFont, lo_Brush, lf_X, lf_Y)
            End If
          End If

      End Select

      ' put the employer's name and address

      Select Case ao_Control.PrintOption
        Case PrintOption.DataWithLabel, PrintOption.FormAndData
          ' li_Temp is the running row number for the address block. It starts at row 16, and each
          ' printed line moves it down by one.
          li_Temp = 16
          lf_X = lf_DataOffsetX + 100 - lf_Margin
          lf_Y = lf_DataOffsetY + lf_LineSpace * li_Temp - lf_Descent
          ls_Temp = ao_Data.SelectSingleNode("//CompanyIdentification/Company").InnerText.ToUpper
          .DrawString(ls_Temp, lo_Font, lo_Brush, lf_X, lf_Y)

          ls_Temp = ao_Data.SelectSingleNode("//CompanyIdentification/Street1").InnerText.ToUpper
          ' Blank street lines are skipped without using a row, so the next lines move up to close
          ' the gap.
          If ls_Temp.Trim.Length > 0 Then
            li_Temp += 1
            lf_X = lf_DataOffsetX + 100 - lf_Margin
            lf_Y = lf_DataOffsetY + lf_LineSpace * li_Temp - lf_Descent
            .DrawString(ls_Temp, lo_Font, lo_Brush, lf_X, lf_Y)
          End If

          ls_Temp = ao_Data.SelectSingleNode("//CompanyIdentification/Street2").InnerText.ToUpper
          If ls_Temp.Trim.Length > 0 Then
            li_Temp += 1
            lf_X = lf_DataOffsetX + 100 - lf_Margin
            lf_Y = lf_DataOffsetY + lf_LineSpace * li_Temp - lf_Descent
            .DrawString(ls_Temp, lo_Font, lo_Brush, lf_X, lf_Y)
          End If

          ls_Temp = ao_Data.SelectSingleNode("//CompanyIdentification/City").InnerText.ToUpper
          ls_Temp &= " " & ao_Data.SelectSingleNode("//CompanyIdentification/State").InnerText.ToUpper
          ls_Temp &= " " & ao_Data.SelectSingleNode("//CompanyIdentification/PostalCode").InnerText.ToUpper
          ' With empty city, state and postal code, the joined text is just two spaces, which
          ' trims to nothing, so no row is used.
          If ls_Temp.Trim.Length > 0 Then
            li_Temp += 1
            lf_X = lf_DataOffsetX + 100 - lf_Margin
            lf_Y = lf_DataOffsetY + lf_LineSpace * li_Temp - lf_Descent
            .DrawString(ls_Temp, lo_Font, lo_Brush, lf_X, lf_Y)
          End If
      End Select
      Select Case ao_Control.PrintOption
        Case PrintOption.DataOnly, PrintOption.DataWithLabel, PrintOption.FormAndData
          ' print out the month counts if this is the first page
          If ai_Page = 1 Then
            ls_Temp = ao_Data.SelectSingleNode("//NumberOfEmployees/Month1").InnerText.ToUpper
            If IsNumeric(ls_Temp) = True Then
              li_Temp = CInt(ls_Temp)
              ' Numeric text gets thousands separators, so "1234" becomes "1,234" and then "1
              ' 234". With "#,###" a zero formats as an empty string. Text that is not numeric is
              ' drawn as it is, apart from the comma replacement.
              ls_Temp = Format(li_Temp, "#,###")
            End If
            ls_Temp = ls_Temp.Replace(",", " ")
            lf_X = lf_DataOffsetX + 560 - lf_Margin
            lf_Y = lf_DataOffsetY + lf_LineSpace * 20 - lf_Descent
            .DrawString(ls_Temp, lo_Font, lo_Brush, lf_X, lf_Y)

            ls_Temp = ao_Data.SelectSingleNode("//NumberOfEmployees/Month2").InnerText.ToUpper
            If IsNumeric(ls_Temp) = True Then
              li_Temp = CInt(ls_Temp)
              ls_Temp = Format(li_Temp, "#,###")
            End If
            ls_Temp = ls_Temp.Replace(",", " ")
            lf_X = lf_DataOffsetX + 640 - lf_Margin
            lf_Y = lf_DataOffsetY + lf_LineSpace * 20 - lf_Descent
            .DrawString(ls_Temp, lo_Font, lo_Brush, lf_X, lf_Y)

            ls_Temp = ao_Data.SelectSingleNode("//NumberOfEmployees/Month3").InnerText.ToUpper
            If IsNumeric(ls_Temp) = True Then
              li_Temp = CInt(ls_Temp)
              ls_Temp = Format(li_Temp, "#,###")
            End If
            ls_Temp = ls_Temp.Replace(",", " ")
            lf_X = lf_DataOffsetX + 730 - lf_Margin
            lf_Y = lf_DataOffsetY + lf_LineSpace * 20 - lf_Descent
            .DrawString(ls_Temp, lo_Font, lo_Brush, lf_X, lf_Y)
          End If

          ' get this page worth of data
          lo_Page = ao_Data.SelectSingleNode("//Page" & CStr(ai_Page))

          ' li_Employees is the 0-based index of the employee on this page and sets the vertical
          ' block each employee's rows fall in. The page element must exist, or SelectNodes fails
          ' on Nothing.
          li_Employees = 0
          lo_Pages = lo_Page.SelectNodes("Employee")
          ' The GrandTotals variable is reused here as the loop variable, so after this loop it no
          ' longer refers to the page-count node.
          For Each lo_GrandTotals In lo_Pages
            ' social security number
            ls_Temp = lo_GrandTotals.SelectSingleNode("SSAN").InnerText
            ls_Temp = ls_Temp.Replace("-", " ")
            lf_X = lf_DataOffsetX + 110 - lf_Margin
            ' Each employee takes four rows: identity on row 25 + 4i and amounts on row 27 + 4i.
            ' The third employee (i = 2) lands on row 33, about 533.3 units before offsets.
            lf_Y = lf_DataOffsetY + lf_LineSpace * 25 + lf_LineSpace * (li_Employees * 4) - lf_Descent
            .DrawString(ls_Temp, lo_Font, lo_Brush, lf_X, lf_Y)

            ' first name
            ls_Temp = lo_GrandTotals.SelectSingleNode("FirstName").InnerText.ToUpper
            lf_X = lf_DataOffsetX + 270 - lf_Margin
            lf_Y = lf_DataOffsetY + lf_LineSpace * 25 + lf_LineSpace * (li_Employees * 4) - lf_Descent
            .DrawString(ls_Temp, lo_Font, lo_Brush, lf_X, lf_Y)

            ' middle initial
            ls_Temp = lo_GrandTotals.SelectSingleNode("MiddleName").InnerText.ToUpper
            ' Only the first character of the middle name is printed. An empty middle name is
            ' skipped so Substring cannot throw.
            If ls_Temp.Length > 0 Then
              ls_Temp = ls_Temp.Substring(0, 1)
            End If
            lf_X = lf_DataOffsetX + 460 - lf_Margin
            lf_Y = lf_DataOffsetY + lf_LineSpace * 25 + lf_LineSpace * (li_Employees * 4) - lf_Descent
            ' The middle initial is moved 7 units left only for DataWithLabel.
            If ao_Control.PrintOption = PrintOption.DataWithLabel Then
              lf_X -= 7
            End If
            .DrawString(ls_Temp, lo_Font, lo_Brush, lf_X, lf_Y)

            ' last name
            ls_Temp = lo_GrandTotals.SelectSingleNode("LastName").InnerText.ToUpper
            lf_X = lf_DataOffsetX + 480 - lf_Margin
            lf_Y = lf_DataOffsetY + lf_LineSpace * 25 + lf_LineSpace * (li_Employees * 4) - lf_Descent
            .DrawString(ls_Temp, lo_Font, lo_Brush, lf_X, lf_Y)

            ' unemployment wages
            ls_Temp = lo_GrandTotals.SelectSingleNode("UIWages").InnerText
            ' Commas and the decimal point both become spaces, so "1,234.56" prints as "1 234 56".
            ' The later amount fields use the same rule.
            ls_Temp = ls_Temp.Replace(",", " ")
            ls_Temp = ls_Temp.Replace(".", " ")
            lf_X = lf_DataOffsetX + 130 - lf_Margin
            lf_Y = lf_DataOffsetY + lf_LineSpace * 27 + lf_LineSpace * (li_Employees * 4) - lf_Descent
            .DrawString(ls_Temp, lo_Font, lo_Brush, lf_X, lf_Y)

            ' withholding wages
            ls_Temp = lo_GrandTotals.SelectSingleNode("WHWages").InnerText
            ls_Temp = ls_Temp.Replace(",", " ")
            ls_Temp = ls_Temp.Replace(".", " ")
            lf_X = lf_DataOffsetX + 370 - lf_Margin
            lf_Y = lf_DataOffsetY + lf_LineSpace * 27 + lf_LineSpace * (li_Employees * 4) - lf_Descent
            .DrawString(ls_Temp, lo_Font, lo_Brush, lf_X, lf_Y)

            ' withholding tax 
            ls_Temp = lo_GrandTotals.SelectSingleNode("WHTax").InnerText
            ls_Temp = ls_Temp.Replace(",", " ")
            ls_Temp = ls_Temp.Replace(".", " ")
            lf_X = lf_DataOffsetX + 620 - lf_Margin
            lf_Y = lf_DataOffsetY + lf_LineSpace * 27 + lf_LineSpace * (li_Employees * 4) - lf_Descent
            .DrawString(ls_Temp, lo_Font, lo_Brush, lf_X, lf_Y)
            ' Counts employees without an upper limit, so a page with more employees keeps adding
            ' rows further down.
            li_Employees += 1
          Next

          'grand total for this page
          ' unemployment wages for this page. This is commonly referred to as
          ' the Total Employer Wages.
          ls_Temp = lo_Page.SelectSingleNode("UIWages").InnerText
          ' Page subtotals come from the page element's own UIWages, WHWages and WHTax children
          ' and print on row 54 of every page, in the same columns as the employee amounts.
          ls_Temp = ls_Temp.Replace(",", " ")
          ls_Temp = ls_Temp.Replace(".", " ")
          lf_X = lf_DataOffsetX + 130 - lf_Margin
          lf_Y = lf_DataOffsetY + lf_LineSpace * 54 - lf_Descent
          .DrawString(ls_Temp, lo_Font, lo_Brush, lf_X, lf_Y)

          ' withholding wages for this page
          ls_Temp = lo_Page.SelectSingleNode("WHWages").InnerText
          ls_Temp = ls_Temp.Replace(",", " ")
          ls_Temp = ls_Temp.Replace(".", " ")
          lf_X = lf_DataOffsetX + 370 - lf_Margin
          lf_Y = lf_DataOffsetY + lf_LineSpace * 54 - lf_Descent
          .DrawString(ls_Temp, lo_Font, lo_Brush, lf_X, lf_Y)

          ' withholding tax for this page
          ls_Temp = lo_Page.SelectSingleNode("WHTax").InnerText
          ls_Temp = ls_Temp.Replace(",", " ")
          ls_Temp = ls_Temp.Replace(".", " ")
          lf_X = lf_DataOffsetX + 620 - lf_Margin
          lf_Y = lf_DataOffsetY + lf_LineSpace * 54 - lf_Descent
          .DrawString(ls_Temp, lo_Font, lo_Brush, lf_X, lf_Y)

          ' unemployment wages for the quarter
          If ai_Page = 1 Then
            ' Quarter totals come from GrandTotals and print only on page 1, on row 57, in columns
            ' slightly left of the page subtotals.
            ls_Temp = ao_Data.SelectSingleNode("//GrandTotals/UIWages").InnerText
            ls_Temp = ls_Temp.Replace(",", " ")
            ls_Temp = ls_Temp.Replace(".", " ")
            lf_X = lf_DataOffsetX + 120 - lf_Margin
            lf_Y = lf_DataOffsetY + lf_LineSpace * 57 - lf_Descent
            .DrawString(ls_Temp, lo_Font, lo_Brush, lf_X, lf_Y)

            ' withholding wages for the quarter
            ls_Temp = ao_Data.SelectSingleNode("//GrandTotals/WHWages").InnerText
            ls_Temp = ls_Temp.Replace(",", " ")
            ls_Temp = ls_Temp.Replace(".", " ")
            lf_X = lf_DataOffsetX + 350 - lf_Margin
            lf_Y = lf_DataOffsetY + lf_LineSpace * 57 - lf_Descent
            .DrawString(ls_Temp, lo_Font, lo_Brush, lf_X, lf_Y)

            ' withholding tax for the quarter
            ls_Temp = ao_Data.SelectSingleNode("//GrandTotals/WHTax").InnerText
            ls_Temp = ls_Temp.Replace(",", " ")
            ls_Temp = ls_Temp.Replace(".", " ")
            lf_X = lf_DataOffsetX + 590 - lf_Margin
            lf_Y = lf_DataOffsetY + lf_LineSpace * 57 - lf_Descent
            .DrawString(ls_Temp, lo_Font, lo_Brush, lf_X, lf_Y)
          End If
      End Select
      'Title
      ls_Temp = ao_Data.SelectSingleNode("//Preparer/Title").InnerText
      ' The preparer's title and phone are outside every Select Case, so they print for all
      ' options. They use the data offset, 15 units above the row-60 lines.
      lf_X = lf_DataOffsetX + 335
      lf_Y = lf_DataOffsetY + lf_LineSpace * 60 - 15
      .DrawString(ls_Temp, lo_Font, lo_Brush, lf_X, lf_Y)
      'Phone
      ls_Temp = ao_Data.SelectSingleNode("//Preparer/Telephone").InnerText
      lf_X = lf_DataOffsetX + 515
      lf_Y = lf_DataOffsetY + lf_LineSpace * 60 - 15
      .DrawString(ls_Temp, lo_Font, lo_Brush, lf_X, lf_Y)
    End With
    ' The objects created in this method are disposed here. An exception thrown earlier skips
    ' these calls because no Try/Finally surrounds them.
    lo_Pen.Dispose()
    lo_BoxPen.Dispose()
    lo_Brush.Dispose()
    lo_Font.Dispose()
    If lo_DataFont IsNot Nothing Then lo_DataFont.Dispose()
  End Sub

End Class
