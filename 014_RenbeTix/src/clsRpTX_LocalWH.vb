' Builds and outputs a withholding summary that lists subject wages, tax withheld and deposits by
' pay date, month and quarter over the report controller's date range. Generate must run first: it
' fills shared month, quarter and pay-date tables from the company database. Generate_Final then
' sets the FEIN line and resets the controller's print cursors. PrintPage draws one page per call
' from those tables and resumes from the cursors on each later page. SendToFile_Text writes the
' same rows to a delimited text file, using its own index rather than the print cursors.
Option Explicit On 

Imports RenbeTix.modMain
Imports RenbeTix.Support
Imports System.Data.OleDb
Imports System.Drawing.Printing
Imports System.IO

Public Class clsRpTX_LocalWH


   ''' <summary>
   ''' Shows the setup dialog and returns True only when it closes with OK; any other result leaves
   ''' the default False.
   ''' </summary>
   Public Shared Function Setup() As Boolean

      Dim dlgSetup As New frmRpTX_StateWH_Setup

      dlgSetup.ShowDialog()
      If dlgSetup.DialogResult = DialogResult.OK Then Setup = True

   End Function


   ''' <summary>
   ''' Loads the pay-date, month and quarter totals, and sets the permission flag on the report
   ''' controller.
   ''' </summary>
   Public Shared Sub Generate()
      Dim cmdData As OleDbCommand
      Dim drData As OleDbDataReader
      Dim i As Integer
      Dim dyPayDate As Date
      Dim iMonth As Integer
      Dim iQuarter As Integer
      Dim uPyDt As RpPayDateType
      Dim j As Integer
      Dim iIdTxRptParent As Integer
      Dim iIdCoDpo As Integer

      ' Without permission every load is skipped, and PrintPage later draws only the no-permission
      ' notice.
      If go_Permissions.Checked(cEnumB.UserPermission.Report_Form_Descriptions) Then
         go_RpController.PermissionOK = True
      Else
         go_RpController.EnableFileButton = False
         go_RpController.PermissionOK = False
         GoTo NoPermission
      End If

      ' These quarters bound the months that deposits are read for and the months that are printed
      ' or written.
      mi_StartQuarter = cGen.Quarter(go_RpController.DateStart)
      mi_EndQuarter = cGen.Quarter(go_RpController.DateEnd)

      ' Every run starts from empty tables, so totals from an earlier run never carry over.
      mo_RpPayDateAL = New ArrayList
      ' Index 0 of the month table is never filled; months are indexed 1 to 12 straight from the
      ' pay date.
      For i = 1 To 12
         mu_RpMonth(i) = New RpMonthType
         With mu_RpMonth(i)
            .Index = i
            .Name = cGenB.MonthsAsString(i)
         End With
      Next
      ' Quarter slots 0 to 4 are rebuilt; printing reads slots 0 to 3 as the quarters ending in
      ' months 3, 6, 9 and 12, and slot 4 holds the total across every row read.
      For i = 0 To 4
         mu_RpQuarter(i) = New RpQuarterType
         With mu_RpQuarter(i)
            .Index = i
            .Name = cGenB.QuarterAsString(i)
         End With
      Next

      '..Get the pay dates encompassing the date range for the report controller setup.
      cmdData = New OleDbCommand
      cmdData.Connection = go_Company.Connection
      iIdTxRptParent = go_RpController.IdRef
      ' Grouping by PayDate gives one row per distinct pay date, and the ORDER BY lets the amount
      ' pass below and the printing loops walk the list in step.
      cmdData.CommandText = _
         "SELECT PayDate, SUM(aPyDed.Pot) AS TotalPot FROM aCoDed INNER JOIN (aPy INNER JOIN aPyDed ON aPy.Id = " & _
         "aPyDed.IdPy) ON aCoDed.Id = aPyDed.IdCoDed WHERE aCoDed.IdHook = ?" & _
         " AND aPy.Status = " & CStr(PaystubStatus.Published) & _
         " AND aPy.PayDate BETWEEN ? AND ?" & _
         " GROUP BY PayDate ORDER BY PayDate"
      ' OleDb binds the ? markers by position, not by name, so these three must be added in the
      ' order IdHook, start, end.
      cmdData.Parameters.Add("@IdHook", OleDbType.Integer).Value = iIdTxRptParent
      cmdData.Parameters.Add("@DateStart", OleDbType.Date).Value = go_RpController.DateStart
      cmdData.Parameters.Add("@DateEnd", OleDbType.Date).Value = go_RpController.DateEnd
      drData = cmdData.ExecuteReader

      ' Each row becomes one list entry, and its Pot is also added to its month, its quarter and
      ' the grand-total slot 4.
      While drData.Read
         dyPayDate = drData.Item("PayDate")
         iMonth = Month(dyPayDate)
         iQuarter = cGen.Quarter(dyPayDate)
         '                                                             Add the pot amount to the table of pay dates in the quarters.
         uPyDt = New RpPayDateType
         With uPyDt
            .PayDate = dyPayDate
            .Month = iMonth
            .Quarter = iQuarter
            .Pot = CDec(drData.Item("TotalPot"))
         End With
         mo_RpPayDateAL.Add(uPyDt)
         '                                                             Increment the pot total for the month and quarter.
         With mu_RpMonth(iMonth)
            .Pot = CDec(.Pot + uPyDt.Pot)
         End With
         With mu_RpQuarter(iQuarter)
            .Pot = CDec(.Pot + uPyDt.Pot)
         End With
         With mu_RpQuarter(4)
            .Pot = CDec(.Pot + uPyDt.Pot)
         End With
      End While
      drData.Close()

      ' The second query keeps the same three parameters and filters, so it should return the same
      ' pay dates in the same order as the first.
      cmdData.CommandText = _
         "SELECT PayDate, SUM(aPyDed.Amount) AS TotalAmount FROM aCoDed INNER JOIN (aPy INNER JOIN aPyDed ON aPy.Id = " & _
         "aPyDed.IdPy) ON aCoDed.Id = aPyDed.IdCoDed WHERE aCoDed.IdHook = ?" & _
         " AND aPy.Status = " & CStr(PaystubStatus.Published) & _
         " AND aPy.PayDate BETWEEN ? AND ?" & _
         " GROUP BY PayDate ORDER BY PayDate"
      drData = cmdData.ExecuteReader
      ' j is where the search resumes, so the ordered matching costs about one pass over the list
      ' rather than a full search per row.
      j = 0
      While drData.Read
         dyPayDate = drData.Item("PayDate")
         iMonth = Month(dyPayDate)
         iQuarter = cGen.Quarter(dyPayDate)
         ' A row whose pay date is not found in the list adds nothing anywhere.
         For i = j To mo_RpPayDateAL.Count - 1
            uPyDt = CType(mo_RpPayDateAL.Item(i), RpPayDateType)
            If uPyDt.PayDate = dyPayDate Then
               '                                                       Add the amount to the table of pay dates in the quarters.
               With uPyDt
                  .Amount = CDec(.Amount + CDec(drData.Item("TotalAmount")))
               End With
               ' The list holds boxed structures, and CType gives a copy, so the changed copy must
               ' be stored back or the amount is lost.
               mo_RpPayDateAL.Item(i) = uPyDt
               '                                                       Increment the amount total for the month and quarter.
               With mu_RpMonth(iMonth)
                  ' Each pay date occurs once per grouped query, so the entry's Amount equals this
                  ' row's total when it is added here.
                  .Amount = CDec(.Amount + uPyDt.Amount)
               End With
               With mu_RpQuarter(iQuarter)
                  .Amount = CDec(.Amount + uPyDt.Amount)
               End With
               With mu_RpQuarter(4)
                  .Amount = CDec(.Amount + uPyDt.Amount)
               End With
               ' The next row has a later date, so its match cannot come before index i.
               j = i
               Exit For
            End If
         Next i
      End While
      drData.Close()

      '..Get the deposits applied to the deposit schedule of this tax.
      cmdData.Parameters.Clear()
      ' Finds the deposit record linked to this report's deduction through its deposit line;
      ' ExecuteScalar returns the Id of the first row only.
      cmdData.CommandText = _
         "SELECT aCoDpo.Id FROM (aCoDpo INNER JOIN aCoDpoLine ON aCoDpo.Id=aCoDpoLine.IdCoDpo) INNER JOIN aCoDed ON " & _
         "aCoDpoLine.Id=aCoDed.IdCoDpoLine WHERE aCoDed.Id = ?"
      cmdData.Parameters.Add("@IdRef", OleDbType.Integer).Value = go_RpController.IdRef
      iIdCoDpo = cmdData.ExecuteScalar
      cmdData.Parameters.Clear()
      ' Deposits are grouped by MonthApply, which must be 1 to 12 to index mu_RpMonth. Only the
      ' months of the quarters the report prints are read, so their totals hold no other month.
      cmdData.CommandText = "SELECT MonthApply, SUM(ApplyAmount) as TotalDeposit FROM aPmt WHERE Status = " & CStr(ApplyPmtStatus.Published) & _
                            " AND IdCoDpo = ? AND MonthApply BETWEEN ? AND ? GROUP BY MonthApply ORDER BY MonthApply"
      cmdData.Parameters.Add("@IdCoDpo", OleDbType.Integer).Value = iIdCoDpo
      ' Example: start quarter covering April to June and end quarter covering October to December
      ' give months 4 to 12.
      cmdData.Parameters.Add("@MonthStart", OleDbType.Integer).Value = cGenB.FirstMonthOfQuarter(mi_StartQuarter)
      cmdData.Parameters.Add("@MonthEnd", OleDbType.Integer).Value = cGenB.LastMonthOfQuarter(mi_EndQuarter)
      drData = cmdData.ExecuteReader
      While drData.Read
         '                                                             Add the deposit amount to the deposits table and year.
         iMonth = drData.Item("MonthApply")
         ' Deposits are placed into quarters by month through cGenB.Quarter rather than by pay
         ' date, and each is also added to the total slot 4.
         iQuarter = cGenB.Quarter(iMonth)
         With mu_RpMonth(iMonth)
            .Deposit = CDec(.Deposit + CDec(drData.Item("TotalDeposit")))
         End With
         With mu_RpQuarter(iQuarter)
            .Deposit = CDec(.Deposit + CDec(drData.Item("TotalDeposit")))
         End With
         With mu_RpQuarter(4)
            .Deposit = CDec(.Deposit + CDec(drData.Item("TotalDeposit")))
         End With
      End While
      drData.Close()

' Reached directly when permission is missing, skipping the loading steps above.
NoPermission:
   End Sub


   ''' <summary>
   ''' Prepares the identifier text and resets the paging state, and must run before the first
   ''' PrintPage of each print pass.
   ''' </summary>
   Public Shared Sub Generate_Final()

      ms_IdText = ""
      ' CBool reads the stored setting text, with "0" as the default, so the FEIN line is left out
      ' unless the option has been turned on.
      If CBool(go_Company.GetSetting("Report:" & go_RpController.Tag, "Include FEIN", "0")) Then
         ms_IdText = "FEIN: " & go_Company.GetSetting("Federal", "EIN", "") & vbTab & "   "
      End If

      ' PrintIndex is the cursor into the pay-date list, PrintIndexB is the month being printed,
      ' and PageNumber counts pages from 1 on the first PrintPage call.
      go_RpController.PrintIndex = 0
      go_RpController.PrintIndexA = mi_StartQuarter
      go_RpController.PrintIndexB = cGenB.FirstMonthOfQuarter(mi_StartQuarter)
      go_RpController.PageNumber = 0

   End Sub


   ''' <summary>
   ''' Draws one page; it stops and sets HasMorePages when the page is full, and the next call
   ''' resumes from the controller's cursors.
   ''' </summary>
   Public Shared Sub PrintPage(ByVal PArgs As PrintPageEventArgs)
      Dim S As String
      Dim BBorder As Boolean
      Dim BMonth As Boolean
      Dim BMore As Boolean
      Dim FHead As Font
      Dim FData As Font
      Dim W As Single
      Dim Columns(5) As Single
      Dim BrushB As Brush
      Dim Y As Single
      Dim Z1 As Integer
      Dim Z2 As Integer
      Dim MeasureText As SizeF
      Dim Ufmt As RpPayDateType

      If Not go_RpController.PermissionOK Then

         '                                                       Start printing at the top of the usable page area.
         Y = clsRpSupport.Heading(PArgs, go_RpController, go_Company.Name, go_RpController.Title, go_RpController.DateString)
         clsRpSupport.NoPermission(PArgs, Y)

      Else

         FHead = go_RpController.HeadingFont
         FData = go_RpController.BodyFont
         BrushB = Brushes.Black

         '                                                             Make criteria adjustments for this report.
         Z1 = CInt(FHead.GetHeight(PArgs.Graphics))
         ' Z1 and Z2 are the line heights of the heading and body fonts, used for every vertical
         ' step.
         Z2 = CInt(FData.GetHeight(PArgs.Graphics))

         ' Column widths scale down on pages narrower than 750 units but never up; for example, a
         ' width of 600 gives W = 0.8.
         W = CSng(go_RpController.PageWidth / 750)
         If W > 1 Then W = 1

         ' Columns 3 to 5 are right edges: text is drawn at the edge minus its measured width.
         ' With W = 0.8 they sit at PageLeft + 308, 412 and 516.
         Columns(0) = go_RpController.PageLeft + CSng(100)
         Columns(1) = Columns(0) + CSng(0 * W)
         Columns(2) = Columns(0) + CSng(10 * W)
         Columns(3) = Columns(2) + CSng(250 * W)
         Columns(4) = Columns(3) + CSng(130 * W)
         Columns(5) = Columns(4) + CSng(130 * W)

         ' Covers a PrintPage call made without Generate_Final having set the starting month.
         If go_RpController.PrintIndexB = 0 Then go_RpController.PrintIndexB = cGenB.FirstMonthOfQuarter(mi_StartQuarter)

         ' Data Option 0 prints pay-date lines and month totals, 1 (the default) prints month
         ' totals only, and 2 prints quarter and grand totals only; any other value leaves both
         ' flags False, the same as 2.
         Select Case CInt(go_Company.GetSetting("Report:" & go_RpController.Tag, "Data Option", "1"))
            Case 0
               BMonth = True
               BBorder = True
            Case 1
               BMonth = False
               BBorder = True
            Case 2
               BMonth = False
               BBorder = False
         End Select

         ' Once every month is printed a further call draws nothing and leaves HasMorePages False.
         If go_RpController.PrintIndexB <= cGenB.LastMonthOfQuarter(mi_EndQuarter) Then

            go_RpController.PageNumber += 1

            If go_RpController.MeasurePages Then
               go_RpController.TotalPages += 1
               ' During a measuring pass, stores the pay-date cursor at which this page starts
               ' under the new page count.
               go_RpController(go_RpController.TotalPages) = go_RpController.PrintIndex
            End If

            '                                                                       Print the report heading.
            Y = clsRpSupport.Heading(PArgs, go_RpController, go_Company.Name, go_RpController.Title, go_RpController.DateString)
            Y = CSng(Y + 10)

            With PArgs.Graphics
               ' The FEIN line is drawn only on the first page, followed by a gap of 1.3 body
               ' lines.
               If go_RpController.PageNumber = 1 And ms_IdText <> "" Then
                  .DrawString(ms_IdText, FData, BrushB, Columns(0), Y)
                  Y = CSng(Y + Z2)
                  Y = CSng(Y + Z2 * 0.3)
               End If
               S = "Period"
               .DrawString(S, FHead, BrushB, Columns(1), Y)

               S = "Subject Wages"
               MeasureText = .MeasureString(S, FHead)
               W = MeasureText.Width
               ' Headings are right-aligned to the same edges as the figures below them.
               .DrawString(S, FHead, BrushB, Columns(3) - W, Y)

               S = "Tax Withheld"
               MeasureText = .MeasureString(S, FHead)
               W = MeasureText.Width
               .DrawString(S, FHead, BrushB, Columns(4) - W, Y)

               S = "Deposits"
               MeasureText = .MeasureString(S, FHead)
               W = MeasureText.Width
               .DrawString(S, FHead, BrushB, Columns(5) - W, Y)

               Y = CSng(Y + (Z1 * 2))

               '                                                             For the period print a month pay dates.
               '                                                             When done, print the total month and if requested.
               BMore = True
               ' Each pass handles one month: its pay-date lines, then its month total, then a
               ' quarter total if the month ends a quarter.
               Do While go_RpController.PrintIndexB <= cGenB.LastMonthOfQuarter(mi_EndQuarter)

                  ' The pay-date list is in date order and months rise, so the entries of the
                  ' current month are the next ones in the list.
                  Do While go_RpController.PrintIndex <= mo_RpPayDateAL.Count - 1
                     Ufmt = CType(mo_RpPayDateAL.Item(go_RpController.PrintIndex), RpPayDateType)
                     ' The first entry of a later month ends this month's pay-date lines without
                     ' moving the cursor.
                     If Ufmt.Month = go_RpController.PrintIndexB Then
                        '                                                       For each pay date in the month,
                        '                                                       print the pot and amount in columns
                        If BMonth Then
                           ' Adds half a line of space before the first pay-date line of each
                           ' month, including one resumed on a new page.
                           If BMore Then
                              Y = CSng(Y + Z2 * 0.5)
                              BMore = False
                           End If
                           .DrawString(Format(Ufmt.PayDate, go_Company.DateFormat), FData, BrushB, Columns(2), Y)

                           S = Format(Ufmt.Pot, "0.00")
                           MeasureText = .MeasureString(S, FData)
                           W = MeasureText.Width
                           .DrawString(S, FData, BrushB, Columns(3) - W, Y)

                           S = Format(Ufmt.Amount, "0.00")
                           MeasureText = .MeasureString(S, FData)
                           W = MeasureText.Width
                           .DrawString(S, FData, BrushB, Columns(4) - W, Y)

                           Y = CSng(Y + Z2)
                        End If
                        ' The cursor moves on even when pay-date lines are hidden, so the month's
                        ' entries are still consumed.
                        go_RpController.PrintIndex += 1
                        ' Breaking here leaves PrintIndexB on the same month, so the next page
                        ' continues its pay dates and then prints its total.
                        If Y > go_RpController.PageBottom - 85 Then
                           PArgs.HasMorePages = True
                           Return
                        End If
                     Else
                        Exit Do
                     End If
                  Loop

                  ' Re-arms the half-line gap for the next month's first pay-date line.
                  BMore = True
                  If BBorder Then
                     .DrawString(mu_RpMonth(go_RpController.PrintIndexB).Name, FData, BrushB, Columns(1), Y)

                     S = Format(mu_RpMonth(go_RpController.PrintIndexB).Pot, "0.00")
                     MeasureText = .MeasureString(S, FData)
                     W = MeasureText.Width
                     .DrawString(S, FData, BrushB, Columns(3) - W, Y)

                     S = Format(mu_RpMonth(go_RpController.PrintIndexB).Amount, "0.00")
                     MeasureText = .MeasureString(S, FData)
                     W = MeasureText.Width
                     .DrawString(S, FData, BrushB, Columns(4) - W, Y)

                     S = Format(mu_RpMonth(go_RpController.PrintIndexB).Deposit, "0.00")
                     MeasureText = .MeasureString(S, FData)
                     W = MeasureText.Width
                     .DrawString(S, FData, BrushB, Columns(5) - W, Y)

                     Y = CSng(Y + Z2)
                  End If

                  Select Case go_RpController.PrintIndexB
                     Case 3, 6, 9, 12
                        ' Month 3 maps to quarter slot 0, 6 to 1, 9 to 2 and 12 to 3.
                        .DrawString(mu_RpQuarter(go_RpController.PrintIndexB / 3 - 1).Name, FData, BrushB, Columns(1), Y)

                        S = Format(mu_RpQuarter(go_RpController.PrintIndexB / 3 - 1).Pot, "0.00")
                        MeasureText = .MeasureString(S, FData)
                        W = MeasureText.Width
                        .DrawString(S, FData, BrushB, Columns(3) - W, Y)

                        S = Format(mu_RpQuarter(go_RpController.PrintIndexB / 3 - 1).Amount, "0.00")
                        MeasureText = .MeasureString(S, FData)
                        W = MeasureText.Width
                        .DrawString(S, FData, BrushB, Columns(4) - W, Y)

                        S = Format(mu_RpQuarter(go_RpController.PrintIndexB / 3 - 1).Deposit, "0.00")
                        MeasureText = .MeasureString(S, FData)
                        W = MeasureText.Width
                        .DrawString(S, FData, BrushB, Columns(5) - W, Y)

                        ' An extra blank line follows the quarter line only when month lines are
                        ' shown.
                        If BBorder Then
                           Y = CSng(Y + (Z2 * 2))
                        Else
                           Y = CSng(Y + Z2)
                        End If

                  End Select

                  go_RpController.PrintIndexB += 1

                  ' No break is taken after the last month, so the grand total prints on the same
                  ' page even when past the limit.
                  If Y > go_RpController.PageBottom - 85 AndAlso go_RpController.PrintIndexB <= cGenB.LastMonthOfQuarter(mi_EndQuarter) Then
                     PArgs.HasMorePages = True
                     Return
                  End If
               Loop

               ' The grand total is printed only when the range spans more than one quarter.
               If mi_StartQuarter <> mi_EndQuarter Then

                  .DrawString(mu_RpQuarter(4).Name, FData, BrushB, Columns(1), Y)

                  S = Format(mu_RpQuarter(4).Pot, "0.00")
                  MeasureText = .MeasureString(S, FData)
                  W = MeasureText.Width
                  .DrawString(S, FData, BrushB, Columns(3) - W, Y)

                  S = Format(mu_RpQuarter(4).Amount, "0.00")
                  MeasureText = .MeasureString(S, FData)
                  W = MeasureText.Width
                  .DrawString(S, FData, BrushB, Columns(4) - W, Y)

                  S = Format(mu_RpQuarter(4).Deposit, "0.00")
                  MeasureText = .MeasureString(S, FData)
                  W = MeasureText.Width
                  .DrawString(S, FData, BrushB, Columns(5) - W, Y)

               End If

            End With      'graphics

         End If

      End If

   End Sub


   ''' <summary>
   ''' Shows the report-to-file dialog modally.
   ''' </summary>
   Public Shared Sub SendToFile()
      Dim dlgRpToFile As New frmRpToFile

      dlgRpToFile.ShowDialog()

   End Sub


   ''' <summary>
   ''' Writes the report as delimited text to the file named by the report's file settings and then
   ''' confirms with a message box.
   ''' </summary>
   Public Shared Sub SendToFile_Text()
      Dim I As Integer
      Dim iPyDtIndex As Integer
      Dim Ufmt As RpPayDateType
      Dim Writer As StreamWriter
      Dim S As String
      Dim Q As String
      Dim BBorder As Boolean
      Dim BMonth As Boolean
      Dim RpFile As clsRpFile

      ' Same Data Option mapping as PrintPage, so the file holds the same rows as the printout.
      Select Case CInt(go_Company.GetSetting("Report:" & go_RpController.Tag, "Data Option", "1"))
         Case 0
            BMonth = True
            BBorder = True
         Case 1
            BMonth = False
            BBorder = True
         Case 2
            BMonth = False
            BBorder = False
      End Select

      RpFile = New clsRpFile(go_RpController.Identifier)
      With RpFile
         If .OptionQuotes Then Q = """" Else Q = ""
         ' Any delimiter value not listed gives an empty separator, so fields are written next to
         ' each other.
         Select Case .Delimiter
            Case cEnumB.RpDelimiter.Tab
               S = vbTab
            Case cEnumB.RpDelimiter.Comma
               S = ","
            Case cEnumB.RpDelimiter.Semi_Colon
               S = ";"
            Case cEnumB.RpDelimiter.Space
               S = " "
            Case Else
               S = ""
         End Select

         ' A StreamWriter opened on a path creates the file or overwrites an existing one.
         Writer = New StreamWriter(.FileSpec)
         With Writer
            If RpFile.OptionHeading Then
               ' ms_IdText is set by Generate_Final, so the FEIN line appears only if that ran
               ' with the option on.
               If ms_IdText <> "" Then
                  Writer.Write(Q)
                  Writer.Write(ms_IdText)
                  Writer.Write(Q)
                  Writer.WriteLine()
               End If
               Writer.Write(Q)
               Writer.Write("Period")
               Writer.Write(Q)
               Writer.Write(S)
               Writer.Write(Q)
               Writer.Write("Subject Wages")
               Writer.Write(Q)
               Writer.Write(S)
               Writer.Write(Q)
               Writer.Write("Tax Withheld")
               Writer.Write(Q)
               Writer.Write(S)
               Writer.Write(Q)
               Writer.Write("Deposits")
               Writer.Write(Q)
               Writer.WriteLine()
            End If

            '                                                          For the period print a month pay dates.
            '                                                          When done, print the total month and if requested.
            iPyDtIndex = 0
            ' Same month walk as PrintPage, but with a local index, so the print cursors are left
            ' unchanged.
            For I = cGenB.FirstMonthOfQuarter(mi_StartQuarter) To cGenB.LastMonthOfQuarter(mi_EndQuarter)

               '                                                          For each pay date print the pot and amount.
               Do While iPyDtIndex <= mo_RpPayDateAL.Count - 1
                  ' Pay-date rows have three fields with no deposit column, because deposits are
                  ' totalled only by month.
                  Ufmt = CType(mo_RpPayDateAL.Item(iPyDtIndex), RpPayDateType)
                  If Ufmt.Month = I Then
                     If BMonth Then
                        .Write(Q)
                        .Write(Format(Ufmt.PayDate, go_Company.DateFormat))
                        .Write(Q)
                        .Write(S)
                        .Write(Q)
                        .Write(Format(Ufmt.Pot, "0.00"))
                        .Write(Q)
                        .Write(S)
                        .Write(Q)
                        .Write(Format(Ufmt.Amount, "0.00"))
                        .Write(Q)
                        .WriteLine()
                     End If
                     iPyDtIndex += 1
                  Else
                     Exit Do
                  End If
               Loop

               ' Month, quarter and grand-total rows have four fields: name, wages, tax and
               ' deposits.
               If BBorder Then
                  .Write(Q)
                  .Write(mu_RpMonth(I).Name)
                  .Write(Q)
                  .Write(S)
                  .Write(Q)
                  .Write(Format(mu_RpMonth(I).Pot, "0.00"))
                  .Write(Q)
                  .Write(S)
                  .Write(Q)
                  .Write(Format(mu_RpMonth(I).Amount, "0.00"))
                  .Write(Q)
                  .Write(S)
                  .Write(Q)
                  .Write(Format(mu_RpMonth(I).Deposit, "0.00"))
                  .Write(Q)
                  .WriteLine()
               End If

               ' Quarter rows use the same month/3 - 1 slot as the printout.
               Select Case I
                  Case 3, 6, 9, 12
                     .Write(Q)
                     .Write(mu_RpQuarter(I / 3 - 1).Name)
                     .Write(Q)
                     .Write(S)
                     .Write(Q)
                     .Write(Format(mu_RpQuarter(I / 3 - 1).Pot, "0.00"))
                     .Write(Q)
                     .Write(S)
                     .Write(Q)
                     .Write(Format(mu_RpQuarter(I / 3 - 1).Amount, "0.00"))
                     .Write(Q)
                     .Write(S)
                     .Write(Q)
                     .Write(Format(mu_RpQuarter(I / 3 - 1).Deposit, "0.00"))
                     .Write(Q)
                     .WriteLine()
               End Select

            Next

            ' As in PrintPage, the grand-total row appears only when more than one quarter is
            ' covered.
            If mi_StartQuarter <> mi_EndQuarter Then
               .Write(Q)
               .Write(mu_RpQuarter(4).Name)
               .Write(Q)
               .Write(S)
               .Write(Q)
               .Write(Format(mu_RpQuarter(4).Pot, "0.00"))
               .Write(Q)
               .Write(S)
               .Write(Q)
               .Write(Format(mu_RpQuarter(4).Amount, "0.00"))
               .Write(Q)
               .Write(S)
               .Write(Q)
               .Write(Format(mu_RpQuarter(4).Deposit, "0.00"))
               .Write(Q)
               .WriteLine()
            End If

            ' The file is closed before the message is shown, so it is complete by the time the
            ' user is told.
            Writer.Close()

            ' S is reused for the message text once the delimiter is no longer needed.
            S = "The report file has been created successfully."
            MessageBox.Show(S, "Report to File", MessageBoxButtons.OK, MessageBoxIcon.Information)
         End With

      End With

   End Sub


   ''' <summary>
   ''' Running totals for one calendar month; Deposit is filled only from the deposit query, not per
   ''' pay date.
   ''' </summary>
   Private Structure RpMonthType
      Dim Index As Integer
      Dim Name As String
      Dim Pot As Decimal
      Dim Amount As Decimal
      Dim Deposit As Decimal
   End Structure

   ''' <summary>
   ''' Totals for one distinct pay date; Month and Quarter are stored so the print and file loops
   ''' can group entries without recomputing them.
   ''' </summary>
   Private Structure RpPayDateType
      Dim PayDate As Date
      Dim Month As Integer
      Dim Quarter As Integer
      Dim Pot As Decimal
      Dim Amount As Decimal
   End Structure

   ''' <summary>
   ''' Running totals for one quarter slot, or for the whole range in slot 4.
   ''' </summary>
   Private Structure RpQuarterType
      Dim Index As Integer
      Dim Name As String
      Dim Pot As Decimal
      Dim Amount As Decimal
      Dim Deposit As Decimal
   End Structure

   ''' <summary>
   ''' Thirteen entries, indexed directly by month number 1 to 12; entry 0 stays unused.
   ''' </summary>
   Private Shared mu_RpMonth(12) As RpMonthType
   ''' <summary>
   ''' Five entries: quarter slots 0 to 3 as read by the month/3 - 1 mapping, and the grand total in
   ''' slot 4.
   ''' </summary>
   Private Shared mu_RpQuarter(4) As RpQuarterType
   ''' <summary>
   ''' One boxed RpPayDateType for each pay date, in date order; every loop over it relies on that
   ''' order.
   ''' </summary>
   Private Shared mo_RpPayDateAL As ArrayList

   ''' <summary>
   ''' Set by Generate from the controller's dates and read by every output routine to bound the
   ''' month range.
   ''' </summary>
   Private Shared mi_StartQuarter As Integer
   Private Shared mi_EndQuarter As Integer

   ''' <summary>
   ''' Empty unless Generate_Final found the FEIN option set; otherwise holds the label, the number
   ''' and a tab.
   ''' </summary>
   Private Shared ms_IdText As String

End Class
