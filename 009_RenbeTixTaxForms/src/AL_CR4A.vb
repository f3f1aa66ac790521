' Renders page 2 of the Alabama UC CR4A quarterly contribution and wage report onto a Graphics
' surface supplied by the caller, and describes the form through Description. Print runs in two
' passes chosen by the control's PrintOption. The form pass draws captions, field numbers and the
' signature box relative to FormOffset. The data pass fills in values from the XML document
' relative to DataOffset, so FormAndData runs both passes on the same surface. Company, period,
' grand-total and signatory values come from anywhere in the document, while employee rows and the
' page total come from the Page node for the requested index.
Imports System.Drawing
Imports System.Windows.Forms
Imports System.Drawing.Printing
Imports System.Xml

Public Class AL_CR4A

  ''' <summary>
  ''' Builds the form's identifying record by assigning fields on the function's own implicit return
  ''' variable inside the With block. RevisionAlt is copied from Revision after Revision is set, so
  ''' the two always match.
  ''' </summary>
  Public Shared Function Description() As FormSupport.FormInfoType
    With Description
      .Government = "Alabama"
      .Abbreviation = "AL"
      .Agency = "UCA"
      .Number = "UC CR4A"
      .Title = "Quarterly Contribution and Wage Report"
      .Revision = "Rev 5/92"
      .RevisionAlt = .Revision
      .Approval = ""
    End With
  End Function

  ''' <summary>
  ''' Draws one page; ai_Page selects the XML node "//Page" &amp; ai_Page, so ai_Page = 0 reads
  ''' Page0. Every node queried below must exist, because SelectSingleNode returns Nothing when
  ''' nothing matches and the InnerText access that follows would then throw.
  ''' </summary>
  Public Shared Sub Print(ByVal ao_Control As FormSupport.FormControlType, ByVal ao_Data As XmlDocument, ByVal ai_Page As Integer)

    Dim ldt_Date As Date
    Dim ln_PosX1, ln_PosY1 As Single
    Dim ln_Text As Single
    Dim ln_LineNumber As Integer
    Dim lr_Pen As Pen
    Dim lr_HeavyLinePen As Pen
    Dim lr_Font, lr_LabelFont As Font
    Dim lr_Brush As Brush
    Dim ls_Text As String
    Dim ln_TotalX As Single
    Dim ln_TotalY As Single
    Dim ln_LineHeight As Single
    Dim ln_PosX, ln_PosY As Single
    Dim lo_XmlPage As XmlNode
    Dim lo_EmployeeNodeList As XmlNodeList
    Dim lo_EmployeeNode As XmlNode
    Dim lo_AddressLabel As RenbeTix.Support.cAddress
    Dim lo_Surface As Graphics

    ' Form artwork is placed from ln_TotalX/Y and data from ln_PosX1/Y1, so the caller can shift
    ' the preprinted layer and the data layer independently.
    ln_TotalX = ao_Control.FormOffset.X + 0
    ln_TotalY = ao_Control.FormOffset.Y + 0
    ln_PosX1 = ao_Control.DataOffset.X + 0
    ln_PosY1 = ao_Control.DataOffset.Y + 0

    lr_Pen = New Pen(Color.Black)
    lr_HeavyLinePen = New Pen(Color.Black, 6)
    lr_Brush = New SolidBrush(Color.Black)

    lo_Surface = ao_Control.Surface

    'Insert offsets

    ln_TotalX += 2
    ' The same +2 / -15 adjustment is applied to both origins, so form and data stay aligned with
    ' each other after the shift.
    ln_TotalY -= 15

    ln_PosX1 += 2
    ln_PosY1 -= 15

    ' Set up selected form type for overlay/printing
    Select Case ao_Control.PrintOption

      ' The form layer is drawn only for FormOnly and FormAndData; data-only options skip straight
      ' to the data pass.
      Case FormSupport.PrintOption.FormOnly, FormSupport.PrintOption.FormAndData
        '------------------------------------------------------------COMMON

        lr_Font = New Font("Times New Roman", 6, FontStyle.Regular)
        ' Each caption is positioned by absolute offsets from the form origin, and lr_Font is
        ' replaced before any caption that needs a different face or size.
        ln_PosX = ln_TotalX + 140
        ln_PosY = ln_TotalY + 17
        lo_Surface.DrawString("FORM UC CR4A(Rev. 5-92)", lr_Font, lr_Brush, ln_PosX, ln_PosY)

        lr_Font = New Font("Times New Roman", 18, FontStyle.Bold)
        ln_PosX = ln_TotalX + 295
        ln_PosY = ln_TotalY + 17
        lo_Surface.DrawString("STATE OF ALABAMA", lr_Font, lr_Brush, ln_PosX, ln_PosY)

        lr_Font = New Font("Times New Roman", 10, FontStyle.Bold)
        ln_PosX = ln_TotalX + 280
        ln_PosY = ln_TotalY + 40
        lo_Surface.DrawString("DEPARTMENT OF INDUSTRIAL RELATIONS", lr_Font, lr_Brush, ln_PosX, ln_PosY)

        lr_Font = New Font("Times New Roman", 8, FontStyle.Bold)
        ln_PosX = ln_TotalX + 302
        ln_PosY = ln_TotalY + 58
        lo_Surface.DrawString("UNEMPLOYMENT COMPENSATION AGENCY", lr_Font, lr_Brush, ln_PosX, ln_PosY)

        lr_Font = New Font("Arial", 8, FontStyle.Regular)
        ln_PosX = ln_TotalX + 340
        ln_PosY = ln_TotalY + 71
        lo_Surface.DrawString("MONTGOMERY, ALABAMA 36131", lr_Font, lr_Brush, ln_PosX, ln_PosY)

        lr_Font = New Font("Arial", 10, FontStyle.Bold)
        ln_PosX = ln_TotalX + 25
        ln_PosY = ln_TotalY + 78
        lo_Surface.DrawString("PAGE 2", lr_Font, lr_Brush, ln_PosX, ln_PosY)


        lr_Font = New Font("Times New Roman", 12, FontStyle.Bold)
        ln_PosX = ln_TotalX + 220
        ln_PosY = ln_TotalY + 82
        lo_Surface.DrawString("QUARTERLY CONTRIBUTION AND WAGE REPORT", lr_Font, lr_Brush, ln_PosX, ln_PosY)

        lr_Font = New Font("Arial", 7)
        ln_PosX = ln_TotalX + 575
        ln_PosY = ln_TotalY + 104
        lo_Surface.DrawString("ACCOUNT NUMBER", lr_Font, lr_Brush, ln_PosX, ln_PosY)

        ln_PosX = ln_TotalX + 576
        ln_PosY = ln_TotalY + 154
        lo_Surface.DrawString("QUARTER ENDING", lr_Font, lr_Brush, ln_PosX, ln_PosY)

        lr_Font = New Font("Arial", 8)
        ln_PosX = ln_TotalX + 44
        ln_PosY = ln_TotalY + 260
        lo_Surface.DrawString("13", lr_Font, lr_Brush, ln_PosX, ln_PosY)

        lr_Font = New Font("Arial", 7, FontStyle.Bold)
        ln_PosX = ln_TotalX + 144
        ln_PosY = ln_TotalY + 265
        lo_Surface.DrawString("NAME OF WORKER", lr_Font, lr_Brush, ln_PosX, ln_PosY)

        lr_Font = New Font("Arial", 6.5, FontStyle.Bold)
        ln_PosX = ln_TotalX + 32
        ln_PosY = ln_TotalY + 280
        lo_Surface.DrawString("LAST NAME", lr_Font, lr_Brush, ln_PosX, ln_PosY)
        ln_PosX = ln_TotalX + 290
        ln_PosY = ln_TotalY + 280
        lo_Surface.DrawString("FIRST INITIAL", lr_Font, lr_Brush, ln_PosX, ln_PosY)

        lr_Font = New Font("Arial", 8)
        ln_PosX = ln_TotalX + 365
        ln_PosY = ln_TotalY + 260
        lo_Surface.DrawString("14", lr_Font, lr_Brush, ln_PosX, ln_PosY)

        lr_Font = New Font("Arial", 7, FontStyle.Bold)
        ln_PosX = ln_TotalX + 395
        ln_PosY = ln_TotalY + 265
        lo_Surface.DrawString("WORKER'S SOCIAL SECURITY", lr_Font, lr_Brush, ln_PosX, ln_PosY)

        ln_PosX = ln_TotalX + 445
        ln_PosY = ln_TotalY + 275
        lo_Surface.DrawString("NUMBER", lr_Font, lr_Brush, ln_PosX, ln_PosY)

        lr_Font = New Font("Arial", 8)
        ln_PosX = ln_TotalX + 590
        ln_PosY = ln_TotalY + 260
        lo_Surface.DrawString("15", lr_Font, lr_Brush, ln_PosX, ln_PosY)

        lr_Font = New Font("Arial", 7, FontStyle.Bold)
        ln_PosX = ln_TotalX + 637
        ln_PosY = ln_TotalY + 265
        lo_Surface.DrawString("TOTAL WAGES PAID BEFORE", lr_Font, lr_Brush, ln_PosX, ln_PosY)

        ln_PosX = ln_TotalX + 675
        ln_PosY = ln_TotalY + 275
        lo_Surface.DrawString("DEDUCTIONS", lr_Font, lr_Brush, ln_PosX, ln_PosY)

        lr_Font = New Font("Arial", 8)
        ln_PosX = ln_TotalX + 475
        ln_PosY = ln_TotalY + 898
        lo_Surface.DrawString("16", lr_Font, lr_Brush, ln_PosX, ln_PosY)

        lr_Font = New Font("Arial", 9)
        ln_PosX = ln_TotalX + 465
        ln_PosY = ln_TotalY + 912
        lo_Surface.DrawString("TOTAL WAGES", lr_Font, lr_Brush, ln_PosX, ln_PosY)

        ln_PosX = ln_TotalX + 477
        ln_PosY = ln_TotalY + 932
        lo_Surface.DrawString("THIS PAGE", lr_Font, lr_Brush, ln_PosX, ln_PosY)

        lr_Font = New Font("Arial", 8)
        ln_PosX = ln_TotalX + 59
        ln_PosY = ln_TotalY + 953
        lo_Surface.DrawString("18", lr_Font, lr_Brush, ln_PosX, ln_PosY)

        lr_Font = New Font("Arial", 9)
        ln_PosX = ln_TotalX + 34
        ln_PosY = ln_TotalY + 967
        lo_Surface.DrawString("TOTAL NUMBER OF", lr_Font, lr_Brush, ln_PosX, ln_PosY)

        ln_PosX = ln_TotalX + 34
        ln_PosY = ln_TotalY + 980
        lo_Surface.DrawString("WAGE CONTINUATION", lr_Font, lr_Brush, ln_PosX, ln_PosY)

        ln_PosX = ln_TotalX + 34
        ln_PosY = ln_TotalY + 995
        lo_Surface.DrawString("SHEETS ATTACHED", lr_Font, lr_Brush, ln_PosX, ln_PosY)

        lr_Font = New Font("Arial", 8)
        ln_PosX = ln_TotalX + 435
        ln_PosY = ln_TotalY + 964
        lo_Surface.DrawString("17", lr_Font, lr_Brush, ln_PosX, ln_PosY)

        lr_Font = New Font("Arial", 9, FontStyle.Italic)
        ln_PosX = ln_TotalX + 433
        ln_PosY = ln_TotalY + 977
        lo_Surface.DrawString("TOTAL WAGES", lr_Font, lr_Brush, ln_PosX, ln_PosY)

        ln_PosX = ln_TotalX + 425
        ln_PosY = ln_TotalY + 992
        lo_Surface.DrawString("ENTIRE REPORT", lr_Font, lr_Brush, ln_PosX, ln_PosY)

        ln_PosX = ln_TotalX + 35
        ln_PosY = ln_TotalY + 1020
        ' The 782 by 44 box spans the signature row. The vertical line drawn next, at x + 620,
        ' splits it into signature and telephone cells, matching the captions at x + 40 and x +
        ' 625.
        lo_Surface.DrawRectangle(lr_Pen, ln_PosX, ln_PosY, 782, 44)

        ln_PosX = ln_TotalX + 620
        ln_PosY = ln_TotalY + 1020
        lo_Surface.DrawLine(lr_Pen, ln_PosX, ln_PosY, ln_PosX, ln_PosY + 44)

        lr_Font = New Font("Arial", 7, FontStyle.Italic)
        ln_PosX = ln_TotalX + 40
        ln_PosY = ln_TotalY + 1022
        lo_Surface.DrawString("SIGNATURE", lr_Font, lr_Brush, ln_PosX, ln_PosY)

        ln_PosX = ln_TotalX + 625
        ln_PosY = ln_TotalY + 1022
        lo_Surface.DrawString("TELEPHONE", lr_Font, lr_Brush, ln_PosX, ln_PosY)

    End Select

    ' Print selected data
    Select Case ao_Control.PrintOption

      ' FormAndData reaches this block after the form pass has run, so values are drawn over the
      ' captions just rendered.
      Case FormSupport.PrintOption.DataOnly, FormSupport.PrintOption.DataWithLabel, FormSupport.PrintOption.FormAndData

        lr_Font = New Font("Courier New", 12, FontStyle.Regular)
        lr_LabelFont = New Font("Arial", 7, FontStyle.Regular)

        '------------------------------------------------------------Data and Labels

        If ao_Control.PrintOption <> FormSupport.PrintOption.DataOnly Then
          ' Company name, address, account number and quarter end are drawn for every option
          ' except DataOnly, which prints only the employee rows and the totals.
          ln_PosX = ln_PosX1 + 100
          ln_PosY = ln_PosY1 + 120
          ls_Text = ao_Data.SelectSingleNode("//CompanyIdentification/Company").InnerText.ToUpper
          lo_Surface.DrawString(ls_Text, lr_Font, lr_Brush, ln_PosX, ln_PosY)

          lo_AddressLabel = New RenbeTix.Support.cAddress
          ' The height of a single "X" in the 12 pt Courier font sets the vertical spacing of the
          ' address lines.
          ln_LineHeight = lo_Surface.MeasureString("X", lr_Font).Height
          With lo_AddressLabel
            .Street1 = ao_Data.SelectSingleNode("//CompanyIdentification/Street1").InnerText.ToUpper
            .Street2 = ao_Data.SelectSingleNode("//CompanyIdentification/Street2").InnerText.ToUpper
            .City = ao_Data.SelectSingleNode("//CompanyIdentification/City").InnerText.ToUpper
            .State = ao_Data.SelectSingleNode("//CompanyIdentification/State").InnerText.ToUpper
            .PostalCode = ao_Data.SelectSingleNode("//CompanyIdentification/PostalCode").InnerText.ToUpper
            For ln_LineNumber = 0 To .Lines.GetUpperBound(0)
              ln_PosX = ln_PosX1 + 100
              ln_PosY = ln_PosY1 + 120 + ln_LineHeight + (ln_LineNumber * ln_LineHeight)
              lo_Surface.DrawString(.Lines(ln_LineNumber), lr_Font, lr_Brush, ln_PosX, ln_PosY)
            Next
          End With

          ls_Text = ao_Data.SelectSingleNode("//CompanyIdentification/StateAccountUI").InnerText.ToUpper
          ln_PosX = ln_PosX1 + 570
          ln_PosY = ln_PosY1 + 120
          lo_Surface.DrawString(ls_Text, lr_Font, lr_Brush, ln_PosX, ln_PosY)

          ' CDate parses the end date under the current culture before it is reformatted as
          ' MM/dd/yyyy under the quarter-ending caption.
          ldt_Date = CDate(ao_Data.SelectSingleNode("//ReportPeriod/EndDate").InnerText)
          ls_Text = Format(ldt_Date, "MM/dd/yyyy")
          ln_PosX = ln_PosX1 + 570
          ln_PosY = ln_PosY1 + 169
          lo_Surface.DrawString(ls_Text, lr_Font, lr_Brush, ln_PosX, ln_PosY)
        End If

        lo_XmlPage = ao_Data.SelectSingleNode("//Page" & ai_Page)

        'Print employees

        ln_LineNumber = 0
        ' Only Employee elements that are direct children of this page's node are listed.
        ' ln_LineNumber counts rows from zero to set each row's height on the form.
        lo_EmployeeNodeList = lo_XmlPage.SelectNodes("Employee")
        For Each lo_EmployeeNode In lo_EmployeeNodeList
          ' Rows are 33.3 units apart starting at y + 303, so the third employee (ln_LineNumber =
          ' 2) prints at y + 369.6. The CSng converts the Double product to match the Single
          ' position.
          ln_PosY = ln_PosY1 + 303 + CSng(ln_LineNumber * 33.3)

          ls_Text = lo_EmployeeNode.SelectSingleNode("LastName").InnerText.ToUpper
          ln_PosX = ln_PosX1 + 42
          lo_Surface.DrawString(ls_Text, lr_Font, lr_Brush, ln_PosX, ln_PosY)

          ls_Text = lo_EmployeeNode.SelectSingleNode("FirstName").InnerText.ToUpper
          ' Only the first initial is printed, and nothing is drawn when FirstName is empty, since
          ' Substring(0, 1) would throw on an empty string.
          If ls_Text.Length > 0 Then
            ls_Text = ls_Text.Substring(0, 1)
            ln_PosX = ln_PosX1 + 312
            lo_Surface.DrawString(ls_Text, lr_Font, lr_Brush, ln_PosX, ln_PosY)
          End If

          ls_Text = lo_EmployeeNode.SelectSingleNode("SSAN").InnerText
          ' Hyphens are stripped so the number prints as a plain digit run.
          ls_Text = ls_Text.Replace("-", "")
          ln_PosX = ln_PosX1 + 385
          lo_Surface.DrawString(ls_Text, lr_Font, lr_Brush, ln_PosX, ln_PosY)

          ls_Text = lo_EmployeeNode.SelectSingleNode("UIWages").InnerText
          ln_Text = ln_PosX1 + 812
          ' Wages are right-aligned to x + 812 by subtracting the measured text width. A value 60
          ' units wide is therefore drawn starting at x + 752.
          ln_PosX = ln_Text - lo_Surface.MeasureString(ls_Text, lr_Font).Width
          lo_Surface.DrawString(ls_Text, lr_Font, lr_Brush, ln_PosX, ln_PosY)

          ln_LineNumber += 1

        Next

        'pages total

        ln_PosY = ln_PosY1 + 303 + 599.4F
        ' 599.4 equals 18 × 33.3, which puts the page total one row-step below row 17, the
        ' eighteenth row slot. The total is right-aligned to x + 812, the same edge as the
        ' employee wages.
        ls_Text = lo_XmlPage.SelectSingleNode("UIWages").InnerText
        ln_Text = ln_PosX1 + 812
        ln_PosX = ln_Text - lo_Surface.MeasureString(ls_Text, lr_Font).Width
        lo_Surface.DrawString(ls_Text, lr_Font, lr_Brush, ln_PosX, ln_PosY)

        'page number in summary block
        ls_Text = CStr(ai_Page + 1)
        ' The page number drawn here is ai_Page + 1, so index 0 prints as 1, right-aligned to x +
        ' 360.
        ln_PosY = ln_PosY1 + 965
        ln_Text = ln_PosX1 + 360
        ln_PosX = ln_Text - lo_Surface.MeasureString(ls_Text, lr_Font).Width
        lo_Surface.DrawString(ls_Text, lr_Font, lr_Brush, ln_PosX, ln_PosY)

        'total pages in summary block
        ls_Text = CStr(CInt(ao_Data.SelectSingleNode("//GrandTotals/Pages").InnerText) + 1)
        ' The figure drawn here is GrandTotals/Pages plus one. With Pages = 3 it prints 4,
        ' right-aligned to x + 360 like the page number.
        ln_PosY = ln_PosY1 + 992
        ln_Text = ln_PosX1 + 360
        ln_PosX = ln_Text - lo_Surface.MeasureString(ls_Text, lr_Font).Width
        lo_Surface.DrawString(ls_Text, lr_Font, lr_Brush, ln_PosX, ln_PosY)

        'continuation sheets in summary block
        ls_Text = CStr(CInt(ao_Data.SelectSingleNode("//GrandTotals/Pages").InnerText) - 1)
        ' The figure drawn here is GrandTotals/Pages minus one, so Pages = 3 prints 2,
        ' right-aligned to x + 248 beside the continuation-sheets caption.
        ln_PosY = ln_PosY1 + 975
        ln_Text = ln_PosX1 + 248
        ln_PosX = ln_Text - lo_Surface.MeasureString(ls_Text, lr_Font).Width
        lo_Surface.DrawString(ls_Text, lr_Font, lr_Brush, ln_PosX, ln_PosY)

        'grand total wages in summary block
        ln_PosY = ln_PosY1 + 972
        ' The path starts with "//", so it searches the whole document rather than the page node
        ' it is called on. Every page therefore prints the same grand total, right-aligned to x +
        ' 802.
        ls_Text = lo_XmlPage.SelectSingleNode("//GrandTotals/UIWages").InnerText
        ln_Text = ln_PosX1 + 802
        ln_PosX = ln_Text - lo_Surface.MeasureString(ls_Text, lr_Font).Width
        lo_Surface.DrawString(ls_Text, lr_Font, lr_Brush, ln_PosX, ln_PosY)

        'telephone number
        ls_Text = lo_XmlPage.SelectSingleNode("//Signatory/Telephone").InnerText
        ' The signatory telephone is also found by a document-wide search and is printed
        ' left-aligned inside the telephone cell of the signature box.
        ln_PosX = ln_PosX1 + 630
        ln_PosY = ln_PosY1 + 1036
        lo_Surface.DrawString(ls_Text, lr_Font, lr_Brush, ln_PosX, ln_PosY)

    End Select

    ' Release references to objects
    lo_Surface = Nothing

  End Sub

End Class
