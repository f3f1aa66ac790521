''' <summary>
''' Prints one page of a Maryland quarterly unemployment-insurance employment report onto the
''' Graphics surface held in the control structure. Description builds the form's identifying
''' record, and Print reads it again for the approval code it stamps near the page foot. Print works
''' in two passes keyed on PrintOption: the first draws the static form artwork when the form is
''' wanted. The second fills the employer fields, one row per Employee node under the requested page
''' node, and the page's number, page count and wage total when data is wanted. Every position is a
''' fixed offset from the form or data origin in the control.
''' </summary>
Public Class MD_OUI16
   ''' <summary>
   ''' Builds a fresh FormInfoType on every call, so no caller shares or alters one instance; Print
   ''' calls it again just to read Approval.
   ''' </summary>
   Public Shared Function Description() As FormSupport.FormInfoType
      Dim lo_Info As New FormSupport.FormInfoType
      lo_Info.Government = "Maryland"
      lo_Info.Abbreviation = "MD"
      lo_Info.Agency = "DLLR"
      lo_Info.Number = "OUI 16"
      lo_Info.Title = "Unemployment Insurance Quarterly Employment Report"
      lo_Info.Revision = "Rev 12/04"
      ' RevisionAlt only mirrors Revision, so changing the revision text here changes both.
      lo_Info.RevisionAlt = lo_Info.Revision
      lo_Info.Approval = "PS1204"

      Description = lo_Info
   End Function
   ''' <summary>
   ''' Every XPath lookup below reads InnerText directly, so ao_Data must hold each element named
   ''' and a node for the requested page, or a NullReferenceException is raised.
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
      Dim ldt_Date As Date
      Dim ls_Get As String
      Dim lf_FormX As Single
      Dim lf_FormY As Single
      Dim lf_DataX As Single
      Dim lf_DataY As Single
      Dim li_RowNumber As Integer
      Dim lo_Font As Font
      Dim lo_Pen As Pen
      Dim lo_ThickPen As Pen
      Dim lo_Brush As Brush
      Dim lo_Size As SizeF
      Dim lf_RightX As Single
      Dim lf_TextX As Single
      Dim lf_TextY As Single
      Dim lo_Graphics As Graphics

      ' Every position below is added to one of these four origins; the fixed +2 and -15 shift the
      ' whole form layer and the whole data layer, so changing one of them moves every element
      ' drawn from that origin.
      lf_FormX = 0 + ao_Control.FormOffset.X + 2
      lf_FormY = 0 + ao_Control.FormOffset.Y - 15
      lf_DataX = 0 + ao_Control.DataOffset.X + 2
      lf_DataY = 0 + ao_Control.DataOffset.Y - 15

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

      ' First pass: the static artwork is drawn only for FormOnly and FormAndData, so DataOnly and
      ' DataWithLabel go straight to the data pass.
      Select Case ao_Control.PrintOption
         Case FormSupport.PrintOption.FormOnly, _
              FormSupport.PrintOption.FormAndData

            '---------------------------------------------------------------
            '                        Print the Company Section
            '---------------------------------------------------------------
            lo_Font = New Font("Arial", 13, FontStyle.Bold)

            ' Each font change disposes the previous Font before creating the next, so only one
            ' font from this pass is alive at a time.
            lf_TextX = lf_FormX + 218
            lf_TextY = lf_FormY + 25
            lo_Graphics.DrawString("Maryland Unemployment Insurance Quarterly Employment Report", lo_Font, lo_Brush, lf_TextX, lf_TextY)


            lo_Font.Dispose()
            lo_Font = New Font("Courier New", 12, FontStyle.Regular)

            lf_TextX = lf_FormX + 50
            lf_TextY = lf_FormY + 42
            ' Literal text in a fixed-pitch font; it does not come from ao_Data.
            lo_Graphics.DrawString("181818", lo_Font, lo_Brush, lf_TextX, lf_TextY)

            lf_TextX = lf_FormX + 62
            lf_TextY = lf_FormY + 75
            ' A solid 40 by 40 black square; a second one is drawn near the page foot at (398,
            ' 1045).
            lo_Graphics.FillRectangle(lo_Brush, lf_TextX, lf_TextY, 40, 40)

            lo_Font.Dispose()
            lo_Font = New Font("Arial", 12, FontStyle.Regular)

            ' Placed from the data origin rather than the form origin, so this approval code moves
            ' with the data layer even though it is drawn only when the form is printed.
            lf_TextX = lf_DataX + 30
            lf_TextY = lf_DataY + 1050
            lo_Graphics.DrawString(Description.Approval, lo_Font, lo_Brush, lf_TextX, lf_TextY)

            lf_TextX = lf_FormX + 398
            lf_TextY = lf_FormY + 1045
            lo_Graphics.FillRectangle(lo_Brush, lf_TextX, lf_TextY, 40, 40)

      End Select


      Select Case ao_Control.PrintOption
         Case FormSupport.PrintOption.DataOnly, _
              FormSupport.PrintOption.DataWithLabel, _
              FormSupport.PrintOption.FormAndData
            '===============================================================
            'Print the detail lines if any
            '===============================================================
            If lo_Font IsNot Nothing Then lo_Font.Dispose()
            lo_Font = New Font("Courier New", 12, FontStyle.Regular)

            '---------------------------------------------------------------------
            'Print Employer Data
            '---------------------------------------------------------------------
            If ao_Control.PrintOption <> FormSupport.PrintOption.DataOnly Then
               'Name...
               lf_TextX = lf_DataX + 50
               ' Name, account, quarter end and due date share the row at y 171; the enclosing
               ' check skips this block for DataOnly, so only DataWithLabel and FormAndData print
               ' it.
               lf_TextY = lf_DataY + 171
               ' Upper-casing changes only letters; the account number below is treated the same
               ' way.
               ls_Get = ao_Data.SelectSingleNode("//CompanyIdentification/Company").InnerText.ToUpper
               lo_Graphics.DrawString(ls_Get, lo_Font, lo_Brush, lf_TextX, lf_TextY)

               'Account Number...
               ls_Get = ao_Data.SelectSingleNode("//CompanyIdentification/StateAccountUI").InnerText.ToUpper
               lf_TextX = lf_DataX + 410
               lf_TextY = lf_DataY + 171
               lo_Graphics.DrawString(ls_Get, lo_Font, lo_Brush, lf_TextX, lf_TextY)

               'Quarter Ending...
               ldt_Date = CDate(ao_Data.SelectSingleNode("//ReportPeriod/EndDate").InnerText)
               ' CDate parses EndDate with the current culture's date rules, and Format then
               ' writes month, day and two-digit year with no separators, six characters in all;
               ' the due date below uses the same pattern.
               ls_Get = Format(ldt_Date, "MMddyy")
               lf_TextX = lf_DataX + 580
               lf_TextY = lf_DataY + 171
               lo_Graphics.DrawString(ls_Get, lo_Font, lo_Brush, lf_TextX, lf_TextY)

               'Due Date...
               ldt_Date = CDate(ao_Data.SelectSingleNode("//ReportPeriod/DueDate").InnerText)
               ls_Get = Format(ldt_Date, "MMddyy")
               lf_TextX = lf_DataX + 712
               lf_TextY = lf_DataY + 171
               lo_Graphics.DrawString(ls_Get, lo_Font, lo_Brush, lf_TextX, lf_TextY)
            End If

            '===============================================================
            'Print the Details
            '===============================================================
            lo_XmlNode = ao_Data.SelectSingleNode("//Page" & ai_Page)

            ' The row index restarts at 0 for each page, so every page fills from its first detail
            ' line.
            li_RowNumber = 0

            ' lo_XmlNode was found by building the element name from ai_Page, so page 3 reads the
            ' first //Page3 node; only its direct Employee children are listed, and if the page
            ' node is missing lo_XmlNode is Nothing and this call throws.
            lo_XmlNodeList = lo_XmlNode.SelectNodes("Employee")
            For Each lo_Employee In lo_XmlNodeList

               ' Each row sits 37.5 below the previous one: row 0 at DataY+228, row 2 at 228 + 75
               ' = 303. The product is a Double, and CSng narrows it to the Single coordinate
               ' type.
               lf_TextY = lf_DataY + 228 + CSng(li_RowNumber * 37.5)

               '---------------------------------------------------------------
               'Account Number...
               '---------------------------------------------------------------
               ls_Get = lo_Employee.SelectSingleNode("SSAN").InnerText
               ' Dashes are removed so only the remaining characters print, for example 12-34
               ' becomes 1234; other separators are kept.
               ls_Get = ls_Get.Replace("-", "")
               lf_TextX = lf_DataX + 140
               lo_Graphics.DrawString(ls_Get, lo_Font, lo_Brush, lf_TextX, lf_TextY)

               '---------------------------------------------------------------
               'First Initial and Last Name...
               '---------------------------------------------------------------
               ls_Get = lo_Employee.SelectSingleNode("FirstName").InnerText.ToUpper
               ' Only the first letter of the first name prints; an empty FirstName skips the draw
               ' because Substring(0, 1) on an empty string would throw.
               If ls_Get.Length > 0 Then
                  ls_Get = ls_Get.Substring(0, 1)
                  lf_TextX = lf_DataX + 359
                  lo_Graphics.DrawString(ls_Get, lo_Font, lo_Brush, lf_TextX, lf_TextY)
               End If

               ls_Get = lo_Employee.SelectSingleNode("LastName").InnerText.ToUpper
               ' The last name is cut to its first three characters, so ABCDE becomes ABC; names
               ' of three or fewer characters, including empty ones, print unchanged.
               If ls_Get.Length > 3 Then
                  ls_Get = ls_Get.Substring(0, 3)
               End If
               lf_TextX = lf_DataX + 468
               lo_Graphics.DrawString(ls_Get, lo_Font, lo_Brush, lf_TextX, lf_TextY)

               '---------------------------------------------------------------
               'Gross Wages...
               '---------------------------------------------------------------
               ls_Get = lo_Employee.SelectSingleNode("UIWages").InnerText
               ' Right-aligned: the measured width is subtracted from the edge at DataX+725, so a
               ' string 80 wide starts at DataX+645 and every wage ends on the same edge. The
               ' value prints exactly as stored, with no number formatting.
               lf_RightX = lf_DataX + 725
               lo_Size = lo_Graphics.MeasureString(ls_Get, lo_Font)
               lf_TextX = lf_RightX - lo_Size.Width
               lo_Graphics.DrawString(ls_Get, lo_Font, lo_Brush, lf_TextX, lf_TextY)

               li_RowNumber += 1

            Next lo_Employee
            '---------------------------------------------------------------------
            'Print Page Totals
            '---------------------------------------------------------------------
            lf_TextY = lf_DataY + 1058
            'Page #...
            '...right-justified before the slash...
            '---------------------------------------------------------------------
            ls_Get = ai_Page
            ' ai_Page was converted to text implicitly above. The page number ends at DataX+235
            ' and the page count at DataX+267, both right-aligned by the same measure-and-subtract
            ' step on the y 1058 row.
            lf_RightX = lf_DataX + 235
            lo_Size = lo_Graphics.MeasureString(ls_Get, lo_Font)
            lf_TextX = lf_RightX - lo_Size.Width
            lo_Graphics.DrawString(ls_Get, lo_Font, lo_Brush, lf_TextX, lf_TextY)

            '---------------------------------------------------------------------
            'Total Pages...
            '---------------------------------------------------------------------
            ls_Get = ao_Data.SelectSingleNode("//GrandTotals/Pages").InnerText
            ' Pages comes from GrandTotals and is the same on every page, while the wage total
            ' below is the current page's own figure.
            lf_RightX = lf_DataX + 267
            lo_Size = lo_Graphics.MeasureString(ls_Get, lo_Font)
            lf_TextX = lf_RightX - lo_Size.Width
            lo_Graphics.DrawString(ls_Get, lo_Font, lo_Brush, lf_TextX, lf_TextY)


            ' -- Print Page Totals --

            'Set base Y-position for row of totals
            lf_TextY = lf_DataY + 1055

            'Gross Wages
            ls_Get = lo_XmlNode.SelectSingleNode("UIWages").InnerText
            ' Read from lo_XmlNode, the page node, so this is a per-page total; it sits at y 1055,
            ' three units above the page-number row, on the same DataX+725 right edge as the
            ' employee wages.
            lf_RightX = lf_DataX + 725
            lo_Size = lo_Graphics.MeasureString(ls_Get, lo_Font)
            lf_TextX = lf_RightX - lo_Size.Width
            lo_Graphics.DrawString(ls_Get, lo_Font, lo_Brush, lf_TextX, lf_TextY)

      End Select

      ' Whichever font the last pass created is released here: the Arial font after FormOnly, the
      ' Courier font after any data pass.
      If lo_Font IsNot Nothing Then lo_Font.Dispose()
      lo_Pen.Dispose()
      lo_ThickPen.Dispose()
      lo_Brush.Dispose()

      '------------------------------------------------------------------------
      'Free the GDI+ Graphics object...
      '------------------------------------------------------------------------
      lo_Graphics = Nothing

   End Sub
End Class
