' Builds a state withholding tax report for one tax state from payroll and deposit records, then
' prints it or writes it to a delimited text file. Generate fills the shared fields with one entry
' per pay date, holding wages subject to tax (Pot) and tax withheld (Amount), plus monthly,
' quarterly and grand totals that also carry deposits. Generate_Final builds the identification
' line and resets the print cursor held in go_RpController. PrintPage advances that cursor and
' reads it back on each page, so printing resumes where the last page stopped. SendToFile_Text
' walks the same month and quarter layout in one pass.
Option Strict Off
Option Explicit On 

Imports N06_Co.clsEnum
Imports RenbeTix.Support

Public Class clsRpTX_StateWH

   ''' <summary>
   ''' Totals for one quarter slot; Generate sums Pot, Amount and Deposit, and they are printed
   ''' under the wages, withheld and deposit columns.
   ''' </summary>
   Public Structure RpQuarterType
      Dim Index As Integer
      Dim Name As String
      Dim Pot As Decimal
      Dim Amount As Decimal
      Dim Deposit As Decimal
   End Structure

   ''' <summary>
   ''' Totals for one calendar month, addressed directly by month number.
   ''' </summary>
   Public Structure RpMonthType
      Dim Index As Integer
      Dim Name As String
      Dim Pot As Decimal
      Dim Amount As Decimal
      Dim Deposit As Decimal
   End Structure

   ''' <summary>
   ''' One row per pay date. It has no deposit field because deposits are only recorded per month,
   ''' so detail lines carry no deposit value.
   ''' </summary>
   Public Structure RpPayDateType
      Dim PayDate As Date
      Dim Month As Integer
      Dim Quarter As Integer
      Dim Pot As Decimal
      Dim Amount As Decimal
   End Structure

   ''' <summary>
   ''' Holds boxed RpPayDateType values in pay-date order. Both output routines rely on that order
   ''' to group consecutive entries by month.
   ''' </summary>
   Public Shared mo_RpPayDateAL As ArrayList
   ''' <summary>
   ''' Slots 0 to 4. Printing reads quarter rows from slot month/3 - 1, which is 0 to 3, and reads
   ''' the grand total from the enumQuarter.Total0 slot.
   ''' </summary>
   Public Shared mu_RpQuarter(4) As RpQuarterType
   ''' <summary>
   ''' Slots 0 to 12; Generate initializes only slots 1 to 12, so slot 0 is never filled.
   ''' </summary>
   Public Shared mu_RpMonth(12) As RpMonthType
   ''' <summary>
   ''' Quarters containing DateStart and DateEnd. They bound the months walked when printing and the
   ''' months of deposits read.
   ''' </summary>
   Public Shared mi_StartQuarter As Integer
   Public Shared mi_EndQuarter As Integer
   ''' <summary>
   ''' Identification line built by Generate_Final; an empty string means neither the FEIN nor the
   ''' account number is shown.
   ''' </summary>
   Public Shared ms_IdText As String

   ''' <summary>
   ''' Returns True only when the setup dialog closes with OK; any other result, including closing
   ''' the window, gives False.
   ''' </summary>
   Public Shared Function Setup() As Boolean
      Dim lo_F As New frmRpTX_StateWH_Setup
      lo_F.ShowDialog()
      If lo_F.DialogResult = DialogResult.OK Then
         Setup = True
      Else
         Setup = False
      End If
   End Function

   ''' <summary>
   ''' Runs three queries on the company connection in order: wages per pay date, then tax per pay
   ''' date matched onto those rows, then deposits per month. Every list and total is rebuilt first,
   ''' so a second call replaces the previous results rather than adding to them.
   ''' </summary>
   Public Shared Sub Generate(ByVal as_State As String)
      Dim lo_C As OleDb.OleDbCommand
      Dim lo_R As OleDb.OleDbDataReader
      Dim ldt_PayDate As Date
      Dim li_Month As Integer
      Dim li_Quarter As Integer
      Dim li_IdHook As Integer
      Dim lu_RpPayDate As RpPayDateType
      Dim li_IdCoDpo As Integer
      Dim li_Index As Integer
      Dim li_Start As Integer

      ' Without the payroll tax report permission, the setup and file buttons are disabled,
      ' nothing is queried and PermissionOK is cleared. PrintPage checks that flag and prints a
      ' notice instead of data.
      If Not go_Permissions.Checked(cEnumB.UserPermission.ClientPayrollTaxReports) Then
         go_RpController.EnableSetupButton = False
         go_RpController.EnableFileButton = False
         go_RpController.PermissionOK = False
         Exit Sub
      Else
         go_RpController.PermissionOK = True
      End If

      mi_StartQuarter = cGen.Quarter(go_RpController.DateStart)
      mi_EndQuarter = cGen.Quarter(go_RpController.DateEnd)

      'Initialize the arraylist
      mo_RpPayDateAL = New ArrayList

      ' Each slot is rebuilt and zeroed, and its printed name is taken from cGenB, because
      ' PrintPage and SendToFile_Text print these fields as they stand.
      For li_Index = 1 To 12
         With mu_RpMonth(li_Index)
            mu_RpMonth(li_Index) = New RpMonthType
         End With
         mu_RpMonth(li_Index).Index = li_Index
         mu_RpMonth(li_Index).Name = cGenB.MonthsAsString(li_Index)
         mu_RpMonth(li_Index).Pot = 0
         mu_RpMonth(li_Index).Amount = 0
         mu_RpMonth(li_Index).Deposit = 0
      Next
      For li_Index = 0 To 4
         With mu_RpQuarter(li_Index)
            mu_RpQuarter(li_Index) = New RpQuarterType
         End With
         mu_RpQuarter(li_Index).Index = li_Index
         mu_RpQuarter(li_Index).Name = cGenB.QuarterAsString(li_Index)
         mu_RpQuarter(li_Index).Pot = 0
         mu_RpQuarter(li_Index).Amount = 0
         mu_RpQuarter(li_Index).Deposit = 0
      Next

      ' Create command
      lo_C = New OleDb.OleDbCommand
      lo_C.Connection = go_Company.Connection

      'Determine the id of the aCoDed record to identify the company's state withholding tax
      lo_C.CommandText = "SELECT Id FROM aCoDed WHERE Anchor = " & enumPyDedAnchor.StateWithholding & " AND TaxState = ?"
      ' OLE DB binds '?' markers by position, so the parameter name is ignored, and the list is
      ' cleared before the next query adds its own values.
      lo_C.Parameters.AddWithValue("@TaxState", go_RpController.State)
      ' The Id of the state withholding deduction becomes the hook that ties together the
      ' deduction lines summed in the next two queries. If several rows match, ExecuteScalar
      ' returns the first row's Id.
      li_IdHook = lo_C.ExecuteScalar
      lo_C.Parameters.Clear()

      'Step 1 - Calculate State Withholding Pot
      lo_C.CommandText = "SELECT PayDate, SUM(aPyDed.Pot) AS TotalPot" & _
                          " FROM aCoDed INNER JOIN (aPy INNER JOIN aPyDed ON aPy.Id = aPyDed.IdPy) ON aCoDed.Id = aPyDed.IdCoDed" & _
                          " WHERE ((aCoDed.IdHook = " & li_IdHook & ") AND (aCoDed.Anchor <> " & enumPyDedAnchor.StatePotOverride & ")) AND (aPy.Status = " & enumPayStatus.Actual & ") AND aPy.PayDate BETWEEN " & DTCHAR & go_RpController.DateStart & DTCHAR & " AND " & DTCHAR & go_RpController.DateEnd & DTCHAR & _
                          " GROUP BY PayDate" & _
                          " ORDER BY PayDate"
      ' Only Actual pays between DateStart and DateEnd count. Unlike the tax query below, lines
      ' anchored as StatePotOverride are left out of the wages total. DTCHAR wraps each date so
      ' the database reads it as a date literal.
      lo_R = lo_C.ExecuteReader
      Do While lo_R.Read
         ' Each grouped pay date yields one list entry and adds its wages to its month, its
         ' quarter and the grand-total slot.
         ldt_PayDate = lo_R("PayDate")
         li_Month = Month(ldt_PayDate)
         li_Quarter = cGen.Quarter(ldt_PayDate)
         lu_RpPayDate = New RpPayDateType
         With lu_RpPayDate
            .PayDate = ldt_PayDate
            .Month = li_Month
            .Quarter = li_Quarter
            .Pot = lo_R("TotalPot")
         End With
         mo_RpPayDateAL.Add(lu_RpPayDate)
         With mu_RpMonth(li_Month)
            .Pot = .Pot + lu_RpPayDate.Pot
         End With
         With mu_RpQuarter(li_Quarter)
            .Pot = .Pot + lu_RpPayDate.Pot
         End With
         With mu_RpQuarter(enumQuarter.Total0)
            .Pot = .Pot + lu_RpPayDate.Pot
         End With
      Loop
      lo_R.Close()

      'Step 2 - Calculate Withholding Tax
      lo_C.CommandText = "SELECT PayDate, SUM(aPyDed.Amount) AS TotalAmount" & _
                         " FROM aCoDed INNER JOIN (aPy INNER JOIN aPyDed ON aPy.Id = aPyDed.IdPy) ON aCoDed.Id = aPyDed.IdCoDed" & _
                         " WHERE aCoDed.IdHook = " & li_IdHook & " AND aPy.Status = " & enumPayStatus.Actual & " AND aPy.PayDate BETWEEN " & DTCHAR & go_RpController.DateStart & DTCHAR & " AND " & DTCHAR & go_RpController.DateEnd & DTCHAR & _
                         " GROUP BY PayDate" & _
                         " ORDER BY PayDate"
      ' Tax rows are matched onto the pay dates found in step 1. A pay date that has tax but no
      ' wages row finds no match and is left out of every total.
      lo_R = lo_C.ExecuteReader
      li_Start = 0
      Do While lo_R.Read
         ldt_PayDate = lo_R("PayDate")
         li_Month = Month(ldt_PayDate)
         li_Quarter = cGen.Quarter(ldt_PayDate)
         ' Both queries are ordered by PayDate, so the search resumes at the last matched entry
         ' instead of index 0. Example: with entries 0, 1 and 2 and tax rows for entries 1 and 2,
         ' the first match is at 1, and the second search starts at 1 and matches at 2.
         For li_Index = li_Start To mo_RpPayDateAL.Count - 1
            lu_RpPayDate = mo_RpPayDateAL(li_Index)
            With lu_RpPayDate
               If .PayDate = ldt_PayDate Then
                  .Amount = .Amount + CDec(lo_R("TotalAmount"))
                  ' The structure is a value type boxed in the ArrayList, so the changed copy must
                  ' be stored back or the Amount update is lost.
                  mo_RpPayDateAL(li_Index) = lu_RpPayDate
                  With mu_RpMonth(li_Month)
                     ' Amount was zero before this row, so the month, quarter and grand total each
                     ' receive exactly this pay date's TotalAmount.
                     .Amount = .Amount + lu_RpPayDate.Amount
                  End With
                  With mu_RpQuarter(li_Quarter)
                     .Amount = .Amount + lu_RpPayDate.Amount
                  End With
                  With mu_RpQuarter(enumQuarter.Total0)
                     .Amount = .Amount + lu_RpPayDate.Amount
                  End With
                  li_Start = li_Index
                  Exit For
               End If
            End With
         Next
      Loop
      lo_R.Close()

      'Step 3 - Read the State Deposits
      lo_C.CommandText = "SELECT aCoDpo.Id FROM (aCoDpo INNER JOIN aCoDpoLine ON aCoDpo.Id=aCoDpoLine.IdCoDpo)" & _
                         " INNER JOIN aCoDed ON aCoDpoLine.Id=aCoDed.IdCoDpoLine" & _
                         " WHERE aCoDed.Anchor = " & enumPyDedAnchor.StateWithholding & " AND aCoDed.TaxState = ?"
      lo_C.Parameters.AddWithValue("@TaxState", go_RpController.State)
      ' Only the first matching deposit account is used, and its Id selects the payments read
      ' below.
      li_IdCoDpo = lo_C.ExecuteScalar
      lo_C.Parameters.Clear()

      ' Every finalized payment for li_IdCoDpo in the months of the printed quarters is totaled
      ' by MonthApply, so the Total0 slot receives the deposits of those months only.
      lo_C.CommandText = "SELECT MonthApply, SUM(ApplyAmount) as TotalDeposit FROM aPmt WHERE IdCoDpo = " & li_IdCoDpo & " AND Status = " & enumPmtStatus.Finalized & " AND MonthApply BETWEEN ? AND ? GROUP BY MonthApply ORDER BY MonthApply"
      lo_C.Parameters.AddWithValue("@MonthStart", cGenB.FirstMonthOfQuarter(mi_StartQuarter))
      lo_C.Parameters.AddWithValue("@MonthEnd", cGenB.LastMonthOfQuarter(mi_EndQuarter))
      lo_R = lo_C.ExecuteReader

      Do While lo_R.Read
         ' MonthApply is used directly as the month slot, so a deposit counts in the month it is
         ' applied to, not the month it was paid.
         li_Month = lo_R("MonthApply")
         li_Quarter = cGenB.Quarter(li_Month)
         With mu_RpMonth(li_Month)
            .Deposit = .Deposit + CDec(lo_R("TotalDeposit"))
         End With
         With mu_RpQuarter(li_Quarter)
            .Deposit = .Deposit + CDec(lo_R("TotalDeposit"))
         End With
         With mu_RpQuarter(enumQuarter.Total0)
            .Deposit = .Deposit + CDec(lo_R("TotalDeposit"))
         End With
      Loop
      lo_R.Close()

   End Sub

   ''' <summary>
   ''' Builds ms_IdText from the report's saved settings and sets the print cursor: PrintIndex over
   ''' pay-date entries, PrintIndexA to the start quarter and PrintIndexB to the first month to
   ''' print. The settings are strings converted to Boolean; by default the FEIN is hidden and the
   ''' account number is shown.
   ''' </summary>
   Public Shared Sub Generate_Final()
      Dim lo_CoState As clsCoState
      ms_IdText = ""
      If go_Company.GetSetting("Report:" & go_RpController.Tag, "Include FEIN", "0") Then
         ' A tab and spaces separate the FEIN from the account number when both are shown.
         ms_IdText = "FEIN: " & go_Company.GetSetting("Federal", "EIN", "") & Chr(9) & "   "
      End If

      If go_Company.GetSetting("Report:" & go_RpController.Tag, "Include Account Number", "1") Then
         lo_CoState = New clsCoState(go_RpController.State)
         ms_IdText = ms_IdText & go_RpController.State & " Account Number: " & lo_CoState.AccountWH
      End If


      go_RpController.PrintIndex = 0    'This is index of the RpPayDate arraylist
      go_RpController.PrintIndexA = mi_StartQuarter   'This is the quarter number
      go_RpController.PrintIndexB = cGenB.FirstMonthOfQuarter(mi_StartQuarter)   'This is the month number (1 to 12)
      go_RpController.PageNumber = 0

   End Sub

   ''' <summary>
   ''' Called once per printed page. All progress is kept in go_RpController, so each call resumes
   ''' at month PrintIndexB and entry PrintIndex, and sets HasMorePages when it stops early. For
   ''' each month it prints detail rows, then the monthly row and, at quarter ends, the quarter row;
   ''' a grand total closes the report.
   ''' </summary>
   Public Shared Sub PrintPage(ByVal PArgs As System.Drawing.Printing.PrintPageEventArgs)
      Dim lb_MoDetail As Boolean    ' Monthly Pot & Amt By Date
      Dim lb_MoTotals As Boolean    ' Monthly Totals This Page
      Dim lb_NewMonth As Boolean

      Dim lf_HeadingFont As Font, lf_BodyFont As Font
      Dim lf_Brush As Brush
      Dim li_HeadingHeight As Integer
      Dim li_LineHeight As Integer
      Dim lu_RpPayDate As RpPayDateType
      Dim ls As String
      Dim lo_Size As SizeF
      Dim lf_Width As Single
      Dim lf_Top As Single
      Dim lf_Scale As Single
      Dim lu_PrtX(5) As Single

      ' When Generate found no permission, the page carries only the heading and a notice.
      If Not go_RpController.PermissionOK Then
         lf_Top = clsRpSupport.Heading(PArgs, go_RpController, go_Company.Name, go_RpController.Title, go_RpController.DateString)
         clsRpSupport.NoPermission(PArgs, lf_Top)
         Exit Sub
      End If

      lf_HeadingFont = go_RpController.HeadingFont
      lf_BodyFont = go_RpController.BodyFont
      lf_Brush = Brushes.Black
      li_HeadingHeight = lf_HeadingFont.GetHeight(PArgs.Graphics)
      li_LineHeight = lf_BodyFont.GetHeight(PArgs.Graphics)
      ' Columns are laid out for a 750-unit width and shrink proportionally on narrower pages but
      ' never widen. Example: PageWidth 600 gives a scale of 0.8, so the wages column's right edge
      ' sits 8 + 200 = 208 past PrtX(0).
      lf_Scale = go_RpController.PageWidth / 750
      If lf_Scale > 1 Then lf_Scale = 1

      ' PrtX(1) holds period labels and PrtX(2) the indented pay dates. PrtX(3) to PrtX(5) are the
      ' right edges of the wages, tax and deposit columns, since each amount is drawn at the edge
      ' minus its measured width.
      lu_PrtX(0) = go_RpController.PageLeft + 100
      lu_PrtX(1) = lu_PrtX(0) + 0 * lf_Scale
      lu_PrtX(2) = lu_PrtX(0) + 10 * lf_Scale
      lu_PrtX(3) = lu_PrtX(2) + 250 * lf_Scale
      lu_PrtX(4) = lu_PrtX(3) + 130 * lf_Scale
      lu_PrtX(5) = lu_PrtX(4) + 130 * lf_Scale

      ' A zero month means the cursor was never set, so printing starts at the first month of the
      ' start quarter.
      If go_RpController.PrintIndexB = 0 Then
         go_RpController.PrintIndexB = cGenB.FirstMonthOfQuarter(mi_StartQuarter)
      End If

      ' The Data Option setting, which defaults to 1, chooses detail plus monthly totals, monthly
      ' totals only, or quarter totals only. Any other value leaves both flags False, the same as
      ' quarter totals only.
      Select Case CInt(go_Company.GetSetting("Report:" & go_RpController.Tag, "Data Option", "1"))
         Case clsEnum.enumIndexB.DetailTotalMonth
            lb_MoDetail = True
            lb_MoTotals = True
         Case clsEnum.enumIndexB.TotalMonth
            lb_MoDetail = False
            lb_MoTotals = True
         Case clsEnum.enumIndexB.TotalQuarter
            lb_MoDetail = False
            lb_MoTotals = False
      End Select


      ' Once every month has been printed, this call draws nothing and leaves HasMorePages unset.
      If go_RpController.PrintIndexB <= cGenB.LastMonthOfQuarter(mi_EndQuarter) Then

         go_RpController.PageNumber = go_RpController.PageNumber + 1
         ' In a measuring pass, each page records the pay-date index it starts at, stored under
         ' the running page count.
         If go_RpController.MeasurePages Then
            go_RpController.TotalPages = go_RpController.TotalPages + 1
            go_RpController(go_RpController.TotalPages) = go_RpController.PrintIndex
         End If

         lf_Top = clsRpSupport.Heading(PArgs, go_RpController, go_Company.Name, go_RpController.Title, go_RpController.DateString)
         lf_Top = lf_Top + 10

         With PArgs.Graphics

            ' The identification line appears on the first page only.
            If go_RpController.PageNumber = 1 And ms_IdText <> "" Then
               .DrawString(ms_IdText, lf_BodyFont, lf_Brush, lu_PrtX(0), lf_Top)
               lf_Top = lf_Top + li_LineHeight
               lf_Top = lf_Top + (li_LineHeight * 0.3)
            End If

            .DrawString("Period", lf_HeadingFont, lf_Brush, lu_PrtX(1), lf_Top)

            ls = "Subject Wages"
            lo_Size = .MeasureString(ls, lf_HeadingFont)
            lf_Width = lo_Size.Width
            .DrawString(ls, lf_HeadingFont, lf_Brush, lu_PrtX(3) - lf_Width, lf_Top)

            ls = "Tax Withheld"
            lo_Size = .MeasureString(ls, lf_HeadingFont)
            lf_Width = lo_Size.Width
            .DrawString(ls, lf_HeadingFont, lf_Brush, lu_PrtX(4) - lf_Width, lf_Top)

            ls = "Deposits"
            lo_Size = .MeasureString(ls, lf_HeadingFont)
            lf_Width = lo_Size.Width
            .DrawString(ls, lf_HeadingFont, lf_Brush, lu_PrtX(5) - lf_Width, lf_Top)

            lf_Top = lf_Top + (li_HeadingHeight * 2)

            lb_NewMonth = True

            Do While go_RpController.PrintIndexB <= cGenB.LastMonthOfQuarter(mi_EndQuarter)

               ' Entries are consumed while they belong to the current month. Because the list is
               ' in pay-date order, the first entry of a later month ends the current month.
               Do While go_RpController.PrintIndex <= mo_RpPayDateAL.Count - 1
                  lu_RpPayDate = mo_RpPayDateAL(go_RpController.PrintIndex)
                  If lu_RpPayDate.Month = go_RpController.PrintIndexB Then
                     'Print details
                     If lb_MoDetail Then
                        ' lb_NewMonth adds half a line before a month's first detail row. It is a
                        ' local variable, so it is True again on the next page.
                        If lb_NewMonth Then
                           lf_Top = lf_Top + (li_LineHeight * 0.5)
                           lb_NewMonth = False
                        End If
                        .DrawString(Format(lu_RpPayDate.PayDate, go_Company.DateFormat), lf_BodyFont, lf_Brush, lu_PrtX(2), lf_Top)

                        ls = Format(lu_RpPayDate.Pot, "0.00")
                        lo_Size = .MeasureString(ls, lf_BodyFont)
                        lf_Width = lo_Size.Width
                        .DrawString(ls, lf_BodyFont, lf_Brush, lu_PrtX(3) - lf_Width, lf_Top)

                        ls = Format(lu_RpPayDate.Amount, "0.00")
                        lo_Size = .MeasureString(ls, lf_BodyFont)
                        lf_Width = lo_Size.Width
                        .DrawString(ls, lf_BodyFont, lf_Brush, lu_PrtX(4) - lf_Width, lf_Top)

                        lf_Top = lf_Top + li_LineHeight
                     End If

                     'Increment the index
                     go_RpController.PrintIndex = go_RpController.PrintIndex + 1

                     ' The page breaks after any entry that leaves lf_Top more than 85 units below
                     ' the top of the bottom margin area. PrintIndex has already advanced, so the
                     ' next page continues with the following entry and then prints this month's
                     ' totals.
                     If lf_Top > (go_RpController.PageBottom - 85) Then
                        PArgs.HasMorePages = True
                        Exit Sub
                     End If

                  Else
                     Exit Do
                  End If
               Loop

               'Print the Monthly Totals
               lb_NewMonth = True
               ' The monthly row shows the name, wages, tax and deposits of the month just
               ' finished. lb_NewMonth was reset just above, so the next month's details get their
               ' leading gap.
               If lb_MoTotals Then
                  .DrawString(mu_RpMonth(go_RpController.PrintIndexB).Name, lf_BodyFont, lf_Brush, lu_PrtX(1), lf_Top)

                  ls = Format(mu_RpMonth(go_RpController.PrintIndexB).Pot, "0.00")
                  lo_Size = .MeasureString(ls, lf_BodyFont)
                  lf_Width = lo_Size.Width
                  .DrawString(ls, lf_BodyFont, lf_Brush, lu_PrtX(3) - lf_Width, lf_Top)

                  ls = Format(mu_RpMonth(go_RpController.PrintIndexB).Amount, "0.00")
                  lo_Size = .MeasureString(ls, lf_BodyFont)
                  lf_Width = lo_Size.Width
                  .DrawString(ls, lf_BodyFont, lf_Brush, lu_PrtX(4) - lf_Width, lf_Top)

                  ls = Format(mu_RpMonth(go_RpController.PrintIndexB).Deposit, "0.00")
                  lo_Size = .MeasureString(ls, lf_BodyFont)
                  lf_Width = lo_Size.Width
                  .DrawString(ls, lf_BodyFont, lf_Brush, lu_PrtX(5) - lf_Width, lf_Top)

                  lf_Top = lf_Top + li_LineHeight
               End If


               'Print the Quarter Totals
               Select Case go_RpController.PrintIndexB
                  ' Months 3, 6, 9 and 12 close a quarter, whose slot is month/3 - 1; month 6
                  ' reads slot 1 and month 12 reads slot 3. The '/' operator yields a Double,
                  ' which Option Strict Off converts to the index.
                  Case 3, 6, 9, 12
                     .DrawString(mu_RpQuarter(go_RpController.PrintIndexB / 3 - 1).Name, lf_BodyFont, lf_Brush, lu_PrtX(1), lf_Top)

                     ls = Format(mu_RpQuarter(go_RpController.PrintIndexB / 3 - 1).Pot, "0.00")
                     lo_Size = .MeasureString(ls, lf_BodyFont)
                     lf_Width = lo_Size.Width
                     .DrawString(ls, lf_BodyFont, lf_Brush, lu_PrtX(3) - lf_Width, lf_Top)

                     ls = Format(mu_RpQuarter(go_RpController.PrintIndexB / 3 - 1).Amount, "0.00")
                     lo_Size = .MeasureString(ls, lf_BodyFont)
                     lf_Width = lo_Size.Width
                     .DrawString(ls, lf_BodyFont, lf_Brush, lu_PrtX(4) - lf_Width, lf_Top)

                     ls = Format(mu_RpQuarter(go_RpController.PrintIndexB / 3 - 1).Deposit, "0.00")
                     lo_Size = .MeasureString(ls, lf_BodyFont)
                     lf_Width = lo_Size.Width
                     .DrawString(ls, lf_BodyFont, lf_Brush, lu_PrtX(5) - lf_Width, lf_Top)

                     ' When monthly rows are shown, an extra line separates one quarter from the
                     ' next.
                     If lb_MoTotals Then
                        lf_Top = lf_Top + (li_LineHeight * 2)
                     Else
                        lf_Top = lf_Top + li_LineHeight
                     End If
               End Select

               go_RpController.PrintIndexB = go_RpController.PrintIndexB + 1


               ' A break is taken here only if months remain, so the grand total stays on the page
               ' that prints the last month.
               If lf_Top > (go_RpController.PageBottom - 85) AndAlso go_RpController.PrintIndexB <= cGenB.LastMonthOfQuarter(mi_EndQuarter) Then
                  PArgs.HasMorePages = True
                  Exit Sub
               End If

            Loop


            ' The grand-total row is printed only when the range spans more than one quarter. Its
            ' label comes from slot 4 and its amounts from the enumQuarter.Total0 slot.
            If mi_StartQuarter <> mi_EndQuarter Then
               .DrawString(mu_RpQuarter(4).Name, lf_BodyFont, lf_Brush, lu_PrtX(1), lf_Top)

               ls = Format(mu_RpQuarter(enumQuarter.Total0).Pot, "0.00")
               lo_Size = .MeasureString(ls, lf_BodyFont)
               lf_Width = lo_Size.Width
               .DrawString(ls, lf_BodyFont, lf_Brush, lu_PrtX(3) - lf_Width, lf_Top)

               ls = Format(mu_RpQuarter(enumQuarter.Total0).Amount, "0.00")
               lo_Size = .MeasureString(ls, lf_BodyFont)
               lf_Width = lo_Size.Width
               .DrawString(ls, lf_BodyFont, lf_Brush, lu_PrtX(4) - lf_Width, lf_Top)

               ls = Format(mu_RpQuarter(enumQuarter.Total0).Deposit, "0.00")
               lo_Size = .MeasureString(ls, lf_BodyFont)
               lf_Width = lo_Size.Width
               .DrawString(ls, lf_BodyFont, lf_Brush, lu_PrtX(5) - lf_Width, lf_Top)
            End If

         End With

      End If
   End Sub

   ''' <summary>
   ''' Only shows the report-to-file dialog modally; nothing is written here.
   ''' </summary>
   Public Shared Sub SendToFile()
      Dim lo_F As New frmRpToFile
      lo_F.ShowDialog()
   End Sub

   ''' <summary>
   ''' Writes the same rows as PrintPage in a single pass, with no page breaks, using the file path,
   ''' delimiter and quoting saved in the clsRpFile settings for this report. It reads ms_IdText
   ''' from Generate_Final and the totals from Generate.
   ''' </summary>
   Public Shared Sub SendToFile_Text()
      Dim lb_MoDetail As Boolean    ' Monthly Pot & Amt By Date
      Dim lb_MoTotals As Boolean    ' Monthly Totals This Page
      Dim lu_RpPayDate As RpPayDateType
      Dim ls_Delimiter As String
      Dim ls_Quote As String
      Dim lo_R As clsRpFile
      Dim lo_Out As System.IO.StreamWriter
      Dim li_Month As Integer
      Dim li_Index As Integer


      Select Case CInt(go_Company.GetSetting("Report:" & go_RpController.Tag, "Data Option", "1"))
         Case clsEnum.enumIndexB.DetailTotalMonth
            lb_MoDetail = True
            lb_MoTotals = True
         Case clsEnum.enumIndexB.TotalMonth
            lb_MoDetail = False
            lb_MoTotals = True
         Case clsEnum.enumIndexB.TotalQuarter
            lb_MoDetail = False
            lb_MoTotals = False
      End Select

      lo_R = New clsRpFile(go_RpController.Identifier)

      ' Every field is wrapped in the quote string, which is empty when quoting is off. An
      ' unrecognized delimiter setting joins fields with nothing between them.
      If lo_R.OptionQuotes Then ls_Quote = """" Else ls_Quote = ""
      Select Case lo_R.Delimiter
         Case cEnumB.RpDelimiter.Tab
            ls_Delimiter = Chr(9)
         Case cEnumB.RpDelimiter.Comma
            ls_Delimiter = ","
         Case cEnumB.RpDelimiter.SemiColon
            ls_Delimiter = ";"
         Case cEnumB.RpDelimiter.Space
            ls_Delimiter = " "
         Case Else
            ls_Delimiter = ""
      End Select

      ' The StreamWriter replaces any existing file at FileSpec.
      lo_Out = New System.IO.StreamWriter(lo_R.FileSpec)

      ' The heading block is written only when OptionHeading is set: an identification line when
      ' one exists, then the four column titles.
      If lo_R.OptionHeading Then
         If ms_IdText <> "" Then
            lo_Out.Write(ls_Quote)
            lo_Out.Write(ms_IdText)
            lo_Out.Write(ls_Quote)
            lo_Out.WriteLine("")
         End If
         lo_Out.Write(ls_Quote)
         lo_Out.Write("Period")
         lo_Out.Write(ls_Quote)
         lo_Out.Write(ls_Delimiter)
         lo_Out.Write(ls_Quote)
         lo_Out.Write("Subject Wages")
         lo_Out.Write(ls_Quote)
         lo_Out.Write(ls_Delimiter)
         lo_Out.Write(ls_Quote)
         lo_Out.Write("Tax Withheld")
         lo_Out.Write(ls_Quote)
         lo_Out.Write(ls_Delimiter)
         lo_Out.Write(ls_Quote)
         lo_Out.Write("Deposits")
         lo_Out.Write(ls_Quote)
         lo_Out.WriteLine("")
      End If

      li_Month = cGenB.FirstMonthOfQuarter(mi_StartQuarter)
      li_Index = 0
      ' Follows the same walk as PrintPage, with li_Month and li_Index as local cursors in place
      ' of PrintIndexB and PrintIndex.
      Do While li_Month <= cGenB.LastMonthOfQuarter(mi_EndQuarter)
         Do While li_Index <= mo_RpPayDateAL.Count - 1
            lu_RpPayDate = mo_RpPayDateAL(li_Index)
            If lu_RpPayDate.Month = li_Month Then
               'Print data lines
               If lb_MoDetail Then
                  lo_Out.Write(ls_Quote)
                  lo_Out.Write(Format(lu_RpPayDate.PayDate, go_Company.DateFormat))
                  lo_Out.Write(ls_Quote)
                  lo_Out.Write(ls_Delimiter)

                  lo_Out.Write(ls_Quote)
                  lo_Out.Write(Format(lu_RpPayDate.Pot, "0.00"))
                  lo_Out.Write(ls_Quote)
                  lo_Out.Write(ls_Delimiter)

                  lo_Out.Write(ls_Quote)
                  lo_Out.Write(Format(lu_RpPayDate.Amount, "0.00"))
                  lo_Out.Write(ls_Quote)

                  lo_Out.WriteLine("")
               End If
               li_Index = li_Index + 1
            Else
               Exit Do
            End If
         Loop

         'Print the Monthly Totals
         If lb_MoTotals Then
            lo_Out.Write(ls_Quote)
            lo_Out.Write(mu_RpMonth(li_Month).Name)
            lo_Out.Write(ls_Quote)
            lo_Out.Write(ls_Delimiter)

            lo_Out.Write(ls_Quote)
            lo_Out.Write(Format(mu_RpMonth(li_Month).Pot, "0.00"))
            lo_Out.Write(ls_Quote)
            lo_Out.Write(ls_Delimiter)

            lo_Out.Write(ls_Quote)
            lo_Out.Write(Format(mu_RpMonth(li_Month).Amount, "0.00"))
            lo_Out.Write(ls_Quote)
            lo_Out.Write(ls_Delimiter)

            lo_Out.Write(ls_Quote)
            lo_Out.Write(Format(mu_RpMonth(li_Month).Deposit, "0.00"))
            lo_Out.Write(ls_Quote)

            lo_Out.WriteLine("")
         End If


         'Print the Quarter Totals
         Select Case li_Month
            Case 3, 6, 9, 12
               lo_Out.Write(ls_Quote)
               ' As in PrintPage, month/3 - 1 picks quarter slot 0 to 3.
               lo_Out.Write(mu_RpQuarter(li_Month / 3 - 1).Name)
               lo_Out.Write(ls_Quote)
               lo_Out.Write(ls_Delimiter)

               lo_Out.Write(ls_Quote)
               lo_Out.Write(Format(mu_RpQuarter(li_Month / 3 - 1).Pot, "0.00"))
               lo_Out.Write(ls_Quote)
               lo_Out.Write(ls_Delimiter)

               lo_Out.Write(ls_Quote)
               lo_Out.Write(Format(mu_RpQuarter(li_Month / 3 - 1).Amount, "0.00"))
               lo_Out.Write(ls_Quote)
               lo_Out.Write(ls_Delimiter)

               lo_Out.Write(ls_Quote)
               lo_Out.Write(Format(mu_RpQuarter(li_Month / 3 - 1).Deposit, "0.00"))
               lo_Out.Write(ls_Quote)

               lo_Out.WriteLine("")


         End Select

         li_Month = li_Month + 1
      Loop

      'Print the Total of all Quarters
      If mi_StartQuarter <> mi_EndQuarter Then
         lo_Out.Write(ls_Quote)
         lo_Out.Write(mu_RpQuarter(4).Name)
         lo_Out.Write(ls_Quote)
         lo_Out.Write(ls_Delimiter)

         lo_Out.Write(ls_Quote)
         lo_Out.Write(Format(mu_RpQuarter(enumQuarter.Total0).Pot, "0.00"))
         lo_Out.Write(ls_Quote)
         lo_Out.Write(ls_Delimiter)

         lo_Out.Write(ls_Quote)
         lo_Out.Write(Format(mu_RpQuarter(enumQuarter.Total0).Amount, "0.00"))
         lo_Out.Write(ls_Quote)
         lo_Out.Write(ls_Delimiter)

         lo_Out.Write(ls_Quote)
         lo_Out.Write(Format(mu_RpQuarter(enumQuarter.Total0).Deposit, "0.00"))
         lo_Out.Write(ls_Quote)

         lo_Out.WriteLine("")
      End If

      ' Closing flushes the buffered text to the file before the confirmation is shown.
      lo_Out.Close()
      Dim ls_Message As String = "The report file has been created successfully."
      MessageBox.Show(ls_Message, "Report to File", MessageBoxButtons.OK, MessageBoxIcon.Information)
   End Sub

End Class
