' Computes and prints an annual employer tax return from payroll totals. Generate reads each
' quarter's deduction totals and a day-by-day liability grid into shared arrays, then sums the
' payments applied from the database. Generate_Final must run next. It copies the grid, applies
' any stored adjustment to the copy, derives the remaining line amounts, and adds two schedule
' pages when the depositor is semiweekly and the total exceeds 2500. PrintPage is then called once
' per printed or previewed page and uses go_RpController.PageNumber to choose what to draw: 0 is
' the main form, 1 holds months 0–5 of the daily grid and 2 holds months 6–11. All state is
' Shared, so only one report can be built at a time.
Option Strict On

Imports RenbeTix.Forms
Imports RenbeTix.Support

''' <summary>
''' All fields are Shared and are filled by Generate and Generate_Final before PrintPage reads them.
''' Calling PrintPage without those two steps prints whatever the previous run left, or fails on
''' arrays that were never dimensioned.
''' </summary>
Public Class clsRpTX_Form943

#Region "  Class Variables  "
  ''' <summary>
  ''' Count returned by GetNumberOfEmployees during Generate. Page 0 prints it right-aligned in the
  ''' employee count box.
  ''' </summary>
  Private Shared mi_EmployeeCount As Integer
  Private Shared mb_FractionOnly As Boolean

  ''' <summary>
  ''' Line amounts indexed by slot 0–14; slot 0 is never set. Slots 1 and 3 are summed Pot values.
  ''' Slots 2 and 4 are those bases times the combined rates. Slot 5 is the summed wage-anchor
  ''' amounts, and 6 = 2 + 4 + 5. Slot 7 is the adjustment, 8 is the remainder, 9 and 11 are totals,
  ''' 10 is the SUTA amounts and 12 is payments. Slot 13 is the balance due and 14 the overpayment.
  ''' </summary>
  Private Shared mc_RpData() As Decimal
  ''' <summary>
  ''' Liability by month 0–11 and day 1–31, copied straight from each quarter's Daily941 grid. Day
  ''' index 0 is never written or read, and days a month lacks stay whatever the source grid holds.
  ''' </summary>
  Private Shared mc_Daily(,) As Decimal
  ''' <summary>
  ''' Copy of mc_Daily that Generate_Final changes by the adjustment. The schedule pages print this
  ''' one, so the unadjusted grid stays available for the negative-adjustment walk.
  ''' </summary>
  Private Shared mc_DailyFinal(,) As Decimal
  ''' <summary>
  ''' Sum of the 31 daily cells of each month, built alongside mc_Daily.
  ''' </summary>
  Private Shared mc_Monthly() As Decimal
  ''' <summary>
  ''' Monthly totals after the adjustment. They are printed both on the main form's monthly boxes
  ''' and under each month on the schedule pages.
  ''' </summary>
  Private Shared mc_MonthlyFinal() As Decimal
  ''' <summary>
  ''' Sum of every daily cell for the year before any adjustment. Slot 8 is derived from this value,
  ''' not from the adjusted one.
  ''' </summary>
  Private Shared mc_Annual As Decimal
  ''' <summary>
  ''' Annual total after the adjustment, printed on page 0 and page 2.
  ''' </summary>
  Private Shared mc_AnnualFinal As Decimal

  ''' <summary>
  ''' Sum of two percentage rates taken from the last quarter Generate processes. Generate_Final
  ''' divides it by 100, so rates of 6.2 and 6.2 give 12.4, which turns a base of 1000.00 into
  ''' 124.00.
  ''' </summary>
  Private Shared mc_SSRateCE As Decimal
  Private Shared mc_MedRateCE As Decimal
#End Region

  ''' <summary>
  ''' Shows the setup dialog modally and reports True only when it was closed with OK. Any other
  ''' close, including the window's close box, returns False.
  ''' </summary>
  Public Shared Function Setup() As Boolean
    Dim lfrm_Setup As New frmRpTX_Form943_Setup
    lfrm_Setup.ShowDialog()

    If lfrm_Setup.DialogResult = Windows.Forms.DialogResult.OK Then
      Return True
    Else
      Return False
    End If
  End Function

  ''' <summary>
  ''' Maps a setting name to its stored text, with a default when nothing is stored. Names read
  ''' through GetSettingYear hold a separate value per year; the others hold one value per company.
  ''' Callers compare the result with literal text such as "Yes" or "Semiweekly", so the exact
  ''' spelling of stored values matters.
  ''' </summary>
  Public Shared Function GetSetting(ByVal as_Setting As String) As String
    Dim ls_Temp As String

    Select Case as_Setting
      Case "March 12 Employees"
        Return go_Company.GetSettingYear("Report:TX_Form943", "March 12 Employees", "0")

      Case "Deposit Schedule"
        Return go_Company.GetSetting("Report:TX_Form943", "Deposit Schedule", "Monthly")

      Case "Overpayment Option"
        Return go_Company.GetSetting("Report:TX_Form943", "Overpayment Option", "Apply to Next Return")

      Case "Print Company Name"
        Return go_Company.GetSetting("Report:TX_Form943", "Print Company Name", "Yes")

      Case "Print Designee"
        Return go_Company.GetSetting("Report:TX_Form943", "Print Designee", "Yes")

      Case "Include Voucher"
        Return go_Company.GetSetting("Report:TX_Form943", "Include Voucher", "No")

      Case "Fill-in Voucher"
        Return go_Company.GetSetting("Report:TX_Form943", "Fill-in Voucher", "No")

      Case "Balance on Voucher"
        Return go_Company.GetSetting("Report:TX_Form943", "Balance on Voucher", "No")

      Case "Designee Name"
        ' When the company's "Use Common" flag converts to True, the designee fields come from the
        ' program-wide store instead of the company, so one designee can serve every company.
        If CBool(go_Company.GetSetting("3rd Party Designee", "Use Common", "0")) Then
          Return go_Program.GetSetting("3rd Party Designee", "Name", "")
        Else
          Return go_Company.GetSetting("3rd Party Designee", "Name", "")
        End If

      Case "Designee Telephone"
        If CBool(go_Company.GetSetting("3rd Party Designee", "Use Common", "0")) Then
          Return go_Program.GetSetting("3rd Party Designee", "Telephone", "")
        Else
          Return go_Company.GetSetting("3rd Party Designee", "Telephone", "")
        End If

      Case "Designee PIN"
        If CBool(go_Company.GetSetting("3rd Party Designee", "Use Common", "0")) Then
          Return go_Program.GetSetting("3rd Party Designee", "PIN", "")
        Else
          Return go_Company.GetSetting("3rd Party Designee", "PIN", "")
        End If

      Case "Adjustment"
        ' A stored value that is not numeric becomes "0". This keeps the CDec conversion in
        ' Generate_Final from throwing.
        ls_Temp = go_Company.GetSettingYear("Report:TX_Form943", "Adjustment", "0")
        If IsNumeric(ls_Temp) Then
          Return ls_Temp
        Else
          Return "0"
        End If

      Case "Adjustment Date"
        ' With no stored date, the default is a fixed sentinel date. Generate_Final tests for
        ' exactly that value and replaces it with January 1 of the program year.
        Return go_Company.GetSettingYear("Report:TX_Form943", "Adjustment Date", CStr(#1/1/1753#))

      Case "State Code"
        Return go_Company.GetSettingYear("Report:TX_Form943", "State Code", "")

      Case "Different Address"
        Return go_Company.GetSettingYear("Report:TX_Form943", "Different Address", "No")

      Case "No Future"
        Return go_Company.GetSettingYear("Report:TX_Form943", "No Future", "No")

    End Select

    ' An unlisted name falls through to here and yields Nothing. Any caller that calls a string
    ' method on the result, as PrintPage does with "State Code", must pass one of the names above.
    Return Nothing
  End Function

  ''' <summary>
  ''' Puts the print controller back to page 0 with one page and print-all off. Generate_Final may
  ''' then raise TotalPages to 3.
  ''' </summary>
  Public Shared Sub ReSet()
    go_RpController.PrintAll = False
    go_RpController.PageNumber = 0
    go_RpController.TotalPages = 1
  End Sub

  ''' <summary>
  ''' Builds the unadjusted data for the whole year and leaves the wait cursor showing;
  ''' Generate_Final restores the cursor. Amounts add onto the slots with +=, so the ReDim below is
  ''' what keeps a second run from doubling the first.
  ''' </summary>
  Public Shared Sub Generate()
    Dim li_Quarter As Integer = 0
    Dim li_Month As Integer  ' 0 to 2 for each quarter
    Dim li_Month_All As Integer ' 0 to 11
    Dim li_Day As Integer

    Dim lc_SSRate1 As Decimal
    Dim lc_SSRate2 As Decimal

    Dim lc_MedRate1 As Decimal
    Dim lc_MedRate2 As Decimal

    Cursor.Current = Cursors.WaitCursor 'Change mouse to a wait cursor

    ReSet()

    ' ReDim allocates new zero-filled arrays: slots 0–14, and months 0–11 by days 0–31 for both
    ' grids.
    ReDim mc_RpData(14)
    ReDim mc_Daily(11, 31)
    ReDim mc_DailyFinal(11, 31)
    ReDim mc_Monthly(11)
    ReDim mc_MonthlyFinal(11)

    mc_Annual = 0
    mc_AnnualFinal = 0

    mi_EmployeeCount = GetNumberOfEmployees()

    ' Quarters run 0 to 3, and each one pulls its own payroll totals for its first-to-last date
    ' range.
    Do While li_Quarter <= 3

      Dim lc_Data As clsRpTax.PyAddupType = clsRpTax.PyAddup(cGenB.FirstDateOfQuarter(li_Quarter), cGenB.LastDateOfQuarter(li_Quarter), True, False)

      'Get Deduction Totals and Rates
      For li_Step As Integer = 0 To lc_Data.DedData.GetUpperBound(0)
        ' Each deduction is routed by its anchor. Any anchor not listed adds nothing and supplies
        ' no rate.
        Select Case lc_Data.DedData(li_Step).Anchor
          Case cEnum.DedAnchor.SS_Wages, cEnum.DedAnchor.Med_Wages, cEnum.DedAnchor.FUTA_Wages
            ' All three wage anchors add into the one slot 5, so a deduction under any of them
            ' counts toward the same line.
            mc_RpData(5) += lc_Data.DedData(li_Step).Amount

          Case cEnum.DedAnchor.Fed_WH
            ' The Fed_WH entry feeds both slot 1 (its Pot) and the second half of the combined
            ' rate used against slot 1 in Generate_Final.
            mc_RpData(1) += lc_Data.DedData(li_Step).Pot
            lc_SSRate2 = lc_Data.DedData(li_Step).Rate 'SS Rate

          Case cEnum.DedAnchor.SSWW_Tax
            ' The SSWW_Tax entry only supplies a rate; its amounts are not summed.
            lc_SSRate1 = lc_Data.DedData(li_Step).Rate 'SSWIT Rate

          Case cEnum.DedAnchor.Med_Tax
            mc_RpData(3) += lc_Data.DedData(li_Step).Pot
            lc_MedRate2 = lc_Data.DedData(li_Step).Rate 'Medicare Rate

          Case cEnum.DedAnchor.Med_WT
            lc_MedRate1 = lc_Data.DedData(li_Step).Rate 'Medicare WT Rate

          ' Slot 10 collects the amounts of all three SUTA anchors across all four quarters.
          Case cEnum.DedAnchor.TX_SUTA_Taxable, cEnum.DedAnchor.PR_SUTA_Taxable, cEnum.DedAnchor.TX_SUTA
            mc_RpData(10) += lc_Data.DedData(li_Step).Amount
        End Select
      Next

      ' The rate locals are declared outside the quarter loop. A quarter with no matching anchor
      ' therefore keeps the previous quarter's rate, and after the loop the combined rates reflect
      ' the last quarter that had each anchor.
      mc_SSRateCE = lc_SSRate2 + lc_SSRate1 'Ignoring 4M limit for now
      mc_MedRateCE = lc_MedRate2 + lc_MedRate1

      For li_Month = 0 To 2
        ' Converts the month within the quarter to the month of the year; quarter 2, month 1 gives
        ' 2 * 3 + 1 = 7.
        li_Month_All = li_Quarter * 3 + li_Month
        'Populate Current Employer Data
        For li_Day = 1 To 31
          ' Daily941 is indexed by month within the quarter (0–2) and day, while the report grid
          ' uses month of the year. Each cell is also added to its month and year totals here, so
          ' the three levels stay consistent before any adjustment.
          mc_Daily(li_Month_All, li_Day) = lc_Data.Daily941(li_Month, li_Day)
          mc_Monthly(li_Month_All) += lc_Data.Daily941(li_Month, li_Day)
          mc_Annual += lc_Data.Daily941(li_Month, li_Day)
        Next
      Next

      li_Quarter += 1
    Loop

    ' Sums ApplyAmount over active payments joined to deposits with the Fed_TaxDep anchor. The
    ' query has no date condition, so it covers every matching row in those tables.
    Dim lcmd_TaxPayments As New OleDb.OleDbCommand
    lcmd_TaxPayments.Connection = go_Company.Connection

    lcmd_TaxPayments.CommandText = "SELECT SUM(aPmt.ApplyAmount) AS Total" & _
                                   " FROM aCoDpo INNER JOIN aPmt ON aCoDpo.Id = aPmt.IdCoDpo" & _
                                   " WHERE aPmt.Status = " & CStr(cEnum.Status.Active) & _
                                   " AND aCoDpo.Anchor = " & CInt(cEnum.DepositAnchor.Fed_TaxDep)


    ' SUM over no matching rows returns DBNull rather than zero, and CDec would throw on it. That
    ' case is stored as 0.
    If IsDBNull(lcmd_TaxPayments.ExecuteScalar) Then
      mc_RpData(12) = 0
    Else
      mc_RpData(12) = CDec(lcmd_TaxPayments.ExecuteScalar)
    End If
  End Sub

  ''' <summary>
  ''' Needs the arrays and rates left by Generate. It works on the "Final" copies so the unadjusted
  ''' grid stays intact, and it fills slots 2, 4 and 6–14.
  ''' </summary>
  Public Shared Sub Generate_Final()

    Dim lc_Temp As Decimal
    Dim ldt_Temp As Date

    Dim li_Month As Integer
    Dim li_Day As Integer

    Dim li_Month2 As Integer
    Dim li_Day2 As Integer

    'Make a copy to show what was reported
    For li_Month = 0 To 11
      mc_MonthlyFinal(li_Month) = mc_Monthly(li_Month)
      For li_Day = 1 To 31
        mc_DailyFinal(li_Month, li_Day) = mc_Daily(li_Month, li_Day)
      Next
    Next

    mc_AnnualFinal = mc_Annual 'Modified by adjustments

    ' Rates are stored as percentages, so they are divided by 100 before rounding. With slot 1 =
    ' 2500.00 and a combined rate of 12.4, slot 2 = 310.00.
    mc_RpData(2) = cGen.Round(mc_RpData(1) * (mc_SSRateCE / 100), cEnum.Round.Normal)

    mc_RpData(4) = cGen.Round(mc_RpData(3) * (mc_MedRateCE / 100), cEnum.Round.Normal)

    ' Slot 6 is the tax total before adjustment: the two computed taxes plus the wage-anchor
    ' amounts from slot 5.
    mc_RpData(6) = mc_RpData(2) + mc_RpData(4) + mc_RpData(5)

    'Adjustment
    mc_RpData(7) = CDec(GetSetting("Adjustment"))

    ' A zero adjustment leaves the grids equal to the raw data. A nonzero one is placed by its
    ' stored date, month index = Month - 1.
    If mc_RpData(7) <> 0 Then
      ldt_Temp = CDate(GetSetting("Adjustment Date"))
      ' The sentinel default means no date was stored, so the adjustment falls on January 1 of the
      ' program year.
      If ldt_Temp = #1/1/1753# Then
        ldt_Temp = CDate("1/1/" & go_Program.Year)
      End If
      ' A positive adjustment adds to one day, its month and the year. For example, +50 dated
      ' March 10 raises cell (2, 10), month 2 and the annual total by 50.
      If mc_RpData(7) > 0 Then
        mc_DailyFinal(ldt_Temp.Month - 1, ldt_Temp.Day) += mc_RpData(7)
        mc_MonthlyFinal(ldt_Temp.Month - 1) += mc_RpData(7)
        mc_AnnualFinal += mc_RpData(7)
      Else
        'Remove Deposits
        'Note:  We will let the value go negative indicating that they need to increase the Deposit.

        lc_Temp = -mc_RpData(7)

        ' A negative adjustment is turned positive in lc_Temp and consumed from later liabilities,
        ' starting at the adjustment date.
        li_Month = ldt_Temp.Month - 1

        'Loop through months subtracting amount from Amount Paid
        For li_Month2 = li_Month To 11
          ' Only the starting month begins at the adjustment day; every later month begins at day
          ' 1.
          If li_Month2 = li_Month Then
            li_Day = ldt_Temp.Day
          Else
            li_Day = 1
          End If

          ' Days with zero or negative amounts are skipped. A larger day absorbs the rest and
          ' lc_Temp becomes 0, after which later days subtract 0 and stay unchanged. For example,
          ' -300 from March 10 against 200 that day and 150 on March 14 leaves 0 and 50.
          For li_Day2 = li_Day To 31 'One day may not suffice
            If mc_DailyFinal(li_Month2, li_Day2) > 0 Then
              If mc_DailyFinal(li_Month2, li_Day2) > lc_Temp Then
                mc_DailyFinal(li_Month2, li_Day2) -= lc_Temp
                mc_MonthlyFinal(li_Month2) -= lc_Temp
                mc_AnnualFinal -= lc_Temp
                lc_Temp = 0
              Else
                ' A day not larger than the remaining amount is emptied, and its full raw value
                ' comes off the month, the year and the remaining amount.
                mc_DailyFinal(li_Month2, li_Day2) = 0
                mc_MonthlyFinal(li_Month2) -= mc_Daily(li_Month2, li_Day2)
                mc_AnnualFinal -= mc_Daily(li_Month2, li_Day2)
                lc_Temp -= mc_Daily(li_Month2, li_Day2)
              End If
            End If
          Next
        Next
      End If
    End If

    ' Slot 8 = unadjusted annual liability - slot 6 - slot 10. With an annual total of 5000.00,
    ' slot 6 = 4900.50 and slot 10 = 99.00, slot 8 = 0.50, which page 0 marks as fractions.
    lc_Temp = mc_Annual
    lc_Temp -= mc_RpData(6)
    lc_Temp -= mc_RpData(10) 'SUTA
    mc_RpData(8) = lc_Temp

    'Total Taxes After Adjustment
    mc_RpData(9) = mc_RpData(6) + (mc_RpData(7) + mc_RpData(8))

    ' Working through slots 8 and 9, slot 11 always equals mc_Annual plus the adjustment in slot
    ' 7, however the other lines split.
    mc_RpData(11) = mc_RpData(9) + mc_RpData(10)

    'Balance Due
    lc_Temp = mc_RpData(11) - mc_RpData(12)
    ' Total tax minus payments picks which line gets a value. Total 5200 against payments 5000
    ' gives a balance due of 200; against 5300 it gives an overpayment of 100. When they are equal
    ' both are 0.
    If lc_Temp >= 0 Then
      mc_RpData(13) = lc_Temp
      mc_RpData(14) = 0
    Else
      mc_RpData(13) = 0
      mc_RpData(14) = -lc_Temp
    End If

    ' This test matches the one PrintPage uses after page 0. TotalPages and the actual page flow
    ' therefore agree on whether the two schedule pages follow.
    If GetSetting("Deposit Schedule") = "Semiweekly" And mc_RpData(11) > 2500 Then
      go_RpController.TotalPages += 2
    End If

    ' Restores the cursor that Generate set, so the two must run as a pair.
    Cursor.Current = Cursors.Default
  End Sub

  ''' <summary>
  ''' Draws one page per call. The value of go_RpController.PageNumber on entry selects page 0, 1 or
  ''' 2, and the call then increments it. PArgs.HasMorePages tells the print system whether to call
  ''' again, and PArgs.Cancel stops the job.
  ''' </summary>
  Public Shared Sub PrintPage(ByVal PArgs As System.Drawing.Printing.PrintPageEventArgs)
    Dim li_Sub1 As Integer

    Dim lf_Row1 As Single = 33.33333F
    ' Row pitch for the form's lines; every line amount moves down by lf_Row2 per row from its
    ' block's top offset.
    Dim lf_Row2 As Single = 16.6667F
    Dim lf_Row3 As Single = 12.5F

    Dim li_Pos As Integer, li_Day As Integer, li_Month As Integer

    Dim l_Font As Font
    Dim l_Brush As Brush
    Dim le_Top As Point
    Dim ls_Temp As String
    Dim ls_Temp1 As String

    Dim lf_X As Single, lf_Y As Single
    Dim lf_Width As Single
    Dim lf_Height As Single

    Dim lf_TempX As Single
    Dim lf_TempY As Single
    Dim lf_TempX2 As Single

    ' le_Top is the unshifted origin handed to the form-drawing routines. Filled-in values use
    ' lf_TempX and lf_TempY instead, which carry the offsets below.
    le_Top = New Point(CInt(go_RpController.PageLeft), CInt(go_RpController.PageTop))

    'I am trying to convert from using PageLeft and Right to base printing only on the form coordinates.
    'This also scales.
    lf_TempX = le_Top.X
    lf_TempY = le_Top.Y + 8 - 25 'Approximately .1 inch down to account for headers on laser printers.

    'Not needed for Continuous Form, but handy for debugging (use screen)
    If Not go_RpController.IsDisplayed And go_RpController.FormOption = cEnumB.RpFormOption.Multi_Form_Blank Then
      ' The user's left/right and up/down alignment offsets move only the filled-in values. They
      ' apply only when printing on paper with the blank multi-form option.
      lf_TempX += go_RpController.LeftRight
      lf_TempY += go_RpController.UpDown
    End If

    l_Font = go_RpController.BodyFont
    l_Brush = New SolidBrush(Color.Black)

    lf_Height = PArgs.Graphics.MeasureString("X", l_Font).Height

    ' And and AndAlso share one precedence level and group left to right. The question box
    ' therefore appears only when printing on paper, with the blank multi-form option and page
    ' pausing on. Answering No cancels the whole job.
    If Not go_RpController.IsDisplayed And
       go_RpController.FormOption = cEnumB.RpFormOption.Multi_Form_Blank AndAlso
       go_RpController.PagePause AndAlso
       Windows.Forms.MessageBox.Show("Are you ready to print page number " & CStr(go_RpController.PageNumber + 1) & "?", "Print Form 943", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then
      go_RpController.PrintIsCanceled = True
      PArgs.Cancel = True
    Else
      go_RpController(2) = 0

      ' Defaults to more pages; each page block below then sets the final value.
      PArgs.HasMorePages = True

      If go_RpController.PageNumber = 0 Then

        ' The blank form itself is drawn only on screen or for the single-form-printed and
        ' blank-form-only options. Other options print values onto paper that already carries the
        ' form.
        If go_RpController.IsDisplayed Or go_RpController.FormOption = cEnumB.RpFormOption.Single_Form_Printed Or go_RpController.FormOption = cEnumB.RpFormOption.Blank_Form_Only Then
          If GetSetting("Include Voucher") = "Yes" Then
            clsForm943.DrawForm943(PArgs.Graphics, le_Top, go_Program.Year, True)
          Else
            clsForm943.DrawForm943(PArgs.Graphics, le_Top, go_Program.Year, False)
          End If
        End If

        ' Values are drawn in every case except blank-form-only on paper, where only the empty
        ' form is wanted.
        If go_RpController.IsDisplayed Or Not go_RpController.FormOption = cEnumB.RpFormOption.Blank_Form_Only Then
          If GetSetting("Print Company Name") = "Yes" Then
            PArgs.Graphics.DrawString(go_Company.Name, l_Font, l_Brush, lf_TempX + 163, lf_TempY + 132)

            ls_Temp = go_Program.Year
            lf_Width = PArgs.Graphics.MeasureString(ls_Temp, l_Font).Width
            PArgs.Graphics.DrawString(ls_Temp, l_Font, l_Brush, lf_TempX + 600 - lf_Width, lf_TempY + 132)

            If CBool(go_Company.GetSetting("Identification", "Use Legal Name", "0")) Then
              ls_Temp = go_Company.GetSetting("Identification", "Legal Name", "")
              PArgs.Graphics.DrawString(ls_Temp, l_Font, l_Brush, lf_TempX + 163, lf_TempY + 132 + lf_Row2 * 2)
            End If

            ls_Temp = go_Company.GetSetting("Federal", "EIN", "")
            lf_Width = PArgs.Graphics.MeasureString(ls_Temp, l_Font).Width
            PArgs.Graphics.DrawString(ls_Temp, l_Font, l_Brush, lf_TempX + 600 - lf_Width, lf_TempY + 132 + lf_Row2 * 2)

            PArgs.Graphics.DrawString(go_Company.Address.Lines2(0), l_Font, l_Brush, lf_TempX + 163, lf_TempY + 132 + lf_Row2 * 4)

            lf_Width = PArgs.Graphics.MeasureString(go_Company.Address.Lines2(1).Trim, l_Font).Width
            PArgs.Graphics.DrawString(go_Company.Address.Lines2(1).Trim, l_Font, l_Brush, lf_TempX + 600 - lf_Width, lf_TempY + 132 + lf_Row2 * 4)
          End If

          ' The state code is drawn as two separate characters in its two boxes. This happens only
          ' when the trimmed, upper-cased setting is exactly two characters and differs from the
          ' company address state.
          ls_Temp = GetSetting("State Code").ToUpper.Trim
          If ls_Temp.Length = 2 And ls_Temp <> go_Company.Address.State Then
            PArgs.Graphics.DrawString(ls_Temp.Substring(0, 1), l_Font, l_Brush, lf_TempX + 105, lf_TempY + 153)
            PArgs.Graphics.DrawString(ls_Temp.Substring(1, 1), l_Font, l_Brush, lf_TempX + 118, lf_TempY + 153)
          End If

          If GetSetting("No Future") = "Yes" Then
            PArgs.Graphics.DrawString("X", l_Font, l_Brush, lf_TempX + 122, lf_TempY + 216)
          End If

          If GetSetting("Different Address") = "Yes" Then
            PArgs.Graphics.DrawString("X", l_Font, l_Brush, lf_TempX + 763, lf_TempY + 204)
          End If

          'Employees in pay period containing the 12th of the last month of the quarter.
          ls_Temp = mi_EmployeeCount.ToString
          ' The count is right-aligned so its last digit ends at x = 770 whatever its width.
          lf_TempX2 = PArgs.Graphics.MeasureString(ls_Temp, l_Font).Width
          PArgs.Graphics.DrawString(ls_Temp, l_Font, l_Brush, lf_TempX + 770 - lf_TempX2, lf_TempY + 235)

          ' Each amount is split at the decimal point. The whole part is right-aligned to end at
          ' the column edge and the cents start just past it; 1234.56 prints as "1234" ending at
          ' 587 and "56" starting at 600. Slots 1 and 3 use this middle column, and the other
          ' lines use 747/760.
          ls_Temp = Format(mc_RpData(1), "0.00")
          li_Pos = ls_Temp.IndexOf(".")
          ls_Temp1 = ls_Temp.Substring(0, li_Pos)
          ls_Temp = ls_Temp.Substring(li_Pos + 1)
          lf_TempX2 = PArgs.Graphics.MeasureString(ls_Temp1, l_Font).Width
          PArgs.Graphics.DrawString(ls_Temp1, l_Font, l_Brush, lf_TempX + 587 - lf_TempX2, lf_TempY + 235 + lf_Row2)
          PArgs.Graphics.DrawString(ls_Temp, l_Font, l_Brush, lf_TempX + 600, lf_TempY + 235 + lf_Row2)

          ls_Temp = Format(mc_RpData(2), "0.00")
          li_Pos = ls_Temp.IndexOf(".")
          ls_Temp1 = ls_Temp.Substring(0, li_Pos)
          ls_Temp = ls_Temp.Substring(li_Pos + 1)
          lf_TempX2 = PArgs.Graphics.MeasureString(ls_Temp1, l_Font).Width
          PArgs.Graphics.DrawString(ls_Temp1, l_Font, l_Brush, lf_TempX + 747 - lf_TempX2, lf_TempY + 235 + lf_Row2 * 2)
          PArgs.Graphics.DrawString(ls_Temp, l_Font, l_Brush, lf_TempX + 760, lf_TempY + 235 + lf_Row2 * 2)

          ls_Temp = Format(mc_RpData(3), "0.00")
          li_Pos = ls_Temp.IndexOf(".")
          ls_Temp1 = ls_Temp.Substring(0, li_Pos)
          ls_Temp = ls_Temp.Substring(li_Pos + 1)
          lf_TempX2 = PArgs.Graphics.MeasureString(ls_Temp1, l_Font).Width
          PArgs.Graphics.DrawString(ls_Temp1, l_Font, l_Brush, lf_TempX + 587 - lf_TempX2, lf_TempY + 235 + lf_Row2 * 3)
          PArgs.Graphics.DrawString(ls_Temp, l_Font, l_Brush, lf_TempX + 600, lf_TempY + 235 + lf_Row2 * 3)

          ls_Temp = Format(mc_RpData(4), "0.00")
          li_Pos = ls_Temp.IndexOf(".")
          ls_Temp1 = ls_Temp.Substring(0, li_Pos)
          ls_Temp = ls_Temp.Substring(li_Pos + 1)
          lf_TempX2 = PArgs.Graphics.MeasureString(ls_Temp1, l_Font).Width
          PArgs.Graphics.DrawString(ls_Temp1, l_Font, l_Brush, lf_TempX + 747 - lf_TempX2, lf_TempY + 235 + lf_Row2 * 4)
          PArgs.Graphics.DrawString(ls_Temp, l_Font, l_Brush, lf_TempX + 760, lf_TempY + 235 + lf_Row2 * 4)

          ls_Temp = Format(mc_RpData(5), "0.00")
          li_Pos = ls_Temp.IndexOf(".")
          ls_Temp1 = ls_Temp.Substring(0, li_Pos)
          ls_Temp = ls_Temp.Substring(li_Pos + 1)
          lf_TempX2 = PArgs.Graphics.MeasureString(ls_Temp1, l_Font).Width
          PArgs.Graphics.DrawString(ls_Temp1, l_Font, l_Brush, lf_TempX + 747 - lf_TempX2, lf_TempY + 235 + lf_Row2 * 5)
          PArgs.Graphics.DrawString(ls_Temp, l_Font, l_Brush, lf_TempX + 760, lf_TempY + 235 + lf_Row2 * 5)

          ls_Temp = Format(mc_RpData(6), "0.00")
          li_Pos = ls_Temp.IndexOf(".")
          ls_Temp1 = ls_Temp.Substring(0, li_Pos)
          ls_Temp = ls_Temp.Substring(li_Pos + 1)
          lf_TempX2 = PArgs.Graphics.MeasureString(ls_Temp1, l_Font).Width
          PArgs.Graphics.DrawString(ls_Temp1, l_Font, l_Brush, lf_TempX + 747 - lf_TempX2, lf_TempY + 235 + lf_Row2 * 6)
          PArgs.Graphics.DrawString(ls_Temp, l_Font, l_Brush, lf_TempX + 760, lf_TempY + 235 + lf_Row2 * 6)

          ' Not binds to the comparison before And. The note therefore appears only when slot 8 is
          ' nonzero and there is no adjustment, meaning the line holds only rounding fractions.
          If Not mc_RpData(8) = 0 And mc_RpData(7) = 0 Then
            PArgs.Graphics.DrawString("* Fractions Only", l_Font, l_Brush, lf_TempX + 500, lf_TempY + 235 + lf_Row2 * 7)
          End If

          ' Adjustment and fractions share one printed line. A negative sum is wrapped in
          ' parentheses, so -12.50 splits into "(12" and "50)".
          ls_Temp = Format(mc_RpData(7) + mc_RpData(8), "0.00")
          If mc_RpData(7) + mc_RpData(8) < 0 Then 'Adjustment was on this return
            ls_Temp = "(" & Format(Math.Abs(mc_RpData(7) + mc_RpData(8)), "0.00") & ")"
          End If

          li_Pos = ls_Temp.IndexOf(".")
          ls_Temp1 = ls_Temp.Substring(0, li_Pos)
          lf_TempX2 = PArgs.Graphics.MeasureString(ls_Temp1, l_Font).Width
          ls_Temp = ls_Temp.Substring(li_Pos + 1)

          ' The asterisk goes after the cents and pairs with the note printed to the left.
          If Not mc_RpData(8) = 0 And mc_RpData(7) = 0 Then
            ls_Temp &= "*" 'Add Asterisk if fractions
          End If

          PArgs.Graphics.DrawString(ls_Temp1, l_Font, l_Brush, lf_TempX + 747 - lf_TempX2, lf_TempY + 235 + lf_Row2 * 7)
          PArgs.Graphics.DrawString(ls_Temp, l_Font, l_Brush, lf_TempX + 760, lf_TempY + 235 + lf_Row2 * 7)

          ls_Temp = Format(mc_RpData(9), "0.00")
          li_Pos = ls_Temp.IndexOf(".")
          ls_Temp1 = ls_Temp.Substring(0, li_Pos)
          ls_Temp = ls_Temp.Substring(li_Pos + 1)
          lf_TempX2 = PArgs.Graphics.MeasureString(ls_Temp1, l_Font).Width
          PArgs.Graphics.DrawString(ls_Temp1, l_Font, l_Brush, lf_TempX + 747 - lf_TempX2, lf_TempY + 235 + lf_Row2 * 8)
          PArgs.Graphics.DrawString(ls_Temp, l_Font, l_Brush, lf_TempX + 760, lf_TempY + 235 + lf_Row2 * 8)

          ' SUTA is printed as an absolute value, so a negative total still shows without a sign.
          ls_Temp = Format(Math.Abs(mc_RpData(10)), "0.00")
          li_Pos = ls_Temp.IndexOf(".")
          ls_Temp1 = ls_Temp.Substring(0, li_Pos)
          ls_Temp = ls_Temp.Substring(li_Pos + 1)
          lf_TempX2 = PArgs.Graphics.MeasureString(ls_Temp1, l_Font).Width
          PArgs.Graphics.DrawString(ls_Temp1, l_Font, l_Brush, lf_TempX + 747 - lf_TempX2, lf_TempY + 235 + lf_Row2 * 9)
          PArgs.Graphics.DrawString(ls_Temp, l_Font, l_Brush, lf_TempX + 760, lf_TempY + 235 + lf_Row2 * 9)

          ls_Temp = Format(mc_RpData(11), "0.00")
          li_Pos = ls_Temp.IndexOf(".")
          ls_Temp1 = ls_Temp.Substring(0, li_Pos)
          ls_Temp = ls_Temp.Substring(li_Pos + 1)
          lf_TempX2 = PArgs.Graphics.MeasureString(ls_Temp1, l_Font).Width
          PArgs.Graphics.DrawString(ls_Temp1, l_Font, l_Brush, lf_TempX + 747 - lf_TempX2, lf_TempY + 235 + lf_Row2 * 10)
          PArgs.Graphics.DrawString(ls_Temp, l_Font, l_Brush, lf_TempX + 760, lf_TempY + 235 + lf_Row2 * 10)

          ls_Temp = Format(mc_RpData(12), "0.00")
          li_Pos = ls_Temp.IndexOf(".")
          ls_Temp1 = ls_Temp.Substring(0, li_Pos)
          ls_Temp = ls_Temp.Substring(li_Pos + 1)
          lf_TempX2 = PArgs.Graphics.MeasureString(ls_Temp1, l_Font).Width
          PArgs.Graphics.DrawString(ls_Temp1, l_Font, l_Brush, lf_TempX + 747 - lf_TempX2, lf_TempY + 235 + lf_Row2 * 11)
          PArgs.Graphics.DrawString(ls_Temp, l_Font, l_Brush, lf_TempX + 760, lf_TempY + 235 + lf_Row2 * 11)

          'Balance Due
          ls_Temp = Format(mc_RpData(13), "0.00")
          li_Pos = ls_Temp.IndexOf(".")
          ls_Temp1 = ls_Temp.Substring(0, li_Pos)
          ls_Temp = ls_Temp.Substring(li_Pos + 1)
          lf_TempX2 = PArgs.Graphics.MeasureString(ls_Temp1, l_Font).Width
          PArgs.Graphics.DrawString(ls_Temp1, l_Font, l_Brush, lf_TempX + 747 - lf_TempX2, lf_TempY + 235 + lf_Row2 * 12)
          PArgs.Graphics.DrawString(ls_Temp, l_Font, l_Brush, lf_TempX + 760, lf_TempY + 235 + lf_Row2 * 12)

          'Overpayment
          If mc_RpData(14) > 0 Then
            ' The overpayment is right-aligned as one string without the whole/cents split. Any
            ' option value other than "Apply to Next Return" marks the second box.
            ls_Temp = Format(mc_RpData(14), "0.00")
            lf_TempX2 = PArgs.Graphics.MeasureString(ls_Temp, l_Font).Width
            PArgs.Graphics.DrawString(ls_Temp, l_Font, l_Brush, lf_TempX + 455 - lf_TempX2, lf_TempY + 235 + lf_Row2 * 13)

            If GetSetting("Overpayment Option") = "Apply to Next Return" Then
              PArgs.Graphics.DrawString("X", l_Font, l_Brush, lf_TempX + 563, lf_TempY + 235 + lf_Row2 * 13)
            Else
              PArgs.Graphics.DrawString("X", l_Font, l_Brush, lf_TempX + 715, lf_TempY + 235 + lf_Row2 * 13)
            End If
          End If

          'Monthly/Semiweekly schedule depositor
          If GetSetting("Deposit Schedule") = "Semiweekly" Then
            ' The depositor box is chosen from the setting alone. The monthly amounts are filled
            ' only for monthly depositors; semiweekly ones get pages 1 and 2 instead.
            PArgs.Graphics.DrawString("X", l_Font, l_Brush, lf_TempX + 385, lf_TempY + 235 + lf_Row2 * 15)

          Else
            PArgs.Graphics.DrawString("X", l_Font, l_Brush, lf_TempX + 771, lf_TempY + 235 + lf_Row2 * 15)

            ' Above 2500, the twelve monthly totals fill three columns of rows: months 0–4, 5–9,
            ' then 10–11. The annual total sits in the fifth row of the third column.
            If mc_RpData(11) > 2500 Then

              For li_Sub1 = 0 To 4
                ls_Temp = Format(mc_MonthlyFinal(li_Sub1), "0.00")
                li_Pos = ls_Temp.IndexOf(".")
                ls_Temp1 = ls_Temp.Substring(0, li_Pos)
                ls_Temp = ls_Temp.Substring(li_Pos + 1)
                lf_TempX2 = PArgs.Graphics.MeasureString(ls_Temp1, l_Font).Width
                PArgs.Graphics.DrawString(ls_Temp1, l_Font, l_Brush, lf_TempX + 230 - lf_TempX2, lf_TempY + 235 + lf_Row2 * 18 + lf_Row2 * li_Sub1)
                PArgs.Graphics.DrawString(ls_Temp, l_Font, l_Brush, lf_TempX + 237, lf_TempY + 235 + lf_Row2 * 18 + lf_Row2 * li_Sub1)
              Next
              For li_Sub1 = 5 To 9
                ls_Temp = Format(mc_MonthlyFinal(li_Sub1), "0.00")
                li_Pos = ls_Temp.IndexOf(".")
                ls_Temp1 = ls_Temp.Substring(0, li_Pos)
                ls_Temp = ls_Temp.Substring(li_Pos + 1)
                lf_TempX2 = PArgs.Graphics.MeasureString(ls_Temp1, l_Font).Width
                PArgs.Graphics.DrawString(ls_Temp1, l_Font, l_Brush, lf_TempX + 490 - lf_TempX2, lf_TempY + 235 + lf_Row2 * 18 + lf_Row2 * (li_Sub1 - 5))
                PArgs.Graphics.DrawString(ls_Temp, l_Font, l_Brush, lf_TempX + 497, lf_TempY + 235 + lf_Row2 * 18 + lf_Row2 * (li_Sub1 - 5))
              Next
              For li_Sub1 = 10 To 11
                ls_Temp = Format(mc_MonthlyFinal(li_Sub1), "0.00")
                li_Pos = ls_Temp.IndexOf(".")
                ls_Temp1 = ls_Temp.Substring(0, li_Pos)
                ls_Temp = ls_Temp.Substring(li_Pos + 1)
                lf_TempX2 = PArgs.Graphics.MeasureString(ls_Temp1, l_Font).Width
                PArgs.Graphics.DrawString(ls_Temp1, l_Font, l_Brush, lf_TempX + 750 - lf_TempX2, lf_TempY + 235 + lf_Row2 * 18 + lf_Row2 * (li_Sub1 - 10))
                PArgs.Graphics.DrawString(ls_Temp, l_Font, l_Brush, lf_TempX + 757, lf_TempY + 235 + lf_Row2 * 18 + lf_Row2 * (li_Sub1 - 10))
              Next

              ls_Temp = Format(mc_AnnualFinal, "0.00")
              li_Pos = ls_Temp.IndexOf(".")
              ls_Temp1 = ls_Temp.Substring(0, li_Pos)
              ls_Temp = ls_Temp.Substring(li_Pos + 1)
              lf_TempX2 = PArgs.Graphics.MeasureString(ls_Temp1, l_Font).Width
              PArgs.Graphics.DrawString(ls_Temp1, l_Font, l_Brush, lf_TempX + 750 - lf_TempX2, lf_TempY + 235 + lf_Row2 * 18 + lf_Row2 * 4)
              PArgs.Graphics.DrawString(ls_Temp, l_Font, l_Brush, lf_TempX + 757, lf_TempY + 235 + lf_Row2 * 18 + lf_Row2 * 4)
            End If
          End If

          ' Exactly one of the two designee boxes is marked. Name, phone and PIN print only for
          ' "Yes".
          If GetSetting("Print Designee") = "Yes" Then
            PArgs.Graphics.DrawString("X", l_Font, l_Brush, lf_TempX + 557, lf_TempY + 235 + lf_Row2 * 23)

            ls_Temp = GetSetting("Designee Name")
            PArgs.Graphics.DrawString(ls_Temp, l_Font, l_Brush, lf_TempX + 165, lf_TempY + 235 + lf_Row2 * 25)

            ls_Temp = GetSetting("Designee Telephone")
            ' Parentheses are stripped before splitting. "(555)123-4567" becomes "555)123-4567",
            ' where ")" is found at index 3, and then "555123-4567". "555" goes in the area-code
            ' box and "123-4567" beside it; any other layout prints whole in the number box.
            ls_Temp = ls_Temp.Replace("(", "")
            li_Pos = ls_Temp.IndexOf(")")
            ls_Temp = ls_Temp.Replace(")", "")
            If li_Pos = 3 Then
              PArgs.Graphics.DrawString(ls_Temp.Substring(0, li_Pos), l_Font, l_Brush, lf_TempX + 413, lf_TempY + 235 + lf_Row2 * 25)
              PArgs.Graphics.DrawString(ls_Temp.Substring(li_Pos), l_Font, l_Brush, lf_TempX + 441, lf_TempY + 235 + lf_Row2 * 25)
            Else
              PArgs.Graphics.DrawString(ls_Temp, l_Font, l_Brush, lf_TempX + 441, lf_TempY + 235 + lf_Row2 * 25)
            End If

            ls_Temp = GetSetting("Designee PIN")
            clsRpSupport.PrintOddSpacing(PArgs, l_Font, l_Brush, ls_Temp, lf_TempX + 687, lf_TempY + 237 + lf_Row2 * 25 - 8, 20)
          Else
            PArgs.Graphics.DrawString("X", l_Font, l_Brush, lf_TempX + 750, lf_TempY + 235 + lf_Row2 * 23)
          End If

          ' Both settings must read "Yes"; including the voucher alone prints it empty.
          If GetSetting("Include Voucher") = "Yes" And GetSetting("Fill-in Voucher") = "Yes" Then
            ls_Temp = go_Company.GetSetting("Federal", "EIN", "")
            ' The EIN is printed as its first two characters and everything from index 3 on,
            ' skipping the character at index 2. "12-3456789" prints as "12" and "3456789".
            If ls_Temp.Length > 3 Then
              PArgs.Graphics.DrawString(ls_Temp.Substring(0, 2), l_Font, l_Brush, lf_TempX + 80, lf_TempY + 230 + lf_Row2 * 40)
              PArgs.Graphics.DrawString(ls_Temp.Substring(3), l_Font, l_Brush, lf_TempX + 115, lf_TempY + 230 + lf_Row2 * 40)
            Else
              PArgs.Graphics.DrawString(ls_Temp, l_Font, l_Brush, lf_TempX + 80, lf_TempY + 230 + lf_Row2 * 40)
            End If

            PArgs.Graphics.DrawString(go_Company.Name, l_Font, l_Brush, lf_TempX + 360, lf_TempY + 235 + lf_Row2 * 42)
            PArgs.Graphics.DrawString(go_Company.Address.Lines2(0), l_Font, l_Brush, lf_TempX + 360, lf_TempY + 235 + lf_Row2 * 44)
            PArgs.Graphics.DrawString(go_Company.Address.Lines2(1), l_Font, l_Brush, lf_TempX + 360, lf_TempY + 235 + lf_Row2 * 46)

            'Only Display Balance on Voucher if set
            If GetSetting("Balance on Voucher") = "Yes" And mc_RpData(13) > 0 Then
              ' Only a positive balance due is copied to the voucher, and only when that option is
              ' on.
              ls_Temp = Format(mc_RpData(13), "0.00")
              li_Pos = ls_Temp.IndexOf(".")
              ls_Temp1 = ls_Temp.Substring(0, li_Pos)
              ls_Temp = ls_Temp.Substring(li_Pos + 1)
              lf_TempX2 = PArgs.Graphics.MeasureString(ls_Temp1, l_Font).Width
              PArgs.Graphics.DrawString(ls_Temp1, l_Font, l_Brush, lf_TempX + 702 - lf_TempX2, lf_TempY + 235 + lf_Row2 * 39)
              PArgs.Graphics.DrawString(ls_Temp, l_Font, l_Brush, lf_TempX + 732, lf_TempY + 235 + lf_Row2 * 39)
            End If
          End If
        End If

        ' This is the same condition that added two pages in Generate_Final; otherwise the job
        ' ends after page 0.
        If GetSetting("Deposit Schedule") = "Semiweekly" And mc_RpData(11) > 2500 Then
          PArgs.HasMorePages = True
        Else
          PArgs.HasMorePages = False
        End If
      End If

      ' Page 1 lays out months 0–5 in two blocks of three, with the top block at offset 185 and
      ' the lower at 501. Each month uses two columns: days 1–15 by day, and days 16–31 in a
      ' second column starting again at row 1. Day 31 lands on row 16 and the month total on row
      ' 17.
      If go_RpController.PageNumber = 1 Then
        If go_RpController.IsDisplayed Or go_RpController.FormOption = cEnumB.RpFormOption.Single_Form_Printed Or go_RpController.FormOption = cEnumB.RpFormOption.Blank_Form_Only Then
          clsForm943.DrawForm943A_Page1(PArgs.Graphics, le_Top)
        End If

        PArgs.Graphics.DrawString(go_Company.Name, l_Font, l_Brush, lf_TempX + 45, lf_TempY + lf_Row2 * 6 + 25)
        ls_Temp = go_Company.GetSetting("Federal", "EIN", "")
        PArgs.Graphics.DrawString(ls_Temp, l_Font, l_Brush, lf_TempX + 535, lf_TempY + lf_Row2 * 6 + 25)

        For li_Month = 0 To 5  'Now 6 Columns
          For li_Day = 1 To 31
            ' Zero days are left blank so only days with liability appear.
            If mc_DailyFinal(li_Month, li_Day) <> 0 Then
              Select Case li_Month
                Case 0
                  If li_Day <= 15 Then
                    lf_X = lf_TempX + 150
                    lf_Y = lf_TempY + 185 + lf_Row2 * li_Day
                  Else
                    lf_X = lf_TempX + 260
                    lf_Y = lf_TempY + 185 + lf_Row2 * (li_Day - 15)
                  End If
                Case 1
                  If li_Day <= 15 Then
                    lf_X = lf_TempX + 380
                    lf_Y = lf_TempY + 185 + lf_Row2 * li_Day
                  Else
                    lf_X = lf_TempX + 500
                    lf_Y = lf_TempY + 185 + lf_Row2 * (li_Day - 15)
                  End If
                Case 2
                  If li_Day <= 15 Then
                    lf_X = lf_TempX + 630
                    lf_Y = lf_TempY + 185 + lf_Row2 * li_Day
                  Else
                    lf_X = lf_TempX + 760
                    lf_Y = lf_TempY + 185 + lf_Row2 * (li_Day - 15)
                  End If

                Case 3
                  If li_Day <= 15 Then
                    lf_X = lf_TempX + 150
                    lf_Y = lf_TempY + 501 + lf_Row2 * li_Day
                  Else
                    lf_X = lf_TempX + 260
                    lf_Y = lf_TempY + 501 + lf_Row2 * (li_Day - 15)
                  End If
                Case 4
                  If li_Day <= 15 Then
                    lf_X = lf_TempX + 380
                    lf_Y = lf_TempY + 501 + lf_Row2 * li_Day
                  Else
                    lf_X = lf_TempX + 500
                    lf_Y = lf_TempY + 501 + lf_Row2 * (li_Day - 15)
                  End If
                Case 5
                  If li_Day <= 15 Then
                    lf_X = lf_TempX + 630
                    lf_Y = lf_TempY + 501 + lf_Row2 * li_Day
                  Else
                    lf_X = lf_TempX + 760
                    lf_Y = lf_TempY + 501 + lf_Row2 * (li_Day - 15)

                  End If
              End Select

              ls_Temp = Format(mc_DailyFinal(li_Month, li_Day), "0.00")
              lf_Width = PArgs.Graphics.MeasureString(ls_Temp, l_Font).Width
              PArgs.Graphics.DrawString(ls_Temp, l_Font, l_Brush, lf_X - lf_Width, lf_Y)

            End If
          Next

          'Monthly
          Select Case li_Month
            Case 0
              lf_X = lf_TempX + 260
              lf_Y = lf_TempY + 185 + lf_Row2 * 17
            Case 1
              lf_X = lf_TempX + 500
              lf_Y = lf_TempY + 185 + lf_Row2 * 17
            Case 2
              lf_X = lf_TempX + 760
              lf_Y = lf_TempY + 185 + lf_Row2 * 17
            Case 3
              lf_X = lf_TempX + 260
              lf_Y = lf_TempY + 501 + lf_Row2 * 17
            Case 4
              lf_X = lf_TempX + 500
              lf_Y = lf_TempY + 501 + lf_Row2 * 17
            Case 5
              lf_X = lf_TempX + 760
              lf_Y = lf_TempY + 501 + lf_Row2 * 17
          End Select
          ls_Temp = Format(mc_MonthlyFinal(li_Month), "0.00")
          lf_Width = PArgs.Graphics.MeasureString(ls_Temp, l_Font).Width
          PArgs.Graphics.DrawString(ls_Temp, l_Font, l_Brush, lf_X - lf_Width, lf_Y)

        Next
        ' Page 2 always follows page 1.
        PArgs.HasMorePages = True
      End If

      ' Page 2 repeats page 1's layout for months 6–11, with block tops at 52 and 368. The annual
      ' total goes on row 18 under the last column.
      If go_RpController.PageNumber = 2 Then
        If go_RpController.IsDisplayed Or go_RpController.FormOption = cEnumB.RpFormOption.Single_Form_Printed Or go_RpController.FormOption = cEnumB.RpFormOption.Blank_Form_Only Then
          clsForm943.DrawForm943A_Page2(PArgs.Graphics, le_Top)
        End If

        For li_Month = 6 To 11
          For li_Day = 1 To 31
            If mc_DailyFinal(li_Month, li_Day) <> 0 Then
              Select Case li_Month
                Case 6
                  If li_Day <= 15 Then
                    lf_X = lf_TempX + 150
                    lf_Y = lf_TempY + 52 + lf_Row2 * li_Day
                  Else
                    lf_X = lf_TempX + 260
                    lf_Y = lf_TempY + 52 + lf_Row2 * (li_Day - 15)
                  End If
                Case 7
                  If li_Day <= 15 Then
                    lf_X = lf_TempX + 380
                    lf_Y = lf_TempY + 52 + lf_Row2 * li_Day
                  Else
                    lf_X = lf_TempX + 500
                    lf_Y = lf_TempY + 52 + lf_Row2 * (li_Day - 15)
                  End If
                Case 8
                  If li_Day <= 15 Then
                    lf_X = lf_TempX + 630
                    lf_Y = lf_TempY + 52 + lf_Row2 * li_Day
                  Else
                    lf_X = lf_TempX + 760
                    lf_Y = lf_TempY + 52 + lf_Row2 * (li_Day - 15)
                  End If

                Case 9
                  If li_Day <= 15 Then
                    lf_X = lf_TempX + 150
                    lf_Y = lf_TempY + 368 + lf_Row2 * li_Day
                  Else
                    lf_X = lf_TempX + 260
                    lf_Y = lf_TempY + 368 + lf_Row2 * (li_Day - 15)
                  End If
                Case 10
                  If li_Day <= 15 Then
                    lf_X = lf_TempX + 380
                    lf_Y = lf_TempY + 368 + lf_Row2 * li_Day
                  Else
                    lf_X = lf_TempX + 500
                    lf_Y = lf_TempY + 368 + lf_Row2 * (li_Day - 15)
                  End If
                Case 11
                  If li_Day <= 15 Then
                    lf_X = lf_TempX + 630
                    lf_Y = lf_TempY + 368 + lf_Row2 * li_Day
                  Else
                    lf_X = lf_TempX + 760
                    lf_Y = lf_TempY + 368 + lf_Row2 * (li_Day - 15)
                  End If
              End Select

              ls_Temp = Format(mc_DailyFinal(li_Month, li_Day), "0.00")
              lf_Width = PArgs.Graphics.MeasureString(ls_Temp, l_Font).Width
              PArgs.Graphics.DrawString(ls_Temp, l_Font, l_Brush, lf_X - lf_Width, lf_Y)

            End If
          Next

          'Monthly
          Select Case li_Month
            Case 6
              lf_X = lf_TempX + 260
              lf_Y = lf_TempY + 52 + lf_Row2 * 17
            Case 7
              lf_X = lf_TempX + 500
              lf_Y = lf_TempY + 52 + lf_Row2 * 17
            Case 8
              lf_X = lf_TempX + 760
              lf_Y = lf_TempY + 52 + lf_Row2 * 17
            Case 9
              lf_X = lf_TempX + 260
              lf_Y = lf_TempY + 368 + lf_Row2 * 17
            Case 10
              lf_X = lf_TempX + 500
              lf_Y = lf_TempY + 368 + lf_Row2 * 17
            Case 11
              lf_X = lf_TempX + 760
              lf_Y = lf_TempY + 368 + lf_Row2 * 17
          End Select
          ls_Temp = Format(mc_MonthlyFinal(li_Month), "0.00")
          lf_Width = PArgs.Graphics.MeasureString(ls_Temp, l_Font).Width
          PArgs.Graphics.DrawString(ls_Temp, l_Font, l_Brush, lf_X - lf_Width, lf_Y)
        Next

        'Annual
        lf_X = lf_TempX + 760
        lf_Y = lf_TempY + 368 + lf_Row2 * 18
        ls_Temp = Format(mc_AnnualFinal, "0.00")
        lf_Width = PArgs.Graphics.MeasureString(ls_Temp, l_Font).Width
        PArgs.Graphics.DrawString(ls_Temp, l_Font, l_Brush, lf_X - lf_Width, lf_Y)

        'Done
        PArgs.HasMorePages = False
      End If

      ' The separate If blocks test PageNumber before this increment, so exactly one page is drawn
      ' per call.
      go_RpController.PageNumber += 1

      ' With pausing on paper, each page ends its own print job. PageNumber keeps its advanced
      ' value for the next job.
      If Not go_RpController.IsDisplayed And go_RpController.PagePause Then
        PArgs.HasMorePages = False
      End If
    End If

    ' The brush is created on every call, so it is disposed here on both the cancel path and the
    ' normal path.
    l_Brush.Dispose()
  End Sub

  ''' <summary>
  ''' Counts distinct employees with an active pay record whose PayDate falls within the date range
  ''' written into the query. An employee counts only when cGen.BitCheck passes for their
  ''' MonthlyEmployment text with argument 3.
  ''' </summary>
  Private Shared Function GetNumberOfEmployees() As Integer
    Dim lcmd_Temp As New OleDb.OleDbCommand
    lcmd_Temp.Connection = go_Company.Connection

    lcmd_Temp.CommandText = "SELECT DISTINCT IdEm FROM aPy" &
      " WHERE Status = " & CStr(cEnum.Status.Active) &
      " AND aPy.PayDate BETWEEN " & DTCHAR & "1/1/2006" & DTCHAR &
      " AND " & DTCHAR & "12/31/2006" & DTCHAR

    Dim lda_Adapter As New OleDb.OleDbDataAdapter
    Dim lt_Temp As New DataTable
    lda_Adapter.SelectCommand = lcmd_Temp
    ' The distinct ids are loaded into a table first, so the same command object can be reused for
    ' the per-employee lookups below.
    lda_Adapter.Fill(lt_Temp)

    Dim ls_MonthlyEmployment As String
    Dim li_EmCount As Integer = 0

    ' One scalar query runs per employee. OleDb matches ? placeholders by position, not by name,
    ' so the parameter list is cleared before each single value is added.
    For Each lir_Row As DataRow In lt_Temp.Rows
      lcmd_Temp.CommandText = "SELECT MonthlyEmployment FROM aEm" & _
                              " WHERE Id = ?"
      lcmd_Temp.Parameters.Clear()
      lcmd_Temp.Parameters.AddWithValue("@Id", lir_Row("IdEm"))

      ls_MonthlyEmployment = CStr(lcmd_Temp.ExecuteScalar)

      If cGen.BitCheck(ls_MonthlyEmployment, 3) Then
        li_EmCount += 1
      End If
    Next

    Return li_EmCount
  End Function


End Class
