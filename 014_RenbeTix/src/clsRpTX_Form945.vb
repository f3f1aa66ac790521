' Builds and prints an annual withholding return from payroll tax totals, with an optional
' two-page daily liability schedule and a payment voucher. Generate resets the page count, checks
' permission and loads the shared base totals for go_Program.Year. Generate_Final then copies
' those totals, applies the stored adjustment, works out the balance or overpayment and extends
' the page count, so it has to run after Generate and before printing. PrintPage, or its alternate
' layout PrintPageX, is called once per page by a print event and steps through up to four pages
' using go_RpController.PageNumber. GetSetting supplies the report's own options with defaults,
' and Setup shows the dialog that edits them.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.Drawing 'Font, Color, SizeF, Point
Imports System.Drawing.Printing 'PrintPageEventArgs
Imports System.Windows.Forms 'MessageBox, DialogResult
Imports RenbeTix.Support.cEnum
Imports RenbeTix.Support.cEnumB

''' <summary>
''' All members are Shared, so the figures exist once per process and each Generate run replaces
''' whatever the previous report left in them.
''' </summary>
Public Class clsRpTX_Form945
	
       ''' <summary>
       ''' Return line amounts indexed by line number: 1 and 2 come from the tax addup, 3 is the
       ''' adjustment, 4 the total, 5 the credit from the payments query, 6 the balance due and 7
       ''' the overpayment; slot 0 and the slots above 7 are never written and stay zero.
       ''' </summary>
       Private Shared mc_RpData() As Decimal
       ''' <summary>
       ''' Daily liability from the addup, indexed (month 0–11, day 1–31); day column 0 is never
       ''' filled. It stays unchanged after Generate so Generate_Final can rebuild the adjusted copy
       ''' from it on every run.
       ''' </summary>
       Private Shared mc_Daily(,) As Decimal
       ''' <summary>
       ''' Adjusted copy of mc_Daily that the schedule pages print; only Generate_Final writes it,
       ''' and it starts from a fresh copy each time.
       ''' </summary>
       Private Shared mc_DailyFinal(,) As Decimal
       ''' <summary>
       ''' Month sums of mc_Daily, built in Generate and never adjusted.
       ''' </summary>
       Private Shared mc_Monthly() As Decimal
       ''' <summary>
       ''' Adjusted month sums printed on page 1 and under the schedule columns; Generate_Final
       ''' keeps them in step with mc_DailyFinal.
       ''' </summary>
       Private Shared mc_MonthlyFinal() As Decimal
       ''' <summary>
       ''' Year sum of mc_Daily, built in Generate.
       ''' </summary>
       Private Shared mc_Annual As Decimal
       ''' <summary>
       ''' Adjusted year total, moved by the same amounts as mc_MonthlyFinal so the printed months
       ''' still add up to it.
       ''' </summary>
       Private Shared mc_AnnualFinal As Decimal

       ''' <summary>
       ''' Shows the options dialog modally and returns True only when it closes with OK, so the
       ''' caller can tell a confirmed setup from a cancelled one; the dialog is disposed in both
       ''' cases.
       ''' </summary>
       Shared Function Setup() As Boolean

           Dim lo_Form As New frmRpTX_Form945_Setup

           lo_Form.ShowDialog()
           If lo_Form.DialogResult = Windows.Forms.DialogResult.OK Then
               Setup = True
           Else
               Setup = False
           End If
           lo_Form.Dispose()
       End Function

       ''' <summary>
       ''' Maps a report option name to its stored value, falling back to the default given in each
       ''' case when nothing is stored. A name not listed returns Nothing because the result is
       ''' never assigned, and the callers' exact string tests such as = "Yes" then treat it as not
       ''' set.
       ''' </summary>
       Shared Function GetSetting(ByVal as_Setting As String) As String

           Select Case as_Setting
               Case "Deposit Schedule"
                   ' Callers only ever test for "Semiweekly", so any other stored value, including
                   ' the default, is handled as the monthly schedule.
                   GetSetting = go_Company.GetSetting("Report:TX_Form945", "Deposit Schedule", "Monthly")
               Case "Overpayment Option"
                   ' Callers only test for "Apply to Next Return"; any other value marks the
                   ' refund box instead.
                   GetSetting = go_Company.GetSetting("Report:TX_Form945", "Overpayment Option", "Apply to Next Return")
               Case "Print Company Name"
                   GetSetting = go_Company.GetSetting("Report:TX_Form945", "Print Company Name", "Yes")
               Case "Print Designee"
                   GetSetting = go_Company.GetSetting("Report:TX_Form945", "Print Designee", "Yes")
               Case "Include Voucher"
                   GetSetting = go_Company.GetSetting("Report:TX_Form945", "Include Voucher", "No")
               Case "Fill-in Voucher"
                   GetSetting = go_Company.GetSetting("Report:TX_Form945", "Fill-in Voucher", "No")
               Case "Balance on Voucher"
                   GetSetting = go_Company.GetSetting("Report:TX_Form945", "Balance on Voucher", "No")
               Case "Designee Name"
                   ' When the company's "Use Common" flag is set, the designee comes from the
                   ' program-level settings, otherwise from this company. The flag is used
                   ' directly as a condition, which Option Strict Off converts, so the default "0"
                   ' reads the company value. The same choice is repeated for telephone and PIN.
                   If go_Company.GetSetting("3rd Party Designee", "Use Common", "0") Then
                       GetSetting = go_Program.GetSetting("3rd Party Designee", "Name", "")
                   Else
                       GetSetting = go_Company.GetSetting("3rd Party Designee", "Name", "")
                   End If
               Case "Designee Telephone"
                   If go_Company.GetSetting("3rd Party Designee", "Use Common", "0") Then
                       GetSetting = go_Program.GetSetting("3rd Party Designee", "Telephone", "")
                   Else
                       GetSetting = go_Company.GetSetting("3rd Party Designee", "Telephone", "")
                   End If
               Case "Designee PIN"
                   If go_Company.GetSetting("3rd Party Designee", "Use Common", "0") Then
                       GetSetting = go_Program.GetSetting("3rd Party Designee", "PIN", "")
                   Else
                       GetSetting = go_Company.GetSetting("3rd Party Designee", "PIN", "")
                   End If
               Case "Adjustment"
                   ' Read by Generate_Final through CDec, so the stored text must convert to a
                   ' Decimal; a negative value is handled there as an overpayment spread over
                   ' later liability days.
                   GetSetting = go_Company.GetSetting("Report:TX_Form945", "Adjustment", "0")
               Case "Adjustment Date"
                   ' The default date acts as a marker for no date chosen; Generate_Final swaps it
                   ' for January 1 of the program year.
                   GetSetting = go_Company.GetSetting("Report:TX_Form945", "Adjustment Date", CStr(#1/1/1753#))
               Case "State Code"
                   ' Printed only when it is exactly two characters long.
                   GetSetting = go_Company.GetSetting("Report:TX_Form945", "State Code", "")
               Case "Different Address"
                   GetSetting = go_Company.GetSetting("Report:TX_Form945", "Different Address", "No")
               Case "No Future"
                   GetSetting = go_Company.GetSetting("Report:TX_Form945", "No Future", "No")
               Case "Final Date"
                   ' Printed as stored text, without date parsing, and only when "No Future" is
                   ' "Yes".
                   GetSetting = go_Company.GetSetting("Report:TX_Form945", "Final Date", "")
           End Select

       End Function

       'Things to do when starting this report
       Shared Sub ReSet()

           'Default some settings
           go_RpController.PrintAll = False

           'Starting page
           go_RpController.PageNumber = 0
           ' Page 1 is always counted here; Generate_Final adds two for the schedule and one for
           ' the voucher, so the total ends between 1 and 4.
           go_RpController.TotalPages = 1

       End Sub

       Shared Sub Generate()
           ReSet()
           ' ReDim without Preserve drops the previous run's values, so each call starts from zero
           ' before the sums below add into them. The sizes give 15 line slots and a 12 by 32
           ' grid, letting days be indexed 1–31 directly.
           ReDim mc_RpData(14)
           ReDim mc_Daily(11, 31)
           ReDim mc_DailyFinal(11, 31)
           ReDim mc_Monthly(11)
           ReDim mc_MonthlyFinal(11)
           mc_Annual = 0
           mc_AnnualFinal = 0

           ' The arrays are already cleared at this point, so a user without permission leaves
           ' zeros behind rather than an earlier run's figures; PermissionOK = False then makes
           ' PrintPage draw the no-permission page instead of the form.
           If Not go_Permissions.Checked(UserPermission.TX_Form945) Then
               go_RpController.EnableSetupButton = False
               go_RpController.PermissionOK = False
               Exit Sub
           End If
           go_RpController.PermissionOK = True

           Dim lcls_RpTax As RenbeTix.clsRpTax.PaAddupType
           Dim lo_Cmd As System.Data.OleDb.OleDbCommand
           Dim li_Month As Integer
           Dim li_Day As Integer

           ' One addup call covers January 1 to December 31 of go_Program.Year; its TaxData list
           ' and Daily945 grid are the only inputs read from it below.
           lcls_RpTax = RenbeTix.clsRpTax.PaAddup(CDate("1/1/" & go_Program.Year), CDate("12/31/" & go_Program.Year), True)

           '\
           ' Gather what is needed from the report addup class
           '/L1)	Federal income tax withheld from wages, pensions, annuities, IRA's, gambling winnings and similar
           Dim li_Index As New Integer
           For li_Index = 0 To lcls_RpTax.TaxData.GetUpperBound(0)
               Select Case lcls_RpTax.TaxData(li_Index).Anchor
                   Case TaxAnchor.Fed
                       mc_RpData(1) += lcls_RpTax.TaxData(li_Index).Amount

                   Case TaxAnchor.FedAdd
                       mc_RpData(1) += lcls_RpTax.TaxData(li_Index).Amount

                   Case TaxAnchor.FedFixed
                       mc_RpData(1) += lcls_RpTax.TaxData(li_Index).Amount

                   Case TaxAnchor.GamblingWinnings
                       mc_RpData(2) += lcls_RpTax.TaxData(li_Index).Amount
               End Select
           Next

           'Dims up the totals
           For li_Month = 0 To 11
               ' Copies the addup's daily grid and builds the month and year sums in the same
               ' pass; day 0 is skipped on both sides. Example: 100 on month 2 day 15 and 50 on
               ' month 2 day 28 give mc_Monthly(2) = 150, and both amounts add 150 to mc_Annual.
               For li_Day = 1 To 31
                   mc_Daily(li_Month, li_Day) = lcls_RpTax.Daily945(li_Month, li_Day)
                   mc_Monthly(li_Month) += lcls_RpTax.Daily945(li_Month, li_Day)
                   mc_Annual += lcls_RpTax.Daily945(li_Month, li_Day)
               Next
           Next

           'L5)	Credit from Form 8073 Government Shutdown Employer Credit
           lo_Cmd = New System.Data.OleDb.OleDbCommand
           ' Runs on the company's connection; only the command is disposed afterwards, the
           ' connection stays with go_Company.
           lo_Cmd.Connection = go_Company.Connection
           ' Sums applied payment amounts over the joined deposit rows; the status and anchor
           ' values are fixed filters written into the query text, so no parameters are bound.
           lo_Cmd.CommandText = "SELECT SUM(aPmt.ApplyAmount) AS Total " & _
               "FROM aCoDpo INNER JOIN aPmt ON aCoDpo.Id = aPmt.IdCoDpo " & _
               "WHERE aPmt.Status = 1 AND aCoDpo.Anchor = 10"
           ' SUM over no matching rows gives a database NULL, which cannot become a Decimal, so an
           ' empty result is stored as zero.
           If IsDBNull(lo_Cmd.ExecuteScalar()) Then
               mc_RpData(5) = 0
           Else
               ' Under Option Strict Off the Object returned by ExecuteScalar is converted to
               ' Decimal on assignment.
               mc_RpData(5) = lo_Cmd.ExecuteScalar()
           End If
           lo_Cmd.Dispose()

       End Sub

       Shared Sub Generate_Final()
           Dim lc_ToReduce As Decimal
           Dim ldt_Date As Date

           Dim li_Month As Integer
           Dim li_Day As Integer
           Dim li_Month2 As Integer
           Dim li_Day2 As Integer

           'Take the dims
           For li_Month = 0 To 11
               ' Fresh copies on every run, so adjustments never alter mc_Daily, mc_Monthly or
               ' mc_Annual.
               mc_MonthlyFinal(li_Month) = mc_Monthly(li_Month)
               For li_Day = 1 To 31
                   mc_DailyFinal(li_Month, li_Day) = mc_Daily(li_Month, li_Day)
               Next
           Next
           mc_AnnualFinal = mc_Annual

           'Field 3 Adjustment
           mc_RpData(3) = CDec(GetSetting("Adjustment"))

           'Field 4
           mc_RpData(4) = mc_RpData(1) + mc_RpData(2) + mc_RpData(3)


           'Start with monthly for now
           'Adjustments
           If mc_RpData(3) <> 0 Then
               ' Only a non-zero adjustment touches the daily figures. A missing date, shown by
               ' the stored default, moves to January 1 of the program year so the adjustment
               ' still lands inside the grid.
               ldt_Date = CDate(GetSetting("Adjustment Date"))
               If ldt_Date = #1/1/1753# Then
                   ldt_Date = CDate("1/1/" & go_Program.Year)
               End If

               ' A positive amount goes wholly onto the adjustment date. Example: +75 dated March
               ' 10 adds 75 to mc_DailyFinal(2, 10), mc_MonthlyFinal(2) and mc_AnnualFinal.
               If mc_RpData(3) > 0 Then
                   mc_DailyFinal(ldt_Date.Month - 1, ldt_Date.Day) += mc_RpData(3)
                   mc_MonthlyFinal(ldt_Date.Month - 1) += mc_RpData(3)
                   mc_AnnualFinal += mc_RpData(3)
               Else
                   'overpayment, find earliest day to reduce
                   lc_ToReduce = -mc_RpData(3)
                   ' A negative amount is taken off liability days in date order, starting on the
                   ' adjustment date itself and running to December 31; days with zero or negative
                   ' liability are passed over. Any amount still left after December 31 is not
                   ' carried anywhere.
                   For li_Month2 = ldt_Date.Month - 1 To 11
                       Dim li_DayStart As Integer
                       ' Only the starting month begins mid-month; every later month starts at day
                       ' 1.
                       If li_Month2 = ldt_Date.Month - 1 Then
                           li_DayStart = ldt_Date.Day
                       Else
                           li_DayStart = 1
                       End If
                       For li_Day2 = li_DayStart To 31
                           If mc_DailyFinal(li_Month2, li_Day2) > 0 Then
                               ' A day larger than what remains absorbs all of it and keeps the
                               ' difference; lc_ToReduce is then 0, so later positive days
                               ' subtract nothing and the loops run on without further change.
                               If mc_DailyFinal(li_Month2, li_Day2) > lc_ToReduce Then
                                   mc_DailyFinal(li_Month2, li_Day2) -= lc_ToReduce
                                   mc_MonthlyFinal(li_Month2) -= lc_ToReduce
                                   mc_AnnualFinal -= lc_ToReduce
                                   lc_ToReduce = 0
                               Else
                                   ' A day not larger than what remains is zeroed and its whole
                                   ' amount comes off the remainder; mc_Daily equals mc_DailyFinal
                                   ' here because the positive branch does not run for a negative
                                   ' adjustment. Example: 120 to reduce from April 1, with 80 on
                                   ' April 3 and 100 on April 10: April 3 becomes 0 (40 left),
                                   ' April 10 becomes 60 (0 left), and April and the year each
                                   ' drop by 120.
                                   mc_DailyFinal(li_Month2, li_Day2) = 0
                                   mc_MonthlyFinal(li_Month2) -= mc_Daily(li_Month2, li_Day2)
                                   mc_AnnualFinal -= mc_Daily(li_Month2, li_Day2)
                                   lc_ToReduce -= mc_Daily(li_Month2, li_Day2)
                               End If
                           End If
                       Next
                   Next
               End If
           End If


           'Field 6, balance due or overpayment
           lc_ToReduce = mc_RpData(4) - mc_RpData(5)
           If lc_ToReduce >= 0 Then
               mc_RpData(6) = lc_ToReduce
               mc_RpData(7) = 0
           Else
               mc_RpData(6) = 0
               mc_RpData(7) = -lc_ToReduce
           End If

           ' The schedule pages are counted only for the semiweekly schedule with a total above
           ' 2500, the same test PrintPage uses to decide whether to draw them, so both places
           ' have to change together. Example: semiweekly, total 3000, voucher on gives 1 + 2 + 1
           ' = 4 pages.
           If GetSetting("Deposit Schedule") = "Semiweekly" And mc_RpData(4) > 2500 Then
               go_RpController.TotalPages += 2
           End If
           ' One more page when the voucher is included, whatever the schedule.
           If GetSetting("Include Voucher") = "Yes" Then
               go_RpController.TotalPages += 1
           End If
       End Sub

       ''' <summary>
       ''' Draws one page per print-event call, choosing it from go_RpController.PageNumber (0 the
       ''' main form, 1 and 2 the daily schedule, 3 the voucher) and advancing it by one at the end.
       ''' A page that is not wanted bumps PageNumber within the same call, so the following block
       ''' draws the next wanted page at once. Example, monthly schedule with voucher: the first
       ''' call draws page 0; the second skips blocks 1 and 2 and draws the voucher, clearing
       ''' HasMorePages.
       ''' </summary>
       Shared Sub PrintPage(ByVal PArgs As PrintPageEventArgs)

           Dim li_Month As Integer
           Dim li_Day As Integer
           Dim lc_LineHeight As Single
           Dim lc_LineHeight2 As Single
           Dim lc_LineVoucher As Single
           Dim Font As Font
           Dim br As Brush
           Dim pt As Point
           Dim ls_Data As String
           Dim lc_Left As Single
           Dim li_Pos As Integer
           Dim ls_Left As String
           Dim ls_Right As String
           Dim lc_DollarsRW As Single
           Dim lc_Pos As Single
           Dim i As Integer
           Dim lc_LineGrid As Single
           Dim lc_PixelsV As Single


           ' Form rows are placed as multiples of lc_LineHeight2, about 16.67 units, so row 21
           ' sits 350 units below the grid origin.
           lc_LineHeight = 33.33333
           lc_LineHeight2 = 16.6667
           lc_LineVoucher = 12.5

           'Verify permission
           If Not go_RpController.PermissionOK Then
               ' Without permission the page gets only the standard heading and the no-permission
               ' notice; PageNumber is not advanced and HasMorePages keeps whatever the event
               ' supplied.
               lc_LineGrid = clsRpSupport.Heading(PArgs, go_RpController, go_Company.Name, go_RpController.Title, go_RpController.DateString)
               Call clsRpSupport.NoPermission(PArgs, lc_LineGrid)
               Exit Sub
           End If


           'Set up for everything
           pt = New Point(go_RpController.PageLeft, go_RpController.PageTop)
           ' The drawing origin is the controller's page corner, with rows measured from 25 units
           ' above the page top.
           With pt
               lc_Left = .X
               lc_LineGrid = .Y - 25
           End With
           ' The user's alignment offsets apply only when printing in Print mode, never on screen
           ' or with the other form options, so the screen view does not shift with them.
           If Not go_RpController.IsDisplayed Then
               If go_RpController.FormOption = RpFormOption.Print Then
                   lc_Left = lc_Left + go_RpController.LeftRight
                   lc_LineGrid = lc_LineGrid + go_RpController.UpDown
               End If
           End If
           Font = go_RpController.BodyFont
           br = New SolidBrush(Color.Black)
           ' Height of one text line in the body font, used as the step between the two address
           ' lines; lc_PixelsV is later reused as an x position on the schedule pages.
           lc_PixelsV = PArgs.Graphics.MeasureString("X", Font).Height

           If Not go_RpController.IsDisplayed Then
               If go_RpController.FormOption = RpFormOption.Print Then
                   If go_RpController.PagePause Then
                       ' With PagePause, each printed page is confirmed before drawing; No cancels
                       ' the job and sets PrintIsCanceled, and the brush is disposed here because
                       ' the normal end of the method is skipped.
                       If MessageBox.Show("Are you ready to print page number " & go_RpController.PageNumber + 1 & "?", "Print Form 941", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then
                           go_RpController.PrintIsCanceled = True
                           PArgs.Cancel = True
                           br.Dispose()
                           Exit Sub
                       End If
                   End If
               End If
           End If

           'Page 1

           go_RpController(2) = 0
           ' Default for the page blocks; each block below overwrites it once it knows whether
           ' more pages follow.
           PArgs.HasMorePages = True

           If go_RpController.PageNumber = 0 Then


               'Draw the form
               If go_RpController.IsDisplayed Or go_RpController.FormOption = RpFormOption.FormAndData Or go_RpController.FormOption = RpFormOption.ShowData Then
                   ' The blank form is drawn on screen and with FormAndData or ShowData; in Print
                   ' mode only the data below reaches the paper.
                   RenbeTix.Forms.clsForm945.DrawForm945(PArgs.Graphics, pt, go_Program.Year)

               End If

               ' Data is drawn on screen and for every option except ShowData, so printing with
               ' ShowData yields the blank form alone.
               If go_RpController.IsDisplayed Or Not go_RpController.FormOption = RpFormOption.ShowData Then

                   'Company Name, EIN, and year
                   If GetSetting("Print Company Name") = "Yes" Then
                       PArgs.Graphics.DrawString(go_Company.Name, Font, br, lc_Left + 163, lc_LineGrid + 142) 'company name
                       ls_Data = go_Program.Year
                       ' Right-aligned: subtracting the measured width makes the year end exactly
                       ' at x 588, the same edge the EIN uses two rows lower.
                       lc_DollarsRW = PArgs.Graphics.MeasureString(ls_Data, Font).Width
                       PArgs.Graphics.DrawString(ls_Data, Font, br, lc_Left + 588 - lc_DollarsRW, lc_LineGrid + 142) 'year
                       ' Under Option Strict Off the setting is used directly as a condition; with
                       ' the default "0" no legal name line is drawn. On this page the EIN is
                       ' printed whole, without splitting.
                       If go_Company.GetSetting("Federal", "Use Legal Name", "0") Then
                           ls_Data = go_Company.GetSetting("Federal", "Legal Name", "")
                           PArgs.Graphics.DrawString(ls_Data, Font, br, lc_Left + 163, lc_LineGrid + 142 + lc_LineHeight2 * 2) ' legal name
                       End If
                       ls_Data = go_Company.GetSetting("Federal", "EIN", "")
                       lc_DollarsRW = PArgs.Graphics.MeasureString(ls_Data, Font).Width
                       PArgs.Graphics.DrawString(ls_Data, Font, br, lc_Left + 588 - lc_DollarsRW, lc_LineGrid + 142 + lc_LineHeight2 * 2) ' EIN
                       For i = 0 To 1
                           ' Two address lines stacked one text height apart, starting four rows
                           ' below the company name.
                           PArgs.Graphics.DrawString(go_Company.Address.Lines2(i), Font, br, lc_Left + 163, lc_LineGrid + 142 + lc_LineHeight2 * 4 + (lc_PixelsV * i)) 'address
                       Next

                   End If


                   'State code
                   ls_Data = GetSetting("State Code")
                   ' Only an exactly two-character code is printed, one character per box 15 units
                   ' apart; shorter, longer or empty codes leave both boxes blank.
                   If ls_Data.Length = 2 Then
                       PArgs.Graphics.DrawString(ls_Data.Substring(0, 1), Font, br, lc_Left + 120, lc_LineGrid + 164 + lc_LineHeight2 * 2) 'state code 1
                       PArgs.Graphics.DrawString(ls_Data.Substring(1, 1), Font, br, lc_Left + 120 + (15), lc_LineGrid + 164 + lc_LineHeight2 * 2) 'state code 2
                   End If

                   'Changed address
                   If GetSetting("Different Address") = "Yes" Then
                       PArgs.Graphics.DrawString("X", Font, br, lc_Left + 751, lc_LineGrid + 168) 'changes
                   End If

                   If GetSetting("No Future") = "Yes" Then
                       ' Marks the box and prints the Final Date text beside it exactly as stored.
                       PArgs.Graphics.DrawString("X", Font, br, lc_Left + 425, lc_LineGrid + 313) 'Dieffernt Payee or No Wages Anymore
                       PArgs.Graphics.DrawString(GetSetting("Final Date"), Font, br, lc_Left + 670, lc_LineGrid + 307) 'Final
                   End If

                   'Field 1	Federal tax withheld from wages, tips, and other compensation
                   ls_Data = Format(mc_RpData(1), "0.00")
                   ' Each amount is split at the "." of Format's "0.00" output, so the formatted
                   ' text has to contain that mark. Dollars are right-aligned to end at x 730 and
                   ' cents start at 740. Example: 1234.5 becomes "1234.50", the point is at index
                   ' 4, "1234" ends at 730 and "50" starts at 740.
                   li_Pos = ls_Data.IndexOf(".")
                   ls_Left = ls_Data.Substring(0, li_Pos)
                   lc_DollarsRW = PArgs.Graphics.MeasureString(ls_Left, Font).Width
                   ls_Right = ls_Data.Substring(li_Pos + 1)
                   PArgs.Graphics.DrawString(ls_Left, Font, br, lc_Left + 730 - lc_DollarsRW, lc_LineGrid + 21 * lc_LineHeight2 + 3) 'Dollars-right to width
                   PArgs.Graphics.DrawString(ls_Right, Font, br, lc_Left + 740, lc_LineGrid + 21 * lc_LineHeight2 + 3) 'Cents left

                   'Field 2	Backup withholding
                   ls_Data = Format(mc_RpData(2), "0.00")
                   li_Pos = ls_Data.IndexOf(".")
                   ls_Left = ls_Data.Substring(0, li_Pos)
                   lc_DollarsRW = PArgs.Graphics.MeasureString(ls_Left, Font).Width
                   ls_Right = ls_Data.Substring(li_Pos + 1)
                   PArgs.Graphics.DrawString(ls_Left, Font, br, lc_Left + 730 - lc_DollarsRW, lc_LineGrid + 23 * lc_LineHeight2 + 3) 'Dollars-right to width
                   PArgs.Graphics.DrawString(ls_Right, Font, br, lc_Left + 740, lc_LineGrid + 23 * lc_LineHeight2 + 3) 'Cents left

                   'Field 3	Adjustment
                   ls_Data = Format(mc_RpData(3), "0.00")
                   li_Pos = ls_Data.IndexOf(".")
                   ' Negative adjustments are shown in parentheses and the split point is found
                   ' again on the new text. Example: −50 becomes "(50.00)", the point is at index
                   ' 3, so "(50" goes left of the gap and "00)" right of it.
                   If mc_RpData(3) < 0 Then
                       ls_Data = "(" & Format(Math.Abs(mc_RpData(3)), "0.00") & ")"
                   End If
                   li_Pos = ls_Data.IndexOf(".")
                   ls_Left = ls_Data.Substring(0, li_Pos)
                   lc_DollarsRW = PArgs.Graphics.MeasureString(ls_Left, Font).Width
                   ls_Right = ls_Data.Substring(li_Pos + 1)
                   PArgs.Graphics.DrawString(ls_Left, Font, br, lc_Left + 730 - lc_DollarsRW, lc_LineGrid + 25 * lc_LineHeight2 + 3) 'Dollars-right to width
                   PArgs.Graphics.DrawString(ls_Right, Font, br, lc_Left + 740, lc_LineGrid + 25 * lc_LineHeight2 + 3) 'Cents left

                   'Field 4	Total Taxes
                   ls_Data = Format(mc_RpData(4), "0.00")
                   li_Pos = ls_Data.IndexOf(".")
                   ls_Left = ls_Data.Substring(0, li_Pos)
                   lc_DollarsRW = PArgs.Graphics.MeasureString(ls_Left, Font).Width
                   ls_Right = ls_Data.Substring(li_Pos + 1)
                   PArgs.Graphics.DrawString(ls_Left, Font, br, lc_Left + 730 - lc_DollarsRW, lc_LineGrid + 27 * lc_LineHeight2 + 3) 'Dollars-right to width
                   PArgs.Graphics.DrawString(ls_Right, Font, br, lc_Left + 740, lc_LineGrid + 27 * lc_LineHeight2 + 3) 'Cents left

                   'Field 5	Credit from Form 8073
                   ls_Data = Format(mc_RpData(5), "0.00")
                   ' The query credit from Generate, row 29; a credit of zero still prints as 0
                   ' and 00.
                   li_Pos = ls_Data.IndexOf(".")
                   ls_Left = ls_Data.Substring(0, li_Pos)
                   lc_DollarsRW = PArgs.Graphics.MeasureString(ls_Left, Font).Width
                   ls_Right = ls_Data.Substring(li_Pos + 1)
                   PArgs.Graphics.DrawString(ls_Left, Font, br, lc_Left + 730 - lc_DollarsRW, lc_LineGrid + 29 * lc_LineHeight2 + 3) 'Dollars-right to width
                   PArgs.Graphics.DrawString(ls_Right, Font, br, lc_Left + 740, lc_LineGrid + 29 * lc_LineHeight2 + 3) 'Cents left

                   'Field 6	Balance due
                   ls_Data = Format(mc_RpData(6), "0.00")
                   li_Pos = ls_Data.IndexOf(".")
                   ls_Left = ls_Data.Substring(0, li_Pos)
                   lc_DollarsRW = PArgs.Graphics.MeasureString(ls_Left, Font).Width
                   ls_Right = ls_Data.Substring(li_Pos + 1)
                   PArgs.Graphics.DrawString(ls_Left, Font, br, lc_Left + 730 - lc_DollarsRW, lc_LineGrid + 31 * lc_LineHeight2 + 3) 'Dollars-right to width
                   PArgs.Graphics.DrawString(ls_Right, Font, br, lc_Left + 740, lc_LineGrid + 31 * lc_LineHeight2 + 3) 'Cents left

                   'Field 7	Overpayment
                   If mc_RpData(7) > 0 Then

                       ' The overpayment prints as one unsplit string right-aligned at x 600, and
                       ' exactly one of the two boxes is marked: the next-return box for "Apply to
                       ' Next Return", the refund box for any other value.
                       ls_Data = Format(mc_RpData(7), "0.00")
                       lc_DollarsRW = PArgs.Graphics.MeasureString(ls_Data, Font).Width
                       PArgs.Graphics.DrawString(ls_Data, Font, br, lc_Left + 600 - lc_DollarsRW, lc_LineGrid + 33 * lc_LineHeight2 + 8) 'Dollars-right to width
                       If GetSetting("Overpayment Option") = "Apply to Next Return" Then
                           PArgs.Graphics.DrawString("X", Font, br, lc_Left + 256, lc_LineGrid + 35 * lc_LineHeight2 + 10) 'next return
                       Else
                           PArgs.Graphics.DrawString("X", Font, br, lc_Left + 456, lc_LineGrid + 35 * lc_LineHeight2 + 10) 'Refund
                       End If

                   End If


                   'Monthly Dep. Liability
                   If GetSetting("Deposit Schedule") = "Semiweekly" Then
                       'Line 17
                       PArgs.Graphics.DrawString("X", Font, br, lc_Left + 745, lc_LineGrid + 37 * lc_LineHeight2 + 7)
                   Else
                       'Checkbox
                       PArgs.Graphics.DrawString("X", Font, br, lc_Left + 745, lc_LineGrid + 38 * lc_LineHeight2 + 8)

                       If mc_RpData(4) > 2500 Then
                           For i = 0 To 4
                               ls_Data = Format(mc_MonthlyFinal(i), "0.00")
                               li_Pos = ls_Data.IndexOf(".")
                               ls_Left = ls_Data.Substring(0, li_Pos)
                               lc_DollarsRW = PArgs.Graphics.MeasureString(ls_Left, Font).Width
                               ls_Right = ls_Data.Substring(li_Pos + 1)
                               PArgs.Graphics.DrawString(ls_Left, Font, br, lc_Left + 230 - lc_DollarsRW, lc_LineGrid + 42 * lc_LineHeight2 + (lc_LineHeight2 * i) + 8) 'Dollars-right to width
                               PArgs.Graphics.DrawString(ls_Right, Font, br, lc_Left + 230 + 7, lc_LineGrid + 42 * lc_LineHeight2 + (lc_LineHeight2 * i) + 8) 'Cents left
                           Next
                           For i = 5 To 9
                               ls_Data = Format(mc_MonthlyFinal(i), "0.00")
                               li_Pos = ls_Data.IndexOf(".")
                               ls_Left = ls_Data.Substring(0, li_Pos)
                               lc_DollarsRW = PArgs.Graphics.MeasureString(ls_Left, Font).Width
                               ls_Right = ls_Data.Substring(li_Pos + 1)
                               PArgs.Graphics.DrawString(ls_Left, Font, br, lc_Left + 480 - lc_DollarsRW, lc_LineGrid + 42 * lc_LineHeight2 + (lc_LineHeight2 * (i - 5)) + 8) 'Dollars-right to width
                               PArgs.Graphics.DrawString(ls_Right, Font, br, lc_Left + 480 + 7, lc_LineGrid + 42 * lc_LineHeight2 + (lc_LineHeight2 * (i - 5)) + 8) 'Cents left
                           Next
                           For i = 10 To 11
                               ls_Data = Format(mc_MonthlyFinal(i), "0.00")
                               li_Pos = ls_Data.IndexOf(".")
                               ls_Left = ls_Data.Substring(0, li_Pos)
                               lc_DollarsRW = PArgs.Graphics.MeasureString(ls_Left, Font).Width
                               ls_Right = ls_Data.Substring(li_Pos + 1)
                               PArgs.Graphics.DrawString(ls_Left, Font, br, lc_Left + 730 - lc_DollarsRW, lc_LineGrid + 42 * lc_LineHeight2 + (lc_LineHeight2 * (i - 10)) + 8) 'Dollars-right to width
                               PArgs.Graphics.DrawString(ls_Right, Font, br, lc_Left + 730 + 7, lc_LineGrid + 42 * lc_LineHeight2 + (lc_LineHeight2 * (i - 10)) + 8) 'Cents left
                           Next
                           ' The year total from mc_AnnualFinal takes row 4 of the third column,
                           ' below months 10 and 11, and includes the adjustment like the month
                           ' figures.
                           ls_Data = Format(mc_AnnualFinal, "0.00")
                           li_Pos = ls_Data.IndexOf(".")
                           ls_Left = ls_Data.Substring(0, li_Pos)
                           lc_DollarsRW = PArgs.Graphics.MeasureString(ls_Left, Font).Width
                           ls_Right = ls_Data.Substring(li_Pos + 1)
                           PArgs.Graphics.DrawString(ls_Left, Font, br, lc_Left + 730 - lc_DollarsRW, lc_LineGrid + 42 * lc_LineHeight2 + (lc_LineHeight2 * 4) + 8) 'Dollars-right to width
                           PArgs.Graphics.DrawString(ls_Right, Font, br, lc_Left + 730 + 7, lc_LineGrid + 42 * lc_LineHeight2 + (lc_LineHeight2 * 4) + 8) 'Cents left
                       End If

                   End If
                   'Designee Data
                   If GetSetting("Print Designee") = "Yes" Then
                       ' Print Designee decides which of the yes and no boxes is marked; the
                       ' designee details are printed only with yes.
                       PArgs.Graphics.DrawString("X", Font, br, lc_Left + 568, lc_LineGrid + 47 * lc_LineHeight2 + 10) 'yes
                       'name
                       ls_Data = GetSetting("Designee Name")
                       PArgs.Graphics.DrawString(ls_Data, Font, br, lc_Left + 165, lc_LineGrid + 51 * lc_LineHeight2 - 10) 'name
                       'tel no.
                       ls_Data = GetSetting("Designee Telephone")
                       ' The telephone is split into area code and number when a three-digit code
                       ' sat in brackets at the start. Example: "(555)123-4567" loses "(" to give
                       ' "555)123-4567", the ")" is at index 3, and removing it prints "555" and
                       ' "123-4567". Any other layout prints the whole text in the number space.
                       ls_Data = ls_Data.Replace("(", "")
                       li_Pos = ls_Data.IndexOf(")")
                       ls_Data = ls_Data.Replace(")", "")
                       If li_Pos = 3 Then
                           PArgs.Graphics.DrawString(ls_Data.Substring(0, li_Pos), Font, br, lc_Left + 423, lc_LineGrid + 51 * lc_LineHeight2 - 10) 'area code
                           PArgs.Graphics.DrawString(ls_Data.Substring(li_Pos), Font, br, lc_Left + 461, lc_LineGrid + 51 * lc_LineHeight2 - 10) 'number
                       Else
                           PArgs.Graphics.DrawString(ls_Data, Font, br, lc_Left + 461, lc_LineGrid + 51 * lc_LineHeight2 - 10) 'number
                       End If
                       'pin
                       ls_Data = GetSetting("Designee PIN")
                       ' The PIN goes through clsRpSupport.PrintOddSpacing at the PIN position
                       ' rather than a single DrawString.
                       clsRpSupport.PrintOddSpacing(PArgs, Font, br, ls_Data, lc_Left + 667, lc_LineGrid + 51 * lc_LineHeight2 - 13, 20) 'pin
                   Else
                       PArgs.Graphics.DrawString("X", Font, br, lc_Left + 731, lc_LineGrid + 47 * lc_LineHeight2 + 10) 'no
                   End If

                   'Signature
                   ls_Data = go_Company.GetSetting("Signatory", "Name", "")
                   ' Signer name and title come from the company's Signatory settings, 14 units
                   ' apart on the same signature row.
                   PArgs.Graphics.DrawString(ls_Data, Font, br, lc_Left + 480, lc_LineGrid + 55 * lc_LineHeight2 - 7) 'name
                   ls_Data = go_Company.GetSetting("Signatory", "Title", "")
                   PArgs.Graphics.DrawString(ls_Data, Font, br, lc_Left + 480, lc_LineGrid + 55 * lc_LineHeight2 + 7) 'title

               End If

               ' Page 1 ends the job unless a schedule or voucher follows. When only the voucher
               ' follows, the next call skips both schedule pages and goes straight to the voucher
               ' block.
               If (GetSetting("Deposit Schedule") = "Semiweekly" And mc_RpData(4) > 2500) Or GetSetting("Include Voucher") = "Yes" Then
                   PArgs.HasMorePages = True
               Else
                   PArgs.HasMorePages = False
               End If
           End If

           'Page 2
           If go_RpController.PageNumber = 1 Then

               ' Same semiweekly-and-over-2500 test as Generate_Final's page count and page 1's
               ' HasMorePages; when it fails, PageNumber is advanced so the next block runs in
               ' this same call.
               If GetSetting("Deposit Schedule") = "Semiweekly" And mc_RpData(4) > 2500 Then

                   If go_RpController.IsDisplayed Or go_RpController.FormOption = RpFormOption.FormAndData Or go_RpController.FormOption = RpFormOption.ShowData Then
                       RenbeTix.Forms.clsForm945.DrawForm945A_Page1(PArgs.Graphics, pt)
                   End If

                   'Company name, EIN
                   PArgs.Graphics.DrawString(go_Company.Name, Font, br, lc_Left + 45, lc_LineGrid + 8 * lc_LineHeight2 + 30) 'Name
                   ' The EIN is split around its third character. Example: "12-3456789" prints
                   ' "12" at x 840 and "3456789" at 870; text of three characters or fewer prints
                   ' whole at 840.
                   ls_Data = go_Company.GetSetting("Federal", "EIN", "")
                   If ls_Data.Length > 3 Then
                       PArgs.Graphics.DrawString(ls_Data.Substring(0, 2), Font, br, lc_Left + 840, lc_LineGrid + 8 * lc_LineHeight2 + 30) 'Left EIN
                       PArgs.Graphics.DrawString(ls_Data.Substring(3), Font, br, lc_Left + 870, lc_LineGrid + 8 * lc_LineHeight2 + 30) 'Right EIN
                   Else
                       PArgs.Graphics.DrawString(ls_Data, Font, br, lc_Left + 840, lc_LineGrid + 8 * lc_LineHeight2 + 30) 'EIN
                   End If


                   'Daily data
                   For li_Month = 0 To 5
                       ' Only days with a non-zero adjusted amount are printed. Each month has two
                       ' columns, days 1–16 and days 17–31, one row per day; three months sit
                       ' across each band, months 0–2 in the band at 200 and months 3–5 at 500.
                       ' Example: month 1, day 20 lands at x 467 on row 4 of the upper band.
                       For li_Day = 1 To 31
                           If mc_DailyFinal(li_Month, li_Day) <> 0 Then
                               Select Case li_Month
                                   Case 0
                                       If li_Day <= 16 Then
                                           lc_PixelsV = lc_Left + 120
                                           lc_Pos = lc_LineGrid + 200 + (lc_LineHeight2 * li_Day)
                                       Else
                                           lc_PixelsV = lc_Left + 227
                                           lc_Pos = lc_LineGrid + 200 + (lc_LineHeight2 * (li_Day - 16))
                                       End If
                                   Case 1
                                       If li_Day <= 16 Then
                                           lc_PixelsV = lc_Left + 348
                                           lc_Pos = lc_LineGrid + 200 + (lc_LineHeight2 * li_Day)
                                       Else
                                           lc_PixelsV = lc_Left + 467
                                           lc_Pos = lc_LineGrid + 200 + (lc_LineHeight2 * (li_Day - 16))
                                       End If
                                   Case 2
                                       If li_Day <= 16 Then
                                           lc_PixelsV = lc_Left + 596
                                           lc_Pos = lc_LineGrid + 200 + (lc_LineHeight2 * li_Day)
                                       Else
                                           lc_PixelsV = lc_Left + 727
                                           lc_Pos = lc_LineGrid + 200 + (lc_LineHeight2 * (li_Day - 16))
                                       End If
                                   Case 3
                                       If li_Day <= 16 Then
                                           lc_PixelsV = lc_Left + 120
                                           lc_Pos = lc_LineGrid + 500 + (lc_LineHeight2 * li_Day)
                                       Else
                                           lc_PixelsV = lc_Left + 227
                                           lc_Pos = lc_LineGrid + 500 + (lc_LineHeight2 * (li_Day - 16))
                                       End If
                                   Case 4
                                       If li_Day <= 16 Then
                                           lc_PixelsV = lc_Left + 348
                                           lc_Pos = lc_LineGrid + 500 + (lc_LineHeight2 * li_Day)
                                       Else
                                           lc_PixelsV = lc_Left + 467
                                           lc_Pos = lc_LineGrid + 500 + (lc_LineHeight2 * (li_Day - 16))
                                       End If
                                   Case 5
                                       If li_Day <= 16 Then
                                           lc_PixelsV = lc_Left + 596
                                           lc_Pos = lc_LineGrid + 500 + (lc_LineHeight2 * li_Day)
                                       Else
                                           lc_PixelsV = lc_Left + 727
                                           lc_Pos = lc_LineGrid + 500 + (lc_LineHeight2 * (li_Day - 16))
                                       End If
                               End Select
                               ls_Data = Format(mc_DailyFinal(li_Month, li_Day), "0.00")
                               li_Pos = ls_Data.IndexOf(".")
                               ls_Left = ls_Data.Substring(0, li_Pos)
                               lc_DollarsRW = PArgs.Graphics.MeasureString(ls_Left, Font).Width
                               ls_Right = ls_Data.Substring(li_Pos + 1)
                               ' Dollars end at the column's x position and cents start 10 units
                               ' right of it.
                               PArgs.Graphics.DrawString(ls_Left, Font, br, lc_PixelsV - lc_DollarsRW, lc_Pos) 'Dollars
                               PArgs.Graphics.DrawString(ls_Right, Font, br, lc_PixelsV + 10, lc_Pos) 'Cents
                           End If
                       Next
                       ' Month total on row 17 under the day columns, right-aligned and unsplit,
                       ' taken from the adjusted month array so it matches the days shown.
                       Select Case li_Month
                           Case 0
                               lc_PixelsV = lc_Left + 262
                               lc_Pos = lc_LineGrid + 200 + (lc_LineHeight2 * 17)
                           Case 1
                               lc_PixelsV = lc_Left + 498
                               lc_Pos = lc_LineGrid + 200 + (lc_LineHeight2 * 17)
                           Case 2
                               lc_PixelsV = lc_Left + 762
                               lc_Pos = lc_LineGrid + 200 + (lc_LineHeight2 * 17)
                           Case 3
                               lc_PixelsV = lc_Left + 262
                               lc_Pos = lc_LineGrid + 500 + (lc_LineHeight2 * 17)
                           Case 4
                               lc_PixelsV = lc_Left + 498
                               lc_Pos = lc_LineGrid + 500 + (lc_LineHeight2 * 17)
                           Case 5
                               lc_PixelsV = lc_Left + 762
                               lc_Pos = lc_LineGrid + 500 + (lc_LineHeight2 * 17)
                       End Select
                       ls_Data = Format(mc_MonthlyFinal(li_Month), "0.00")
                       lc_DollarsRW = PArgs.Graphics.MeasureString(ls_Data, Font).Width
                       PArgs.Graphics.DrawString(ls_Data, Font, br, lc_PixelsV - lc_DollarsRW, lc_Pos) 'Dollars
                   Next
               Else

                   go_RpController.PageNumber += 1
               End If
               ' More pages follow this block in every case: the schedule's second page, the
               ' voucher, or, when neither is wanted, the next block clears HasMorePages in this
               ' same call.
               PArgs.HasMorePages = True
           End If


           'Page 3
           If go_RpController.PageNumber = 2 Then

               ' Second schedule page for months 6–11 with bands at 100 and 400; only the EIN is
               ' repeated, not the company name.
               If GetSetting("Deposit Schedule") = "Semiweekly" And mc_RpData(4) > 2500 Then

                   If go_RpController.IsDisplayed Or go_RpController.FormOption = RpFormOption.FormAndData Or go_RpController.FormOption = RpFormOption.ShowData Then
                       RenbeTix.Forms.clsForm945.DrawForm945A_Page2(PArgs.Graphics, pt)
                   End If

                   'EIN
                   ls_Data = go_Company.GetSetting("Federal", "EIN", "")
                   ' Same EIN split as the first schedule page, three rows higher.
                   If ls_Data.Length > 3 Then
                       PArgs.Graphics.DrawString(ls_Data.Substring(0, 2), Font, br, lc_Left + 840, lc_LineGrid + 5 * lc_LineHeight2 + 30) 'Left EIN
                       PArgs.Graphics.DrawString(ls_Data.Substring(3), Font, br, lc_Left + 870, lc_LineGrid + 5 * lc_LineHeight2 + 30) 'Right EIN
                   Else
                       PArgs.Graphics.DrawString(ls_Data, Font, br, lc_Left + 840, lc_LineGrid + 5 * lc_LineHeight2 + 30) 'EIN
                   End If

                   'Daily dep liability
                   For li_Month = 6 To 11
                       For li_Day = 1 To 31
                           ' Same column and row rule as the first schedule page. Example: month
                           ' 9, day 5 lands at x 120 on row 5 of the lower band, and month 11, day
                           ' 31 at x 727 on row 15.
                           If mc_DailyFinal(li_Month, li_Day) <> 0 Then
                               Select Case li_Month
                                   Case 6
                                       If li_Day <= 16 Then
                                           lc_PixelsV = lc_Left + 120
                                           lc_Pos = lc_LineGrid + 100 + (lc_LineHeight2 * li_Day)
                                       Else
                                           lc_PixelsV = lc_Left + 227
                                           lc_Pos = lc_LineGrid + 100 + (lc_LineHeight2 * (li_Day - 16))
                                       End If
                                   Case 7
                                       If li_Day <= 16 Then
                                           lc_PixelsV = lc_Left + 348
                                           lc_Pos = lc_LineGrid + 100 + (lc_LineHeight2 * li_Day)
                                       Else
                                           lc_PixelsV = lc_Left + 467
                                           lc_Pos = lc_LineGrid + 100 + (lc_LineHeight2 * (li_Day - 16))
                                       End If
                                   Case 8
                                       If li_Day <= 16 Then
                                           lc_PixelsV = lc_Left + 596
                                           lc_Pos = lc_LineGrid + 100 + (lc_LineHeight2 * li_Day)
                                       Else
                                           lc_PixelsV = lc_Left + 727
                                           lc_Pos = lc_LineGrid + 100 + (lc_LineHeight2 * (li_Day - 16))
                                       End If
                                   Case 9
                                       If li_Day <= 16 Then
                                           lc_PixelsV = lc_Left + 120
                                           lc_Pos = lc_LineGrid + 400 + (lc_LineHeight2 * li_Day)
                                       Else
                                           lc_PixelsV = lc_Left + 227
                                           lc_Pos = lc_LineGrid + 400 + (lc_LineHeight2 * (li_Day - 16))
                                       End If
                                   Case 10
                                       If li_Day <= 16 Then
                                           lc_PixelsV = lc_Left + 348
                                           lc_Pos = lc_LineGrid + 400 + (lc_LineHeight2 * li_Day)
                                       Else
                                           lc_PixelsV = lc_Left + 467
                                           lc_Pos = lc_LineGrid + 400 + (lc_LineHeight2 * (li_Day - 16))
                                       End If
                                   Case 11
                                       If li_Day <= 16 Then
                                           lc_PixelsV = lc_Left + 596
                                           lc_Pos = lc_LineGrid + 400 + (lc_LineHeight2 * li_Day)
                                       Else
                                           lc_PixelsV = lc_Left + 727
                                           lc_Pos = lc_LineGrid + 400 + (lc_LineHeight2 * (li_Day - 16))
                                       End If
                               End Select
                               ls_Data = Format(mc_DailyFinal(li_Month, li_Day), "0.00")
                               li_Pos = ls_Data.IndexOf(".")
                               ls_Left = ls_Data.Substring(0, li_Pos)
                               lc_DollarsRW = PArgs.Graphics.MeasureString(ls_Left, Font).Width
                               ls_Right = ls_Data.Substring(li_Pos + 1)
                               PArgs.Graphics.DrawString(ls_Left, Font, br, lc_PixelsV - lc_DollarsRW, lc_Pos) 'Dollars
                               PArgs.Graphics.DrawString(ls_Right, Font, br, lc_PixelsV + 10, lc_Pos) 'Cents
                           End If
                       Next
                       Select Case li_Month
                           Case 6
                               lc_PixelsV = lc_Left + 262
                               lc_Pos = lc_LineGrid + 100 + (lc_LineHeight2 * 17)
                           Case 7
                               lc_PixelsV = lc_Left + 498
                               lc_Pos = lc_LineGrid + 100 + (lc_LineHeight2 * 17)
                           Case 8
                               lc_PixelsV = lc_Left + 762
                               lc_Pos = lc_LineGrid + 100 + (lc_LineHeight2 * 17)
                           Case 9
                               lc_PixelsV = lc_Left + 262
                               lc_Pos = lc_LineGrid + 400 + (lc_LineHeight2 * 17)
                           Case 10
                               lc_PixelsV = lc_Left + 498
                               lc_Pos = lc_LineGrid + 400 + (lc_LineHeight2 * 17)
                           Case 11
                               lc_PixelsV = lc_Left + 762
                               lc_Pos = lc_LineGrid + 400 + (lc_LineHeight2 * 17)
                       End Select
                       ls_Data = Format(mc_MonthlyFinal(li_Month), "0.00")
                       lc_DollarsRW = PArgs.Graphics.MeasureString(ls_Data, Font).Width
                       PArgs.Graphics.DrawString(ls_Data, Font, br, lc_PixelsV - lc_DollarsRW, lc_Pos) 'Dollars
                   Next
                   ' Year total on row 19 of the lower band, under the last month column, two rows
                   ' below that month's own total.
                   lc_PixelsV = lc_Left + 762
                   lc_Pos = lc_LineGrid + 400 + (lc_LineHeight2 * 19)
                   ls_Data = Format(mc_AnnualFinal, "0.00")
                   lc_DollarsRW = PArgs.Graphics.MeasureString(ls_Data, Font).Width
                   PArgs.Graphics.DrawString(ls_Data, Font, br, lc_PixelsV - lc_DollarsRW, lc_Pos) 'Dollars

               Else

                   go_RpController.PageNumber += 1
               End If
               ' Ends the job here unless the voucher follows.
               If GetSetting("Include Voucher") = "Yes" Then
                   PArgs.HasMorePages = True
               Else
                   PArgs.HasMorePages = False
               End If
           End If

           'Page 4
           If go_RpController.PageNumber = 3 Then

               ' When no voucher is wanted this block draws nothing but still clears HasMorePages,
               ' which happens when the earlier blocks skipped through to PageNumber 3.
               If GetSetting("Include Voucher") = "Yes" Then

                   If go_RpController.IsDisplayed Or go_RpController.FormOption = RpFormOption.FormAndData Or go_RpController.FormOption = RpFormOption.ShowData Then
                       RenbeTix.Forms.clsForm945.DrawForm945V(PArgs.Graphics, pt, go_Program.Year)
                   End If

                   If go_RpController.IsDisplayed Or Not go_RpController.FormOption = RpFormOption.ShowData Then
                       If GetSetting("Fill-in Voucher") = "Yes" Then
                           'EIN
                           ls_Data = go_Company.GetSetting("Federal", "EIN", "")
                           ' Voucher EIN split: first two characters at x 68, the rest from the
                           ' fourth character at 103; a short EIN prints whole at 103.
                           If ls_Data.Length > 3 Then
                               PArgs.Graphics.DrawString(ls_Data.Substring(0, 2), Font, br, lc_Left + 68, lc_LineGrid + 865) 'Left EIN
                               PArgs.Graphics.DrawString(ls_Data.Substring(3), Font, br, lc_Left + 68 + 35, lc_LineGrid + 865) 'Right EIN
                           Else
                               PArgs.Graphics.DrawString(ls_Data, Font, br, lc_Left + 68 + 35, lc_LineGrid + 865) 'EIN
                           End If
                           'Company name, Address
                           PArgs.Graphics.DrawString(go_Company.Name, Font, br, lc_Left + 280, lc_LineGrid + 903) 'Name
                           ' The same two address lines as page 1, placed two and four rows below
                           ' the name.
                           PArgs.Graphics.DrawString(go_Company.Address.Lines2(0), Font, br, lc_Left + 280, lc_LineGrid + 903 + lc_LineHeight2 * 2) 'address
                           PArgs.Graphics.DrawString(go_Company.Address.Lines2(1), Font, br, lc_Left + 280, lc_LineGrid + 903 + lc_LineHeight2 * 4) 'address



                           'Dollars
                           If GetSetting("Balance on Voucher") = "Yes" And mc_RpData(6) > 0 Then
                               ls_Data = Format(mc_RpData(6), "0.00")
                               li_Pos = ls_Data.IndexOf(".")
                               ls_Left = ls_Data.Substring(0, li_Pos)
                               lc_DollarsRW = PArgs.Graphics.MeasureString(ls_Left, Font).Width
                               ls_Right = ls_Data.Substring(li_Pos + 1)
                               ' Voucher amount split like the return lines, with dollars ending
                               ' at 707 and cents at 727. Example: 790 prints "790" and "00".
                               PArgs.Graphics.DrawString(ls_Left, Font, br, lc_Left + 707 - lc_DollarsRW, lc_LineGrid + 865) 'Dollars-right to width
                               PArgs.Graphics.DrawString(ls_Right, Font, br, lc_Left + 727, lc_LineGrid + 865) 'Cents left
                           End If

                       End If
                   End If
               End If
               ' The voucher is the last possible page.
               PArgs.HasMorePages = False
           End If

           'End of printing pages
           go_RpController.PageNumber += 1
           ' With PagePause while printing, each job stops after one page; PageNumber has already
           ' moved on, so the next call starts from the following page.
           If Not go_RpController.IsDisplayed Then
               If go_RpController.PagePause Then
                   PArgs.HasMorePages = False
               End If
           End If
           ' The brush is created on each call, so it is disposed at the end of every call that
           ' drew a page, as on the pause-cancel path.
           br.Dispose()

	End Sub

       ''' <summary>
       ''' Same page sequence, settings and page-skipping rules as PrintPage with a different page-1
       ''' layout: amount lines sit five rows lower, the month grid and designee block four rows
       ''' lower, the signature two rows lower and the No Future mark 83 units lower, and the legal
       ''' name comes from the "Identification" settings instead of "Federal". Pages 2–4 are drawn
       ''' at the same positions as in PrintPage.
       ''' </summary>
       Shared Sub PrintPageX(ByVal PArgs As PrintPageEventArgs)

           Dim li_Month As Integer
           Dim li_Day As Integer
           Dim lc_LineHeight As Single
           Dim lc_LineHeight2 As Single
           Dim lc_LineVoucher As Single
           Dim Font As Font
           Dim br As Brush
           Dim pt As Point
           Dim ls_Data As String
           Dim lc_Left As Single
           Dim li_Pos As Integer
           Dim ls_Left As String
           Dim ls_Right As String
           Dim lc_DollarsRW As Single
           Dim lc_Pos As Single
           Dim i As Integer
           Dim lc_LineGrid As Single
           Dim lc_PixelsV As Single


           ' Same row pitch as PrintPage; the lower page-1 rows below are multiples of it, e.g.
           ' row 26 is about 433 units down.
           lc_LineHeight = 33.33333
           lc_LineHeight2 = 16.6667
           lc_LineVoucher = 12.5

           'Verify permission
           If Not go_RpController.PermissionOK Then
               ' Same no-permission page as PrintPage, leaving PageNumber where it was.
               lc_LineGrid = clsRpSupport.Heading(PArgs, go_RpController, go_Company.Name, go_RpController.Title, go_RpController.DateString)
               Call clsRpSupport.NoPermission(PArgs, lc_LineGrid)
               Exit Sub
           End If


           'Set up for everything
           pt = New Point(go_RpController.PageLeft, go_RpController.PageTop)
           With pt
               lc_Left = .X
               lc_LineGrid = .Y - 25
           End With
           ' Alignment offsets again apply only to Print mode on paper.
           If Not go_RpController.IsDisplayed Then
               If go_RpController.FormOption = RpFormOption.Print Then
                   lc_Left = lc_Left + go_RpController.LeftRight
                   lc_LineGrid = lc_LineGrid + go_RpController.UpDown
               End If
           End If
           Font = go_RpController.BodyFont
           br = New SolidBrush(Color.Black)
           lc_PixelsV = PArgs.Graphics.MeasureString("X", Font).Height

           If Not go_RpController.IsDisplayed Then
               If go_RpController.FormOption = RpFormOption.Print Then
                   If go_RpController.PagePause Then
                       ' Same per-page confirmation; the page number shown is PageNumber + 1, so
                       ' the first page asks about page 1.
                       If MessageBox.Show("Are you ready to print page number " & go_RpController.PageNumber + 1 & "?", "Print Form 941", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then
                           go_RpController.PrintIsCanceled = True
                           PArgs.Cancel = True
                           br.Dispose()
                           Exit Sub
                       End If
                   End If
               End If
           End If

           'Page 1

           go_RpController(2) = 0
           ' Default that the page blocks overwrite once they know whether more pages follow.
           PArgs.HasMorePages = True

           If go_RpController.PageNumber = 0 Then


               'Draw the form
               If go_RpController.IsDisplayed Or go_RpController.FormOption = RpFormOption.FormAndData Or go_RpController.FormOption = RpFormOption.ShowData Then
                   ' Blank form on screen and with FormAndData or ShowData, as in PrintPage.
                   RenbeTix.Forms.clsForm945.DrawForm945(PArgs.Graphics, pt, go_Program.Year)

               End If

               ' Data is skipped only when printing with ShowData.
               If go_RpController.IsDisplayed Or Not go_RpController.FormOption = RpFormOption.ShowData Then

                   'Company Name, EIN, and year
                   If GetSetting("Print Company Name") = "Yes" Then
                       PArgs.Graphics.DrawString(go_Company.Name, Font, br, lc_Left + 163, lc_LineGrid + 142) 'company name
                       ls_Data = go_Program.Year
                       lc_DollarsRW = PArgs.Graphics.MeasureString(ls_Data, Font).Width
                       PArgs.Graphics.DrawString(ls_Data, Font, br, lc_Left + 588 - lc_DollarsRW, lc_LineGrid + 142) 'year
                       ' The legal name here is switched by the "Identification" section's flag
                       ' and text; with the default "0" no legal name line is drawn.
                       If go_Company.GetSetting("Identification", "Use Legal Name", "0") Then
                           ls_Data = go_Company.GetSetting("Identification", "Legal Name", "")
                           PArgs.Graphics.DrawString(ls_Data, Font, br, lc_Left + 163, lc_LineGrid + 142 + lc_LineHeight2 * 2) ' legal name
                       End If
                       ls_Data = go_Company.GetSetting("Federal", "EIN", "")
                       lc_DollarsRW = PArgs.Graphics.MeasureString(ls_Data, Font).Width
                       PArgs.Graphics.DrawString(ls_Data, Font, br, lc_Left + 588 - lc_DollarsRW, lc_LineGrid + 142 + lc_LineHeight2 * 2) ' EIN
                       For i = 0 To 1
                           PArgs.Graphics.DrawString(go_Company.Address.Lines2(i), Font, br, lc_Left + 163, lc_LineGrid + 142 + lc_LineHeight2 * 4 + (lc_PixelsV * i)) 'address
                       Next

                   End If


                   'State code
                   ls_Data = GetSetting("State Code")
                   ' Exactly two characters, one per box; any other length prints nothing.
                   If ls_Data.Length = 2 Then
                       PArgs.Graphics.DrawString(ls_Data.Substring(0, 1), Font, br, lc_Left + 120, lc_LineGrid + 164 + lc_LineHeight2 * 2) 'state code 1
                       PArgs.Graphics.DrawString(ls_Data.Substring(1, 1), Font, br, lc_Left + 120 + (15), lc_LineGrid + 164 + lc_LineHeight2 * 2) 'state code 2
                   End If

                   'Changed address
                   If GetSetting("Different Address") = "Yes" Then
                       PArgs.Graphics.DrawString("X", Font, br, lc_Left + 751, lc_LineGrid + 168) 'changes
                   End If

                   If GetSetting("No Future") = "Yes" Then
                       ' The No Future mark and Final Date sit 83 units lower than in PrintPage.
                       PArgs.Graphics.DrawString("X", Font, br, lc_Left + 425, lc_LineGrid + 396) 'Dieffernt Payee or No Wages Anymore
                       PArgs.Graphics.DrawString(GetSetting("Final Date"), Font, br, lc_Left + 670, lc_LineGrid + 390) 'Final
                   End If

                   'Field 1	Federal tax withheld from wages, tips, and other compensation
                   ls_Data = Format(mc_RpData(1), "0.00")
                   li_Pos = ls_Data.IndexOf(".")
                   ls_Left = ls_Data.Substring(0, li_Pos)
                   lc_DollarsRW = PArgs.Graphics.MeasureString(ls_Left, Font).Width
                   ls_Right = ls_Data.Substring(li_Pos + 1)
                   PArgs.Graphics.DrawString(ls_Left, Font, br, lc_Left + 730 - lc_DollarsRW, lc_LineGrid + 26 * lc_LineHeight2 + 3) 'Dollars-right to width
                   PArgs.Graphics.DrawString(ls_Right, Font, br, lc_Left + 740, lc_LineGrid + 26 * lc_LineHeight2 + 3) 'Cents left

                   'Field 2	Backup withholding
                   ls_Data = Format(mc_RpData(2), "0.00")
                   li_Pos = ls_Data.IndexOf(".")
                   ls_Left = ls_Data.Substring(0, li_Pos)
                   lc_DollarsRW = PArgs.Graphics.MeasureString(ls_Left, Font).Width
                   ls_Right = ls_Data.Substring(li_Pos + 1)
                   PArgs.Graphics.DrawString(ls_Left, Font, br, lc_Left + 730 - lc_DollarsRW, lc_LineGrid + 28 * lc_LineHeight2 + 3) 'Dollars-right to width
                   PArgs.Graphics.DrawString(ls_Right, Font, br, lc_Left + 740, lc_LineGrid + 28 * lc_LineHeight2 + 3) 'Cents left

                   'Field 3	Adjustment
                   ls_Data = Format(mc_RpData(3), "0.00")
                   li_Pos = ls_Data.IndexOf(".")
                   If mc_RpData(3) < 0 Then
                       ' Negative adjustment in parentheses. Example: −125.40 becomes "(125.40)",
                       ' split into "(125" and "40)".
                       ls_Data = "(" & Format(Math.Abs(mc_RpData(3)), "0.00") & ")"
                   End If
                   li_Pos = ls_Data.IndexOf(".")
                   ls_Left = ls_Data.Substring(0, li_Pos)
                   lc_DollarsRW = PArgs.Graphics.MeasureString(ls_Left, Font).Width
                   ls_Right = ls_Data.Substring(li_Pos + 1)
                   PArgs.Graphics.DrawString(ls_Left, Font, br, lc_Left + 730 - lc_DollarsRW, lc_LineGrid + 30 * lc_LineHeight2 + 3) 'Dollars-right to width
                   PArgs.Graphics.DrawString(ls_Right, Font, br, lc_Left + 740, lc_LineGrid + 30 * lc_LineHeight2 + 3) 'Cents left

                   'Field 4	Total Taxes
                   ls_Data = Format(mc_RpData(4), "0.00")
                   li_Pos = ls_Data.IndexOf(".")
                   ls_Left = ls_Data.Substring(0, li_Pos)
                   lc_DollarsRW = PArgs.Graphics.MeasureString(ls_Left, Font).Width
                   ls_Right = ls_Data.Substring(li_Pos + 1)
                   PArgs.Graphics.DrawString(ls_Left, Font, br, lc_Left + 730 - lc_DollarsRW, lc_LineGrid + 32 * lc_LineHeight2 + 3) 'Dollars-right to width
                   PArgs.Graphics.DrawString(ls_Right, Font, br, lc_Left + 740, lc_LineGrid + 32 * lc_LineHeight2 + 3) 'Cents left

                   'Field 5	Credit from Form 8073
                   ls_Data = Format(mc_RpData(5), "0.00")
                   li_Pos = ls_Data.IndexOf(".")
                   ls_Left = ls_Data.Substring(0, li_Pos)
                   lc_DollarsRW = PArgs.Graphics.MeasureString(ls_Left, Font).Width
                   ls_Right = ls_Data.Substring(li_Pos + 1)
                   PArgs.Graphics.DrawString(ls_Left, Font, br, lc_Left + 730 - lc_DollarsRW, lc_LineGrid + 34 * lc_LineHeight2 + 3) 'Dollars-right to width
                   PArgs.Graphics.DrawString(ls_Right, Font, br, lc_Left + 740, lc_LineGrid + 34 * lc_LineHeight2 + 3) 'Cents left

                   'Field 6	Balance due
                   ls_Data = Format(mc_RpData(6), "0.00")
                   li_Pos = ls_Data.IndexOf(".")
                   ls_Left = ls_Data.Substring(0, li_Pos)
                   lc_DollarsRW = PArgs.Graphics.MeasureString(ls_Left, Font).Width
                   ls_Right = ls_Data.Substring(li_Pos + 1)
                   ' Balance due on row 36; zero when an overpayment exists.
                   PArgs.Graphics.DrawString(ls_Left, Font, br, lc_Left + 730 - lc_DollarsRW, lc_LineGrid + 36 * lc_LineHeight2 + 3) 'Dollars-right to width
                   PArgs.Graphics.DrawString(ls_Right, Font, br, lc_Left + 740, lc_LineGrid + 36 * lc_LineHeight2 + 3) 'Cents left

                   'Field 7	Overpayment
                   If mc_RpData(7) > 0 Then

                       ls_Data = Format(mc_RpData(7), "0.00")
                       lc_DollarsRW = PArgs.Graphics.MeasureString(ls_Data, Font).Width
                       ' Overpayment on row 38 right-aligned at x 600, with the disposition box
                       ' two rows lower on row 40.
                       PArgs.Graphics.DrawString(ls_Data, Font, br, lc_Left + 600 - lc_DollarsRW, lc_LineGrid + 38 * lc_LineHeight2 + 8) 'Dollars-right to width
                       If GetSetting("Overpayment Option") = "Apply to Next Return" Then
                           PArgs.Graphics.DrawString("X", Font, br, lc_Left + 256, lc_LineGrid + 40 * lc_LineHeight2 + 10) 'next return
                       Else
                           PArgs.Graphics.DrawString("X", Font, br, lc_Left + 456, lc_LineGrid + 40 * lc_LineHeight2 + 10) 'Refund
                       End If

                   End If


                   'Monthly Dep. Liability
                   If GetSetting("Deposit Schedule") = "Semiweekly" Then
                       'Line 17
                       PArgs.Graphics.DrawString("X", Font, br, lc_Left + 745, lc_LineGrid + 42 * lc_LineHeight2 + 7)
                   Else
                       'Checkbox
                       PArgs.Graphics.DrawString("X", Font, br, lc_Left + 745, lc_LineGrid + 43 * lc_LineHeight2 + 8)

                       If mc_RpData(4) > 2500 Then
                           For i = 0 To 4
                               ls_Data = Format(mc_MonthlyFinal(i), "0.00")
                               li_Pos = ls_Data.IndexOf(".")
                               ls_Left = ls_Data.Substring(0, li_Pos)
                               lc_DollarsRW = PArgs.Graphics.MeasureString(ls_Left, Font).Width
                               ls_Right = ls_Data.Substring(li_Pos + 1)
                               PArgs.Graphics.DrawString(ls_Left, Font, br, lc_Left + 230 - lc_DollarsRW, lc_LineGrid + 46 * lc_LineHeight2 + (lc_LineHeight2 * i) + 8) 'Dollars-right to width
                               PArgs.Graphics.DrawString(ls_Right, Font, br, lc_Left + 230 + 7, lc_LineGrid + 46 * lc_LineHeight2 + (lc_LineHeight2 * i) + 8) 'Cents left
                           Next
                           For i = 5 To 9
                               ls_Data = Format(mc_MonthlyFinal(i), "0.00")
                               li_Pos = ls_Data.IndexOf(".")
                               ls_Left = ls_Data.Substring(0, li_Pos)
                               lc_DollarsRW = PArgs.Graphics.MeasureString(ls_Left, Font).Width
                               ls_Right = ls_Data.Substring(li_Pos + 1)
                               PArgs.Graphics.DrawString(ls_Left, Font, br, lc_Left + 480 - lc_DollarsRW, lc_LineGrid + 46 * lc_LineHeight2 + (lc_LineHeight2 * (i - 5)) + 8) 'Dollars-right to width
                               PArgs.Graphics.DrawString(ls_Right, Font, br, lc_Left + 480 + 7, lc_LineGrid + 46 * lc_LineHeight2 + (lc_LineHeight2 * (i - 5)) + 8) 'Cents left
                           Next
                           For i = 10 To 11
                               ls_Data = Format(mc_MonthlyFinal(i), "0.00")
                               li_Pos = ls_Data.IndexOf(".")
                               ls_Left = ls_Data.Substring(0, li_Pos)
                               lc_DollarsRW = PArgs.Graphics.MeasureString(ls_Left, Font).Width
                               ls_Right = ls_Data.Substring(li_Pos + 1)
                               PArgs.Graphics.DrawString(ls_Left, Font, br, lc_Left + 730 - lc_DollarsRW, lc_LineGrid + 46 * lc_LineHeight2 + (lc_LineHeight2 * (i - 10)) + 8) 'Dollars-right to width
                               PArgs.Graphics.DrawString(ls_Right, Font, br, lc_Left + 730 + 7, lc_LineGrid + 46 * lc_LineHeight2 + (lc_LineHeight2 * (i - 10)) + 8) 'Cents left
                           Next
                           ' Year total on row 4 of the third column, under months 10 and 11.
                           ls_Data = Format(mc_AnnualFinal, "0.00")
                           li_Pos = ls_Data.IndexOf(".")
                           ls_Left = ls_Data.Substring(0, li_Pos)
                           lc_DollarsRW = PArgs.Graphics.MeasureString(ls_Left, Font).Width
                           ls_Right = ls_Data.Substring(li_Pos + 1)
                           PArgs.Graphics.DrawString(ls_Left, Font, br, lc_Left + 730 - lc_DollarsRW, lc_LineGrid + 46 * lc_LineHeight2 + (lc_LineHeight2 * 4) + 8) 'Dollars-right to width
                           PArgs.Graphics.DrawString(ls_Right, Font, br, lc_Left + 730 + 7, lc_LineGrid + 46 * lc_LineHeight2 + (lc_LineHeight2 * 4) + 8) 'Cents left
                       End If

                   End If
                   'Designee Data
                   If GetSetting("Print Designee") = "Yes" Then
                       ' Designee yes box on row 51, details on row 55.
                       PArgs.Graphics.DrawString("X", Font, br, lc_Left + 568, lc_LineGrid + 51 * lc_LineHeight2 + 10) 'yes
                       'name
                       ls_Data = GetSetting("Designee Name")
                       PArgs.Graphics.DrawString(ls_Data, Font, br, lc_Left + 165, lc_LineGrid + 55 * lc_LineHeight2 - 10) 'name
                       'tel no.
                       ls_Data = GetSetting("Designee Telephone")
                       ls_Data = ls_Data.Replace("(", "")
                       li_Pos = ls_Data.IndexOf(")")
                       ls_Data = ls_Data.Replace(")", "")
                       ' Same bracket rule for the telephone: only a closing bracket at index 3,
                       ' once the opening one is gone, splits off the area code.
                       If li_Pos = 3 Then
                           PArgs.Graphics.DrawString(ls_Data.Substring(0, li_Pos), Font, br, lc_Left + 423, lc_LineGrid + 55 * lc_LineHeight2 - 10) 'area code
                           PArgs.Graphics.DrawString(ls_Data.Substring(li_Pos), Font, br, lc_Left + 461, lc_LineGrid + 55 * lc_LineHeight2 - 10) 'number
                       Else
                           PArgs.Graphics.DrawString(ls_Data, Font, br, lc_Left + 461, lc_LineGrid + 55 * lc_LineHeight2 - 10) 'number
                       End If
                       'pin
                       ls_Data = GetSetting("Designee PIN")
                       ' PIN on the designee row, drawn through clsRpSupport.PrintOddSpacing.
                       clsRpSupport.PrintOddSpacing(PArgs, Font, br, ls_Data, lc_Left + 667, lc_LineGrid + 55 * lc_LineHeight2 - 13, 20) 'pin
                   Else
                       PArgs.Graphics.DrawString("X", Font, br, lc_Left + 731, lc_LineGrid + 51 * lc_LineHeight2 + 10) 'no
                   End If

                   'Signature
                   ls_Data = go_Company.GetSetting("Signatory", "Name", "")
                   ' Signer name and title on row 57, 14 units apart.
                   PArgs.Graphics.DrawString(ls_Data, Font, br, lc_Left + 480, lc_LineGrid + 57 * lc_LineHeight2 - 7) 'name
                   ls_Data = go_Company.GetSetting("Signatory", "Title", "")
                   PArgs.Graphics.DrawString(ls_Data, Font, br, lc_Left + 480, lc_LineGrid + 57 * lc_LineHeight2 + 7) 'title

               End If

               ' Page 1 ends the job unless a schedule or voucher follows, with the same test as
               ' Generate_Final's page count.
               If (GetSetting("Deposit Schedule") = "Semiweekly" And mc_RpData(4) > 2500) Or GetSetting("Include Voucher") = "Yes" Then
                   PArgs.HasMorePages = True
               Else
                   PArgs.HasMorePages = False
               End If
           End If

           'Page 2
           If go_RpController.PageNumber = 1 Then

               ' Fails for monthly depositors or a total of 2500 or less, and PageNumber then
               ' advances so the next block runs now.
               If GetSetting("Deposit Schedule") = "Semiweekly" And mc_RpData(4) > 2500 Then

                   If go_RpController.IsDisplayed Or go_RpController.FormOption = RpFormOption.FormAndData Or go_RpController.FormOption = RpFormOption.ShowData Then
                       RenbeTix.Forms.clsForm945.DrawForm945A_Page1(PArgs.Graphics, pt)
                   End If

                   'Company name, EIN
                   PArgs.Graphics.DrawString(go_Company.Name, Font, br, lc_Left + 45, lc_LineGrid + 8 * lc_LineHeight2 + 30) 'Name
                   ls_Data = go_Company.GetSetting("Federal", "EIN", "")
                   ' EIN split around the third character, or printed whole when three characters
                   ' or fewer.
                   If ls_Data.Length > 3 Then
                       PArgs.Graphics.DrawString(ls_Data.Substring(0, 2), Font, br, lc_Left + 840, lc_LineGrid + 8 * lc_LineHeight2 + 30) 'Left EIN
                       PArgs.Graphics.DrawString(ls_Data.Substring(3), Font, br, lc_Left + 870, lc_LineGrid + 8 * lc_LineHeight2 + 30) 'Right EIN
                   Else
                       PArgs.Graphics.DrawString(ls_Data, Font, br, lc_Left + 840, lc_LineGrid + 8 * lc_LineHeight2 + 30) 'EIN
                   End If


                   'Daily data
                   For li_Month = 0 To 5
                       For li_Day = 1 To 31
                           ' Non-zero days only, each month in a days 1–16 and a days 17–31
                           ' column. Example: month 3, day 16 lands at x 120 on row 16 of the band
                           ' at 500.
                           If mc_DailyFinal(li_Month, li_Day) <> 0 Then
                               Select Case li_Month
                                   Case 0
                                       If li_Day <= 16 Then
                                           lc_PixelsV = lc_Left + 120
                                           lc_Pos = lc_LineGrid + 200 + (lc_LineHeight2 * li_Day)
                                       Else
                                           lc_PixelsV = lc_Left + 227
                                           lc_Pos = lc_LineGrid + 200 + (lc_LineHeight2 * (li_Day - 16))
                                       End If
                                   Case 1
                                       If li_Day <= 16 Then
                                           lc_PixelsV = lc_Left + 348
                                           lc_Pos = lc_LineGrid + 200 + (lc_LineHeight2 * li_Day)
                                       Else
                                           lc_PixelsV = lc_Left + 467
                                           lc_Pos = lc_LineGrid + 200 + (lc_LineHeight2 * (li_Day - 16))
                                       End If
                                   Case 2
                                       If li_Day <= 16 Then
                                           lc_PixelsV = lc_Left + 596
                                           lc_Pos = lc_LineGrid + 200 + (lc_LineHeight2 * li_Day)
                                       Else
                                           lc_PixelsV = lc_Left + 727
                                           lc_Pos = lc_LineGrid + 200 + (lc_LineHeight2 * (li_Day - 16))
                                       End If
                                   Case 3
                                       If li_Day <= 16 Then
                                           lc_PixelsV = lc_Left + 120
                                           lc_Pos = lc_LineGrid + 500 + (lc_LineHeight2 * li_Day)
                                       Else
                                           lc_PixelsV = lc_Left + 227
                                           lc_Pos = lc_LineGrid + 500 + (lc_LineHeight2 * (li_Day - 16))
                                       End If
                                   Case 4
                                       If li_Day <= 16 Then
                                           lc_PixelsV = lc_Left + 348
                                           lc_Pos = lc_LineGrid + 500 + (lc_LineHeight2 * li_Day)
                                       Else
                                           lc_PixelsV = lc_Left + 467
                                           lc_Pos = lc_LineGrid + 500 + (lc_LineHeight2 * (li_Day - 16))
                                       End If
                                   Case 5
                                       If li_Day <= 16 Then
                                           lc_PixelsV = lc_Left + 596
                                           lc_Pos = lc_LineGrid + 500 + (lc_LineHeight2 * li_Day)
                                       Else
                                           lc_PixelsV = lc_Left + 727
                                           lc_Pos = lc_LineGrid + 500 + (lc_LineHeight2 * (li_Day - 16))
                                       End If
                               End Select
                               ls_Data = Format(mc_DailyFinal(li_Month, li_Day), "0.00")
                               li_Pos = ls_Data.IndexOf(".")
                               ls_Left = ls_Data.Substring(0, li_Pos)
                               lc_DollarsRW = PArgs.Graphics.MeasureString(ls_Left, Font).Width
                               ls_Right = ls_Data.Substring(li_Pos + 1)
                               PArgs.Graphics.DrawString(ls_Left, Font, br, lc_PixelsV - lc_DollarsRW, lc_Pos) 'Dollars
                               PArgs.Graphics.DrawString(ls_Right, Font, br, lc_PixelsV + 10, lc_Pos) 'Cents
                           End If
                       Next
                       ' Month totals on row 17 of each band, right-aligned at 262, 498 or 762 by
                       ' column.
                       Select Case li_Month
                           Case 0
                               lc_PixelsV = lc_Left + 262
                               lc_Pos = lc_LineGrid + 200 + (lc_LineHeight2 * 17)
                           Case 1
                               lc_PixelsV = lc_Left + 498
                               lc_Pos = lc_LineGrid + 200 + (lc_LineHeight2 * 17)
                           Case 2
                               lc_PixelsV = lc_Left + 762
                               lc_Pos = lc_LineGrid + 200 + (lc_LineHeight2 * 17)
                           Case 3
                               lc_PixelsV = lc_Left + 262
                               lc_Pos = lc_LineGrid + 500 + (lc_LineHeight2 * 17)
                           Case 4
                               lc_PixelsV = lc_Left + 498
                               lc_Pos = lc_LineGrid + 500 + (lc_LineHeight2 * 17)
                           Case 5
                               lc_PixelsV = lc_Left + 762
                               lc_Pos = lc_LineGrid + 500 + (lc_LineHeight2 * 17)
                       End Select
                       ls_Data = Format(mc_MonthlyFinal(li_Month), "0.00")
                       lc_DollarsRW = PArgs.Graphics.MeasureString(ls_Data, Font).Width
                       PArgs.Graphics.DrawString(ls_Data, Font, br, lc_PixelsV - lc_DollarsRW, lc_Pos) 'Dollars
                   Next
               Else

                   go_RpController.PageNumber += 1
               End If
               ' Further pages always follow, or the next block clears HasMorePages in this call.
               PArgs.HasMorePages = True
           End If


           'Page 3
           If go_RpController.PageNumber = 2 Then

               ' Second schedule page for months 6–11, drawn only under the same
               ' semiweekly-and-over-2500 test.
               If GetSetting("Deposit Schedule") = "Semiweekly" And mc_RpData(4) > 2500 Then

                   If go_RpController.IsDisplayed Or go_RpController.FormOption = RpFormOption.FormAndData Or go_RpController.FormOption = RpFormOption.ShowData Then
                       RenbeTix.Forms.clsForm945.DrawForm945A_Page2(PArgs.Graphics, pt)
                   End If

                   'EIN
                   ls_Data = go_Company.GetSetting("Federal", "EIN", "")
                   If ls_Data.Length > 3 Then
                       PArgs.Graphics.DrawString(ls_Data.Substring(0, 2), Font, br, lc_Left + 840, lc_LineGrid + 5 * lc_LineHeight2 + 30) 'Left EIN
                       PArgs.Graphics.DrawString(ls_Data.Substring(3), Font, br, lc_Left + 870, lc_LineGrid + 5 * lc_LineHeight2 + 30) 'Right EIN
                   Else
                       PArgs.Graphics.DrawString(ls_Data, Font, br, lc_Left + 840, lc_LineGrid + 5 * lc_LineHeight2 + 30) 'EIN
                   End If

                   'Daily dep liability
                   For li_Month = 6 To 11
                       For li_Day = 1 To 31
                           ' Same column rule, bands at 100 and 400. Example: month 6, day 17
                           ' lands at x 227 on row 1 of the upper band.
                           If mc_DailyFinal(li_Month, li_Day) <> 0 Then
                               Select Case li_Month
                                   Case 6
                                       If li_Day <= 16 Then
                                           lc_PixelsV = lc_Left + 120
                                           lc_Pos = lc_LineGrid + 100 + (lc_LineHeight2 * li_Day)
                                       Else
                                           lc_PixelsV = lc_Left + 227
                                           lc_Pos = lc_LineGrid + 100 + (lc_LineHeight2 * (li_Day - 16))
                                       End If
                                   Case 7
                                       If li_Day <= 16 Then
                                           lc_PixelsV = lc_Left + 348
                                           lc_Pos = lc_LineGrid + 100 + (lc_LineHeight2 * li_Day)
                                       Else
                                           lc_PixelsV = lc_Left + 467
                                           lc_Pos = lc_LineGrid + 100 + (lc_LineHeight2 * (li_Day - 16))
                                       End If
                                   Case 8
                                       If li_Day <= 16 Then
                                           lc_PixelsV = lc_Left + 596
                                           lc_Pos = lc_LineGrid + 100 + (lc_LineHeight2 * li_Day)
                                       Else
                                           lc_PixelsV = lc_Left + 727
                                           lc_Pos = lc_LineGrid + 100 + (lc_LineHeight2 * (li_Day - 16))
                                       End If
                                   Case 9
                                       If li_Day <= 16 Then
                                           lc_PixelsV = lc_Left + 120
                                           lc_Pos = lc_LineGrid + 400 + (lc_LineHeight2 * li_Day)
                                       Else
                                           lc_PixelsV = lc_Left + 227
                                           lc_Pos = lc_LineGrid + 400 + (lc_LineHeight2 * (li_Day - 16))
                                       End If
                                   Case 10
                                       If li_Day <= 16 Then
                                           lc_PixelsV = lc_Left + 348
                                           lc_Pos = lc_LineGrid + 400 + (lc_LineHeight2 * li_Day)
                                       Else
                                           lc_PixelsV = lc_Left + 467
                                           lc_Pos = lc_LineGrid + 400 + (lc_LineHeight2 * (li_Day - 16))
                                       End If
                                   Case 11
                                       If li_Day <= 16 Then
                                           lc_PixelsV = lc_Left + 596
                                           lc_Pos = lc_LineGrid + 400 + (lc_LineHeight2 * li_Day)
                                       Else
                                           lc_PixelsV = lc_Left + 727
                                           lc_Pos = lc_LineGrid + 400 + (lc_LineHeight2 * (li_Day - 16))
                                       End If
                               End Select
                               ls_Data = Format(mc_DailyFinal(li_Month, li_Day), "0.00")
                               li_Pos = ls_Data.IndexOf(".")
                               ls_Left = ls_Data.Substring(0, li_Pos)
                               lc_DollarsRW = PArgs.Graphics.MeasureString(ls_Left, Font).Width
                               ls_Right = ls_Data.Substring(li_Pos + 1)
                               PArgs.Graphics.DrawString(ls_Left, Font, br, lc_PixelsV - lc_DollarsRW, lc_Pos) 'Dollars
                               PArgs.Graphics.DrawString(ls_Right, Font, br, lc_PixelsV + 10, lc_Pos) 'Cents
                           End If
                       Next
                       Select Case li_Month
                           Case 6
                               lc_PixelsV = lc_Left + 262
                               lc_Pos = lc_LineGrid + 100 + (lc_LineHeight2 * 17)
                           Case 7
                               lc_PixelsV = lc_Left + 498
                               lc_Pos = lc_LineGrid + 100 + (lc_LineHeight2 * 17)
                           Case 8
                               lc_PixelsV = lc_Left + 762
                               lc_Pos = lc_LineGrid + 100 + (lc_LineHeight2 * 17)
                           Case 9
                               lc_PixelsV = lc_Left + 262
                               lc_Pos = lc_LineGrid + 400 + (lc_LineHeight2 * 17)
                           Case 10
                               lc_PixelsV = lc_Left + 498
                               lc_Pos = lc_LineGrid + 400 + (lc_LineHeight2 * 17)
                           Case 11
                               lc_PixelsV = lc_Left + 762
                               lc_Pos = lc_LineGrid + 400 + (lc_LineHeight2 * 17)
                       End Select
                       ls_Data = Format(mc_MonthlyFinal(li_Month), "0.00")
                       lc_DollarsRW = PArgs.Graphics.MeasureString(ls_Data, Font).Width
                       PArgs.Graphics.DrawString(ls_Data, Font, br, lc_PixelsV - lc_DollarsRW, lc_Pos) 'Dollars
                   Next
                   ' Adjusted year total on row 19 of the lower band at the last column's right
                   ' edge.
                   lc_PixelsV = lc_Left + 762
                   lc_Pos = lc_LineGrid + 400 + (lc_LineHeight2 * 19)
                   ls_Data = Format(mc_AnnualFinal, "0.00")
                   lc_DollarsRW = PArgs.Graphics.MeasureString(ls_Data, Font).Width
                   PArgs.Graphics.DrawString(ls_Data, Font, br, lc_PixelsV - lc_DollarsRW, lc_Pos) 'Dollars

               Else

                   go_RpController.PageNumber += 1
               End If
               ' Continues to the voucher only when it is included.
               If GetSetting("Include Voucher") = "Yes" Then
                   PArgs.HasMorePages = True
               Else
                   PArgs.HasMorePages = False
               End If
           End If

           'Page 4
           If go_RpController.PageNumber = 3 Then

               ' With no voucher nothing is drawn, but HasMorePages is still cleared below.
               If GetSetting("Include Voucher") = "Yes" Then

                   If go_RpController.IsDisplayed Or go_RpController.FormOption = RpFormOption.FormAndData Or go_RpController.FormOption = RpFormOption.ShowData Then
                       RenbeTix.Forms.clsForm945.DrawForm945V(PArgs.Graphics, pt, go_Program.Year)
                   End If

                   If go_RpController.IsDisplayed Or Not go_RpController.FormOption = RpFormOption.ShowData Then
                       If GetSetting("Fill-in Voucher") = "Yes" Then
                           'EIN
                           ls_Data = go_Company.GetSetting("Federal", "EIN", "")
                           If ls_Data.Length > 3 Then
                               PArgs.Graphics.DrawString(ls_Data.Substring(0, 2), Font, br, lc_Left + 68, lc_LineGrid + 865) 'Left EIN
                               PArgs.Graphics.DrawString(ls_Data.Substring(3), Font, br, lc_Left + 68 + 35, lc_LineGrid + 865) 'Right EIN
                           Else
                               PArgs.Graphics.DrawString(ls_Data, Font, br, lc_Left + 68 + 35, lc_LineGrid + 865) 'EIN
                           End If
                           'Company name, Address
                           PArgs.Graphics.DrawString(go_Company.Name, Font, br, lc_Left + 280, lc_LineGrid + 903) 'Name
                           PArgs.Graphics.DrawString(go_Company.Address.Lines2(0), Font, br, lc_Left + 280, lc_LineGrid + 903 + lc_LineHeight2 * 2) 'address
                           PArgs.Graphics.DrawString(go_Company.Address.Lines2(1), Font, br, lc_Left + 280, lc_LineGrid + 903 + lc_LineHeight2 * 4) 'address



                           'Dollars
                           If GetSetting("Balance on Voucher") = "Yes" And mc_RpData(6) > 0 Then
                               ls_Data = Format(mc_RpData(6), "0.00")
                               li_Pos = ls_Data.IndexOf(".")
                               ls_Left = ls_Data.Substring(0, li_Pos)
                               lc_DollarsRW = PArgs.Graphics.MeasureString(ls_Left, Font).Width
                               ls_Right = ls_Data.Substring(li_Pos + 1)
                               ' Dollars end at 707, cents start at 727. Example: 49.05 prints
                               ' "49" and "05".
                               PArgs.Graphics.DrawString(ls_Left, Font, br, lc_Left + 707 - lc_DollarsRW, lc_LineGrid + 865) 'Dollars-right to width
                               PArgs.Graphics.DrawString(ls_Right, Font, br, lc_Left + 727, lc_LineGrid + 865) 'Cents left
                           End If

                       End If
                   End If
               End If
               ' The voucher is always the final page.
               PArgs.HasMorePages = False
           End If

           'End of printing pages
           go_RpController.PageNumber += 1
           ' Under PagePause each printed job ends after one page, with PageNumber already
           ' advanced for the next call.
           If Not go_RpController.IsDisplayed Then
               If go_RpController.PagePause Then
                   PArgs.HasMorePages = False
               End If
           End If
           ' Brush disposed at the end of each drawing call.
           br.Dispose()

       End Sub

End Class
