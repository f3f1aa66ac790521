''' <summary>
''' Builds and prints a leave report for the employee chosen on the report controller: one summary
''' row per leave type, then dated lists of leave earned and leave used. Generate must run first; it
''' checks permission, finds the last closed pay date and fills three shared lists. PrintPage is
''' then called once per page and resumes each section from its own cursor on the controller
''' (PrintIndex for the summary, PrintIndexA for earned, PrintIndexB for used), advancing it past
''' each row drawn and setting HasMorePages when the page fills. Because the lists and dates are
''' Shared, one report's data is held at a time.
''' </summary>
Public Class clsRpLV_Details
   ''' <summary>
   ''' One row per leave type, copied from a clsRpLV_Calculate result so that printing needs no
   ''' further database work.
   ''' </summary>
   Private Structure SummaryDataType
      Public Title As String
      Public AccrueDate As Date
      Public Beginning As Decimal
      Public Earned As Decimal
      Public Used As Decimal
      Public Balance As Decimal
      Public UseOrLose As Decimal
   End Structure
   Private Structure EarnedDataType
      Public PayDate As Date
      Public Amount As Decimal
      Public Title As String
   End Structure
   ''' <summary>
   ''' BeginDate and EndDate come straight from the pay leave record; a value equal to 1753-01-01 in
   ''' either prints as blank.
   ''' </summary>
   Private Structure UsedDataType
      Public PayDate As Date
      Public Amount As Decimal
      Public Title As String
      Public BeginDate As Date
      Public EndDate As Date
   End Structure
   ''' <summary>
   ''' Shared state that Generate writes and every PrintPage call reads.
   ''' </summary>
   Private Shared mi_IdEm As Integer
   Private Shared md_LastDate As Date
   Private Shared mo_SummaryDataAL As ArrayList
   Private Shared mo_EarnedDataAL As ArrayList
   Private Shared mo_UsedDataAL As ArrayList
   '************************************************************************************************
   '*
   '************************************************************************************************
   Public Shared Sub Generate()
      Dim lo_Cmd As OleDb.OleDbCommand
      Dim lo_Rd As OleDb.OleDbDataReader
      Dim lo_Em As clsEm
      Dim lo_EmLv As clsEmLv
      Dim lo_Summary As clsRpLV_Calculate
      Dim lo_SummaryData As SummaryDataType
      Dim lo_EarnedData As EarnedDataType
      Dim lo_UsedData As UsedDataType

      mi_IdEm = go_RpController.IdItem
      ' This reset matters because a denied run exits before the date lookup; the 1753 value then
      ' makes the heading leave out the as-of date instead of showing one left from an earlier
      ' report.
      md_LastDate = New Date(1753, 1, 1)
      lo_Em = New clsEm(mi_IdEm, True)
      ' Permission depends on the employee's group. The result is stored on the controller because
      ' PrintPage prints a notice instead of data when it is False, and the lists below stay
      ' unbuilt in that case.
      If clsCMain.IsPermissionGranted(go_Permissions, lo_Em.Group, RenbeTix.Support.cEnumB.UserPermission.LeaveView) Then
         go_RpController.PermissionOK = True
      Else
         go_RpController.PermissionOK = False
         Exit Sub
      End If

      Windows.Forms.Cursor.Current = Windows.Forms.Cursors.WaitCursor

      'Find the last pay period.
      lo_Cmd = New OleDb.OleDbCommand
      lo_Cmd.Connection = go_Company.Connection
      lo_Cmd.CommandText = "SELECT MAX(PayDate) AS LastDate FROM aPy INNER JOIN aEm ON aPy.IdEm = aEm.Id " & _
         "WHERE aPy.Status = " & RenbeTix.Support.cEnum.PayStatus.Closed & " AND aEm.Id = " & mi_IdEm
      ' MAX returns NULL when the employee has no closed pay record; 1 January 2006 is then used
      ' as both the calculation date and the report end date.
      If IsDBNull(lo_Cmd.ExecuteScalar) Then
         'If NULL then no paycheck has ever been processed, so set to 1/1/2006.
         md_LastDate = New Date(CInt("2006"), 1, 1)
         go_RpController.DateEnd = New Date(CInt("2006"), 1, 1)
      Else
         md_LastDate = CDate(lo_Cmd.ExecuteScalar)
         go_RpController.DateEnd = md_LastDate
      End If

      'Create array of summary data.
      mo_SummaryDataAL = New ArrayList
      For Each lo_EmLv In lo_Em.LvAL
         ' One calculation per leave type the employee has, each taken as of the last closed pay
         ' date, so the summary totals cover every closed record up to then.
         lo_Summary = New clsRpLV_Calculate(lo_EmLv.IdCoLv, mi_IdEm, md_LastDate)
         ' Resetting the structure clears every field before it is filled, since the same local is
         ' reused for each row.
         lo_SummaryData = Nothing
         lo_SummaryData.Title = clsCoLv.GetTitle(lo_EmLv.IdCoLv)
         lo_SummaryData.AccrueDate = lo_Summary.AccrueDate
         lo_SummaryData.Beginning = lo_Summary.BeginningBalance
         lo_SummaryData.Earned = lo_Summary.TotalEarned
         lo_SummaryData.Used = lo_Summary.TotalUsed
         lo_SummaryData.Balance = lo_Summary.Balance
         lo_SummaryData.UseOrLose = lo_Summary.UseOrLose
         mo_SummaryDataAL.Add(lo_SummaryData)
      Next

      'Create arrays of details data.
      lo_Cmd.CommandText = "SELECT aPy.PayDate, aCoLv.ShortTitle, aPyLv.UseEarn, aPyLv.BeginDate, aPyLv.EndDate, " & _
         "aPyLv.Amount FROM aCoLv INNER JOIN (aPy INNER JOIN aPyLv ON aPy.Id = aPyLv.IdPy) " & _
         "ON aCoLv.Id = aPyLv.IdCoLv WHERE aPy.Status = " & RenbeTix.Support.cEnum.PayStatus.Closed & _
         " AND aPy.IdEm = " & mi_IdEm & " AND aPyLv.Amount <> 0 ORDER BY aPy.PayDate, aCoLv.ListPosition"
      ' Rows come ordered by pay date and then by leave-type list position, and zero amounts are
      ' left out, so each list below is already in print order. Unlike the summary, no date limit
      ' is applied here.
      lo_Rd = lo_Cmd.ExecuteReader
      mo_EarnedDataAL = New ArrayList
      mo_UsedDataAL = New ArrayList
      Do While lo_Rd.Read
         ' A UseEarn value of 1 is treated as earned; any other value goes to the used list.
         If CByte(lo_Rd("UseEarn")) = 1 Then   'Earn
            lo_EarnedData = Nothing
            lo_EarnedData.PayDate = lo_Rd("PayDate")
            lo_EarnedData.Title = lo_Rd("ShortTitle")
            lo_EarnedData.Amount = lo_Rd("Amount")
            mo_EarnedDataAL.Add(lo_EarnedData)
         Else      'Use
            lo_UsedData = Nothing
            lo_UsedData.PayDate = lo_Rd("PayDate")
            lo_UsedData.Title = lo_Rd("ShortTitle")
            lo_UsedData.Amount = lo_Rd("Amount")
            lo_UsedData.BeginDate = lo_Rd("BeginDate")
            lo_UsedData.EndDate = lo_Rd("EndDate")
            mo_UsedDataAL.Add(lo_UsedData)
         End If
      Loop
      lo_Rd.Close()

      Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default

   End Sub
   '************************************************************************************************
   '*
   '************************************************************************************************
   Public Shared Sub PrintPage(ByVal PArgs As Drawing.Printing.PrintPageEventArgs)

      '****************************************************************************************************
      '* Local variables
      '****************************************************************************************************
      Dim li_LineIncrement, li_HLineIncrement As Integer
      Dim lf_PrintY As Single
      Dim s As String
      Dim lf_X(20) As Single
      Dim lf_Factor As Single
      Dim lf_xpos As Single
      Dim lo_Font As Drawing.Font
      Dim lo_HeadingFont As Drawing.Font
      Dim lo_Brush As Drawing.Brush = Brushes.Black
      Dim lo_Pen As Drawing.Pen = Pens.Black
      Dim lo_G As Drawing.Graphics

      '****************************************************************************************************
      '* Set Font Objects. Fonts come from the report controller.
      '****************************************************************************************************
      lo_HeadingFont = go_RpController.HeadingFont
      lo_Font = go_RpController.BodyFont
      ' Line heights are stored in Integer variables, so fractional heights are rounded.
      li_HLineIncrement = lo_HeadingFont.GetHeight(PArgs.Graphics)
      li_LineIncrement = lo_Font.GetHeight(PArgs.Graphics)

      '****************************************************************************************************
      '* Setup column locations from the page information in CONTROLLER.
      '****************************************************************************************************
      lf_Factor = go_RpController.PageWidth / 750
      ' Column widths are scaled by PageWidth/750 with the factor capped at 1, so narrow pages
      ' compress columns and wide pages keep the base layout. Example: PageWidth 600 gives 0.8,
      ' which puts the Beginning column edge 144 units past column 1 instead of 180.
      If lf_Factor > 1 Then
         lf_Factor = 1
      End If
      'Summary.
      'Column X locations.
      lf_X(0) = go_RpController.PageLeft
      ' Bit 2 of MiscIntB turns on the Anniversary column; without it the first data column sits a
      ' fixed 70 units from the left edge, unscaled. Columns 2 to 6 are right edges for
      ' right-aligned numbers.
      If go_RpController.MiscIntB And 2 Then
         lf_X(1) = lf_X(0) + (190 * lf_Factor)
      Else
         lf_X(1) = lf_X(0) + 70
      End If
      lf_X(2) = lf_X(1) + (180 * lf_Factor)
      lf_X(3) = lf_X(2) + (95 * lf_Factor)
      lf_X(4) = lf_X(3) + (95 * lf_Factor)
      lf_X(5) = lf_X(4) + (95 * lf_Factor)
      lf_X(6) = lf_X(5) + (95 * lf_Factor)
      'Earned details.
      lf_X(10) = lf_X(0)
      ' Indexes 10 to 12 place the earned list at the left margin.
      lf_X(11) = lf_X(10) + (90 * lf_Factor)
      lf_X(12) = lf_X(11) + (140 * lf_Factor)
      'Used details.
      If go_RpController.MiscIntC = 1 Then
         ' When the earned list is shown, the used list starts 280 scaled units to its right so
         ' the two lists print side by side from the same Y; otherwise the used list takes the
         ' left margin.
         lf_X(15) = lf_X(10) + (280 * lf_Factor)
      Else
         lf_X(15) = lf_X(0)
      End If
      lf_X(16) = lf_X(15) + (90 * lf_Factor)
      lf_X(17) = lf_X(16) + (140 * lf_Factor)
      lf_X(18) = lf_X(17) + (20 * lf_Factor)
      lf_X(19) = lf_X(18) + (100 * lf_Factor)

      ' During a measuring pass, the controller's indexed value for each new page number is set to
      ' the summary index at which that page starts, so a later pass can tell where a requested
      ' last page begins.
      go_RpController.PageNumber += 1
      If go_RpController.MeasurePages Then
         go_RpController.TotalPages += 1
         go_RpController(go_RpController.TotalPages) = go_RpController.PrintIndex
      End If

      '****************************************************************************************************
      '* Heading name and date information.
      '****************************************************************************************************
      If md_LastDate = New Date(1753, 1, 1) Then
         ' The 1753 value remains only when Generate stopped at the permission check, so no as-of
         ' date is shown.
         s = ""
      Else
         s = " as of: " & Format(md_LastDate, go_Company.DateFormat)
      End If
      lf_PrintY = clsRpSupport.Heading(PArgs, go_RpController, go_Company.Name, _
                                       go_RpController.Title & s, clsEm.GetName(mi_IdEm, go_Company.NameFormat))
      lf_PrintY += 10

      ' The heading still prints for a denied user; only the data is replaced by the notice.
      If go_RpController.PermissionOK = False Then
         clsRpSupport.NoPermission(PArgs, lf_PrintY)
         Exit Sub
      End If

      lo_G = PArgs.Graphics
      '****************************************************************************************************
      '* Print Summary information.
      '****************************************************************************************************
      If go_RpController.MiscIntA = 1 Then
         'Print column headings.
         If go_RpController.PrintIndex <= mo_SummaryDataAL.Count - 1 Then
            ' Headings are drawn only while summary rows remain, so a continuation page after the
            ' summary has finished skips them.
            s = "Leave Type"
            lo_G.DrawString(s, lo_HeadingFont, lo_Brush, lf_X(0), lf_PrintY)
            If go_RpController.MiscIntB And 2 Then
               s = "Anniversary"
               lo_G.DrawString(s, lo_HeadingFont, lo_Brush, lf_X(1), lf_PrintY)
            End If
            s = "Beginning"
            ' Right alignment: the text starts its measured width to the left of the column edge.
            ' Example: with the edge at 300 and a width of 40, the text is drawn from 260.
            lf_xpos = lf_X(2) - PArgs.Graphics.MeasureString(s, lo_HeadingFont).Width
            lo_G.DrawString(s, lo_HeadingFont, lo_Brush, lf_xpos, lf_PrintY)
            s = "Earned"
            lf_xpos = lf_X(3) - PArgs.Graphics.MeasureString(s, lo_HeadingFont).Width
            lo_G.DrawString(s, lo_HeadingFont, lo_Brush, lf_xpos, lf_PrintY)
            s = "Used"
            lf_xpos = lf_X(4) - PArgs.Graphics.MeasureString(s, lo_HeadingFont).Width
            lo_G.DrawString(s, lo_HeadingFont, lo_Brush, lf_xpos, lf_PrintY)
            s = "Balance"
            lf_xpos = lf_X(5) - PArgs.Graphics.MeasureString(s, lo_HeadingFont).Width
            lo_G.DrawString(s, lo_HeadingFont, lo_Brush, lf_xpos, lf_PrintY)
            ' Bit 1 of MiscIntB turns on the Use or Lose column.
            If go_RpController.MiscIntB And 1 Then
               s = "Use or Lose"
               lf_xpos = lf_X(6) - PArgs.Graphics.MeasureString(s, lo_HeadingFont).Width
               lo_G.DrawString(s, lo_HeadingFont, lo_Brush, lf_xpos, lf_PrintY)
            End If
            lf_PrintY += li_HLineIncrement
            ' Underline widths are fixed and unscaled; the underlines under numeric headings end
            ' at the column edge.
            lo_G.DrawLine(lo_Pen, lf_X(0), lf_PrintY, lf_X(0) + 130, lf_PrintY)
            If go_RpController.MiscIntB And 2 Then
               lo_G.DrawLine(lo_Pen, lf_X(1), lf_PrintY, lf_X(1) + 90, lf_PrintY)
            End If
            lo_G.DrawLine(lo_Pen, lf_X(2) - 80, lf_PrintY, lf_X(2), lf_PrintY)
            lo_G.DrawLine(lo_Pen, lf_X(3) - 80, lf_PrintY, lf_X(3), lf_PrintY)
            lo_G.DrawLine(lo_Pen, lf_X(4) - 80, lf_PrintY, lf_X(4), lf_PrintY)
            lo_G.DrawLine(lo_Pen, lf_X(5) - 80, lf_PrintY, lf_X(5), lf_PrintY)
            If go_RpController.MiscIntB And 1 Then
               lo_G.DrawLine(lo_Pen, lf_X(6) - 80, lf_PrintY, lf_X(6), lf_PrintY)
            End If
            ' A third of a line separates the underline from the first row.
            lf_PrintY += li_LineIncrement / 3

         End If
         'Print data.
         PArgs.HasMorePages = False
         ' HasMorePages was cleared just above, so another page is requested only when this
         ' section or a later one overflows.
         Do While go_RpController.PrintIndex <= mo_SummaryDataAL.Count - 1
            Dim lo_SummaryData As SummaryDataType = mo_SummaryDataAL.Item(go_RpController.PrintIndex)
            s = lo_SummaryData.Title
            lo_G.DrawString(s, lo_Font, lo_Brush, lf_X(0), lf_PrintY)
            If go_RpController.MiscIntB And 2 Then
               ' 1753-01-01 is the marker clsRpLV_Calculate sets when there is no setup row, and
               ' it prints as blank.
               If lo_SummaryData.AccrueDate = New Date(1753, 1, 1) Then
                  s = ""
               Else
                  s = Format(CDate(lo_SummaryData.AccrueDate), go_Company.DateFormat)
               End If
               lo_G.DrawString(s, lo_Font, lo_Brush, lf_X(1), lf_PrintY)
            End If
            s = Format(lo_SummaryData.Beginning, "0.00")
            lf_xpos = lf_X(2) - PArgs.Graphics.MeasureString(s, lo_Font).Width
            lo_G.DrawString(s, lo_Font, lo_Brush, lf_xpos, lf_PrintY)
            s = Format(lo_SummaryData.Earned, "0.00")
            lf_xpos = lf_X(3) - PArgs.Graphics.MeasureString(s, lo_Font).Width
            lo_G.DrawString(s, lo_Font, lo_Brush, lf_xpos, lf_PrintY)
            s = Format(lo_SummaryData.Used, "0.00")
            lf_xpos = lf_X(4) - PArgs.Graphics.MeasureString(s, lo_Font).Width
            lo_G.DrawString(s, lo_Font, lo_Brush, lf_xpos, lf_PrintY)
            s = Format(lo_SummaryData.Balance, "0.00")
            lf_xpos = lf_X(5) - PArgs.Graphics.MeasureString(s, lo_Font).Width
            lo_G.DrawString(s, lo_Font, lo_Brush, lf_xpos, lf_PrintY)
            If go_RpController.MiscIntB And 1 Then
               ' -1 is the no-cap marker and prints as N/A rather than as a number.
               If lo_SummaryData.UseOrLose = -1 Then
                  s = "N/A"
               Else
                  s = Format(lo_SummaryData.UseOrLose, "0.00")
               End If
               lf_xpos = lf_X(6) - PArgs.Graphics.MeasureString(s, lo_Font).Width
               lo_G.DrawString(s, lo_Font, lo_Brush, lf_xpos, lf_PrintY)
            End If
            lf_PrintY += li_LineIncrement
            ' The cursor advances before the page check, so the row just drawn is not repeated on
            ' the next page.
            go_RpController.PrintIndex += 1
            ' Once Y passes 75 units above the page bottom, the section stops. In a real print
            ' pass, if the cursor has gone beyond the start index recorded for ToPage, no further
            ' page is requested; otherwise another page follows.
            If lf_PrintY > go_RpController.PageBottom - 75 Then
               If go_RpController.MeasurePages = False AndAlso _
                  go_RpController.PrintIndex > go_RpController(go_RpController.ToPage) Then
               Else
                  PArgs.HasMorePages = True
               End If
               Exit Do
            End If
         Loop
         ' Adds a blank line between the summary and the detail lists.
         lf_PrintY += li_LineIncrement
      End If

      Dim lf_NextY As Single
      ' The earned and used lists both start at this Y, so they can sit side by side.
      lf_NextY = lf_PrintY

      '****************************************************************************************************
      '* Print Leave Earned information.
      '****************************************************************************************************
      If go_RpController.MiscIntC = 1 Then
         'Print column headings.
         Dim lo_EarnedData As EarnedDataType
         ' The heading is drawn at lf_NextY, the same top as the used list, while the underline
         ' and rows use lf_PrintY, which is advanced from that same value.
         If go_RpController.PrintIndexA <= mo_EarnedDataAL.Count - 1 Then
            lo_G.DrawString("Leave Earned", lo_HeadingFont, lo_Brush, lf_X(10), lf_NextY)
            lf_PrintY += li_HLineIncrement
            lo_G.DrawLine(lo_Pen, lf_X(10), lf_PrintY, lf_X(12), lf_PrintY)
            lf_PrintY += li_LineIncrement / 3
         End If
         'Print data.
         Do While go_RpController.PrintIndexA <= mo_EarnedDataAL.Count - 1
            lo_EarnedData = mo_EarnedDataAL.Item(go_RpController.PrintIndexA)
            s = Format(lo_EarnedData.PayDate, go_Company.DateFormat)
            lo_G.DrawString(s, lo_Font, lo_Brush, lf_X(10), lf_PrintY)
            lo_G.DrawString(lo_EarnedData.Title, lo_Font, lo_Brush, lf_X(11), lf_PrintY)
            s = Format(lo_EarnedData.Amount, "0.00")
            lf_xpos = lf_X(12) - PArgs.Graphics.MeasureString(s, lo_Font).Width
            lo_G.DrawString(s, lo_Font, lo_Brush, lf_xpos, lf_PrintY)
            lf_PrintY += li_LineIncrement
            go_RpController.PrintIndexA += 1
            ' Earned rows stop at the same bottom margin; HasMorePages is set so the next call
            ' resumes at PrintIndexA.
            If lf_PrintY > go_RpController.PageBottom - 75 Then
               PArgs.HasMorePages = True
               Exit Do
            End If
         Loop
      End If

      ' Rewinds so the used list starts at the same height as the earned list.
      lf_PrintY = lf_NextY

      '****************************************************************************************************
      '* Print Leave Used information.
      '****************************************************************************************************
      If go_RpController.MiscIntD = 1 Then
         'Print column headings.
         Dim lo_UsedData As UsedDataType
         If go_RpController.PrintIndexB <= mo_UsedDataAL.Count - 1 Then
            lo_G.DrawString("Leave Used", lo_HeadingFont, lo_Brush, lf_X(15), lf_PrintY)
            lf_PrintY += li_HLineIncrement
            ' The underline runs 100 units past the end-date column.
            lo_G.DrawLine(lo_Pen, lf_X(15), lf_PrintY, lf_X(19) + 100, lf_PrintY)
            lf_PrintY += li_LineIncrement / 3
         End If
         'Print data.
         Do While go_RpController.PrintIndexB <= mo_UsedDataAL.Count - 1
            lo_UsedData = mo_UsedDataAL.Item(go_RpController.PrintIndexB)
            s = Format(lo_UsedData.PayDate, go_Company.DateFormat)
            lo_G.DrawString(s, lo_Font, lo_Brush, lf_X(15), lf_PrintY)
            lo_G.DrawString(lo_UsedData.Title, lo_Font, lo_Brush, lf_X(16), lf_PrintY)
            s = Format(lo_UsedData.Amount, "0.00")
            lf_xpos = lf_X(17) - PArgs.Graphics.MeasureString(s, lo_Font).Width
            lo_G.DrawString(s, lo_Font, lo_Brush, lf_xpos, lf_PrintY)
            ' Begin and end dates equal to 1753-01-01 print as blank.
            If lo_UsedData.BeginDate = New Date(1753, 1, 1) Then
               s = ""
            Else
               s = Format(lo_UsedData.BeginDate, go_Company.DateFormat)
            End If
            lo_G.DrawString(s, lo_Font, lo_Brush, lf_X(18), lf_PrintY)
            If lo_UsedData.EndDate = New Date(1753, 1, 1) Then
               s = ""
            Else
               s = Format(lo_UsedData.EndDate, go_Company.DateFormat)
            End If
            lo_G.DrawString(s, lo_Font, lo_Brush, lf_X(19), lf_PrintY)
            lf_PrintY += li_LineIncrement
            go_RpController.PrintIndexB += 1
            ' Uses the same page-break rule as the earned list, and the next call resumes from
            ' PrintIndexB.
            If lf_PrintY > go_RpController.PageBottom - 75 Then
               PArgs.HasMorePages = True
               Exit Do
            End If
         Loop
      End If

      ' Only clears the local reference; the Graphics object belongs to PArgs and is not disposed
      ' here.
      lo_G = Nothing

   End Sub
End Class
