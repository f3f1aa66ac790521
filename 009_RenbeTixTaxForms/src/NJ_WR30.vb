' Draws one page of a New Jersey WR-30 wage report from an XML document onto a drawing surface.
' Description returns the form's metadata for the loader, and Print also calls it to get the
' approval code it prints on the page. Print draws a header from the company and period nodes. It
' then draws one row for each Employee under the PageN node for the requested page, followed by
' that page's employee count. Grand totals, the certification text and the signature lines appear
' only when the page number equals GrandTotals/Pages.
Imports RenbeTix.FormSupport
Imports RenbeTix.Support

Public Class NJ_WR30

#Region "Description"

  ' This procedure returns description information about
  ' this form which is used in the Form Loader dialog.

  Public Shared Function Description() As FormInfoType
    Dim info As New FormInfoType
    info.Government = "New Jersey"
    info.Abbreviation = "NJ"
    info.Agency = "EDD"
    info.Number = "WR-30"
    info.Title = "Employer Report of Wages Paid"
    info.Revision = ""
    info.RevisionAlt = info.Revision
    ' Print reads this value back through Description, so changing it also changes the code
    ' printed on every page.
    info.Approval = "P-000031"
    Return info
  End Function
#End Region

#Region "Print"

  ' This procedure is the print routine for this tax form.
  ' It sets the margins and draws the form's data.
  ' Drawing coordinates are in hundredths of an inch UNLESS you
  ' convert to another unit like pixels (inch = 100 pixels).
  Public Shared Sub Print(ByVal ao_Control As FormControlType, ByVal ao_Data As Xml.XmlDocument, ByVal ai_Page As Integer)
    Dim lf_X, lf_Y As Single

    ' The following two factors are adjusted to align
    ' data to the form's pre-printed out-put.
    Dim lf_FactorY As Single = 1000 / 60
    Dim lf_FactorX As Single = 1000 / 60

    ' Set margins (in 1x1000ths of an inch)
    lf_X = CSng(0 + ao_Control.DataOffset.X - 12)
    lf_Y = CSng(0 + ao_Control.DataOffset.Y - 30)

    ' Set other coordinates
    Dim width As Single = CSng(1000 / 100) ' Pixels
    Dim pen As New Pen(Drawing.Color.Black)
    Dim brush As New SolidBrush(Drawing.Color.Black)
    Dim surface As Drawing.Graphics = ao_Control.Surface

    ' Variables
    Dim ls_Font As New Drawing.Font("Courier New", 12, Drawing.FontStyle.Regular)
    ' The Try starts after the font, brush and pen exist so the Finally block can dispose all
    ' three. If an XPath matches nothing, SelectSingleNode returns Nothing and reading InnerText
    ' throws, but the drawing objects are still released.
    Try
    Dim ls_Text As String
    Dim lf_DX, lf_DY As Single

    ' Print fields
    lf_DX = lf_X + width * 9
    lf_DY = lf_Y + lf_FactorY * 4
    ls_Text = ao_Data.SelectSingleNode("//CompanyIdentification/StateAccountUI").InnerText.ToUpper
    surface.DrawString(ls_Text, ls_Font, brush, lf_DX, lf_DY)

    lf_DX = lf_X + width * 25
    lf_DY = lf_Y + lf_FactorY * 4
    ls_Text = ao_Data.SelectSingleNode("//CompanyIdentification/Company").InnerText.ToUpper
    ' Spaces are removed, then the name is cut to four characters, so "ACME WIDGETS" becomes
    ' "ACMEWIDGETS" and then "ACME". Shorter names print unchanged.
    ls_Text = ls_Text.Replace(" ", "")
    If ls_Text.Length > 4 Then ls_Text = ls_Text.Substring(0, 4)
    surface.DrawString(ls_Text, ls_Font, brush, lf_DX, lf_DY)

    lf_DX = lf_X + width * 30
    lf_DY = lf_Y + lf_FactorY * 4
    ls_Text = ao_Data.SelectSingleNode("//CompanyIdentification/SynCode").InnerText.ToUpper
    surface.DrawString(ls_Text, ls_Font, brush, lf_DX, lf_DY)

    lf_DX = lf_X + width * 37
    lf_DY = lf_Y + lf_FactorY * 4
    ' CDate parses the text with the current culture and throws InvalidCastException for text it
    ' cannot read as a date. The result is reformatted as two-digit month and day with a
    ' four-digit year.
    Dim ldt_Date As Date = CDate(ao_Data.SelectSingleNode("//ReportPeriod/EndDate").InnerText)
    ls_Text = Format(ldt_Date, "MM-dd-yyyy")
    surface.DrawString(ls_Text, ls_Font, brush, lf_DX, lf_DY)

    lf_DX = lf_X + width * 53
    lf_DY = lf_Y + lf_FactorY * 4
    ls_Text = CStr(ai_Page)
    ' The page number is right-aligned in four characters, so 7 becomes "   7". With the
    ' fixed-width Courier New font this keeps the digits in the same columns.
    ls_Text = ls_Text.PadLeft(4, " "c)
    surface.DrawString(ls_Text, ls_Font, brush, lf_DX, lf_DY)

    lf_DX = lf_X + width * 60
    lf_DY = lf_Y + lf_FactorY * 4
    ls_Text = ao_Data.SelectSingleNode("//GrandTotals/Pages").InnerText.ToUpper
    ' The total is parsed before padding so the last-page test below can compare it with ai_Page.
    ' CInt throws on non-numeric text.
    Dim pages As Integer = CInt(ls_Text)
    ls_Text = ls_Text.PadLeft(4, " "c)
    surface.DrawString(ls_Text, ls_Font, brush, lf_DX, lf_DY)

    lf_DX = lf_X + width * 70
    lf_DY = lf_Y + lf_FactorY * 4
    ls_Text = "NJWR30"
    surface.DrawString(ls_Text, ls_Font, brush, lf_DX, lf_DY)

    lf_DX = lf_X + width * 5
    lf_DY = lf_Y + lf_FactorY * 6
    ls_Text = ao_Data.SelectSingleNode("//CompanyIdentification/Company").InnerText.ToUpper
    surface.DrawString(ls_Text, ls_Font, brush, lf_DX, lf_DY)

    Dim address As New cAddress
    address.Street1 = ao_Data.SelectSingleNode("//CompanyIdentification/Street1").InnerText.ToUpper
    address.Street2 = ao_Data.SelectSingleNode("//CompanyIdentification/Street2").InnerText.ToUpper
    address.City = ao_Data.SelectSingleNode("//CompanyIdentification/City").InnerText.ToUpper
    address.State = ao_Data.SelectSingleNode("//CompanyIdentification/State").InnerText.ToUpper
    address.PostalCode = ao_Data.SelectSingleNode("//CompanyIdentification/PostalCode").InnerText.ToUpper

    lf_DX = lf_X + width * 5
    lf_DY = lf_Y + lf_FactorY * 7
    ' The first two entries of Lines2 go on rows 7 and 8 under the company name.
    surface.DrawString(address.Lines2(0), ls_Font, brush, lf_DX, lf_DY)

    lf_DX = lf_X + width * 5
    lf_DY = lf_Y + lf_FactorY * 8
    surface.DrawString(address.Lines2(1), ls_Font, brush, lf_DX, lf_DY)

    lf_DX = lf_X + width * 69
    lf_DY = lf_Y + lf_FactorY * 7
    Dim info As FormInfoType = Description()
    ls_Text = info.Approval
    surface.DrawString(ls_Text, ls_Font, brush, lf_DX, lf_DY)

    ' Detail
    Dim page As Xml.XmlNode = ao_Data.SelectSingleNode("//Page" + CStr(ai_Page))
    Dim employees As Xml.XmlNodeList
    Dim employee As Xml.XmlNode
    Dim c As Integer = 0

    employees = page.SelectNodes("Employee")
    For Each employee In employees
      ' Rows start at row 10 and each employee is two pitches below the last, so c = 3 lands at
      ' row 16, about 266.7 below lf_Y.
      lf_DY = lf_Y + lf_FactorY * 10 + (c * (lf_FactorY * 2))

      ' SSAN
      ls_Text = employee.SelectSingleNode("SSAN").InnerText
      lf_DX = lf_X + width * 5
      surface.DrawString(ls_Text, ls_Font, brush, lf_DX, lf_DY)

      ' Name
      ls_Text = employee.SelectSingleNode("LastName").InnerText.ToUpper & " "
      ls_Text &= employee.SelectSingleNode("FirstName").InnerText.ToUpper & " "
      Dim s As String = employee.SelectSingleNode("MiddleName").InnerText.ToUpper
      ' Only the middle initial is kept. An empty middle name leaves the trailing space after the
      ' first name.
      If s.Length > 0 Then s = s.Substring(0, 1)
      ls_Text &= s
      lf_DX = lf_X + width * 20
      surface.DrawString(ls_Text, ls_Font, brush, lf_DX, lf_DY)

      ' Wages
      ls_Text = employee.SelectSingleNode("UIWages").InnerText
      ' PadLeft right-aligns values shorter than 14 characters but never shortens longer ones.
      ' Weeks below uses a 2-character field in the same way.
      ls_Text = ls_Text.PadLeft(14, " "c)
      lf_DX = lf_X + width * 60
      surface.DrawString(ls_Text, ls_Font, brush, lf_DX, lf_DY)

      ' Weeks
      ls_Text = employee.SelectSingleNode("Weeks").InnerText
      ls_Text = ls_Text.PadLeft(2, " "c)
      lf_DX = lf_X + width * 78
      surface.DrawString(ls_Text, ls_Font, brush, lf_DX, lf_DY)

      c += 1

    Next

    ' Boxes
    lf_DX = lf_X + width * 50
    lf_DY = lf_Y + lf_FactorY * 60
    ' The page's own EmployeeCount is drawn on row 60 on every page, including the last.
    ls_Text = ao_Data.SelectSingleNode("//Page" + CStr(ai_Page) + "/EmployeeCount").InnerText
    ls_Text = ls_Text.PadLeft(2, " "c)
    surface.DrawString(ls_Text, ls_Font, brush, lf_DX, lf_DY)

    ' The totals and signature block print only when this page equals the count read from
    ' GrandTotals/Pages.
    If ai_Page = pages Then

      lf_DX = lf_X + width * 10
      lf_DY = lf_Y + lf_FactorY * 60
      ls_Text = ao_Data.SelectSingleNode("//GrandTotals/EmployeeCount").InnerText
      ls_Text = ls_Text.PadLeft(6, " "c)
      surface.DrawString(ls_Text, ls_Font, brush, lf_DX, lf_DY)

      lf_DX = lf_X + width * 25
      lf_DY = lf_Y + lf_FactorY * 60
      ls_Text = ao_Data.SelectSingleNode("//GrandTotals/UIWages").InnerText
      ls_Text = ls_Text.PadLeft(14, " "c)
      surface.DrawString(ls_Text, ls_Font, brush, lf_DX, lf_DY)

      lf_DX = lf_X + width * 5
      lf_DY = lf_Y + lf_FactorY * 62
      ls_Text = "I CERTIFY THAT THE INFORMATION IN THIS REPORT IS TRUE AND CORRECT"
      surface.DrawString(ls_Text, ls_Font, brush, lf_DX, lf_DY)

      ' Signature
      'Page Coordinates of Signature
      lf_DX = lf_X + width * 5
      ' Each signature line sits 12 units below row 64, and its label is drawn 5 units above row
      ' 65, just under the line. Line lengths are 280, 180, 90 and 150 units.
      lf_DY = lf_Y + lf_FactorY * 64 + 12
      surface.DrawLine(pen, lf_DX, lf_DY, lf_DX + 280, lf_DY)

      lf_DX = lf_X + width * 5
      lf_DY = lf_Y + lf_FactorY * 65 - 5
      surface.DrawString("SIGNATURE", ls_Font, brush, lf_DX, lf_DY)

      ' Title
      'Title of Signatory
      lf_DX = lf_X + width * 35
      lf_DY = lf_Y + lf_FactorY * 64 + 12
      surface.DrawLine(pen, lf_DX, lf_DY, lf_DX + 180, lf_DY)

      lf_DX = lf_X + width * 35
      lf_DY = lf_Y + lf_FactorY * 65 - 5
      surface.DrawString("TITLE", ls_Font, brush, lf_DX, lf_DY)

      lf_DX = lf_X + width * 35
      ' The signatory's title is drawn 5 units above row 64, so it sits above its line.
      lf_DY = lf_Y + lf_FactorY * 64 - 5
      ls_Text = ao_Data.SelectSingleNode("//Signatory/Title").InnerText.ToUpper
      surface.DrawString(ls_Text, ls_Font, brush, lf_DX, lf_DY)

      ' Date
      'Date AreaCoordinates
      lf_DX = lf_X + width * 55
      lf_DY = lf_Y + lf_FactorY * 64 + 12
      surface.DrawLine(pen, lf_DX, lf_DY, lf_DX + 90, lf_DY)

      lf_DX = lf_X + width * 55
      lf_DY = lf_Y + lf_FactorY * 65 - 5
      surface.DrawString("DATE", ls_Font, brush, lf_DX, lf_DY)

      ' Telephone
      'Telephone Coordinates
      lf_DX = lf_X + width * 66
      lf_DY = lf_Y + lf_FactorY * 64 + 12
      surface.DrawLine(pen, lf_DX, lf_DY, lf_DX + 150, lf_DY)

      lf_DX = lf_X + width * 66
      lf_DY = lf_Y + lf_FactorY * 65 - 5
      surface.DrawString("PHONE", ls_Font, brush, lf_DX, lf_DY)

      lf_DX = lf_X + width * 66
      lf_DY = lf_Y + lf_FactorY * 64 - 5
      ls_Text = ao_Data.SelectSingleNode("//Signatory/Telephone").InnerText
      surface.DrawString(ls_Text, ls_Font, brush, lf_DX, lf_DY)

    End If

    ' Release surface
    surface = Nothing

    Finally
      ls_Font.Dispose()
      brush.Dispose()
      pen.Dispose()
    End Try

  End Sub
#End Region

End Class
