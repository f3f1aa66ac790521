' Builds and prints quarterly state unemployment reports for Hawaii, Kentucky, Massachusetts and
' Michigan, all sharing the class-level state mo_RpTaxAL (numbered tax lines), mo_RpWageAL
' (per-employee wage rows), mu_RpEmCount (three monthly head counts), mu_RpData (rate, wage base,
' due date, page total) and the go_RpController paging and layout settings. The Generate routines
' here fill those lists, and the GenerateFinal routines overwrite fixed line positions with saved
' quarter settings and reset PageNumber and PrintIndex. Each PrintWork or PrintForm call then
' draws one page. Calls resume from go_RpController.PrintIndex, so a long wage list carries over
' across page events. The expected order is Generate, then GenerateFinal, then the repeated print
' calls.
Imports System.Data.OleDb
Imports RenbeTix.Form
Imports RenbeTix.Support

Partial Public Class clsRpTX_State_XX


#Region " Variables "

#End Region

#Region " HI - UCB6 "

''' <summary>
''' Loads saved quarter data for the Hawaii report and rewinds paging so printing starts at the
''' first wage row.
''' </summary>
Private Shared Sub HI_UCB6_GenerateFinal()
  Dim ls_Segment As String
  Dim ls_Key As String

  'EMPLOYMENT DATA

  ls_Segment = "TX_" & go_RpController.State & "_StateUI"
  ' For a DateEnd in the third quarter the key prefix is "Qtr 3 ", so the settings read are named
  ' like "Qtr 3 Month 1 Employee Count".
  ls_Key = "Qtr " & cGen.Quarter(go_RpController.DateEnd) & " "
  ' The counts are year-scoped settings under "Report:TX_<state>_StateUI" and default to "0". CInt
  ' throws if saved text is not numeric.
  mu_RpEmCount.Month1 = CInt(go_Company.GetSettingYear("Report:" & ls_Segment, ls_Key & "Month 1 Employee Count", "0"))
  mu_RpEmCount.Month2 = CInt(go_Company.GetSettingYear("Report:" & ls_Segment, ls_Key & "Month 2 Employee Count", "0"))
  mu_RpEmCount.Month3 = CInt(go_Company.GetSettingYear("Report:" & ls_Segment, ls_Key & "Month 3 Employee Count", "0"))

  Dim lo_Line As New RpTaxType()

  ' Requires mo_RpTaxAL to hold at least nine lines. Position 8 gets saved penalty plus interest,
  ' both read from the section named by the controller Tag, not the segment above. For example, a
  ' penalty of 25 and interest of 3.40 give 28.40. The write-back keeps the change even if
  ' RpTaxType is a value type.
  lo_Line = CType(mo_RpTaxAL(8), RpTaxType)
  lo_Line.Amount = CDec(go_Company.GetSettingYear("Report:" & go_RpController.Tag, ls_Key & "Penalty", "0"))
  lo_Line.Amount = lo_Line.Amount + CDec(go_Company.GetSettingYear("Report:" & go_RpController.Tag, ls_Key & "Interest", "0"))
  mo_RpTaxAL(8) = lo_Line

  ' Zeroing PageNumber and PrintIndex lets the print routine start fresh on page 1 with the first
  ' wage row.
  go_RpController.TotalPages = mu_RpData.TotalPages
  go_RpController.PageNumber = 0
  go_RpController.PrintIndex = 0

End Sub

''' <summary>
''' Draws one page of the Hawaii listing. Page 1 also carries the tax lines and monthly head counts.
''' Wage rows continue from the shared PrintIndex until the page fills.
''' </summary>
Private Shared Sub HI_UCB6_PrintWork(ByVal PArgs As Printing.PrintPageEventArgs, ByVal ar_Y As Single)
  Dim lf_Head As Font = go_RpController.HeadingFont
  Dim lf_Body As Font = go_RpController.BodyFont
  Dim lo_Brush As Brush = New SolidBrush(Color.Black)

  Dim li_HeadHeight As Integer = CInt(lf_Head.GetHeight(PArgs.Graphics))
  Dim li_BodyHeight As Integer = CInt(lf_Body.GetHeight(PArgs.Graphics))

  Dim lf_Multiplier As Single

  Dim lr_X(15) As Single

  ' Column offsets shrink with narrow pages but never grow. For example, a PageWidth of 600 gives
  ' 0.8, while a PageWidth of 900 is capped at 1.
  lf_Multiplier = go_RpController.PageWidth / 750
  If lf_Multiplier > 1 Then lf_Multiplier = 1
  ' With PageLeft 50 and a multiplier of 1, x(0)=190 and x(1)=x(4)=610, x(3)=530 and x(2)=450.
  ' These are the right edges of the three month columns, 80 units apart, with the last one
  ' aligned to the amount column.
  lr_X(0) = go_RpController.PageLeft + 140
  lr_X(1) = lr_X(0) + (420 * lf_Multiplier)
  lr_X(4) = lr_X(1)
  lr_X(3) = lr_X(4) - (80 * lf_Multiplier)
  lr_X(2) = lr_X(3) - (80 * lf_Multiplier)

  ' Employee table columns are SSN at x(10), name at x(11), and the right edge of wages at x(12).
  ' With PageLeft 50 and a multiplier of 1 these are 140, 340 and 660.
  lr_X(10) = go_RpController.PageLeft + 90
  lr_X(11) = lr_X(10) + (200 * lf_Multiplier)
  lr_X(12) = lr_X(11) + (320 * lf_Multiplier)

  Dim lf_Value As Single
  Dim lf_Width As Single
  Dim lf_Y As Single
  lf_Y = ar_Y

  Dim lo_Tax As RpTaxType
  Dim lo_Wage As RpWageType
  Dim ls_Value As String

  'HEADER

  If go_RpController.PageNumber = 1 Then

    ' Page 1 only. Each tax line's amount is right-aligned on x(1) by subtracting its measured
    ' width, and lines are two body heights apart.
    For Each lo_Tax In mo_RpTaxAL
      PArgs.Graphics.DrawString(lo_Tax.Verbiage, lf_Body, lo_Brush, lr_X(0), lf_Y)
      ls_Value = Format(lo_Tax.Amount, "0.00")
      lf_Value = lr_X(1)
      lf_Width = PArgs.Graphics.MeasureString(ls_Value, lf_Body).Width
      lf_Value = lf_Value - lf_Width
      PArgs.Graphics.DrawString(ls_Value, lf_Body, lo_Brush, lf_Value, lf_Y)
      lf_Y += li_BodyHeight * 2
    Next

    'NUMBER OF EMPLOYEES

    ls_Value = ("1st Month")
    ' Month headings are right-aligned on the same edges as the counts below them, so digits line
    ' up under the labels.
    lf_Width = PArgs.Graphics.MeasureString(ls_Value, lf_Body).Width
    PArgs.Graphics.DrawString(ls_Value, lf_Body, lo_Brush, lr_X(2) - lf_Width, lf_Y)
    ls_Value = ("2nd Month")
    lf_Width = PArgs.Graphics.MeasureString(ls_Value, lf_Body).Width
    PArgs.Graphics.DrawString(ls_Value, lf_Body, lo_Brush, lr_X(3) - lf_Width, lf_Y)
    ls_Value = ("3rd Month")
    lf_Width = PArgs.Graphics.MeasureString(ls_Value, lf_Body).Width
    PArgs.Graphics.DrawString(ls_Value, lf_Body, lo_Brush, lr_X(4) - lf_Width, lf_Y)

    lf_Y += li_BodyHeight
    PArgs.Graphics.DrawString(mu_RpEmCount.Verbiage, lf_Body, lo_Brush, lr_X(0), lf_Y)
    ' The count is turned into text by implicit conversion before it is measured and drawn.
    ls_Value = mu_RpEmCount.Month1
    lf_Width = PArgs.Graphics.MeasureString(ls_Value, lf_Body).Width
    PArgs.Graphics.DrawString(ls_Value, lf_Body, lo_Brush, lr_X(2) - lf_Width, lf_Y)
    ls_Value = mu_RpEmCount.Month2
    lf_Width = PArgs.Graphics.MeasureString(ls_Value, lf_Body).Width
    PArgs.Graphics.DrawString(ls_Value, lf_Body, lo_Brush, lr_X(3) - lf_Width, lf_Y)
    ls_Value = mu_RpEmCount.Month3
    lf_Width = PArgs.Graphics.MeasureString(ls_Value, lf_Body).Width
    PArgs.Graphics.DrawString(ls_Value, lf_Body, lo_Brush, lr_X(4) - lf_Width, lf_Y)

    lf_Y += li_BodyHeight * 2

  End If

  'EMPLOYEE SECTION

  PArgs.Graphics.DrawString("Social Security", lf_Head, lo_Brush, lr_X(10), lf_Y)
  ' These headings repeat on every page. On page 1 they fall below the summary block, and on later
  ' pages they start at ar_Y.
  PArgs.Graphics.DrawString("Employee Name", lf_Head, lo_Brush, lr_X(11), lf_Y)
  ls_Value = "Wages Paid"
  lf_Value = lr_X(12)
  lf_Width = PArgs.Graphics.MeasureString(ls_Value, lf_Head).Width
  lf_Value = lf_Value - lf_Width
  PArgs.Graphics.DrawString(ls_Value, lf_Head, lo_Brush, lf_Value, lf_Y)
  lf_Y += li_HeadHeight * 1.2

  ' PrintIndex lives on the controller, so the next page event continues with the row after the
  ' last one drawn here.
  While go_RpController.PrintIndex <= mo_RpWageAL.Count - 1

    lo_Wage = CType(mo_RpWageAL(go_RpController.PrintIndex), RpWageType)

    PArgs.Graphics.DrawString(lo_Wage.SSAN, lf_Body, lo_Brush, lr_X(10), lf_Y)
    ls_Value = cGen.FormatName(cEnum.FormatName.LastFirstMI, lo_Wage.FirstName, lo_Wage.MiddleName, lo_Wage.LastName, lo_Wage.Prefix, lo_Wage.Suffix)
    PArgs.Graphics.DrawString(ls_Value, lf_Body, lo_Brush, lr_X(11), lf_Y)
    ls_Value = Format(lo_Wage.SubjectWages, "0.00")
    lf_Value = lr_X(12)
    lf_Width = PArgs.Graphics.MeasureString(ls_Value, lf_Body).Width
    lf_Value = lf_Value - lf_Width
    PArgs.Graphics.DrawString(ls_Value, lf_Body, lo_Brush, lf_Value, lf_Y)

    lf_Y += li_BodyHeight

    ' Advancing before the page check means the row just drawn is not repeated on the next page.
    go_RpController.PrintIndex += 1

    ' A 75-unit bottom margin triggers the break. When not measuring and ToPage is reached,
    ' printing stops. Otherwise another page is requested. If the list runs out first,
    ' HasMorePages is not touched here.
    If lf_Y > go_RpController.PageBottom - 75 Then
      If go_RpController.MeasurePages = False Then
        If go_RpController.PageNumber >= go_RpController.ToPage Then
          PArgs.HasMorePages = False
          Exit While
        End If
      End If
      PArgs.HasMorePages = True
      Exit While
    End If

  End While

End Sub

#End Region

#Region " KY - UI3 "

''' <summary>
''' Builds the Kentucky report from payroll totals for the period: monthly head counts, rate, wage
''' base, due date, and nine numbered tax lines.
''' </summary>
Private Shared Sub KY_UI3_Generate()
  Dim ll_Command As OleDbCommand

  Dim li_Dedid As Int32

  Dim la_Ky() As Int32 = {0, 0, 0, 0}

  '''''''''''''''''''''''''''
  ' EMPLOYMENT. SSN of employees on payroll 1st 2nd and 3rd month
  '''''''''''''''''''''''''''
  li_Dedid = clsCoDed.GetId(cEnum.DedAnchor.State, "KY")

  ''''''''''''''''''''''''''''''''
  ' KY CLASS 
  ''''''''''''''''''''''''''''''''
  la_Ky = clsRpTax.MonthlyEmployment(go_RpController.DateStart, go_RpController.DateEnd, li_Dedid)

  Dim lo_RpAddup As clsRpTax.PyAddupType

  'NUMBER OF EMPLOYEES

  Dim lo_Do As New RpEmCountType
  mu_RpEmCount = lo_Do
  mu_RpEmCount.Verbiage = ("Number of employees")
  ' MonthlyEmployment returns an array whose entries 1 to 3 are used as the three months. Entry 0
  ' is not read here.
  mu_RpEmCount.Month1 = la_Ky(1)
  mu_RpEmCount.Month2 = la_Ky(2)
  mu_RpEmCount.Month3 = la_Ky(3)

  ll_Command = New OleDbCommand
  ll_Command.Connection = go_Company.Connection

  ' DedData is indexed by the Kentucky deduction id, so all of rate, wage base, subject, taxable
  ' and amount come from that one entry.
  lo_RpAddup = clsRpTax.PyAddup(go_RpController.DateStart, go_RpController.DateEnd, False, True)
  mu_RpData.Rate_UI = lo_RpAddup.DedData(li_Dedid).Rate
  mu_RpData.Wagebase_UI = lo_RpAddup.DedData(li_Dedid).Wagebase
  ' Due date is the last day of the month after DateEnd. For example, March 31 becomes April 30,
  ' and December 31 becomes January 31 of the next year.
  mu_RpData.DateDue = cGenB.LastDateOfMonth(go_RpController.DateEnd.AddMonths(1))

  Dim lo_Line As New RpTaxType()

  ''''''''''''
  lo_Line.Verbiage = "1. Gross wages"
  ' Line order is fixed. KY_UI3_GenerateFinal overwrites positions 5, 6 and 7, which must stay
  ' interest, penalty and prior amount.
  lo_Line.Amount = lo_RpAddup.DedData(li_Dedid).Subject
  lo_Line.Action = ppLineAction.None
  mo_RpTaxAL.Add(lo_Line)
  lo_Line = New RpTaxType()
  ''''''''''''
  lo_Line.Verbiage = "2. Excess wages"
  lo_Line.Amount = lo_RpAddup.DedData(li_Dedid).Subject - lo_RpAddup.DedData(li_Dedid).Pot
  lo_Line.Action = ppLineAction.None
  mo_RpTaxAL.Add(lo_Line)
  lo_Line = New RpTaxType()
  ''''''''''''
  lo_Line.Verbiage = "3. Taxable wages"
  lo_Line.Amount = lo_RpAddup.DedData(li_Dedid).Pot
  lo_Line.Action = ppLineAction.None
  mo_RpTaxAL.Add(lo_Line)
  lo_Line = New RpTaxType()
  ''''''''''''
  lo_Line.Verbiage = "4. Tax due"
  lo_Line.Amount = lo_RpAddup.DedData(li_Dedid).Amount
  lo_Line.Action = ppLineAction.Add
  mo_RpTaxAL.Add(lo_Line)
  lo_Line = New RpTaxType()
  ''''''''''''
  lo_Line.Verbiage = "5. SCUF due"
  ' SCUF and the adjustment lines start at zero. Interest, penalty and prior amount are filled
  ' later from saved settings.
  lo_Line.Amount = 0
  lo_Line.Action = ppLineAction.Add
  mo_RpTaxAL.Add(lo_Line)
  lo_Line = New RpTaxType()
  ''''''''''''
  lo_Line.Verbiage = "6. Interest due"
  lo_Line.Amount = 0
  lo_Line.Action = ppLineAction.Add
  mo_RpTaxAL.Add(lo_Line)
  lo_Line = New RpTaxType()
  ''''''''''''
  lo_Line.Verbiage = "7. Penalty due"
  lo_Line.Amount = 0
  lo_Line.Action = ppLineAction.Add
  mo_RpTaxAL.Add(lo_Line)
  lo_Line = New RpTaxType()
  ''''''''''''
  lo_Line.Verbiage = "8. Prior amount due or overpayment"
  lo_Line.Amount = 0
  lo_Line.Action = ppLineAction.Add
  mo_RpTaxAL.Add(lo_Line)
  lo_Line = New RpTaxType()
  ''''''''''''
  lo_Line.Verbiage = "9. Total amount due"
  ' Total is added as zero with Action Total. Nothing in this routine sums the Add lines.
  lo_Line.Amount = 0
  lo_Line.Action = ppLineAction.Total
  mo_RpTaxAL.Add(lo_Line)

End Sub

Private Shared Sub KY_UI3_GenerateFinal()
  Dim ls_Segment As String
  Dim ls_Key As String
  Dim lo_Line As New RpTaxType()

  'GET SAVED DATA

  ls_Segment = "TX_" & go_RpController.State & "_StateUI"
  ls_Key = "Qtr " & cGen.Quarter(go_RpController.DateEnd) & " "

  ' Values come from year settings in the section named by the controller Tag, keyed like "Qtr 2
  ' Interest", and default to 0.
  lo_Line = CType(mo_RpTaxAL(5), RpTaxType)
  lo_Line.Amount = CDec(go_Company.GetSettingYear("Report:" & go_RpController.Tag, ls_Key & "Interest", "0"))
  mo_RpTaxAL(5) = lo_Line

  lo_Line = CType(mo_RpTaxAL(6), RpTaxType)
  lo_Line.Amount = CDec(go_Company.GetSettingYear("Report:" & go_RpController.Tag, ls_Key & "Penalty", "0"))
  mo_RpTaxAL(6) = lo_Line

  lo_Line = CType(mo_RpTaxAL(7), RpTaxType)
  lo_Line.Amount = CDec(go_Company.GetSettingYear("Report:" & go_RpController.Tag, ls_Key & "Prior Amount", "0"))
  mo_RpTaxAL(7) = lo_Line

  ' The Kentucky report is always one page, so paging restarts at page 0, index 0.
  mu_RpData.TotalPages = 1
  go_RpController.TotalPages = mu_RpData.TotalPages
  go_RpController.PageNumber = 0
  go_RpController.PrintIndex = 0

End Sub

''' <summary>
''' Draws the Kentucky summary. Page 1 shows the head counts first and then every tax line. Other
''' pages draw nothing, and HasMorePages is left as the caller set it.
''' </summary>
Private Shared Sub KY_UI3_PrintWork(ByVal PArgs As Printing.PrintPageEventArgs, ByVal ar_Y As Single)
  Dim lf_Head As Font = go_RpController.HeadingFont
  Dim lf_Body As Font = go_RpController.BodyFont
  Dim lo_Brush As Brush = New SolidBrush(Color.Black)

  Dim li_HeadHeight As Integer = CInt(lf_Head.GetHeight(PArgs.Graphics))
  Dim li_BodyHeight As Integer = CInt(lf_Body.GetHeight(PArgs.Graphics))

  Dim lf_Multiplier As Single

  Dim lr_X(15) As Single

  ' Same column layout as the Hawaii routine: x(1) is the amount edge and x(2) to x(4) are the
  ' month-count edges.
  lf_Multiplier = go_RpController.PageWidth / 750
  If lf_Multiplier > 1 Then lf_Multiplier = 1
  lr_X(0) = go_RpController.PageLeft + 140
  lr_X(1) = lr_X(0) + (420 * lf_Multiplier)
  lr_X(4) = lr_X(1)
  lr_X(3) = lr_X(4) - (80 * lf_Multiplier)
  lr_X(2) = lr_X(3) - (80 * lf_Multiplier)

  lr_X(10) = go_RpController.PageLeft + 90
  lr_X(11) = lr_X(10) + (200 * lf_Multiplier)
  lr_X(12) = lr_X(11) + (320 * lf_Multiplier)

  Dim lo_Tax As RpTaxType
  Dim lf_Value As Single
  Dim lf_Width As Single
  Dim lf_Y As Single
  Dim ls_Value As String
  lf_Y = ar_Y

  If go_RpController.PageNumber = 1 Then

    'NUMBER OF EMPLOYEES

    ls_Value = ("1st Month")
    lf_Width = PArgs.Graphics.MeasureString(ls_Value, lf_Body).Width
    PArgs.Graphics.DrawString(ls_Value, lf_Body, lo_Brush, lr_X(2) - lf_Width, lf_Y)
    ls_Value = ("2nd Month")
    lf_Width = PArgs.Graphics.MeasureString(ls_Value, lf_Body).Width
    PArgs.Graphics.DrawString(ls_Value, lf_Body, lo_Brush, lr_X(3) - lf_Width, lf_Y)
    ls_Value = ("3rd Month")
    lf_Width = PArgs.Graphics.MeasureString(ls_Value, lf_Body).Width
    PArgs.Graphics.DrawString(ls_Value, lf_Body, lo_Brush, lr_X(4) - lf_Width, lf_Y)

    lf_Y += li_BodyHeight
    PArgs.Graphics.DrawString(mu_RpEmCount.Verbiage, lf_Body, lo_Brush, lr_X(0), lf_Y)
    ls_Value = mu_RpEmCount.Month1
    lf_Width = PArgs.Graphics.MeasureString(ls_Value, lf_Body).Width
    PArgs.Graphics.DrawString(ls_Value, lf_Body, lo_Brush, lr_X(2) - lf_Width, lf_Y)
    ls_Value = mu_RpEmCount.Month2
    lf_Width = PArgs.Graphics.MeasureString(ls_Value, lf_Body).Width
    PArgs.Graphics.DrawString(ls_Value, lf_Body, lo_Brush, lr_X(3) - lf_Width, lf_Y)
    ls_Value = mu_RpEmCount.Month3
    lf_Width = PArgs.Graphics.MeasureString(ls_Value, lf_Body).Width
    PArgs.Graphics.DrawString(ls_Value, lf_Body, lo_Brush, lr_X(4) - lf_Width, lf_Y)

    lf_Y += (li_BodyHeight * 2)

    'DISPLAY CALCULATED DATA

    For Each lo_Tax In mo_RpTaxAL
      ' Labels start at x(0). Amounts are right-aligned on x(1) with two decimals, two body lines
      ' per entry.
      PArgs.Graphics.DrawString(lo_Tax.Verbiage, lf_Body, lo_Brush, lr_X(0), lf_Y)
      ls_Value = Format(lo_Tax.Amount, "0.00")
      lf_Value = lr_X(1)
      lf_Width = PArgs.Graphics.MeasureString(ls_Value, lf_Body).Width
      lf_Value = lf_Value - lf_Width
      PArgs.Graphics.DrawString(ls_Value, lf_Body, lo_Brush, lf_Value, lf_Y)
      lf_Y += li_BodyHeight * 2
    Next

  End If

End Sub

''' <summary>
''' Prints Kentucky values at fixed positions on a preprinted form and always ends the job after
''' this page.
''' </summary>
Private Shared Sub KY_UI3_PrintOnForm(ByVal PArgs As Printing.PrintPageEventArgs)
  Dim lf_Body As Font = go_RpController.BodyFont
  Dim lo_Brush As Brush = New SolidBrush(Color.Black)

  Dim lf_Left As Single = 0
  Dim lf_Right As Single = 0
  Dim li_BodyHeight As Integer = CInt(lf_Body.GetHeight(PArgs.Graphics))

  ' lf_Left is the horizontal offset (LeftRight) and lf_Right the vertical offset (UpDown). Every
  ' position below is added to one of them to calibrate the printer.
  lf_Left += go_RpController.LeftRight
  lf_Right += go_RpController.UpDown

  Dim lo_State As clsCoState

  Dim lf_Y As Single
  Dim ls_Value As String
  Dim lo_Tax As RpTaxType

  PArgs.HasMorePages = False

  ' Employer header fields are printed only when FormOption is CANCEL. Otherwise only the head
  ' counts and amounts are printed onto the form.
  If go_RpController.FormOption = cEnumB.RpFormOption.CANCEL Then

    lo_State = New clsCoState(go_RpController.State)

    ''''''''''''''''''''''''''''''''''''''''''''
    ' ID
    ''''''''''''''''''''''''''''''''''''''''''''
    PArgs.Graphics.DrawString(lo_State.AccountUI, lf_Body, lo_Brush, lf_Left + 95, lf_Right + 781)

    ''''''''''''''''''''''''''''''''''''''''''''
    ' EIN NUMBER
    ''''''''''''''''''''''''''''''''''''''''''''
    ls_Value = go_Company.GetSetting("Federal", "EIN", "")
    PArgs.Graphics.DrawString(ls_Value, lf_Body, lo_Brush, lf_Left + 95, lf_Right + 798)

    ''''''''''''''''''''''''''''''''''''''''''''
    ' QUARTER DUE
    ''''''''''''''''''''''''''''''''''''''''''''
    ls_Value = CStr(cGen.Quarter(go_RpController.DateEnd) + 1) & "/" & Format(go_RpController.DateEnd, "yyyy")
    ' Prints the quarter after DateEnd's quarter with DateEnd's year. For example, a first-quarter
    ' DateEnd gives "2/" followed by the four-digit year.
    PArgs.Graphics.DrawString(ls_Value, lf_Body, lo_Brush, lf_Left + 95, lf_Right + 815)

    ''''''''''''''''''''''''''''''''''''''''''''
    ' DATE DUE
    ''''''''''''''''''''''''''''''''''''''''''''
    ls_Value = Format(mu_RpData.DateDue, go_Company.DateFormat)
    PArgs.Graphics.DrawString(ls_Value, lf_Body, lo_Brush, lf_Left + 95, lf_Right + 832)
    ''''''''''''''''''''''''''''''''''''''''''''''''
    ' RATE AND AMOUNT OF WAGES
    ''''''''''''''''''''''''''''''''''''''''''''''''
    ls_Value = Format(mu_RpData.Rate_UI, "#0.00####\%")
    ' The escaped percent sign is literal, so the rate prints as stored with no scaling. For
    ' example, 2.7 prints as "2.70%" and 0.0125 as "0.0125%".
    PArgs.Graphics.DrawString(ls_Value, lf_Body, lo_Brush, lf_Left + 235, lf_Right + 798)

    ''''''''''''''''''''''''''''''''''''''''''''''''
    ' COMPANY
    ''''''''''''''''''''''''''''''''''''''''''''''''
    ' NAME
    lf_Y = lf_Right + 882
    PArgs.Graphics.DrawString(go_Company.Name, lf_Body, lo_Brush, lf_Left + 70, lf_Y)

    lf_Y += li_BodyHeight
    Dim li_Y As Integer
    ' Each address line goes one body height below the previous one, starting under the company
    ' name.
    For li_Y = 0 To go_Company.Address.Lines.GetUpperBound(0)
      PArgs.Graphics.DrawString(go_Company.Address.Lines(li_Y), lf_Body, lo_Brush, lf_Left + 70, lf_Y)
      lf_Y += li_BodyHeight
    Next

  End If

  ''''''''''''''''''''''''''''''''''''''''
  ' Number of Employees
  ''''''''''''''''''''''''''''''''''''''''

  ls_Value = mu_RpEmCount.Month1
  ' The three month counts share horizontal position 430 and sit 31 units apart vertically (790,
  ' 821, 852). They are passed to the support routine with 24 as its last argument.
  clsRpSupport.PrintOddSpacing_Right(PArgs, lf_Body, lo_Brush, ls_Value, lf_Left + 430, lf_Right + 790, 24)
  ls_Value = mu_RpEmCount.Month2
  clsRpSupport.PrintOddSpacing_Right(PArgs, lf_Body, lo_Brush, ls_Value, lf_Left + 430, lf_Right + 821, 24)
  ls_Value = mu_RpEmCount.Month3
  clsRpSupport.PrintOddSpacing_Right(PArgs, lf_Body, lo_Brush, ls_Value, lf_Left + 430, lf_Right + 852, 24)

  ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
  ' Print the main amounts here 1st is wages immediately 
  ' below the employer information.
  ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
  Dim li_Line As Integer
  li_Line = 0

  For Each lo_Tax In mo_RpTaxAL

    ' The decimal point is stripped so only digits are printed. For example, 1234.5 becomes
    ' "1234.50" and then "123450".
    ls_Value = Format(lo_Tax.Amount, "0.00").Replace(".", "")
    clsRpSupport.PrintOddSpacing_Right(PArgs, lf_Body, lo_Brush, ls_Value, lf_Left + 801, lf_Right + 779 + (li_Line * 30.5), 24)
    li_Line += 1

  Next

End Sub

#End Region

#Region " MA - HIList "

''' <summary>
''' Draws one page of the Massachusetts employee list. It has name, SSN and wages columns, continues
''' from the shared PrintIndex, and uses the same 75-unit bottom margin and ToPage stop rule as the
''' Hawaii list.
''' </summary>
Private Shared Sub MA_HIList_PrintWork(ByVal PArgs As Printing.PrintPageEventArgs, ByVal ar_Y As Single)
  Dim lf_Head As Font = go_RpController.HeadingFont
  Dim lf_Body As Font = go_RpController.BodyFont
  Dim lo_Brush As Brush = New SolidBrush(Color.Black)

  Dim li_HeadHeight As Integer = CInt(lf_Head.GetHeight(PArgs.Graphics))
  Dim li_BodyHeight As Integer = CInt(lf_Body.GetHeight(PArgs.Graphics))

  Dim lf_Multiplier As Single

  Dim lr_X(15) As Single

  lf_Multiplier = go_RpController.PageWidth / 750
  If lf_Multiplier > 1 Then lf_Multiplier = 1
  lr_X(0) = go_RpController.PageLeft + 140
  lr_X(1) = lr_X(0) + (420 * lf_Multiplier)

  lr_X(10) = go_RpController.PageLeft + 90
  ' The name column is wider here. With PageLeft 50 and a multiplier of 1, name is at 140, SSN at
  ' 390, and the wage right edge at 660.
  lr_X(11) = lr_X(10) + (250 * lf_Multiplier)
  lr_X(12) = lr_X(11) + (270 * lf_Multiplier)

  Dim lf_Value As Single
  Dim lf_Width As Single
  Dim lf_Y As Single
  lf_Y = ar_Y

  Dim lo_Wage As RpWageType
  Dim ls_Value As String

  'EMPLOYEE LIST

  PArgs.Graphics.DrawString("Employee Name", lf_Head, lo_Brush, lr_X(10), lf_Y)
  PArgs.Graphics.DrawString("Social Security", lf_Head, lo_Brush, lr_X(11), lf_Y)
  ls_Value = "Wages Paid"
  lf_Value = lr_X(12)
  lf_Width = PArgs.Graphics.MeasureString(ls_Value, lf_Head).Width
  lf_Value = lf_Value - lf_Width
  PArgs.Graphics.DrawString(ls_Value, lf_Head, lo_Brush, lf_Value, lf_Y)
  lf_Y += li_HeadHeight * 1.2

  ' Every wage row is listed, and rows are advanced past before the page check so none repeats.
  While go_RpController.PrintIndex <= mo_RpWageAL.Count - 1

    lo_Wage = CType(mo_RpWageAL(go_RpController.PrintIndex), RpWageType)

    ls_Value = cGen.FormatName(cEnum.FormatName.LastFirstMI, lo_Wage.FirstName, lo_Wage.MiddleName, lo_Wage.LastName, lo_Wage.Prefix, lo_Wage.Suffix)
    PArgs.Graphics.DrawString(ls_Value, lf_Body, lo_Brush, lr_X(10), lf_Y)
    PArgs.Graphics.DrawString(lo_Wage.SSAN, lf_Body, lo_Brush, lr_X(11), lf_Y)
    ls_Value = Format(lo_Wage.SubjectWages, "0.00")
    lf_Value = lr_X(12)
    lf_Width = PArgs.Graphics.MeasureString(ls_Value, lf_Body).Width
    lf_Value = lf_Value - lf_Width
    PArgs.Graphics.DrawString(ls_Value, lf_Body, lo_Brush, lf_Value, lf_Y)

    lf_Y += li_BodyHeight

    go_RpController.PrintIndex += 1

    If lf_Y > go_RpController.PageBottom - 75 Then
      If go_RpController.MeasurePages = False Then
        If go_RpController.PageNumber >= go_RpController.ToPage Then
          PArgs.HasMorePages = False
          Exit While
        End If
      End If
      PArgs.HasMorePages = True
      Exit While
    End If

  End While

End Sub

#End Region

#Region " MI - UA-1017 "

''' <summary>
''' Loads the Michigan wage rows and counts the pages for the 20-row form.
''' </summary>
Private Shared Sub MI_UA1017_Generate()

  'READ DATA FROM DATABASE

  GenerateWage(False)

  mu_RpData.TotalPages = 0
  ' Counts one page per 20 rows, excluding the last list entry, which the form prints as the
  ' total. For example, 21 entries give 1 page, 22 give 2, and a single entry gives 0.
  For lrv_Index As Int32 = mo_RpWageAL.Count - 1 To 1 Step -20
    mu_RpData.TotalPages += 1
  Next

  go_RpController.TotalPages = mu_RpData.TotalPages

End Sub

''' <summary>
''' Draws one page of the Michigan wage listing for the plain report, using the shared PrintIndex so
''' rows continue across pages.
''' </summary>
Private Shared Sub MI_UA1017_PrintWork(ByVal PArgs As Printing.PrintPageEventArgs, ByVal ar_Y As Single)
  Dim lf_Head As Font = go_RpController.HeadingFont
  Dim lf_Body As Font = go_RpController.BodyFont
  Dim lo_Brush As Brush = New SolidBrush(Color.Black)

  Dim li_HeadHeight As Integer = CInt(lf_Head.GetHeight(PArgs.Graphics))
  Dim li_BodyHeight As Integer = CInt(lf_Body.GetHeight(PArgs.Graphics))

  Dim lf_Multiplier As Single

  Dim lr_X(5) As Single

  lf_Multiplier = go_RpController.PageWidth / 750
  If lf_Multiplier > 1 Then lf_Multiplier = 1
  lr_X(0) = go_RpController.PageLeft + 90
  lr_X(1) = lr_X(0) + (200 * lf_Multiplier)
  lr_X(2) = lr_X(1) + (320 * lf_Multiplier)

  Dim lf_Value As Single
  Dim lf_Width As Single
  Dim lf_Y As Single
  lf_Y = ar_Y

  'EMPLOYEE LIST

  PArgs.Graphics.DrawString("Social Security", lf_Head, lo_Brush, lr_X(0), lf_Y)
  PArgs.Graphics.DrawString("Employee Name", lf_Head, lo_Brush, lr_X(1), lf_Y)
  Dim ls_Value As String = "Wages Paid"
  lf_Value = lr_X(2)
  lf_Width = PArgs.Graphics.MeasureString(ls_Value, lf_Head).Width
  lf_Value = lf_Value - lf_Width
  PArgs.Graphics.DrawString(ls_Value, lf_Head, lo_Brush, lf_Value, lf_Y)
  lf_Y += li_HeadHeight * 1.2

  Dim lo_Wage As RpWageType

  ' Unlike the form routine, this loop runs through the last list entry too.
  While go_RpController.PrintIndex <= mo_RpWageAL.Count - 1

    lo_Wage = CType(mo_RpWageAL(go_RpController.PrintIndex), RpWageType)

    PArgs.Graphics.DrawString(lo_Wage.SSAN, lf_Body, lo_Brush, lr_X(0), lf_Y)
    ' Names print first-name-first here, while the other listings use last-name-first.
    ls_Value = cGen.FormatName(cEnum.FormatName.FirstMiLast, lo_Wage.FirstName, lo_Wage.MiddleName, lo_Wage.LastName, lo_Wage.Prefix, lo_Wage.Suffix)
    PArgs.Graphics.DrawString(ls_Value, lf_Body, lo_Brush, lr_X(1), lf_Y)
    ls_Value = Format(lo_Wage.SubjectWages, "0.00")
    lf_Value = lr_X(2)
    lf_Width = PArgs.Graphics.MeasureString(ls_Value, lf_Body).Width
    lf_Value = lf_Value - lf_Width
    PArgs.Graphics.DrawString(ls_Value, lf_Body, lo_Brush, lf_Value, lf_Y)

    lf_Y += li_BodyHeight

    go_RpController.PrintIndex += 1

    ' The page breaks when the 75-unit bottom margin is passed. More pages are requested unless
    ' the ToPage test ends printing.
    If lf_Y > go_RpController.PageBottom - 75 Then
      If go_RpController.MeasurePages = False Then
        If go_RpController.PrintIndex > go_RpController.ToPage Then
          PArgs.HasMorePages = False
          Exit While
        End If
      End If
      PArgs.HasMorePages = True
      Exit While
    End If

  End While

End Sub

''' <summary>
''' Prints one page of the Michigan UA-1017 form. It draws up to 20 employee rows, prints the header
''' on qualifying pages, shows the total on the last page, and numbers every page.
''' </summary>
Private Shared Sub MI_UA1017_PrintForm(ByVal PArgs As Printing.PrintPageEventArgs)
  Dim lf_Body As Font = go_RpController.BodyFont
  Dim lo_Brush As Brush = New SolidBrush(Color.Black)
  ' All vertical positions on this form are multiples of this unit plus the UpDown offset.
  Dim lf_Chars As Single = 16.6667F
  Dim li_BodyHeight As Integer = CInt(lf_Body.GetHeight(PArgs.Graphics))

  Dim lf_Left As Single = 0
  Dim lf_Right As Single = 0
  lf_Left += go_RpController.LeftRight
  lf_Right += go_RpController.UpDown

  PArgs.HasMorePages = False

  ' With PagePause set, the user confirms each page. Answering No flags the controller as canceled
  ' and cancels the print event.
  If go_RpController.PagePause Then
    If MessageBox.Show("Are you ready to print page number " & CStr(go_RpController.PageNumber) & "?", "Print " & go_RpController.Title, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then
      go_RpController.PrintIsCanceled = True
      PArgs.Cancel = True
      Exit Sub
    End If
  End If


  'SET FORM FIELDS


  Dim li_Y As Integer
  Dim lf_Y As Single

  Dim lf_Value As Single
  Dim lf_Width As Single

  Dim lo_Wage As RpWageType
  Dim ls_Value As String

  ' The header prints when FormOption is CANCEL, or on pages after the first when FormOptionCont
  ' is set. `Or` evaluates both sides.
  If go_RpController.FormOption = cEnumB.RpFormOption.CANCEL Or _
  (go_RpController.FormOptionCont And go_RpController.PageNumber <> 1) Then

    'COMPANY

    'NAME

    ls_Value = Format(go_RpController.DateEnd, go_Company.DateFormat)
    PArgs.Graphics.DrawString(ls_Value, lf_Body, lo_Brush, lf_Left + 100, lf_Right + (lf_Chars * 4))

    lf_Y = lf_Right + (lf_Chars * 7) + 5
    PArgs.Graphics.DrawString(go_Company.Name, lf_Body, lo_Brush, lf_Left + 100, lf_Y)
    lf_Y += li_BodyHeight
    For li_Y = 0 To go_Company.Address.Lines.GetUpperBound(0)
      PArgs.Graphics.DrawString(go_Company.Address.Lines(li_Y), lf_Body, lo_Brush, lf_Left + 100, lf_Y)
      lf_Y += li_BodyHeight
    Next

    '''''''''''''''''''''''''''''''''''''''''''''''''''
    ' EIN
    '''''''''''''''''''''''''''''''''''''''''''''''''''
    ls_Value = go_Company.GetSetting("Federal", "EIN", "")
    PArgs.Graphics.DrawString(ls_Value, lf_Body, lo_Brush, lf_Left + 560, lf_Right + (lf_Chars * 10) - 5)

    ''''''''''''''''''''''''''''''''''''''''''''''''''
    'MICHIGAN ACCT NO of employer
    ''''''''''''''''''''''''''''''''''''''''''''''''''
    ls_Value = clsCoState.GetAccountUI(go_RpController.State)
    PArgs.Graphics.DrawString(ls_Value, lf_Body, lo_Brush, lf_Left + 635, lf_Right + (lf_Chars * 12) - 5)

  End If

  '''''''''''''''''''''''''''''''''''''''''''''''''''
  ' BEGIN WAGE LIST
  '''''''''''''''''''''''''''''''''''''''''''''''''''
  lf_Y = lf_Right + (lf_Chars * 18)

  ' Only the last list entry supplies the total. This variable is not summed from the rows.
  Dim ll_Total As Decimal = 0D

  Dim li_Count As Int32 = 0
  ' Stops at Count-2 so the last entry, which holds the total, is not printed as an employee row.
  While go_RpController.PrintIndex <= mo_RpWageAL.Count - 2

    lo_Wage = CType(mo_RpWageAL(go_RpController.PrintIndex), RpWageType)

    PArgs.Graphics.DrawString(lo_Wage.SSAN, lf_Body, lo_Brush, lf_Left + 110, lf_Y)
    PArgs.Graphics.DrawString(lo_Wage.LastName, lf_Body, lo_Brush, lf_Left + 310, lf_Y)
    PArgs.Graphics.DrawString(lo_Wage.FirstName, lf_Body, lo_Brush, lf_Left + 470, lf_Y)
    ls_Value = Format(lo_Wage.SubjectWages, "0.00")
    lf_Value = lf_Left + 780
    lf_Width = PArgs.Graphics.MeasureString(ls_Value, lf_Body).Width
    lf_Value = lf_Value - lf_Width
    PArgs.Graphics.DrawString(ls_Value, lf_Body, lo_Brush, lf_Value, lf_Y)

    ' Rows are 2 units apart from row 18, so 20 rows fill units 18 to 56 and leave unit 59 for the
    ' total.
    lf_Y += (lf_Chars * 2)

    li_Count += 1
    go_RpController.PrintIndex += 1

    ' 20 rows per page matches the page count in MI_UA1017_Generate.
    If li_Count >= 20 Then
      PArgs.HasMorePages = True
      Exit While
    End If

  End While

  'FINAL TOTAL

  If go_RpController.PageNumber = mu_RpData.TotalPages Then

    ' On the last page the final list entry's SubjectWages is printed at unit 59 as the total.
    lo_Wage = CType(mo_RpWageAL(mo_RpWageAL.Count - 1), RpWageType)
    ll_Total = lo_Wage.SubjectWages

    ls_Value = Format(ll_Total, "0.00")
    lf_Value = lf_Left + 780
    lf_Width = PArgs.Graphics.MeasureString(ls_Value, lf_Body).Width
    lf_Value = lf_Value - lf_Width
    PArgs.Graphics.DrawString(ls_Value, lf_Body, lo_Brush, lf_Value, lf_Right + (lf_Chars * 59))

  End If

  'PAGE NUMBER

  ls_Value = go_RpController.PageNumber
  ' Prints "page of total pages" at unit 62, using implicit conversion of the numbers to text.
  PArgs.Graphics.DrawString(ls_Value, lf_Body, lo_Brush, lf_Left + 665, lf_Right + (lf_Chars * 62))
  ls_Value = mu_RpData.TotalPages
  PArgs.Graphics.DrawString(ls_Value, lf_Body, lo_Brush, lf_Left + 750, lf_Right + (lf_Chars * 62))

  ' When printing directly with PagePause, each print run ends after this page.
  If go_RpController.IsDisplayed = False And go_RpController.PagePause Then
    PArgs.HasMorePages = False
  End If

  ' Ends the job once all employee rows are printed. For example, with 21 entries, PrintIndex
  ' becomes 20 after row 20, which is past 19. This overrides the True set by the 20-row limit.
  If go_RpController.PrintIndex > mo_RpWageAL.Count - 2 Then
    PArgs.HasMorePages = False
  End If

End Sub

#End Region

End Class
