' Draws one page of a Virginia quarterly payroll report onto the control's drawing surface. It can
' draw the printed form, the values taken from an XML document, or both. The first selection on
' the print option draws the titles, boxes, headings and the ruled employee grid. The second fills
' in company identity, the quarter end date, the employees under the requested page node, and the
' grand total. Form positions are measured from the form offset and data positions from the data
' offset, so each layer can be shifted on its own.
Imports RenbeTix.Support
Public Class VA_FC21
''' <summary>
''' Page numbers select an XML node named Page followed by the number, so page 3 reads the employees
''' under the first Page3 element. ao_BodyFont draws all data except the date and is not disposed
''' here.
''' </summary>
Public Shared Sub Print(ByVal ao_Control As FormSupport.FormControlType, _
                        ByVal ao_Data As System.Xml.XmlDocument, _
                        ByVal ai_Page As Integer, _
                        ByVal ao_BodyFont As Drawing.Font)

    ' Both origins get the same constant shift, so form and data keep their relative placement.
    Dim llOriginX As Single = 0 + ao_Control.FormOffset.X - 4
    Dim llOriginY As Single = 0 + ao_Control.FormOffset.Y + 9
    Dim lnDataX As Single = 0 + ao_Control.DataOffset.X - 4
    Dim lnDataY As Single = 0 + ao_Control.DataOffset.Y + 9
    Dim lnX, lnY As Single
    Dim lnRow As Integer

    Dim lo_Pen As New System.Drawing.Pen(Drawing.Color.Black)
    Dim lo_BoldPen As New System.Drawing.Pen(Drawing.Color.Black, 6)
    Dim lo_Brush As Drawing.Brush = New SolidBrush(Drawing.Color.Black)
    ' Stays Nothing until a heading or date font is made, which is why it is checked before
    ' disposing below.
    Dim lo_Font As Drawing.Font
    Dim lnLineSpace As Single

    With ao_Control.Surface

        Select Case ao_Control.PrintOption

            Case FormSupport.PrintOption.FormOnly, FormSupport.PrintOption.FormAndData

                'Title  (very top of form)

                lo_Font = New System.Drawing.Font("Arial", 12, FontStyle.Bold)
                lnX = llOriginX + 525 : lnY = llOriginY + 5
                .DrawString("EMPLOYER'S QUARTERLY", lo_Font, lo_Brush, lnX, lnY)
                lnX = llOriginX + 555 : lnY = llOriginY + 25
                .DrawString("PAYROLL REPORT", lo_Font, lo_Brush, lnX, lnY)


                ' Each font swap disposes the previous font first, so only one heading font is
                ' alive at a time.
                lo_Font.Dispose()
                lo_Font = New System.Drawing.Font("Arial", 10, FontStyle.Bold)
                lnX = llOriginX + 30 : lnY = llOriginY + 55
                .DrawString("EMPLOYER NAME AND ANDRESS", lo_Font, lo_Brush, lnX, lnY)
                lnX = llOriginX + 30 : lnY = llOriginY + 73
                .DrawRectangle(lo_Pen, lnX, lnY, 260, 90)


                lnX = llOriginX + 355 : lnY = llOriginY + 56
                .DrawString("VIRGINIA", lo_Font, lo_Brush, lnX, lnY)
                lnX = llOriginX + 355 : lnY = llOriginY + 71
                .DrawString("ACCOUNT NO.", lo_Font, lo_Brush, lnX, lnY)
                lnX = llOriginX + 482 : lnY = llOriginY + 60
                .DrawRectangle(lo_Pen, lnX, lnY, 292, 25)

                lnX = llOriginX + 355 : lnY = llOriginY + 93
                .DrawString("CALENDAR", lo_Font, lo_Brush, lnX, lnY)
                lnX = llOriginX + 355 : lnY = llOriginY + 108
                .DrawString("QTR. ENDING", lo_Font, lo_Brush, lnX, lnY)

                lo_Font.Dispose()
                lo_Font = New System.Drawing.Font("Arial", 9, FontStyle.Bold)
                lnX = llOriginX + 355 : lnY = llOriginY + 125
                .DrawString("Calendar Qtr. Ending, if", lo_Font, lo_Brush, lnX, lnY)
                lnX = llOriginX + 355 : lnY = llOriginY + 140
                .DrawString("different from above", lo_Font, lo_Brush, lnX, lnY)
                lnX = llOriginX + 518 : lnY = llOriginY + 130
                .DrawRectangle(lo_Pen, lnX, lnY, 247, 25)


                'Column Headings

                lo_Font.Dispose()
                lo_Font = New System.Drawing.Font("Arial", 10, FontStyle.Bold)
                lnX = llOriginX + 80 : lnY = llOriginY + 167
                .DrawString("EMPLOYEE SOCIAL SECURITY NO.", lo_Font, lo_Brush, lnX, lnY)

                lnX = llOriginX + 340 : lnY = llOriginY + 167
                .DrawString("LAST NAME", lo_Font, lo_Brush, lnX, lnY)

                lnX = llOriginX + 595 : lnY = llOriginY + 167
                .DrawString("DOLLARS", lo_Font, lo_Brush, lnX, lnY)

                lnX = llOriginX + 715 : lnY = llOriginY + 167
                .DrawString("CENTS", lo_Font, lo_Brush, lnX, lnY)

                ' Rotating the axes by -90 degrees maps the drawing point (-lnY, lnX) back to page
                ' position (lnX, lnY), so the label starts there and reads upward. The +90
                ' rotation right after restores the transform before anything else is drawn.
                .RotateTransform(-90)
                lnX = llOriginX + 305 : lnY = llOriginY + 160
                .DrawString("FIRST INITIAL", lo_Font, lo_Brush, -lnY, lnX)
                .RotateTransform(90)


                'Employee Rows
                lnX = llOriginX + 80
                ' Twenty-one bold rules 40.4 units apart, from y 185 down to 185 + 20*40.4 = 993,
                ' bound twenty employee rows. The data loop uses the same pitch.
                For lnRow = 0 To 20
                    lnY = llOriginY + 185 + ((lnRow) * 40.4F)
                    .DrawLine(lo_BoldPen, lnX, lnY, lnX + 688, lnY)
                Next
                'Column Separators
                lnX = llOriginX + 83 : lnY = llOriginY + 182
                ' The first three separators run 814 units, to y 996 just past the last row rule.
                ' The dollars and cents borders run 846.5 units to reach the total box, which the
                ' short rule at 1031.5 closes.
                .DrawLine(lo_BoldPen, lnX, lnY, lnX, lnY + 814)

                lnX = llOriginX + 293 : lnY = llOriginY + 182
                .DrawLine(lo_BoldPen, lnX, lnY, lnX, lnY + 814)

                lnX = llOriginX + 331 : lnY = llOriginY + 182
                .DrawLine(lo_BoldPen, lnX, lnY, lnX, lnY + 814)

                lnX = llOriginX + 553 : lnY = llOriginY + 182
                .DrawLine(lo_BoldPen, lnX, lnY, lnX, lnY + 846.5F)

                lnX = llOriginX + 768 : lnY = llOriginY + 182
                .DrawLine(lo_BoldPen, lnX, lnY, lnX, lnY + 846.5F)

                lnX = llOriginX + 550 : lnY = llOriginY + 1031.5F
                .DrawLine(lo_BoldPen, lnX, lnY, lnX + 221, lnY)

                lnX = llOriginX + 420 : lnY = llOriginY + 998
                .DrawString("TOTAL WAGES", lo_Font, lo_Brush, lnX, lnY)
                lnX = llOriginX + 420 : lnY = llOriginY + 1013
                .DrawString("(Enter on Line", lo_Font, lo_Brush, lnX, lnY)
                lnX = llOriginX + 420 : lnY = llOriginY + 1028
                .DrawString("B-1 of Tax Return)", lo_Font, lo_Brush, lnX, lnY)

                lo_Font.Dispose()
                lo_Font = New System.Drawing.Font("Times New Roman", 8.5F, FontStyle.Italic)
                lnX = llOriginX + 80 : lnY = llOriginY + 1015
                .DrawString("Equal Opportunity Employer/Program. Auxiliary", lo_Font, lo_Brush, lnX, lnY)
                lnX = llOriginX + 80 : lnY = llOriginY + 1030
                .DrawString("aids and services are available upon request to", lo_Font, lo_Brush, lnX, lnY)
                lnX = llOriginX + 80 : lnY = llOriginY + 1045
                .DrawString("individuals with disabilities", lo_Font, lo_Brush, lnX, lnY)

                'Form No. 

                lo_Font.Dispose()
                lo_Font = New System.Drawing.Font("Arial", 10, FontStyle.Bold)
                lnX = llOriginX + 620 : lnY = llOriginY + 1043
                .DrawString("FORM VEC-FC-21 (2/06)", lo_Font, lo_Brush, lnX, lnY)



        End Select

        ' This is a separate selection so that FormAndData draws both layers; DataWithLabel
        ' appears only here and gets data without the form.
        Select Case ao_Control.PrintOption

            Case FormSupport.PrintOption.DataOnly, FormSupport.PrintOption.FormAndData, FormSupport.PrintOption.DataWithLabel

                '* determine line spacing and use for all printable lines 
                Dim ls_Line As String
                ' The height of one measured character in the body font is the line pitch for the
                ' address lines.
                Dim loSize As SizeF = .MeasureString("X", ao_BodyFont)
                lnLineSpace = loSize.Height

                'Company Identification
                lnX = lnDataX + 40 : lnY = lnDataY + 80
                ' SelectSingleNode returns Nothing when the path is absent, and reading InnerText
                ' then throws, so every node read here must exist in the document, even if empty.
                ls_Line = ao_Data.SelectSingleNode("//CompanyIdentification/Company").InnerText
                ls_Line = ls_Line.ToUpper
                .DrawString(ls_Line, ao_BodyFont, lo_Brush, lnX, lnY)

                Dim loAddress As New cAddress

                loAddress.Street1 = ao_Data.SelectSingleNode("//CompanyIdentification/Street1").InnerText.ToUpper

                loAddress.Street2 = ao_Data.SelectSingleNode("//CompanyIdentification/Street2").InnerText.ToUpper

                loAddress.City = ao_Data.SelectSingleNode("//CompanyIdentification/City").InnerText.ToUpper

                loAddress.State = ao_Data.SelectSingleNode("//CompanyIdentification/State").InnerText.ToUpper

                loAddress.PostalCode = ao_Data.SelectSingleNode("//CompanyIdentification/PostalCode").InnerText.ToUpper

                Dim li_Line As Integer
                For li_Line = 0 To loAddress.Lines.GetUpperBound(0)
                    lnX = lnDataX + 40 : lnY = lnDataY + 80 + lnLineSpace + (li_Line * lnLineSpace)
                    .DrawString(loAddress.Lines(li_Line), ao_BodyFont, lo_Brush, lnX, lnY)
                Next

                ls_Line = ao_Data.SelectSingleNode("//CompanyIdentification/StateAccountUI").InnerText
                lnX = lnDataX + 500 : lnY = lnDataY + 66
                .DrawString(ls_Line, ao_BodyFont, lo_Brush, lnX, lnY)


                'Report Period

                Dim ld_Date As Date
                ' CDate parses the text with the current culture, so the stored end date must be
                ' in a form that culture accepts. It is then reprinted as two-digit month, day and
                ' year.
                ld_Date = CDate(ao_Data.SelectSingleNode("//ReportPeriod/EndDate").InnerText)
                ls_Line = Format(ld_Date, "MM/dd/yy")
                ' In DataOnly and DataWithLabel modes no form font was created, so lo_Font is
                ' still Nothing here.
                If lo_Font IsNot Nothing Then lo_Font.Dispose()
                lo_Font = New Drawing.Font("Arial", 12, FontStyle.Bold)
                lnX = lnDataX + 482 : lnY = lnDataY + 94
                .DrawString(ls_Line, lo_Font, lo_Brush, lnX, lnY)


                'Employees

                Dim lo_Page As System.Xml.XmlNode
                Dim lo_Employees As System.Xml.XmlNodeList
                Dim lo_Employee As System.Xml.XmlNode
                Dim li_Employee As Integer

                ' If no matching Page node exists, lo_Page is Nothing and the SelectNodes call
                ' below throws.
                lo_Page = ao_Data.SelectSingleNode("//Page" & CStr(ai_Page))

                li_Employee = 0

                lo_Employees = lo_Page.SelectNodes("Employee")
                For Each lo_Employee In lo_Employees

                    ' Rows advance 40.4 units like the ruled grid, with text 15 units under each
                    ' rule when both offsets match: employee 0 at 200, employee 1 at 240.4.
                    lnY = lnDataY + 200 + (li_Employee * 40.4F)

                    ls_Line = lo_Employee.SelectSingleNode("SSAN").InnerText
                    lnX = lnDataX + 110
                    .DrawString(ls_Line, ao_BodyFont, lo_Brush, lnX, lnY)

                    'first initial
                    ls_Line = lo_Employee.SelectSingleNode("FirstName").InnerText
                    ls_Line = ls_Line.ToUpper
                    ' An empty first name skips the initial; otherwise only the first upper-cased
                    ' character is printed.
                    If ls_Line.Length > 0 Then
                        ls_Line = ls_Line.Substring(0, 1)
                        lnX = lnDataX + 305
                        .DrawString(ls_Line, ao_BodyFont, lo_Brush, lnX, lnY)
                    End If

                    ls_Line = lo_Employee.SelectSingleNode("LastName").InnerText
                    ls_Line = ls_Line.ToUpper
                    lnX = lnDataX + 350
                    .DrawString(ls_Line, ao_BodyFont, lo_Brush, lnX, lnY)

                    ls_Line = lo_Employee.SelectSingleNode("UIWages").InnerText
                    ' Wages are right-aligned at lnDataX + 740 by subtracting the measured width,
                    ' so text 60 units wide starts at lnDataX + 680. The text is drawn as stored,
                    ' with no numeric formatting.
                    Dim RightColumnUIWages As Single = lnDataX + 740
                    loSize = .MeasureString(ls_Line, ao_BodyFont)
                    lnX = RightColumnUIWages - loSize.Width
                    .DrawString(ls_Line, ao_BodyFont, lo_Brush, lnX, lnY)

                    li_Employee = li_Employee + 1

                Next

                'Totals
                ls_Line = ao_Data.SelectSingleNode("//GrandTotals/UIWages").InnerText
                ' The total uses the same right edge as the employee wages so the figures line up
                ' in one column.
                Dim RightColumn As Single = lnDataX + 740
                loSize = .MeasureString(ls_Line, ao_BodyFont)
                lnX = RightColumn - loSize.Width
                lnY = lnDataY + 1008
                .DrawString(ls_Line, ao_BodyFont, lo_Brush, lnX, lnY)

        End Select

    End With

    ' Releases whichever font was created last; earlier ones were already disposed at each swap.
    If lo_Font IsNot Nothing Then lo_Font.Dispose()
    lo_Pen.Dispose()
    lo_BoldPen.Dispose()
    lo_Brush.Dispose()

End Sub
End Class
