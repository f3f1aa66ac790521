' Prints one page of a Michigan quarterly wage detail report onto the supplied Graphics surface.
' Description builds the form's identifying record, and Print draws in two passes chosen by
' PrintOption. The first pass draws a small signature block when the form is wanted. The second
' draws the quarter end date, the employer name and address, the federal and state identifiers,
' one row per Employee under the requested page node and the page numbering when data is wanted.
' The grand wage total and the signatory's title and telephone are added only when the page number
' equals the total page count.
Imports RenbeTix.Support

Public Class MI_UIA1017
   ''' <summary>
   ''' Returns a fresh record on each call; Approval is left empty for this form.
   ''' </summary>
   Public Shared Function Description() As FormSupport.FormInfoType

      Dim lo_Info As New FormSupport.FormInfoType

      lo_Info.Government = "Michigan"
      lo_Info.Abbreviation = "MI"
      lo_Info.Agency = "UIC"
      lo_Info.Number = "UIC 1017"
      lo_Info.Title = "Wage Detail Report"
      lo_Info.Revision = "1-05"
      lo_Info.RevisionAlt = lo_Info.Revision
      lo_Info.Approval = ""

      Description = lo_Info

   End Function
   ''' <summary>
   ''' Every XPath lookup below reads InnerText without a null check, so ao_Data must hold each
   ''' named element and a node for the requested page.
   ''' </summary>
   Public Shared Sub Print(ByVal ao_Control As FormSupport.FormControlType, _
                           ByVal ao_Data As Xml.XmlDocument, _
                           ByVal ai_Page As Integer)

      'ao_Control:  Defines the page context in which the form is to be printed.
      '             Passed ByValue, you cannot change its values.
      '
      'ao_Data:     Contains the data to be printed.  It may be the magtape
      '             submission data, the paper submission data, or anything
      '             else you want to print.
      '
      'ai_Page:     This represents which page of the form to print.
      '             You must not go backward.  In other words, if your
      '             current position is on page 2 and you want to print
      '             on page 1, you must call form.NewPage until the
      '             PageNumber property returns 1.

      Dim lo_XmlNode As Xml.XmlNode
      Dim lo_Employee As Xml.XmlNode
      Dim lo_XmlNodeList As Xml.XmlNodeList
      Dim lo_Address As cAddress
      Dim ldt_Date As Date
      Dim ls_Get As String
      Dim ls_Sta As String
      Dim lf_FormX As Single
      Dim lf_FormY As Single
      Dim lf_DataX As Single
      Dim lf_DataY As Single
      Dim lf_ColWidth As Single
      Dim li_RowNumber As Integer
      Dim lf_LineHeight As Single
      Dim lo_Font As Font
      Dim lo_Pen As Pen
      Dim lo_ThickPen As Pen
      Dim lo_Brush As Brush
      Dim lo_Size As SizeF
      Dim li_Index As Integer
      Dim lf_LeftX As Single
      Dim lf_TextX As Single
      Dim lf_TextY As Single
      Dim lo_Graphics As Graphics

      ' lf_ColWidth serves only as a vertical step below: employer lines are one step apart and
      ' employee rows two steps apart.
      lf_ColWidth = 16.6667F

      ' All positions are added to these origins, and both are moved 20 up for this form.
      lf_FormX = 0 + ao_Control.FormOffset.X
      lf_FormY = 0 + ao_Control.FormOffset.Y - 20
      lf_DataX = 0 + ao_Control.DataOffset.X
      lf_DataY = 0 + ao_Control.DataOffset.Y - 20

      '---------------------------------------------------------------------
      'Create reusable GDI+ objects...
      '---------------------------------------------------------------------
      lo_Pen = New Pen(Color.Black)
      lo_ThickPen = New Pen(Color.Black, 6)
      lo_Brush = New SolidBrush(Color.Black)

      '---------------------------------------------------------------------
      'Assign an alias to the existing GDI+ Graphics object...
      '---------------------------------------------------------------------
      lo_Graphics = ao_Control.Surface

      ' The form pass for FormOnly and FormAndData draws only the declaration line and the two
      ' signature boxes at the foot of the page.
      Select Case ao_Control.PrintOption
         Case FormSupport.PrintOption.FormOnly, _
              FormSupport.PrintOption.FormAndData

            '---------------------------------------------------------------
            '                        Print the Company Section
            '---------------------------------------------------------------
            lo_Font = New Font("Arial", 6, FontStyle.Regular)

            lf_TextX = lf_FormX + 25
            lf_TextY = lf_FormY + 1005
            lo_Graphics.DrawString("I declare that I have examined this report and to the best of my knowledge and belief, it is correct and complete.", lo_Font, lo_Brush, lf_TextX, lf_TextY)

            lf_TextX = lf_FormX + 25
            lf_TextY = lf_FormY + 1015

            ' Two 455 by 28 boxes, one from y 1015 and one from y 1047, with labels 17 below each
            ' top; on the last page the data pass writes the signatory title and telephone into
            ' the second box.
            lo_Graphics.DrawRectangle(lo_Pen, lf_TextX, lf_TextY, 455, 28)

            lf_TextX = lf_FormX + 30
            lf_TextY = lf_FormY + 1032
            lo_Graphics.DrawString("Signature:", lo_Font, lo_Brush, lf_TextX, lf_TextY)

            lf_TextX = lf_FormX + 310
            lf_TextY = lf_FormY + 1032
            lo_Graphics.DrawString("Date:", lo_Font, lo_Brush, lf_TextX, lf_TextY)

            lf_TextX = lf_FormX + 25
            lf_TextY = lf_FormY + 1047

            lo_Graphics.DrawRectangle(lo_Pen, lf_TextX, lf_TextY, 455, 28)

            lf_TextX = lf_FormX + 30
            lf_TextY = lf_FormY + 1064
            lo_Graphics.DrawString("Title:", lo_Font, lo_Brush, lf_TextX, lf_TextY)

            lf_TextX = lf_FormX + 270
            lf_TextY = lf_FormY + 1064
            lo_Graphics.DrawString("Telephone:", lo_Font, lo_Brush, lf_TextX, lf_TextY)
            lo_Font.Dispose()

      End Select

      ' Data pass for DataOnly, DataWithLabel and FormAndData, all drawn in a 10-point fixed-pitch
      ' font.
      Select Case ao_Control.PrintOption
         Case FormSupport.PrintOption.DataOnly, _
              FormSupport.PrintOption.DataWithLabel, _
              FormSupport.PrintOption.FormAndData
            '===============================================================
            'Print the detail lines if any
            '===============================================================
            lo_Font = New Font("Courier New", 10, FontStyle.Regular)
            lo_Size = lo_Graphics.MeasureString("X", lo_Font)
            lf_LineHeight = lo_Size.Height

            '---------------------------------------------------------------------
            'Print Quarter Info
            '---------------------------------------------------------------------
            ldt_Date = CDate(ao_Data.SelectSingleNode("//ReportPeriod/EndDate").InnerText)
            ' CDate parses EndDate with the current culture, and Format writes two-digit month,
            ' day and year joined by dashes, eight characters in all.
            ls_Get = Format(ldt_Date, "MM-dd-yy")
            lf_TextX = lf_DataX + 140
            lf_TextY = lf_DataY + 110
            lo_Graphics.DrawString(ls_Get, lo_Font, lo_Brush, lf_TextX, lf_TextY)

            '---------------------------------------------------------------------
            'Print Employer Info
            '---------------------------------------------------------------------
            lf_TextX = lf_DataX + 120
            ' The employer name starts three steps below the date row: 110 + 3 × 16.6667 ≈ 160.
            lf_TextY = lf_DataY + 110 + lf_ColWidth * 3

            ls_Get = ao_Data.SelectSingleNode("//CompanyIdentification/Company").InnerText.ToUpper
            lo_Graphics.DrawString(ls_Get, lo_Font, lo_Brush, lf_TextX, lf_TextY)

            lo_Address = New cAddress
            lo_Address.Street1 = ao_Data.SelectSingleNode("//CompanyIdentification/Street1").InnerText.ToUpper
            lo_Address.Street2 = ao_Data.SelectSingleNode("//CompanyIdentification/Street2").InnerText.ToUpper
            lo_Address.City = ao_Data.SelectSingleNode("//CompanyIdentification/City").InnerText.ToUpper
            lo_Address.State = ao_Data.SelectSingleNode("//CompanyIdentification/State").InnerText.ToUpper
            lo_Address.PostalCode = ao_Data.SelectSingleNode("//CompanyIdentification/PostalCode").InnerText.ToUpper

            For li_Index = 0 To lo_Address.Lines.GetUpperBound(0)
               lf_TextX = lf_DataX + 120
               lf_TextY = lf_DataY + 110 + lf_ColWidth * 4 + lf_ColWidth * li_Index

               lo_Graphics.DrawString(lo_Address.Lines(li_Index), lo_Font, lo_Brush, lf_TextX, lf_TextY)
            Next

            ls_Get = ao_Data.SelectSingleNode("//CompanyIdentification/FEIN").InnerText
            lf_TextX = lf_DataX + 590
            lf_TextY = lf_DataY + 200
            lo_Graphics.DrawString(ls_Get, lo_Font, lo_Brush, lf_TextX, lf_TextY)

            ls_Get = ao_Data.SelectSingleNode("//CompanyIdentification/StateAccountUI").InnerText
            ' Dashes and spaces are stripped, then the first seven characters print at x 660 and
            ' any remainder at x 780: 12-345 6789 becomes 123456789 and prints as 1234567 and 89.
            ' A value of seven or fewer characters prints whole in the first place and nothing in
            ' the second.
            ls_Get = ls_Get.Replace("-", "")
            ls_Get = ls_Get.Replace(" ", "")
            ls_Sta = ls_Get
            If ls_Sta.Length > 7 Then
               ls_Sta = ls_Sta.Substring(0, 7)
            End If
            lf_TextX = lf_DataX + 660
            lf_TextY = lf_DataY + 237
            lo_Graphics.DrawString(ls_Sta, lo_Font, lo_Brush, lf_TextX, lf_TextY)
            If ls_Get.Length > 7 Then
               ls_Sta = ls_Get.Substring(7)
               lf_TextX = lf_DataX + 780
               lf_TextY = lf_DataY + 237
               lo_Graphics.DrawString(ls_Sta, lo_Font, lo_Brush, lf_TextX, lf_TextY)
            End If

            '===============================================================
            'Print the employee data
            '===============================================================

            lo_XmlNode = ao_Data.SelectSingleNode("//Page" & ai_Page)

            ' The row index restarts at 0 for each page. lo_XmlNode was found as //Page followed
            ' by the page number, so page 2 reads //Page2, and if that node is missing the
            ' SelectNodes call throws.
            li_RowNumber = 0

            lo_XmlNodeList = lo_XmlNode.SelectNodes("Employee")
            For Each lo_Employee In lo_XmlNodeList

               ' Rows are two steps, about 33.33, apart: row 0 at 338, row 3 at about 438.
               lf_TextY = lf_DataY + 338 + li_RowNumber * (lf_ColWidth * 2)

               '---------------------------------------------------------------
               'F-Flag...
               '---------------------------------------------------------------
               ls_Get = lo_Employee.SelectSingleNode("Switches").InnerText
               ' The F is drawn only when cGen.BitCheck returns true for the Switches text with
               ' argument 5; otherwise the column stays blank.
               If cGen.BitCheck(ls_Get, 5) Then
                  lf_TextX = lf_DataX + 40
                  lo_Graphics.DrawString("F", lo_Font, lo_Brush, lf_TextX, lf_TextY)
               End If

               '---------------------------------------------------------------
               'Account Number...
               '---------------------------------------------------------------
               ls_Get = lo_Employee.SelectSingleNode("SSAN").InnerText
               lf_TextX = lf_DataX + 140
               ' The SSAN prints as stored, dashes included, unlike the Maryland quarterly report,
               ' which strips them.
               lo_Graphics.DrawString(ls_Get, lo_Font, lo_Brush, lf_TextX, lf_TextY)

               '---------------------------------------------------------------
               'Name...
               '---------------------------------------------------------------
               ls_Get = lo_Employee.SelectSingleNode("LastName").InnerText.ToUpper
               lf_TextX = lf_DataX + 330
               lo_Graphics.DrawString(ls_Get, lo_Font, lo_Brush, lf_TextX, lf_TextY)

               ls_Get = lo_Employee.SelectSingleNode("FirstName").InnerText.ToUpper
               lf_TextX = lf_DataX + 510
               lo_Graphics.DrawString(ls_Get, lo_Font, lo_Brush, lf_TextX, lf_TextY)

               '---------------------------------------------------------------
               'Gross Wages...
               '---------------------------------------------------------------
               ls_Get = lo_Employee.SelectSingleNode("UIWages").InnerText
               ' lf_LeftX works as a right edge here: the measured width is subtracted so every
               ' wage ends at DataX+815, and a string 90 wide starts at DataX+725.
               lf_LeftX = lf_DataX + 815
               lo_Size = lo_Graphics.MeasureString(ls_Get, lo_Font)
               lf_TextX = lf_LeftX - lo_Size.Width
               lo_Graphics.DrawString(ls_Get, lo_Font, lo_Brush, lf_TextX, lf_TextY)

               li_RowNumber += 1

            Next lo_Employee
            '---------------------------------------------------------------------
            'Print Page Totals
            '---------------------------------------------------------------------

            '---------------------------------------------------------------------
            'Page #...
            '...right-justified before the slash...
            '---------------------------------------------------------------------
            ls_Get = ai_Page
            ' The page number ends at x 710 and the page count at x 790, both right-aligned on the
            ' y 1057 row.
            lf_LeftX = lf_DataX + 710
            lo_Size = lo_Graphics.MeasureString(ls_Get, lo_Font)
            lf_TextX = lf_LeftX - lo_Size.Width
            lf_TextY = lf_DataY + 1057
            lo_Graphics.DrawString(ls_Get, lo_Font, lo_Brush, lf_TextX, lf_TextY)

            '---------------------------------------------------------------------
            'Total Pages...
            '---------------------------------------------------------------------
            ls_Get = ao_Data.SelectSingleNode("//GrandTotals/Pages").InnerText
            lf_LeftX = lf_DataX + 790
            lo_Size = lo_Graphics.MeasureString(ls_Get, lo_Font)
            lf_TextX = lf_LeftX - lo_Size.Width
            lf_TextY = lf_DataY + 1057
            lo_Graphics.DrawString(ls_Get, lo_Font, lo_Brush, lf_TextX, lf_TextY)

            'Get pages and print total on last page only.
            If ai_Page = CInt(ls_Get) Then
               '---------------------------------------------------------------------
               'Grand Totals...
               '---------------------------------------------------------------------
               'Gross Wages...
               '---------------------------------------------------------------------
               ls_Get = ao_Data.SelectSingleNode("//GrandTotals/UIWages").InnerText
               ' Reached only when the page number equals CInt of the Pages text, so with 3 pages
               ' only page 3 prints this grand total, on the same x 815 edge as the employee
               ' wages; a Pages value that is not numeric makes CInt throw.
               lf_LeftX = lf_DataX + 815
               lo_Size = lo_Graphics.MeasureString(ls_Get, lo_Font)
               lf_TextX = lf_LeftX - lo_Size.Width
               lf_TextY = lf_DataY + 1016
               lo_Graphics.DrawString(ls_Get, lo_Font, lo_Brush, lf_TextX, lf_TextY)


               '---------------------------------------------------------------------
               'Print Signatory
               '---------------------------------------------------------------------
               'Title
               ls_Get = ao_Data.SelectSingleNode("//Signatory/Title").InnerText.ToUpper
               ' The signatory title and telephone fill the second signature box, upper-cased,
               ' which changes only letters.
               lf_TextX = lf_DataX + 60
               lf_TextY = lf_DataY + 1060
               lo_Graphics.DrawString(ls_Get, lo_Font, lo_Brush, lf_TextX, lf_TextY)

               'Phone Number
               ls_Get = ao_Data.SelectSingleNode("//Signatory/Telephone").InnerText.ToUpper
               lf_TextX = lf_DataX + 320
               lf_TextY = lf_DataY + 1060
               lo_Graphics.DrawString(ls_Get, lo_Font, lo_Brush, lf_TextX, lf_TextY)
            End If
            ' The data font is disposed inside its own pass, just as the form pass disposes its
            ' font, so each font is released by the pass that created it.
            lo_Font.Dispose()
      End Select

      '------------------------------------------------------------------------
      'Free the GDI+ Graphics object...
      '------------------------------------------------------------------------
      lo_Pen.Dispose()
      lo_ThickPen.Dispose()
      lo_Brush.Dispose()
      ' Clearing this alias does not dispose the surface, which stays with ao_Control.
      lo_Graphics = Nothing

   End Sub
End Class
