''' <summary>
''' Describes and draws the Arizona UC-020 wage listing continuation page. Description returns the
''' form's identifying metadata. Print draws onto the Graphics surface held by ao_Control in two
''' independent passes, chosen by PrintOption. The first pass draws the blank form (header text,
''' grid lines, column captions) relative to FormOffset. The second draws XML data relative to
''' DataOffset: the account number, quarter end, page count, one row per Employee under the node
''' named "Page" plus the page number, and that page's total; FormAndData runs both passes.
''' </summary>
Public Class AZ_UC020

   ''' <summary>
   ''' Builds a new FormInfoType on each call, so callers can change the result without affecting
   ''' later calls.
   ''' </summary>
   Public Shared Function Description() As FormSupport.FormInfoType
      Dim lo_Info As FormSupport.FormInfoType

      lo_Info = New FormSupport.FormInfoType()
      With lo_Info
         .Government = "Arizona"
         .Abbreviation = "AZ"
         .Agency = "DES"
         .Number = "UC-020"
         .Title = "UI Tax Wage Listing"
         .Revision = "01/05"
         ' RevisionAlt copies Revision, so both hold "01/05".
         .RevisionAlt = .Revision
         .Approval = ""
      End With

      Return lo_Info

   End Function


   ''' <summary>
   ''' The data pass requires the XML to contain CompanyIdentification/StateAccountUI,
   ''' ReportPeriod/EndDate, GrandTotals/Pages and a node named Page followed by ai_Page. A missing
   ''' node makes SelectSingleNode return Nothing, and reading InnerText then throws.
   ''' </summary>
   Public Shared Sub Print(ByVal ao_Control As FormSupport.FormControlType, _
                           ByVal ao_Data As Xml.XmlDocument, _
                           ByVal ai_Page As Integer, _
                           ByVal ao_BodyFont As Font)

      Dim lf_DataXOfs, lf_DataYOfs As Single
      ' Every form and data coordinate below is relative to these bases, each shifted 3 left and
      ' 15 up. For example, FormOffset.X = 10 gives a base of 7, so the form code label lands at x
      ' 96.
      Dim lf_ForceXOfs As Single = ao_Control.FormOffset.X - 3
      Dim lf_ForceYOfs As Single = ao_Control.FormOffset.Y - 15
      lf_DataXOfs = ao_Control.DataOffset.X - 3
      lf_DataYOfs = ao_Control.DataOffset.Y - 15
      Dim li_Ndx As Integer
      Dim ld_Temp As Date
      Dim lc_Wages As Decimal
      Dim ln_Dec As Integer
      Dim lh_Font As Font
      Dim lp_Black As Pen = New Pen(Color.Black)
      Dim lb_Black As Brush = New SolidBrush(Color.Black)

      Dim lo_Wages As Xml.XmlNodeList
      Dim lo_Page, lo_Emp As Xml.XmlNode
      Dim ls_Data, ls_Temp As String
      Dim lf_Width, lf_XPos, lf_YPos As Single
      Dim lo_Size As SizeF

      Dim lo_Surface As Graphics = ao_Control.Surface

      ' The form pass runs only for FormOnly and FormAndData; DataOnly and DataWithLabel print
      ' values onto an empty surface.
      Select Case ao_Control.PrintOption
         Case FormSupport.PrintOption.FormOnly, FormSupport.PrintOption.FormAndData

            'Header Section
            lh_Font = New Font("Arial", 5.5, FontStyle.Regular)
            lf_XPos = lf_ForceXOfs + 89
            lf_YPos = lf_ForceYOfs + 113
            lo_Surface.DrawString("UC-020 (01/05", lh_Font, lb_Black, lf_XPos, lf_YPos)

            lh_Font = New Font("Arial", 12, FontStyle.Bold)
            lf_XPos = lf_ForceXOfs + 275
            lf_YPos = lf_ForceYOfs + 122
            lo_Surface.DrawString("UI TAX WAGE LISTING CONTINUATION", lh_Font, lb_Black, lf_XPos, lf_YPos)

            lh_Font = New Font("Arial", 7.8, FontStyle.Bold)
            lf_XPos = lf_ForceXOfs + 115
            lf_YPos = lf_ForceYOfs + 150
            lo_Surface.DrawString("ARIZONA DEPARTMENT OF ECONOMIC SECURITY", lh_Font, lb_Black, lf_XPos, lf_YPos)

            lf_XPos = lf_ForceXOfs + 208
            lf_YPos = lf_ForceYOfs + 165
            lo_Surface.DrawString("P.O. BOX 52027", lh_Font, lb_Black, lf_XPos, lf_YPos)

            lf_XPos = lf_ForceXOfs + 170
            lf_YPos = lf_ForceYOfs + 180
            lo_Surface.DrawString("PHOENIX ARIZONA 85072-2027", lh_Font, lb_Black, lf_XPos, lf_YPos)

            lf_XPos = lf_ForceXOfs + 171
            lf_YPos = lf_ForceYOfs + 195
            lo_Surface.DrawString("TELEPHONE: (602) 248-9354", lh_Font, lb_Black, lf_XPos, lf_YPos)

            lh_Font = New Font("Arial", 7.6, FontStyle.Bold)
            lf_XPos = lf_ForceXOfs + 426
            lf_YPos = lf_ForceYOfs + 159
            lo_Surface.DrawString("ARIZONA ACCOUNT NUMBER", lh_Font, lb_Black, lf_XPos, lf_YPos)

            ' Blank rule for the account number; the data pass writes the account at x 610 just
            ' above it.
            lf_XPos = lf_ForceXOfs + 595
            lf_YPos = lf_ForceYOfs + 173
            lo_Surface.DrawLine(lp_Black, lf_XPos, lf_YPos, lf_XPos + 165, lf_YPos)

            lf_XPos = lf_ForceXOfs + 426
            lf_YPos = lf_ForceYOfs + 189
            lo_Surface.DrawString("CALENDAR QUARTER ENDING", lh_Font, lb_Black, lf_XPos, lf_YPos)

            lf_XPos = lf_ForceXOfs + 595
            lf_YPos = lf_ForceYOfs + 203
            lo_Surface.DrawLine(lp_Black, lf_XPos, lf_YPos, lf_XPos + 165, lf_YPos)

            lh_Font = New Font("Arial", 7.5, FontStyle.Regular)
            lf_XPos = lf_ForceXOfs + 621
            lf_YPos = lf_ForceYOfs + 222
            lo_Surface.DrawString("PAGE", lh_Font, lb_Black, lf_XPos, lf_YPos)

            lf_XPos = lf_ForceXOfs + 652
            lf_YPos = lf_ForceYOfs + 236
            lo_Surface.DrawLine(lp_Black, lf_XPos, lf_YPos, lf_XPos + 39, lf_YPos)

            lf_XPos = lf_ForceXOfs + 700
            lf_YPos = lf_ForceYOfs + 222
            lo_Surface.DrawString("OF", lh_Font, lb_Black, lf_XPos, lf_YPos)

            lf_XPos = lf_ForceXOfs + 720
            lf_YPos = lf_ForceYOfs + 236
            lo_Surface.DrawLine(lp_Black, lf_XPos, lf_YPos, lf_XPos + 39, lf_YPos)

            'Employee Section Header
            lh_Font = New Font("Arial", 7.8, FontStyle.Bold)
            lf_XPos = lf_ForceXOfs + 125
            lf_YPos = lf_ForceYOfs + 250
            lo_Surface.DrawString("LIST EMPLOYEES IN NUMERICAL ORDER BY SOCIAL SECURITY NUMBER, OR ALPHABETICALLY BY LAST NAME.", lh_Font, lb_Black, lf_XPos, lf_YPos)


            'Employee Grid
            lf_XPos = lf_ForceXOfs + 80
            lf_YPos = lf_ForceYOfs + 280
            lo_Surface.DrawLine(lp_Black, lf_XPos, lf_YPos, lf_XPos + 680, lf_YPos)
            ' After the top rule at 280, this draws 20 rules at 318, 348, … 888 (318 + 19 × 30).
            ' That leaves a caption band from 280 to 318 and 19 row bands, each 30 units tall.
            For li_Ndx = 0 To 19
               lf_XPos = lf_ForceXOfs + 80
               lf_YPos = lf_ForceYOfs + 318 + (li_Ndx * 30)
               lo_Surface.DrawLine(lp_Black, lf_XPos, lf_YPos, lf_XPos + 680, lf_YPos)
            Next
            ' The rules at 160 and 211 run from 318 to 888 and split the SSN column into three
            ' cells, one for each digit group drawn in the data pass at x 111, 175 and 230.
            lf_XPos = lf_ForceXOfs + 160
            lf_YPos = lf_ForceYOfs + 318
            lo_Surface.DrawLine(lp_Black, lf_XPos, lf_YPos, lf_XPos, lf_YPos + 570)
            lf_XPos = lf_ForceXOfs + 211
            lf_YPos = lf_ForceYOfs + 318
            lo_Surface.DrawLine(lp_Black, lf_XPos, lf_YPos, lf_XPos, lf_YPos + 570)
            lf_XPos = lf_ForceXOfs + 283
            lf_YPos = lf_ForceYOfs + 280
            ' Runs from the top rule (280) to 888 and separates the SSN cells from the name
            ' column, including the caption band.
            lo_Surface.DrawLine(lp_Black, lf_XPos, lf_YPos, lf_XPos, lf_YPos + 608)
            lf_XPos = lf_ForceXOfs + 571
            lf_YPos = lf_ForceYOfs + 280
            ' Runs 30 units past the grid, to 918, so it also forms the left side of the
            ' page-total box.
            lo_Surface.DrawLine(lp_Black, lf_XPos, lf_YPos, lf_XPos, lf_YPos + 638)
            lf_XPos = lf_ForceXOfs + 711
            lf_YPos = lf_ForceYOfs + 318
            ' Separates dollars from cents; the data pass right-aligns dollars at 700 and starts
            ' cents at 720, on either side of this rule at 711.
            lo_Surface.DrawLine(lp_Black, lf_XPos, lf_YPos, lf_XPos, lf_YPos + 600)

            lf_XPos = lf_ForceXOfs + 571
            lf_YPos = lf_ForceYOfs + 918
            ' Closes the page-total box at 918, below the last grid rule at 888.
            lo_Surface.DrawLine(lp_Black, lf_XPos, lf_YPos, lf_XPos + 193, lf_YPos)

            lh_Font = New Font("Arial", 6, FontStyle.Bold)
            lf_XPos = lf_ForceXOfs + 90
            lf_YPos = lf_ForceYOfs + 294
            ' Captions sit at y 294, inside the caption band between 280 and 318.
            lo_Surface.DrawString("1. EMPLOYEE SOCIAL SECURITY NUMBER", lh_Font, lb_Black, lf_XPos, lf_YPos)
            lf_XPos = lf_ForceXOfs + 350
            lo_Surface.DrawString("2. EMPLOYEE NAME (LAST, FIRST)", lh_Font, lb_Black, lf_XPos, lf_YPos)
            lf_XPos = lf_ForceXOfs + 578
            lo_Surface.DrawString("3. TOTAL WAGES PAID (THIS QUARTER)", lh_Font, lb_Black, lf_XPos, lf_YPos)

            lh_Font = New Font("Arial", 10, FontStyle.Bold)
            lf_XPos = lf_ForceXOfs + 370
            lf_YPos = lf_ForceYOfs + 895
            lo_Surface.DrawString("TOTAL WAGES THIS PAGE", lh_Font, lb_Black, lf_XPos, lf_YPos)
            lh_Font = New Font("Arial", 7.2, FontStyle.Regular)
            lf_XPos = lf_ForceXOfs + 300
            lf_YPos = lf_ForceYOfs + 940
            lo_Surface.DrawString("EQUAL OPPORTUNITY EMPLOYER / PROGRAM", lh_Font, lb_Black, lf_XPos, lf_YPos)

      End Select

      ' The data pass uses DataOffset instead of FormOffset, so printed values can be shifted
      ' independently of the form lines.
      Select Case ao_Control.PrintOption
         Case FormSupport.PrintOption.DataOnly, FormSupport.PrintOption.DataWithLabel, FormSupport.PrintOption.FormAndData

            ls_Data = ao_Data.SelectSingleNode("//CompanyIdentification/StateAccountUI").InnerText
            lf_XPos = lf_DataXOfs + 610
            lf_YPos = lf_DataYOfs + 157
            lo_Surface.DrawString(ls_Data, ao_BodyFont, lb_Black, lf_XPos, lf_YPos)

            ' CDate parses the text according to the current culture; the output is always redrawn
            ' as MM/dd/yyyy.
            ld_Temp = CDate(ao_Data.SelectSingleNode("//ReportPeriod/EndDate").InnerText)
            ls_Data = Format(ld_Temp, "MM/dd/yyyy")
            lf_XPos = lf_DataXOfs + 610
            lf_YPos = lf_DataYOfs + 187
            lo_Surface.DrawString(ls_Data, ao_BodyFont, lb_Black, lf_XPos, lf_YPos)

            ' The page number comes from the caller; the total page count is drawn as the raw text
            ' of GrandTotals/Pages.
            ls_Data = ai_Page.ToString()
            lf_XPos = lf_DataXOfs + 660
            lf_YPos = lf_DataYOfs + 220
            lo_Surface.DrawString(ls_Data, ao_BodyFont, lb_Black, lf_XPos, lf_YPos)

            ls_Data = ao_Data.SelectSingleNode("//GrandTotals/Pages").InnerText
            lf_XPos = lf_DataXOfs + 730
            lf_YPos = lf_DataYOfs + 220
            lo_Surface.DrawString(ls_Data, ao_BodyFont, lb_Black, lf_XPos, lf_YPos)

            ' The XPath is built from the page number; for example, page 2 selects the first
            ' "Page2" element anywhere in the document. Its direct Employee children are then
            ' drawn in document order.
            lo_Page = ao_Data.SelectSingleNode("//Page" & ai_Page)
            li_Ndx = 0
            lo_Wages = lo_Page.SelectNodes("Employee")
            For Each lo_Emp In lo_Wages
               ' Row 0 sits at 328, 10 units below the rule at 318, and each following row is 30
               ' lower; for example, row 3 is at 418.
               lf_YPos = lf_DataYOfs + 328 + (li_Ndx * 30)

               ls_Data = lo_Emp.SelectSingleNode("SSAN").InnerText
               ' Only an 11-character SSN is drawn, as characters 0–2, 4–5 and 7–10, which skips
               ' the separators at positions 3 and 6. Any other length leaves the three SSN cells
               ' blank but still prints the rest of the row.
               If ls_Data.Length = 11 Then
                  ls_Temp = ls_Data.Substring(0, 3)
                  lf_XPos = lf_DataXOfs + 111
                  lo_Surface.DrawString(ls_Temp, ao_BodyFont, lb_Black, lf_XPos, lf_YPos)
                  ls_Temp = ls_Data.Substring(4, 2)
                  lf_XPos = lf_DataXOfs + 175
                  lo_Surface.DrawString(ls_Temp, ao_BodyFont, lb_Black, lf_XPos, lf_YPos)
                  ls_Temp = ls_Data.Substring(7, 4)
                  lf_XPos = lf_DataXOfs + 230
                  lo_Surface.DrawString(ls_Temp, ao_BodyFont, lb_Black, lf_XPos, lf_YPos)
               End If

               ' The name is drawn as "Last, First" in the single name column, starting at x 300.
               ls_Data = lo_Emp.SelectSingleNode("LastName").InnerText
               ls_Data &= ", " & lo_Emp.SelectSingleNode("FirstName").InnerText
               lf_XPos = lf_DataXOfs + 300
               lo_Surface.DrawString(ls_Data, ao_BodyFont, lb_Black, lf_XPos, lf_YPos)

               ' CDec parses with the current culture, while the formatting below uses the
               ' invariant culture.
               lc_Wages = CDec(lo_Emp.SelectSingleNode("UIWages").InnerText)
               ' Dollars are right-aligned against x = 700 by measuring their width, and cents
               ' start at 720, so amounts line up on the decimal point. For example, 1234.5
               ' becomes "1234.50", which is drawn as "1234" ending at 700 and "50" at 720.
               ls_Data = lc_Wages.ToString("0.00", Globalization.CultureInfo.InvariantCulture)
               ' The "0.00" format with the invariant culture always produces a period, so IndexOf
               ' never returns -1 here.
               ln_Dec = ls_Data.IndexOf(".")
               ls_Temp = ls_Data.Substring(0, ln_Dec)
               lo_Size = lo_Surface.MeasureString(ls_Temp, ao_BodyFont)
               lf_Width = lo_Size.Width
               ls_Data = ls_Data.Substring(ln_Dec + 1)
               lo_Surface.DrawString(ls_Temp, ao_BodyFont, lb_Black, lf_DataXOfs + (700 - lf_Width), lf_YPos)
               lo_Surface.DrawString(ls_Data, ao_BodyFont, lb_Black, lf_DataXOfs + 720, lf_YPos)

               ' The row counter advances for every employee, including those without a drawable
               ' SSN, so each row keeps its own 30-unit band.
               li_Ndx += 1
            Next

            ' The page total is read from the Page node's own UIWages value rather than summed
            ' from the rows. It is split and aligned the same way as the row amounts and drawn at
            ' 898, inside the box between the 888 and 918 rules.
            lc_Wages = CDec(lo_Page.SelectSingleNode("UIWages").InnerText)
            ls_Data = lc_Wages.ToString("0.00", Globalization.CultureInfo.InvariantCulture)
            ln_Dec = ls_Data.IndexOf(".")
            ls_Temp = ls_Data.Substring(0, ln_Dec)
            lo_Size = lo_Surface.MeasureString(ls_Temp, ao_BodyFont)
            lf_Width = lo_Size.Width
            ls_Data = ls_Data.Substring(ln_Dec + 1)
            lf_YPos = lf_DataYOfs + 898
            lo_Surface.DrawString(ls_Temp, ao_BodyFont, lb_Black, lf_DataXOfs + (700 - lf_Width), lf_YPos)
            lo_Surface.DrawString(ls_Data, ao_BodyFont, lb_Black, lf_DataXOfs + 720, lf_YPos)

      End Select

      ' Only the local reference is cleared; the Graphics object still belongs to ao_Control and
      ' is not disposed here.
      lo_Surface = Nothing

   End Sub

End Class
