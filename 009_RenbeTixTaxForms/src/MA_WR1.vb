' Draws a Massachusetts quarterly wage report onto the caller's drawing surface from an XML
' document. Page 1 uses the main WR-1 layout and every other page number uses the WR-2
' continuation layout. Print picks the layout by page number. Each page routine first draws the
' blank form's rules and captions when PrintOption asks for the form, then draws data read by
' XPath when it asks for data. Form art is placed from FormOffset and data from DataOffset, so the
' two layers can be shifted apart to line up with preprinted stock. Employee rows come from the
' matching PageN node, while report-wide figures come from GrandTotals, CompanyIdentification and
' Contact.
Imports System.Xml
Imports RenbeTix.Support

''' <summary>
''' All members are Shared, so callers never create an instance. Print is the per-page entry point,
''' and Description supplies the form identity that the headers also print.
''' </summary>
Public Class MA_WR1

  ''' <summary>
  ''' Builds a fresh FormInfoType on every call, so a caller that changes the result affects nothing
  ''' else. RevisionAlt is copied from Revision, so the two always match, and Approval is left as an
  ''' empty string.
  ''' </summary>
  Public Shared Function Description() As FormSupport.FormInfoType
    Dim lo_Ret As New FormSupport.FormInfoType
    lo_Ret.Government = "Massachusetts"
    lo_Ret.Abbreviation = "MA"
    lo_Ret.Agency = "DOR"
    lo_Ret.Number = "WR-1"
    lo_Ret.Title = "Employer's Quarterly Report of Wages Paid"
    lo_Ret.Revision = "Rev. 2/04"
    lo_Ret.RevisionAlt = lo_Ret.Revision
    lo_Ret.Approval = ""
    Return lo_Ret
  End Function
   
  ''' <summary>
  ''' The caller supplies the surface, offsets and PrintOption through ao_Control, and chooses the
  ''' body font used for every data value. The same XmlDocument is read for every page.
  ''' </summary>
  Public Shared Sub Print(ByVal ao_Control As FormSupport.FormControlType, _
                          ByVal ao_Data As XmlDocument, _
                          ByVal ai_Page As Integer, _
                          ByVal ao_BodyFont As Font)
    ' Only the value 1 selects the WR-1 layout. Every other value, including 0 or a negative
    ' number, goes to the continuation layout, which then needs a matching PageN node in the data.
    If ai_Page = 1 Then
      PrintPage1(ao_Control, ao_Data, ao_BodyFont)
    Else
      PrintPageX(ao_Control, ao_Data, ai_Page, ao_BodyFont)
    End If
  End Sub

  ''' <summary>
  ''' Draws up to three layers in a fixed order: the blank form, then the labelled header data, then
  ''' the values printed for every data option. Each layer is gated by its own Select on
  ''' PrintOption, so FormOnly stops after the first layer and DataOnly skips the first two.
  ''' </summary>
  Public Shared Sub PrintPage1(ByVal ao_Control As FormSupport.FormControlType, _
                               ByVal ao_Data As XmlDocument, _
                               ByVal ao_BodyFont As Font)

    ' Both origins are shifted up 15 units so that the fixed offsets below can stay as they are.
    ' Form art uses lf_X0/lf_Y0 and data uses lf_X1/lf_Y1, which lets data be nudged without
    ' moving the drawn form.
    Dim lf_X0 As Single = 0 + ao_Control.FormOffset.X
    Dim lf_Y0 As Single = 0 + ao_Control.FormOffset.Y - 15
    Dim lf_X1 As Single = 0 + ao_Control.DataOffset.X
    Dim lf_Y1 As Single = 0 + ao_Control.DataOffset.Y - 15

    Dim ln_I, ln_J, ln_K As Integer
    Dim lb_Image As Bitmap
    Dim lb_Pen As New Pen(Color.Black)
    Dim lb_Pen3 As New Pen(Color.Black)
    lb_Pen3.Width = 3
    Dim lb_Brush As Brush
    lb_Brush = New SolidBrush(Color.Black)
    Dim lf_Font As Font

    Dim lf_Height As Single
    ' The address block's line spacing is 80% of the measured height of "X" in the body font. For
    ' example, a measured height of 15 gives a 12-unit step, so the name, DBA and address lines
    ' sit slightly tighter than the font's natural height.
    Dim lf_S1 As Single = ao_Control.Surface.MeasureString("X", ao_BodyFont).Height
    lf_Height = lf_S1 * 0.8

    Dim lx_Temp As String
    Dim lf_XX As Single
    Dim lf_YY As Single
    Dim lx_Value As String
    Dim lf_Width As Single
    Dim lo_Employees As XmlNodeList
    Dim lo_Employee As XmlNode
    Dim lo_Page As XmlNode
    Dim ln_Temp As Integer
    Dim lf_Size As Single

    ' This block draws the blank form only, and only for FormOnly and FormAndData. None of it
    ' reads ao_Data.
    Select Case ao_Control.PrintOption
      Case FormSupport.PrintOption.FormOnly, FormSupport.PrintOption.FormAndData

        Dim lo_Images As New frmImages
        ' The logo is copied into a new Bitmap so that the transparency change and the Dispose
        ' below act on the copy, not on the form's picture. The frmImages instance is created only
        ' to reach that picture and is disposed right after.
        lb_Image = New Bitmap(lo_Images.pic_MA_DOR.Image)
        ' White pixels become transparent, so the logo's background does not paint over anything
        ' already drawn at that spot.
        lb_Image.MakeTransparent(Color.White)
        lf_XX = lf_X0 + 25
        lf_YY = lf_Y0 + 20
        ao_Control.Surface.DrawImage(lb_Image, lf_XX, lf_YY, 70, 70)
        lb_Image.Dispose()
        lo_Images.Dispose()

        lf_Font = New System.Drawing.Font("Arial", 15, FontStyle.Regular)
        lf_XX = lf_X0 + 368
        lf_YY = lf_Y0 + 45
        ao_Control.Surface.DrawString("Form WR-1", lf_Font, lb_Brush, lf_XX, lf_YY)

        ' Each caption style gets a new Font, and the previous one is disposed before the variable
        ' is reassigned so that no GDI font handle is left behind. The same swap is repeated
        ' throughout both page routines.
        lf_Font.Dispose() : lf_Font = New System.Drawing.Font("Arial", 15, FontStyle.Bold)
        lf_XX = lf_X0 + 200
        lf_YY = lf_Y0 + 68
        ao_Control.Surface.DrawString("Employer's Quarterly Report of Wages Paid", lf_Font, lb_Brush, lf_XX, lf_YY)

        lf_Font.Dispose() : lf_Font = New System.Drawing.Font("Arial", 8, FontStyle.Regular)
        lf_XX = lf_X0 + 730 : lf_YY = lf_Y0 + 18
        ' The revision text comes from Description, so the printed header always matches the form
        ' metadata.
        ao_Control.Surface.DrawString(Description().Revision, lf_Font, lb_Brush, lf_XX, lf_YY)

        ' These four 90-unit rules, 17 units apart at +33, +50, +67 and +84, frame the three
        ' agency caption lines, each drawn 3 units below its rule.
        lf_XX = lf_X0 + 730 : lf_YY = lf_Y0 + 33
        ao_Control.Surface.DrawLine(lb_Pen, lf_XX, lf_YY, lf_XX + 90, lf_YY)
        lf_Font.Dispose() : lf_Font = New System.Drawing.Font("Arial", 8.5, FontStyle.Bold)
        lf_XX = lf_X0 + 730 : lf_YY = lf_Y0 + 36
        ao_Control.Surface.DrawString("Massachusetts", lf_Font, lb_Brush, lf_XX, lf_YY)

        lf_XX = lf_X0 + 730 : lf_YY = lf_Y0 + 50
        ao_Control.Surface.DrawLine(lb_Pen, lf_XX, lf_YY, lf_XX + 90, lf_YY)
        lf_XX = lf_X0 + 730 : lf_YY = lf_Y0 + 53
        ao_Control.Surface.DrawString("Department of", lf_Font, lb_Brush, lf_XX, lf_YY)

        lf_XX = lf_X0 + 730 : lf_YY = lf_Y0 + 67
        ao_Control.Surface.DrawLine(lb_Pen, lf_XX, lf_YY, lf_XX + 90, lf_YY)
        lf_XX = lf_X0 + 730 : lf_YY = lf_Y0 + 70
        ao_Control.Surface.DrawString("Revenue", lf_Font, lb_Brush, lf_XX, lf_YY)

        lf_XX = lf_X0 + 730 : lf_YY = lf_Y0 + 84
        ao_Control.Surface.DrawLine(lb_Pen, lf_XX, lf_YY, lf_XX + 90, lf_YY)


        lf_XX = lf_X0 + 25 : lf_YY = lf_Y0 + 97
        ' The 3-width rule separates the title block from the filing-details area.
        ao_Control.Surface.DrawLine(lb_Pen3, lf_XX, lf_YY, lf_XX + 800, lf_YY)

        lf_Font.Dispose() : lf_Font = New System.Drawing.Font("Arial", 7, FontStyle.Regular)
        lf_XX = lf_X0 + 25 : lf_YY = lf_Y0 + 116
        ao_Control.Surface.DrawString("For calendar quarter/year", lf_Font, lb_Brush, lf_XX, lf_YY)
        lf_XX = lf_X0 + 140 : lf_YY = lf_Y0 + 127
        ' The quarter/year value from the data layer is drawn at DataOffset +150, +109, just above
        ' this underline.
        ao_Control.Surface.DrawLine(lb_Pen, lf_XX, lf_YY, lf_XX + 80, lf_YY)

        lf_XX = lf_X0 + 25 : lf_YY = lf_Y0 + 135
        ao_Control.Surface.DrawString("Check below only if:", lf_Font, lb_Brush, lf_XX, lf_YY)


        lf_XX = lf_X0 + 25 : lf_YY = lf_Y0 + 153
        ' These three checkboxes are drawn empty, and no data layer ever marks them.
        ao_Control.Surface.DrawRectangle(lb_Pen, lf_XX, lf_YY, 10, 10)
        lf_XX = lf_X0 + 38 : lf_YY = lf_Y0 + 154
        ao_Control.Surface.DrawString("First wage report for your business", lf_Font, lb_Brush, lf_XX, lf_YY)

        lf_XX = lf_X0 + 25 : lf_YY = lf_Y0 + 172
        ao_Control.Surface.DrawRectangle(lb_Pen, lf_XX, lf_YY, 10, 10)
        lf_XX = lf_X0 + 38 : lf_YY = lf_Y0 + 173
        ao_Control.Surface.DrawString("Final report for your business", lf_Font, lb_Brush, lf_XX, lf_YY)

        lf_XX = lf_X0 + 25 : lf_YY = lf_Y0 + 191
        ao_Control.Surface.DrawRectangle(lb_Pen, lf_XX, lf_YY, 10, 10)
        lf_XX = lf_X0 + 38 : lf_YY = lf_Y0 + 192
        ao_Control.Surface.DrawString("Amending previously-filed Form WR-1", lf_Font, lb_Brush, lf_XX, lf_YY)

        lf_Font.Dispose() : lf_Font = New System.Drawing.Font("Arial", 7, FontStyle.Bold)
        lf_XX = lf_X0 + 25 : lf_YY = lf_Y0 + 211
        ao_Control.Surface.DrawString("Mail to:", lf_Font, lb_Brush, lf_XX, lf_YY)

        lf_Font.Dispose() : lf_Font = New System.Drawing.Font("Arial", 7, FontStyle.Regular)
        lf_XX = lf_X0 + 60 : lf_YY = lf_Y0 + 211
        ao_Control.Surface.DrawString("DOR Wage Reporting Unit, PO Box", lf_Font, lb_Brush, lf_XX, lf_YY)

        lf_XX = lf_X0 + 25 : lf_YY = lf_Y0 + 221
        ao_Control.Surface.DrawString("7029, Boston, MA 02204", lf_Font, lb_Brush, lf_XX, lf_YY)

        lf_XX = lf_X0 + 25 : lf_YY = lf_Y0 + 240
        ao_Control.Surface.DrawString("Do not send any money with this form.", lf_Font, lb_Brush, lf_XX, lf_YY)

        lf_Font.Dispose() : lf_Font = New System.Drawing.Font("Arial", 7, FontStyle.Bold)
        lf_XX = lf_X0 + 25 : lf_YY = lf_Y0 + 259
        ao_Control.Surface.DrawString("This form may be reproduced.", lf_Font, lb_Brush, lf_XX, lf_YY)


        lf_XX = lf_X0 + 235 : lf_YY = lf_Y0 + 120
        ' The heavy box frames the employer name and address. The data layer writes into it
        ' starting at DataOffset +270, +160, and each DBA or address line adds one lf_Height step
        ' downward.
        ao_Control.Surface.DrawRectangle(lb_Pen3, lf_XX, lf_YY, 372, 146)

        lf_Font.Dispose() : lf_Font = New System.Drawing.Font("Arial", 8, FontStyle.Bold)
        lf_XX = lf_X0 + 240 : lf_YY = lf_Y0 + 125
        ao_Control.Surface.DrawString("Name and address:", lf_Font, lb_Brush, lf_XX, lf_YY)

      
        lf_Font.Dispose() : lf_Font = New System.Drawing.Font("Arial", 7, FontStyle.Regular)
        lf_XX = lf_X0 + 615 : lf_YY = lf_Y0 + 116
        ao_Control.Surface.DrawString("Total number of pages:", lf_Font, lb_Brush, lf_XX, lf_YY)

        lf_XX = lf_X0 + 725 : lf_YY = lf_Y0 + 127
        ' The total page count from GrandTotals/Pages is right-aligned to DataOffset +790 just
        ' above this line.
        ao_Control.Surface.DrawLine(lb_Pen, lf_XX, lf_YY, lf_XX + 100, lf_YY)


        lf_XX = lf_X0 + 615 : lf_YY = lf_Y0 + 148
        ' The 208-wide box is split by rules at +189 and +230 into three cells: FEIN, employee
        ' count and total wages. Data values are right-aligned at +790 inside each cell.
        ao_Control.Surface.DrawRectangle(lb_Pen, lf_XX, lf_YY, 208, 119)
        lf_XX = lf_X0 + 619 : lf_YY = lf_Y0 + 150
        ao_Control.Surface.DrawString("Federal Identification number", lf_Font, lb_Brush, lf_XX, lf_YY)

        lf_XX = lf_X0 + 615 : lf_YY = lf_Y0 + 189
        ao_Control.Surface.DrawLine(lb_Pen, lf_XX, lf_YY, lf_XX + 208, lf_YY)
        lf_XX = lf_X0 + 619 : lf_YY = lf_Y0 + 191
        ao_Control.Surface.DrawString("Total number of employees reported", lf_Font, lb_Brush, lf_XX, lf_YY)

        lf_XX = lf_X0 + 615 : lf_YY = lf_Y0 + 230
        ao_Control.Surface.DrawLine(lb_Pen, lf_XX, lf_YY, lf_XX + 208, lf_YY)
        lf_XX = lf_X0 + 619 : lf_YY = lf_Y0 + 232
        ao_Control.Surface.DrawString("Total wages reported", lf_Font, lb_Brush, lf_XX, lf_YY)

        lf_Font.Dispose() : lf_Font = New System.Drawing.Font("Arial", 8, FontStyle.Bold)
        lf_XX = lf_X0 + 619 : lf_YY = lf_Y0 + 252
        ao_Control.Surface.DrawString("$", lf_Font, lb_Brush, lf_XX, lf_YY)


        lf_XX = lf_X0 + 25 : lf_YY = lf_Y0 + 271
        ao_Control.Surface.DrawLine(lb_Pen, lf_XX, lf_YY, lf_XX + 800, lf_YY)

        lf_Font.Dispose() : lf_Font = New System.Drawing.Font("Arial", 7.8, FontStyle.Bold)
        lf_XX = lf_X0 + 25 : lf_YY = lf_Y0 + 273
        ao_Control.Surface.DrawString("Complete all fields below in full for each employee. Form WR-1 is due by the last day of the month following the end of the quarter.", lf_Font, lb_Brush, lf_XX, lf_YY)


        lf_XX = lf_X0 + 25 : lf_YY = lf_Y0 + 290
        ao_Control.Surface.DrawLine(lb_Pen, lf_XX, lf_YY, lf_XX + 800, lf_YY)

        ' Draws 23 horizontal rules 31.2 apart, forming 22 bands. The first rule is at +320 and
        ' the last at 320 + 22 × 31.2 = 1006.4. Bands 0 to 20 hold employee rows, and band 21
        ' (975.2 to 1006.4) holds the page totals. The data loop uses the same 31.2 pitch starting
        ' at +330.
        For ln_I = 0 To 22
          lf_XX = lf_X0 + 25 : lf_YY = lf_Y0 + 320 + (ln_I * 31.2)
          ao_Control.Surface.DrawLine(lb_Pen, lf_XX, lf_YY, lf_XX + 800, lf_YY)
        Next


        ' The two SSN divider lines run from +310 to +976, ending at the top of the totals band so
        ' they do not cut through the totals captions.
        lf_XX = lf_X0 + 76 : lf_YY = lf_Y0 + 320 - 10
        ao_Control.Surface.DrawLine(lb_Pen, lf_XX, lf_YY, lf_XX, lf_YY + 666)
        lf_XX = lf_X0 + 134 : lf_YY = lf_Y0 + 320 - 10
        ao_Control.Surface.DrawLine(lb_Pen, lf_XX, lf_YY, lf_XX, lf_YY + 666)
        ' The name-column borders run the full table height, from the heading rule at +290 to
        ' about the last grid rule at +1006.
        lf_XX = lf_X0 + 234 : lf_YY = lf_Y0 + 290
        ao_Control.Surface.DrawLine(lb_Pen, lf_XX, lf_YY, lf_XX, lf_YY + 716)
        lf_XX = lf_X0 + 665 : lf_YY = lf_Y0 + 290
        ao_Control.Surface.DrawLine(lb_Pen, lf_XX, lf_YY, lf_XX, lf_YY + 716)

        ' This divider separates dollars from cents. Data dollars are right-aligned to end at
        ' DataOffset +775 and cents start at +790, one on each side of this line.
        lf_XX = lf_X0 + 783 : lf_YY = lf_Y0 + 320 - 10
        ao_Control.Surface.DrawLine(lb_Pen, lf_XX, lf_YY, lf_XX, lf_YY + 697)


        lf_Font.Dispose() : lf_Font = New System.Drawing.Font("Arial", 7, FontStyle.Bold)
        lf_XX = lf_X0 + 48 : lf_YY = lf_Y0 + 291
        ao_Control.Surface.DrawString("Employee Social Security Number", lf_Font, lb_Brush, lf_XX, lf_YY)

        lf_Font.Dispose() : lf_Font = New System.Drawing.Font("Arial", 7, FontStyle.Regular)
        ' The sample digit groups sit above the same three SSN columns the data uses, at X +35,
        ' +95 and +165.
        lf_XX = lf_X0 + 40 : lf_YY = lf_Y0 + 309
        ao_Control.Surface.DrawString("123", lf_Font, lb_Brush, lf_XX, lf_YY)
        lf_XX = lf_X0 + 100 : lf_YY = lf_Y0 + 309
        ao_Control.Surface.DrawString("45", lf_Font, lb_Brush, lf_XX, lf_YY)
        lf_XX = lf_X0 + 173 : lf_YY = lf_Y0 + 309
        ao_Control.Surface.DrawString("6789", lf_Font, lb_Brush, lf_XX, lf_YY)


        lf_Font.Dispose() : lf_Font = New System.Drawing.Font("Arial", 7, FontStyle.Bold)
        lf_XX = lf_X0 + 285 : lf_YY = lf_Y0 + 291
        ao_Control.Surface.DrawString("Name of employee", lf_Font, lb_Brush, lf_XX, lf_YY)
        lf_Font.Dispose() : lf_Font = New System.Drawing.Font("Arial", 7, FontStyle.Regular)
        lf_XX = lf_X0 + 375 : lf_YY = lf_Y0 + 291
        ao_Control.Surface.DrawString("(please print or type)", lf_Font, lb_Brush, lf_XX, lf_YY)
        lf_Font.Dispose() : lf_Font = New System.Drawing.Font("Arial", 7, FontStyle.Bold)
        lf_XX = lf_X0 + 470 : lf_YY = lf_Y0 + 291
        ao_Control.Surface.DrawString("List only one employee per line.", lf_Font, lb_Brush, lf_XX, lf_YY)
        lf_XX = lf_X0 + 278 : lf_YY = lf_Y0 + 309
        ao_Control.Surface.DrawString("Last name", lf_Font, lb_Brush, lf_XX, lf_YY)
        lf_XX = lf_X0 + 425 : lf_YY = lf_Y0 + 309
        ao_Control.Surface.DrawString("First name", lf_Font, lb_Brush, lf_XX, lf_YY)
        lf_XX = lf_X0 + 570 : lf_YY = lf_Y0 + 309
        ao_Control.Surface.DrawString("Middle initial", lf_Font, lb_Brush, lf_XX, lf_YY)


        lf_XX = lf_X0 + 692 : lf_YY = lf_Y0 + 291
        ao_Control.Surface.DrawString("Wages paid this quarter", lf_Font, lb_Brush, lf_XX, lf_YY)
        lf_XX = lf_X0 + 712 : lf_YY = lf_Y0 + 309
        ao_Control.Surface.DrawString("Dollars", lf_Font, lb_Brush, lf_XX, lf_YY)
        lf_XX = lf_X0 + 792 : lf_YY = lf_Y0 + 309
        ao_Control.Surface.DrawString("Cents", lf_Font, lb_Brush, lf_XX, lf_YY)

        ' The footer captions and box sit inside the last grid band, which is reserved for page
        ' totals.
        lf_Font.Dispose() : lf_Font = New System.Drawing.Font("Arial", 7, FontStyle.Regular)
        lf_XX = lf_X0 + 25 : lf_YY = lf_Y0 + 992
        ao_Control.Surface.DrawString("If you need more space, use form WR-2", lf_Font, lb_Brush, lf_XX, lf_YY)

        lf_XX = lf_X0 + 242 : lf_YY = lf_Y0 + 981
        ao_Control.Surface.DrawString("Total number of employees", lf_Font, lb_Brush, lf_XX, lf_YY)
        lf_XX = lf_X0 + 242 : lf_YY = lf_Y0 + 992
        ao_Control.Surface.DrawString("reported on this page:", lf_Font, lb_Brush, lf_XX, lf_YY)
        lf_XX = lf_X0 + 368 : lf_YY = lf_Y0 + 982
        ' The 44-wide count box spans X +368 to +412. The page employee count is right-aligned to
        ' end at DataOffset +400, inside the box.
        ao_Control.Surface.DrawRectangle(lb_Pen, lf_XX, lf_YY, 44, 21)
        lf_XX = lf_X0 + 565 : lf_YY = lf_Y0 + 981
        ao_Control.Surface.DrawString("Total wages", lf_Font, lb_Brush, lf_XX, lf_YY)
        lf_XX = lf_X0 + 565 : lf_YY = lf_Y0 + 992
        ao_Control.Surface.DrawString("reported on this page:", lf_Font, lb_Brush, lf_XX, lf_YY)


        lf_Font.Dispose() : lf_Font = New System.Drawing.Font("Arial", 8, FontStyle.Regular)
        lf_XX = lf_X0 + 25 : lf_YY = lf_Y0 + 1010
        ao_Control.Surface.DrawString("I declare that I have examined this report and to the best of my knowledge and belief it is true, correct and complete.", lf_Font, lb_Brush, lf_XX, lf_YY)

        lf_XX = lf_X0 + 25 : lf_YY = lf_Y0 + 1024
        ao_Control.Surface.DrawLine(lb_Pen, lf_XX, lf_YY, lf_XX + 800, lf_YY)

        lf_Font.Dispose() : lf_Font = New System.Drawing.Font("Arial", 7, FontStyle.Regular)
        lf_XX = lf_X0 + 25 : lf_YY = lf_Y0 + 1027
        ao_Control.Surface.DrawString("Signature", lf_Font, lb_Brush, lf_XX, lf_YY)
        lf_XX = lf_X0 + 365 : lf_YY = lf_Y0 + 1027
        ao_Control.Surface.DrawString("Date", lf_Font, lb_Brush, lf_XX, lf_YY)
        lf_XX = lf_X0 + 565 : lf_YY = lf_Y0 + 1027
        ao_Control.Surface.DrawString("Contact person and telephone number", lf_Font, lb_Brush, lf_XX, lf_YY)


        lf_XX = lf_X0 + 25 : lf_YY = lf_Y0 + 1058
        ao_Control.Surface.DrawLine(lb_Pen, lf_XX, lf_YY, lf_XX + 800, lf_YY)
        ' Releases the last caption font. lf_Font is not used again after the form layer.
        lf_Font.Dispose()

    End Select


    ' Header data is drawn only for DataWithLabel and FormAndData. With DataOnly the period, name,
    ' address and FEIN are assumed to be preprinted and are left off.
    Select Case ao_Control.PrintOption
      Case FormSupport.PrintOption.DataWithLabel, FormSupport.PrintOption.FormAndData

        ' Each SelectSingleNode call here must find its node. A missing node returns Nothing, and
        ' reading InnerText from it throws. The // path takes the first match anywhere in the
        ' document.
        lx_Temp = ao_Data.SelectSingleNode("//ReportPeriod/Quarter").InnerText
        lx_Temp = lx_Temp & "/" & _
                  ao_Data.SelectSingleNode("//ReportPeriod/Year").InnerText
        lf_XX = lf_X1 + 150 : lf_YY = lf_Y1 + 109
        ao_Control.Surface.DrawString(lx_Temp, ao_BodyFont, lb_Brush, lf_XX, lf_YY)

        lf_XX = lf_X1 + 270 : lf_YY = lf_Y1 + 160
        ' The company name fixes the starting Y of the address block, and each later line adds
        ' lf_Height to lf_YY.
        lx_Value = ao_Data.SelectSingleNode("//CompanyIdentification/Company").InnerText
        ao_Control.Surface.DrawString(lx_Value, ao_BodyFont, lb_Brush, lf_XX, lf_YY)
        lx_Value = ao_Data.SelectSingleNode("//CompanyIdentification/DoingBusinessAs").InnerText
        ' A DBA line is added only when the text is non-empty, which pushes every address line
        ' down one step.
        If lx_Value.Length > 0 Then
          lf_XX = lf_X1 + 270
          lf_YY = lf_YY + lf_Height
          ao_Control.Surface.DrawString("DBA: " & lx_Value, ao_BodyFont, lb_Brush, lf_XX, lf_YY)
        End If

        ' The five address parts are handed to cAddress, and its Lines array is printed as it
        ' stands, one entry per line.
        Dim lo_Address As New cAddress
        lo_Address.Street1 = ao_Data.SelectSingleNode("//CompanyIdentification/Street1").InnerText()
        lo_Address.Street2 = ao_Data.SelectSingleNode("//CompanyIdentification/Street2").InnerText()
        lo_Address.City = ao_Data.SelectSingleNode("//CompanyIdentification/City").InnerText()
        lo_Address.State = ao_Data.SelectSingleNode("//CompanyIdentification/State").InnerText()
        lo_Address.PostalCode = ao_Data.SelectSingleNode("//CompanyIdentification/PostalCode").InnerText()

        lf_XX = lf_X1 + 270
        ' The loop runs from index 0 to GetUpperBound(0), so every element of Lines gets its own
        ' row, each lf_Height below the one before.
        For ln_I = 0 To lo_Address.Lines.GetUpperBound(0)
          lf_YY = lf_YY + lf_Height
          ao_Control.Surface.DrawString(lo_Address.Lines(ln_I), ao_BodyFont, lb_Brush, lf_XX, lf_YY)
        Next

        ' The FEIN is right-aligned to end at DataOffset +790. It is measured in the body font and
        ' drawn starting that width to the left.
        lx_Value = ao_Data.SelectSingleNode("//CompanyIdentification/FEIN").InnerText

        lf_XX = lf_X1 + 790 : lf_YY = lf_Y1 + 167
        lf_Size = ao_Control.Surface.MeasureString(lx_Value, ao_BodyFont).Width
        lf_XX = lf_XX - lf_Size
        ao_Control.Surface.DrawString(lx_Value, ao_BodyFont, lb_Brush, lf_XX, lf_YY)

    End Select


    ' This block runs for every data option. It holds the totals and employee rows, which the
    ' caller wants even on preprinted stock.
    Select Case ao_Control.PrintOption
      Case FormSupport.PrintOption.DataOnly, _
           FormSupport.PrintOption.DataWithLabel, _
           FormSupport.PrintOption.FormAndData

        ' Pages, EmployeeCount and UIWages from GrandTotals all share the +790 right edge, at Y
        ' +108, +208 and +246 respectively.
        lx_Value = ao_Data.SelectSingleNode("//GrandTotals/Pages").InnerText
        lf_XX = lf_X1 + 790
        lf_Size = ao_Control.Surface.MeasureString(lx_Value, ao_BodyFont).Width
        lf_XX = lf_XX - lf_Size
        lf_YY = lf_Y1 + 108
        ao_Control.Surface.DrawString(lx_Value, ao_BodyFont, lb_Brush, lf_XX, lf_YY)

        lx_Value = ao_Data.SelectSingleNode("//GrandTotals/EmployeeCount").InnerText
        lf_XX = lf_X1 + 790
        lf_Size = ao_Control.Surface.MeasureString(lx_Value, ao_BodyFont).Width
        lf_XX = lf_XX - lf_Size
        lf_YY = lf_Y1 + 208
        ao_Control.Surface.DrawString(lx_Value, ao_BodyFont, lb_Brush, lf_XX, lf_YY)

        lx_Value = ao_Data.SelectSingleNode("//GrandTotals/UIWages").InnerText
        lf_XX = lf_X1 + 790
        lf_Size = ao_Control.Surface.MeasureString(lx_Value, ao_BodyFont).Width
        lf_XX = lf_XX - lf_Size
        lf_YY = lf_Y1 + 246
        ao_Control.Surface.DrawString(lx_Value, ao_BodyFont, lb_Brush, lf_XX, lf_YY)

        ' Page 1's rows and subtotals come only from the Page1 node. Later pages read their own
        ' PageN node.
        lo_Page = ao_Data.SelectSingleNode("//Page1")

        ' ln_J counts rows drawn so far and sets each row's vertical band.
        ln_J = 0
        lo_Employees = lo_Page.SelectNodes("Employee")
        For Each lo_Employee In lo_Employees

          ' Row Y is 330 + j × 31.2, so row 0 sits at 330, 10 units below the first grid rule. Row
          ' 2 sits at 392.4. The loop has no row cap, so the number of rows drawn follows the
          ' number of Employee nodes.
          lf_YY = lf_Y1 + 330 + (ln_J * 31.2)

          lx_Value = lo_Employee.SelectSingleNode("SSAN").InnerText
          ' The SSN is printed only when it is exactly 11 characters. The three digit groups are
          ' taken at offsets 0, 4 and 7, skipping the separator characters at 3 and 6. For
          ' "123-45-6789" the code prints "123", "45" and "6789". Any other length leaves all
          ' three SSN cells blank.
          If lx_Value.Length = 11 Then
            lf_XX = lf_X1 + 35
            lx_Temp = lx_Value.Substring(0, 3)
            ao_Control.Surface.DrawString(lx_Temp, ao_BodyFont, lb_Brush, lf_XX, lf_YY)
            lf_XX = lf_X1 + 95
            lx_Temp = lx_Value.Substring(4, 2)
            ao_Control.Surface.DrawString(lx_Temp, ao_BodyFont, lb_Brush, lf_XX, lf_YY)
            lf_XX = lf_X1 + 165
            lx_Temp = lx_Value.Substring(7, 4)
            ao_Control.Surface.DrawString(lx_Temp, ao_BodyFont, lb_Brush, lf_XX, lf_YY)
          End If

          lx_Value = lo_Employee.SelectSingleNode("LastName").InnerText
          lf_XX = lf_X1 + 250
          ao_Control.Surface.DrawString(lx_Value, ao_BodyFont, lb_Brush, lf_XX, lf_YY)

          lx_Value = lo_Employee.SelectSingleNode("FirstName").InnerText
          lf_XX = lf_X1 + 425
          ao_Control.Surface.DrawString(lx_Value, ao_BodyFont, lb_Brush, lf_XX, lf_YY)

          lx_Value = lo_Employee.SelectSingleNode("MiddleName").InnerText
          ' Only the first character of the middle name is printed, and an empty value prints
          ' nothing.
          If lx_Value.Length > 0 Then
            lx_Value = lx_Value.Substring(0, 1)
            lf_XX = lf_X1 + 600
            ao_Control.Surface.DrawString(lx_Value, ao_BodyFont, lb_Brush, lf_XX, lf_YY)
          End If

          ' The wage text must contain a "." or IndexOf returns -1 and Substring throws. For
          ' "1234.56" the point is at index 4, giving dollars "1234" and cents "56". Everything
          ' after the first point is treated as cents.
          lx_Value = lo_Employee.SelectSingleNode("UIWages").InnerText
          ln_Temp = lx_Value.IndexOf(".")
          lx_Temp = lx_Value.Substring(0, ln_Temp)
          lf_Width = ao_Control.Surface.MeasureString(lx_Temp, ao_BodyFont).Width
          lx_Value = lx_Value.Substring(ln_Temp + 1)
          ' Dollars are right-aligned so they end at DataOffset +775, and cents start at +790,
          ' keeping the two parts on either side of the cents divider.
          ao_Control.Surface.DrawString(lx_Temp, ao_BodyFont, lb_Brush, lf_X1 + (775 - lf_Width), lf_YY)
          ao_Control.Surface.DrawString(lx_Value, ao_BodyFont, lb_Brush, lf_X1 + 790, lf_YY)

          ln_J = ln_J + 1
        Next

        ' The page's employee count is right-aligned to end at DataOffset +400, inside the count
        ' box.
        lx_Value = lo_Page.SelectSingleNode("EmployeeCount").InnerText
        lf_XX = lf_X1 + 400
        lf_Size = ao_Control.Surface.MeasureString(lx_Value, ao_BodyFont).Width
        lf_XX = lf_XX - lf_Size
        ' lf_YY is left at +985 here, so the page wage total below is drawn on the same baseline
        ' as the count.
        lf_YY = lf_Y1 + 985
        ao_Control.Surface.DrawString(lx_Value, ao_BodyFont, lb_Brush, lf_XX, lf_YY)

        ' Uses the same dollar and cents split and the same positions as the employee rows, so the
        ' page total lines up under the wage column. It also needs a "." in the text.
        lx_Value = lo_Page.SelectSingleNode("UIWages").InnerText
        ln_Temp = lx_Value.IndexOf(".")
        lx_Temp = lx_Value.Substring(0, ln_Temp)
        lf_Width = ao_Control.Surface.MeasureString(lx_Temp, ao_BodyFont).Width
        lx_Value = lx_Value.Substring(ln_Temp + 1)
        ao_Control.Surface.DrawString(lx_Temp, ao_BodyFont, lb_Brush, lf_X1 + (775 - lf_Width), lf_YY)
        ao_Control.Surface.DrawString(lx_Value, ao_BodyFont, lb_Brush, lf_X1 + 790, lf_YY)

        ' The contact name and telephone are joined with two spaces and right-aligned to end at
        ' DataOffset +820, on the signature line.
        lx_Value = ao_Data.SelectSingleNode("//Contact/Name").InnerText
        lx_Value = lx_Value & "  " & ao_Data.SelectSingleNode("//Contact/Telephone").InnerText
        lf_XX = lf_X1 + 820
        lf_Size = ao_Control.Surface.MeasureString(lx_Value, ao_BodyFont).Width
        lf_XX = lf_XX - lf_Size
        lf_YY = lf_Y1 + 1039
        ao_Control.Surface.DrawString(lx_Value, ao_BodyFont, lb_Brush, lf_XX, lf_YY)

    End Select

    ' The pens and brush are created for each call, because the Sub is Shared and keeps no state
    ' between pages. They are released only here, after all layers are drawn.
    lb_Pen.Dispose()
    lb_Pen3.Dispose()
    lb_Brush.Dispose()

  End Sub

  ''' <summary>
  ''' Draws the WR-2 continuation page for any page number other than 1. The layers match page 1
  ''' except that there is no separate labelled-header layer: the employer name, FEIN and page
  ''' number are drawn for every data option. Rows come from the PageN node whose number equals
  ''' ai_Page.
  ''' </summary>
  Public Shared Sub PrintPageX(ByVal ao_Control As FormSupport.FormControlType, _
                               ByVal ao_Data As XmlDocument, _
                               ByVal ai_Page As Integer, _
                               ByVal ao_BodyFont As Font)

    Dim lf_X0 As Single = 0 + ao_Control.FormOffset.X
    Dim lf_Y0 As Single = 0 + ao_Control.FormOffset.Y - 15
    Dim lf_X1 As Single = 0 + ao_Control.DataOffset.X
    Dim lf_Y1 As Single = 0 + ao_Control.DataOffset.Y - 15

    Dim ln_I, ln_J, ln_K As Integer
    Dim lb_Image As Bitmap
    Dim lb_Pen As New Pen(Color.Black)
    Dim lb_Pen3 As New Pen(Color.Black)
    lb_Pen3.Width = 3
    Dim lb_Brush As Brush
    lb_Brush = New SolidBrush(Color.Black)
    Dim lf_Font As Font

    Dim lf_Height As Single
    Dim lf_S1 As Single = ao_Control.Surface.MeasureString("X", ao_BodyFont).Height
    lf_Height = lf_S1 * 0.8

    Dim lx_Temp As String
    Dim lf_XX As Single
    Dim lf_YY As Single
    Dim lx_Value As String
    Dim lf_Width As Single
    Dim lo_Employees As XmlNodeList
    Dim lo_Employee As XmlNode
    Dim lo_Page As XmlNode
    Dim ln_Temp As Integer
    Dim lf_Size As Single

    ' Blank-form layer for FormOnly and FormAndData. The header sits lower than on page 1, for
    ' example the logo at +35 instead of +20, to leave room for the extra title line.
    Select Case ao_Control.PrintOption
      Case FormSupport.PrintOption.FormOnly, FormSupport.PrintOption.FormAndData

        Dim lo_Images As New frmImages
        lb_Image = New Bitmap(lo_Images.pic_MA_DOR.Image)
        lb_Image.MakeTransparent(Color.White)
        lf_XX = lf_X0 + 25
        ' The logo is copied and made transparent the same way as on page 1, and both the copy and
        ' the frmImages instance are disposed once drawn.
        lf_YY = lf_Y0 + 35

        ao_Control.Surface.DrawImage(lb_Image, lf_XX, lf_YY, 70, 70)
        lb_Image.Dispose()
        lo_Images.Dispose()

        lf_Font = New System.Drawing.Font("Arial", 15, FontStyle.Regular)
        lf_XX = lf_X0 + 368
        lf_YY = lf_Y0 + 40
        ao_Control.Surface.DrawString("Form WR-2", lf_Font, lb_Brush, lf_XX, lf_YY)

        lf_Font.Dispose() : lf_Font = New System.Drawing.Font("Arial", 15, FontStyle.Bold)
        lf_XX = lf_X0 + 308
        lf_YY = lf_Y0 + 61
        ao_Control.Surface.DrawString("Continuation Sheet for", lf_Font, lb_Brush, lf_XX, lf_YY)
        lf_XX = lf_X0 + 200
        lf_YY = lf_Y0 + 82
        ao_Control.Surface.DrawString("Employer's Quarterly Report of Wages Paid", lf_Font, lb_Brush, lf_XX, lf_YY)

        lf_Font.Dispose() : lf_Font = New System.Drawing.Font("Arial", 8, FontStyle.Regular)
        lf_XX = lf_X0 + 730 : lf_YY = lf_Y0 + 34
        ' The revision is printed from Description, the same value page 1 uses.
        ao_Control.Surface.DrawString(Description().Revision, lf_Font, lb_Brush, lf_XX, lf_YY)

        lf_XX = lf_X0 + 730 : lf_YY = lf_Y0 + 49
        ao_Control.Surface.DrawLine(lb_Pen, lf_XX, lf_YY, lf_XX + 90, lf_YY)
        lf_Font.Dispose() : lf_Font = New System.Drawing.Font("Arial", 8.5, FontStyle.Bold)
        lf_XX = lf_X0 + 730 : lf_YY = lf_Y0 + 52
        ao_Control.Surface.DrawString("Massachusetts", lf_Font, lb_Brush, lf_XX, lf_YY)

        lf_XX = lf_X0 + 730 : lf_YY = lf_Y0 + 66
        ao_Control.Surface.DrawLine(lb_Pen, lf_XX, lf_YY, lf_XX + 90, lf_YY)
        lf_XX = lf_X0 + 730 : lf_YY = lf_Y0 + 69
        ao_Control.Surface.DrawString("Department of", lf_Font, lb_Brush, lf_XX, lf_YY)

        lf_XX = lf_X0 + 730 : lf_YY = lf_Y0 + 83
        ao_Control.Surface.DrawLine(lb_Pen, lf_XX, lf_YY, lf_XX + 90, lf_YY)
        lf_XX = lf_X0 + 730 : lf_YY = lf_Y0 + 86
        ao_Control.Surface.DrawString("Revenue", lf_Font, lb_Brush, lf_XX, lf_YY)

        lf_XX = lf_X0 + 730 : lf_YY = lf_Y0 + 100
        ao_Control.Surface.DrawLine(lb_Pen, lf_XX, lf_YY, lf_XX + 90, lf_YY)


        lf_XX = lf_X0 + 25 : lf_YY = lf_Y0 + 113
        ao_Control.Surface.DrawLine(lb_Pen3, lf_XX, lf_YY, lf_XX + 800, lf_YY)

        ' Draws 27 rules 33.2 apart, from +136 to 136 + 26 × 33.2 = 999.2, forming 26 bands. Band
        ' 0 holds employer, FEIN and page number, band 1 holds column headings, bands 2 to 24 hold
        ' up to 23 employee rows, and band 25 (966 to 999.2) holds the page totals.
        For ln_I = 0 To 26
          lf_XX = lf_X0 + 25 : lf_YY = lf_Y0 + 136 + (ln_I * 33.2)
          ao_Control.Surface.DrawLine(lb_Pen, lf_XX, lf_YY, lf_XX + 800, lf_YY)
        Next

        ' The SSN dividers start at +193 and run to +967, ending at the top of the totals band
        ' like those on page 1.
        lf_XX = lf_X0 + 76 : lf_YY = lf_Y0 + 203 - 10
        ao_Control.Surface.DrawLine(lb_Pen, lf_XX, lf_YY, lf_XX, lf_YY + 774)
        lf_XX = lf_X0 + 134 : lf_YY = lf_Y0 + 203 - 10
        ao_Control.Surface.DrawLine(lb_Pen, lf_XX, lf_YY, lf_XX, lf_YY + 774)
        ' The name-column borders start at +169, the top of the heading band, and end at about the
        ' last grid rule at +999.
        lf_XX = lf_X0 + 234 : lf_YY = lf_Y0 + 169
        ao_Control.Surface.DrawLine(lb_Pen, lf_XX, lf_YY, lf_XX, lf_YY + 830)
        lf_XX = lf_X0 + 665 : lf_YY = lf_Y0 + 169
        ao_Control.Surface.DrawLine(lb_Pen, lf_XX, lf_YY, lf_XX, lf_YY + 830)

        ' This is the dollars/cents divider for the continuation grid, running from +193 to +1000.
        lf_XX = lf_X0 + 783 : lf_YY = lf_Y0 + 203 - 10
        ao_Control.Surface.DrawLine(lb_Pen, lf_XX, lf_YY, lf_XX, lf_YY + 807)

        lf_Font.Dispose() : lf_Font = New System.Drawing.Font("Arial", 9, FontStyle.Regular)
        lf_XX = lf_X0 + 25 : lf_YY = lf_Y0 + 117
        ao_Control.Surface.DrawString("Please print or type.", lf_Font, lb_Brush, lf_XX, lf_YY)

        lf_Font.Dispose() : lf_Font = New System.Drawing.Font("Arial", 7, FontStyle.Regular)
        lf_XX = lf_X0 + 25 : lf_YY = lf_Y0 + 138
        ' These three captions label band 0. The data layer writes the employer name, FEIN and
        ' page number into it at DataOffset Y +152.
        ao_Control.Surface.DrawString("Name of employer", lf_Font, lb_Brush, lf_XX, lf_YY)

        lf_XX = lf_X0 + 423 : lf_YY = lf_Y0 + 138
        ao_Control.Surface.DrawString("Federal Identification number", lf_Font, lb_Brush, lf_XX, lf_YY)

        lf_XX = lf_X0 + 725 : lf_YY = lf_Y0 + 138
        ao_Control.Surface.DrawString("Page number", lf_Font, lb_Brush, lf_XX, lf_YY)

        lf_Font.Dispose() : lf_Font = New System.Drawing.Font("Arial", 7, FontStyle.Bold)
        lf_XX = lf_X0 + 48 : lf_YY = lf_Y0 + 171
        ao_Control.Surface.DrawString("Employee Social Security Number", lf_Font, lb_Brush, lf_XX, lf_YY)

        lf_Font.Dispose() : lf_Font = New System.Drawing.Font("Arial", 7, FontStyle.Regular)
        lf_XX = lf_X0 + 40 : lf_YY = lf_Y0 + 190
        ao_Control.Surface.DrawString("123", lf_Font, lb_Brush, lf_XX, lf_YY)
        lf_XX = lf_X0 + 100 : lf_YY = lf_Y0 + 190
        ao_Control.Surface.DrawString("45", lf_Font, lb_Brush, lf_XX, lf_YY)
        lf_XX = lf_X0 + 173 : lf_YY = lf_Y0 + 190
        ao_Control.Surface.DrawString("6789", lf_Font, lb_Brush, lf_XX, lf_YY)


        lf_Font.Dispose() : lf_Font = New System.Drawing.Font("Arial", 7, FontStyle.Bold)
        lf_XX = lf_X0 + 360 : lf_YY = lf_Y0 + 171
        ao_Control.Surface.DrawString("Name of employee", lf_Font, lb_Brush, lf_XX, lf_YY)
        lf_Font.Dispose() : lf_Font = New System.Drawing.Font("Arial", 7, FontStyle.Regular)
        lf_XX = lf_X0 + 450 : lf_YY = lf_Y0 + 171
        ao_Control.Surface.DrawString("(please print or type)", lf_Font, lb_Brush, lf_XX, lf_YY)
        lf_Font.Dispose() : lf_Font = New System.Drawing.Font("Arial", 7, FontStyle.Bold)
        lf_XX = lf_X0 + 278 : lf_YY = lf_Y0 + 190
        ao_Control.Surface.DrawString("Last name", lf_Font, lb_Brush, lf_XX, lf_YY)
        lf_XX = lf_X0 + 425 : lf_YY = lf_Y0 + 190
        ao_Control.Surface.DrawString("First name", lf_Font, lb_Brush, lf_XX, lf_YY)
        lf_XX = lf_X0 + 570 : lf_YY = lf_Y0 + 190
        ao_Control.Surface.DrawString("Middle initial", lf_Font, lb_Brush, lf_XX, lf_YY)


        lf_XX = lf_X0 + 692 : lf_YY = lf_Y0 + 171
        ao_Control.Surface.DrawString("Wages paid this quarter", lf_Font, lb_Brush, lf_XX, lf_YY)
        lf_XX = lf_X0 + 712 : lf_YY = lf_Y0 + 190
        ao_Control.Surface.DrawString("Dollars", lf_Font, lb_Brush, lf_XX, lf_YY)
        lf_XX = lf_X0 + 792 : lf_YY = lf_Y0 + 190
        ao_Control.Surface.DrawString("Cents", lf_Font, lb_Brush, lf_XX, lf_YY)

        ' The totals captions and count box occupy the last band. The count is right-aligned to
        ' DataOffset +400 inside the 368 to 412 box.
        lf_Font.Dispose() : lf_Font = New System.Drawing.Font("Arial", 7, FontStyle.Regular)
        lf_XX = lf_X0 + 242 : lf_YY = lf_Y0 + 974
        ao_Control.Surface.DrawString("Total number of employees", lf_Font, lb_Brush, lf_XX, lf_YY)
        lf_XX = lf_X0 + 242 : lf_YY = lf_Y0 + 985
        ao_Control.Surface.DrawString("reported on this page:", lf_Font, lb_Brush, lf_XX, lf_YY)
        lf_XX = lf_X0 + 368 : lf_YY = lf_Y0 + 975
        ao_Control.Surface.DrawRectangle(lb_Pen, lf_XX, lf_YY, 44, 21)
        lf_XX = lf_X0 + 565 : lf_YY = lf_Y0 + 974
        ao_Control.Surface.DrawString("Total wages", lf_Font, lb_Brush, lf_XX, lf_YY)
        lf_XX = lf_X0 + 565 : lf_YY = lf_Y0 + 985
        ao_Control.Surface.DrawString("reported on this page:", lf_Font, lb_Brush, lf_XX, lf_YY)

        lf_Font.Dispose() : lf_Font = New System.Drawing.Font("Arial", 8, FontStyle.Bold)
        lf_XX = lf_X0 + 290 : lf_YY = lf_Y0 + 1005
        ao_Control.Surface.DrawString("Attach to Employer's Quarterly Report Form WR-1.", lf_Font, lb_Brush, lf_XX, lf_YY)

        lf_XX = lf_X0 + 342 : lf_YY = lf_Y0 + 1025
        ao_Control.Surface.DrawString("This form may be reproduced.", lf_Font, lb_Brush, lf_XX, lf_YY)
        ' Releases the last caption font. The data layer below uses only the caller's body font.
        lf_Font.Dispose()

    End Select


    ' There is no separate labelled layer on continuation pages. The employer name, FEIN and page
    ' number are drawn for DataOnly as well.
    Select Case ao_Control.PrintOption
      Case FormSupport.PrintOption.DataOnly, _
           FormSupport.PrintOption.DataWithLabel, _
           FormSupport.PrintOption.FormAndData

        ' The employer name and FEIN are drawn left-aligned in band 0, unlike page 1, where the
        ' FEIN is right-aligned.
        lf_XX = lf_X1 + 28 : lf_YY = lf_Y1 + 152
        lx_Value = ao_Data.SelectSingleNode("//CompanyIdentification/Company").InnerText()
        ao_Control.Surface.DrawString(lx_Value, ao_BodyFont, lb_Brush, lf_XX, lf_YY)

        lf_XX = lf_X1 + 430 : lf_YY = lf_Y1 + 152
        lx_Value = ao_Data.SelectSingleNode("//CompanyIdentification/FEIN").InnerText()
        ao_Control.Surface.DrawString(lx_Value, ao_BodyFont, lb_Brush, lf_XX, lf_YY)

        lf_XX = lf_X1 + 750 : lf_YY = lf_Y1 + 152
        ' The page number is converted implicitly from Integer to String. For example, ai_Page 3
        ' prints "3".
        lx_Value = ai_Page
        ao_Control.Surface.DrawString(lx_Value, ao_BodyFont, lb_Brush, lf_XX, lf_YY)

        ' The node name is built from the page number, so page 3 reads //Page3. If no such node
        ' exists, lo_Page is Nothing and the SelectNodes call fails.
        lo_Page = ao_Data.SelectSingleNode("//Page" & ai_Page)

        ln_J = 0
        lo_Employees = lo_Page.SelectNodes("Employee")
        For Each lo_Employee In lo_Employees

          ' Row Y is 215 + j × 33.2. Row 0 lands at 215, inside band 2 (202.4 to 235.6), and row
          ' 22 lands at 945.4, inside band 24. Rows are not capped, so the number of Employee
          ' nodes sets how many are drawn.
          lf_YY = lf_Y1 + 215 + (ln_J * 33.2)

          lx_Value = lo_Employee.SelectSingleNode("SSAN").InnerText
          ' The SSN rule is the same as on page 1: exactly 11 characters, split at offsets 0, 4
          ' and 7. Any other length prints no SSN.
          If lx_Value.Length = 11 Then
            lf_XX = lf_X1 + 35
            lx_Temp = lx_Value.Substring(0, 3)
            ao_Control.Surface.DrawString(lx_Temp, ao_BodyFont, lb_Brush, lf_XX, lf_YY)
            lf_XX = lf_X1 + 95
            lx_Temp = lx_Value.Substring(4, 2)
            ao_Control.Surface.DrawString(lx_Temp, ao_BodyFont, lb_Brush, lf_XX, lf_YY)
            lf_XX = lf_X1 + 165
            lx_Temp = lx_Value.Substring(7, 4)
            ao_Control.Surface.DrawString(lx_Temp, ao_BodyFont, lb_Brush, lf_XX, lf_YY)
          End If

          lx_Value = lo_Employee.SelectSingleNode("LastName").InnerText
          lf_XX = lf_X1 + 250
          ao_Control.Surface.DrawString(lx_Value, ao_BodyFont, lb_Brush, lf_XX, lf_YY)

          lx_Value = lo_Employee.SelectSingleNode("FirstName").InnerText
          lf_XX = lf_X1 + 425
          ao_Control.Surface.DrawString(lx_Value, ao_BodyFont, lb_Brush, lf_XX, lf_YY)

          lx_Value = lo_Employee.SelectSingleNode("MiddleName").InnerText
          If lx_Value.Length > 0 Then
            lx_Value = lx_Value.Substring(0, 1)
            lf_XX = lf_X1 + 600
            ao_Control.Surface.DrawString(lx_Value, ao_BodyFont, lb_Brush, lf_XX, lf_YY)
          End If

          ' The dollar and cents split requires a "." in the text, and the two parts are placed
          ' either side of the divider at +775 and +790.
          lx_Value = lo_Employee.SelectSingleNode("UIWages").InnerText
          ln_Temp = lx_Value.IndexOf(".")
          lx_Temp = lx_Value.Substring(0, ln_Temp)
          lf_Width = ao_Control.Surface.MeasureString(lx_Temp, ao_BodyFont).Width
          lx_Value = lx_Value.Substring(ln_Temp + 1)
          ao_Control.Surface.DrawString(lx_Temp, ao_BodyFont, lb_Brush, lf_X1 + (775 - lf_Width), lf_YY)
          ao_Control.Surface.DrawString(lx_Value, ao_BodyFont, lb_Brush, lf_X1 + 790, lf_YY)

          ln_J = ln_J + 1
        Next

        ' The page count and page wage total share lf_YY at +978, inside the totals band.
        lx_Value = lo_Page.SelectSingleNode("EmployeeCount").InnerText
        lf_XX = lf_X1 + 400
        lf_Size = ao_Control.Surface.MeasureString(lx_Value, ao_BodyFont).Width
        lf_XX = lf_XX - lf_Size
        lf_YY = lf_Y1 + 978
        ao_Control.Surface.DrawString(lx_Value, ao_BodyFont, lb_Brush, lf_XX, lf_YY)

        ' The page wage total reuses the row layout for dollars and cents, so it lines up under
        ' the wage column.
        lx_Value = lo_Page.SelectSingleNode("UIWages").InnerText
        ln_Temp = lx_Value.IndexOf(".")
        lx_Temp = lx_Value.Substring(0, ln_Temp)
        lf_Width = ao_Control.Surface.MeasureString(lx_Temp, ao_BodyFont).Width
        lx_Value = lx_Value.Substring(ln_Temp + 1)
        ao_Control.Surface.DrawString(lx_Temp, ao_BodyFont, lb_Brush, lf_X1 + (775 - lf_Width), lf_YY)
        ao_Control.Surface.DrawString(lx_Value, ao_BodyFont, lb_Brush, lf_X1 + 790, lf_YY)

    End Select

    ' Releases the per-call pens and brush once both layers are done.
    lb_Pen.Dispose()
    lb_Pen3.Dispose()
    lb_Brush.Dispose()

  End Sub

End Class
