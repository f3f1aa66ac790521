''' <summary>
''' Prints a paginated log of a payroll time import. Generate stores the summary it is given, and
''' PrintPage, called once per page, draws a summary block on page one followed by one row per
''' employee from that stored summary. Rows resume from the shared go_RpController's PrintIndex,
''' which PrintPage advances. The controller also carries the page number and a page-measuring mode
''' that records where each page starts, so Generate has to run before printing.
''' </summary>
Public Class clsRpMC_TmLog    ' Payroll Paycheck - Time Log

  ''' <summary>
  ''' Run-wide totals and the date range shown on the first page, plus the per-employee rows.
  ''' </summary>
  Public Structure TmLogType
    Dim PayDate As Date
    Dim StartDate As Date
    Dim EndDate As Date
    Dim TotalEmployees As Integer
    Dim TotalPyRecords As Integer
    Dim EmAL As ArrayList    ' of TmLogEmType
  End Structure

  Public Structure TmLogEmType
    Dim Name As String
    Dim RecordCount As Integer
    Dim Result As String
    Dim NetPay As Decimal
  End Structure

  ''' <summary>
  ''' Set only by Generate. Structure assignment copies the fields, but EmAL still refers to the
  ''' caller's list.
  ''' </summary>
  Private Shared mu_TmLog As clsRpMC_TmLog.TmLogType

  ' ===============================================================================
  Public Shared Sub Generate(ByVal au_TmLog As clsRpMC_TmLog.TmLogType)
    mu_TmLog = au_TmLog
  End Sub
  ' ===============================================================================

  Public Shared Sub PrintPage(ByVal PArgs As System.Drawing.Printing.PrintPageEventArgs)

    Dim lf_TabX(8) As Single
    Dim ldo_HeadingFont As Font
    Dim ldo_BodyFont As Font
    Dim ldo_Brush As Brush
    Dim ldo_Pen As Pen
    Dim li_HeadingHeight As Integer
    Dim li_BodyHeight As Integer
    Dim lf_Scale As Single
    Dim lf_PosY As Single

    ldo_HeadingFont = go_RpController.HeadingFont
    ldo_BodyFont = go_RpController.BodyFont
    ldo_Brush = New SolidBrush(Color.Black)
    ldo_Pen = New Pen(Color.Black)
    ' Line heights are stored as Integer, so the measured Single heights are rounded to whole
    ' units.
    li_HeadingHeight = ldo_HeadingFont.GetHeight(PArgs.Graphics)
    li_BodyHeight = ldo_BodyFont.GetHeight(PArgs.Graphics)

    ' Columns shrink on narrow pages but never widen. Scale is page width / 750, capped at 1; e.g.
    ' a 600-wide page gives 0.8, so the indent is 16, the count column ends at 240 and the result
    ' column starts at 256 from PageLeft.
    lf_Scale = go_RpController.PageWidth / 750
    If lf_Scale > 1 Then lf_Scale = 1
    lf_TabX(0) = go_RpController.PageLeft
    lf_TabX(1) = lf_TabX(0) + 20 * lf_Scale
    lf_TabX(2) = lf_TabX(0) + 300 * lf_Scale
    lf_TabX(3) = lf_TabX(2) + 20 * lf_Scale

    ' Each call is one page. In measuring mode the controller maps each page number to the row
    ' index that page starts at; printing mode uses that map to stop.
    go_RpController.PageNumber += 1
    If go_RpController.MeasurePages = True Then
      go_RpController.TotalPages += 1
      go_RpController(go_RpController.TotalPages) = go_RpController.PrintIndex
    End If
    ' The shared heading draws the company name and report title and returns the Y just below it.
    lf_PosY = clsRpSupport.Heading(PArgs, go_RpController, go_Company.Name, go_RpController.Title, "")
    lf_PosY += 10
    ' Defaults to last page; only the row loop below asks for another.
    PArgs.HasMorePages = False

    ' ***** Columns Headings *****
    Dim lo_G As Graphics
    lo_G = PArgs.Graphics

    ' *** Pay Date ***
    If go_RpController.PageNumber = 1 Then
      ' The summary block appears on page one only; later pages start directly with the column
      ' headings.
      lo_G.DrawString("Pay Date: " & Format(mu_TmLog.PayDate, go_Company.DateFormat), _
                      ldo_BodyFont, ldo_Brush, lf_TabX(0), lf_PosY)
      lf_PosY += li_BodyHeight * 2
      lo_G.DrawString("Included Timesheet Records:", ldo_BodyFont, ldo_Brush, lf_TabX(0), lf_PosY)
      lf_PosY += li_BodyHeight
      lo_G.DrawString("Starting Date: " & Format(mu_TmLog.StartDate, go_Company.DateFormat), _
                      ldo_BodyFont, ldo_Brush, lf_TabX(1), lf_PosY)
      lf_PosY += li_BodyHeight
      lo_G.DrawString("Ending Date: " & Format(mu_TmLog.EndDate, go_Company.DateFormat), _
                      ldo_BodyFont, ldo_Brush, lf_TabX(1), lf_PosY)
      lf_PosY += li_BodyHeight * 2
      lo_G.DrawString("Total Selected Employees: " & mu_TmLog.TotalEmployees, _
                      ldo_BodyFont, ldo_Brush, lf_TabX(0), lf_PosY)
      lf_PosY += li_BodyHeight
      lo_G.DrawString("Total New Payroll Records: " & mu_TmLog.TotalPyRecords, _
                      ldo_BodyFont, ldo_Brush, lf_TabX(0), lf_PosY)
      lf_PosY += li_BodyHeight * 2
    End If

    lo_G.DrawString("Name", ldo_HeadingFont, ldo_Brush, lf_TabX(0), lf_PosY)
    Dim ls_Text As String
    Dim lf_Width As Single
    ls_Text = "Time Records"
    lf_Width = lo_G.MeasureString(ls_Text, ldo_HeadingFont).Width
    ' The column caption is right-aligned to TabX(2) by subtracting its measured width. The counts
    ' below use the same alignment so their digits line up.
    lo_G.DrawString(ls_Text, ldo_HeadingFont, ldo_Brush, lf_TabX(2) - lf_Width, lf_PosY)
    lo_G.DrawString("Result", ldo_HeadingFont, ldo_Brush, lf_TabX(3), lf_PosY)
    lf_PosY += li_HeadingHeight
    ' The underline lengths (150, 100, 300) are fixed and do not follow the column scale.
    lo_G.DrawLine(ldo_Pen, lf_TabX(0), lf_PosY, lf_TabX(0) + 150, lf_PosY)
    lo_G.DrawLine(ldo_Pen, lf_TabX(2) - 100, lf_PosY, lf_TabX(2), lf_PosY)
    lo_G.DrawLine(ldo_Pen, lf_TabX(3), lf_PosY, lf_TabX(3) + 300, lf_PosY)
    ' Small gap of 30% of a body line below the rules before the first row.
    lf_PosY += li_BodyHeight * 0.3

    ' ***** Detail Lines *****
    Dim lu_TmLogEm As TmLogEmType
    ' Resumes from PrintIndex so each page continues where the previous one stopped. An empty EmAL
    ' leaves only the headings on the page.
    While go_RpController.PrintIndex <= mu_TmLog.EmAL.Count - 1

      lu_TmLogEm = mu_TmLog.EmAL(go_RpController.PrintIndex)

      lo_G.DrawString(lu_TmLogEm.Name, ldo_BodyFont, ldo_Brush, lf_TabX(0), lf_PosY)
      ' Concatenating with an empty string turns the count into text for measuring.
      ls_Text = "" & lu_TmLogEm.RecordCount
      lf_Width = lo_G.MeasureString(ls_Text, ldo_BodyFont).Width
      lo_G.DrawString(ls_Text, ldo_BodyFont, ldo_Brush, lf_TabX(2) - lf_Width, lf_PosY)
      lo_G.DrawString(lu_TmLogEm.Result, ldo_BodyFont, ldo_Brush, lf_TabX(3), lf_PosY)
      lf_PosY += li_BodyHeight

      ' ***** Check for Page End *****
      go_RpController.PrintIndex += 1
      ' The index is advanced before this test, so the next page begins with the following row. A
      ' page ends once Y passes 75 units above PageBottom, and the row that crossed it is already
      ' drawn.
      If lf_PosY > go_RpController.PageBottom - 75 Then
        If go_RpController.MeasurePages = False Then
          ' This stops after page ToPage. E.g. pages start at rows 0, 40, 80 and ToPage is 2
          ' (start 40): after page 1 PrintIndex is 40, not above 40, so printing continues; after
          ' page 2 it is 80, so it stops.
          If go_RpController.PrintIndex > go_RpController(go_RpController.ToPage) Then
            PArgs.HasMorePages = False
            Exit While
          End If
        End If
        ' Otherwise another page is requested. In measuring mode this repeats until the rows run
        ' out.
        PArgs.HasMorePages = True
        Exit While
      End If

    End While

    ldo_Brush.Dispose()
    ldo_Pen.Dispose()
    lo_G = Nothing

  End Sub

End Class
