' Builds and prints a quarterly state unemployment-insurance return. Payroll totals for the
' quarter become numbered form lines, and stored settings supply employee counts, the due date and
' extra charges. The lines and per-employee wage rows are drawn either on a plain page or onto a
' preprinted form. The South Dakota methods run in order: SD_UID21_Generate fills mo_RpTaxAL,
' mu_RpEmCount and the rates in mu_RpData; SD_UID21_GenerateFinal overwrites rows 6 to 9, counts
' pages and resets the controller's cursors; then a print method is called once per page. Both
' print methods walk mo_RpWageAL through go_RpController.PrintIndex, so each page resumes where
' the previous one stopped, and TN_LB0456_Generate builds the Tennessee line set the same way.
Imports System.Data.OleDb
Imports RenbeTix.Support
Imports RenbeTix.Support.cEnum
Imports RenbeTix.Support.cEnumB

Partial Public Class clsRpTX_State_XX

#Region "SD UID21"

  Private Shared Sub SD_UID21_Generate()

    ' Employee counts start at zero here and are replaced from settings in SD_UID21_GenerateFinal.
    mu_RpEmCount = New RpEmCountType
    With mu_RpEmCount
      .Verbiage = "1. Number of covered workers"
      .Month1 = 0
      .Month2 = 0
      .Month3 = 0
    End With

    Dim loCmd As New OleDbCommand
    With loCmd
      .Connection = go_Company.Connection
    End With

    Dim ldCoDedSd As Integer
    ' Ids of South Dakota's SUI and alternate expense entries; they index DedData of the quarter's
    ' addup below.
    ldCoDedSd = clsCoDed.GetId(DedAnchor.CoStateSuiExpense, "SD")
    Dim ldCoDedAlt As Integer
    ldCoDedAlt = clsCoDed.GetId(DedAnchor.CoStateAltExpense, "SD")

    Dim loPyAddup As clsRpTax.PyAddupType
    ' Totals for the whole report period are read once and reused by every line below.
    loPyAddup = clsRpTax.PyAddup(go_RpController.DateStart, go_RpController.DateEnd, _
        False, True)

    Dim loRpTax As clsRpTX_State_XX.RpTaxType
    loRpTax = New clsRpTX_State_XX.RpTaxType
    With loRpTax
      .Verbiage = "3. Total gross wages paid this quarter"
      .Amount = loPyAddup.DedData(ldCoDedSd).Subject
      .Action = clsRpTX_State_XX.ppLineAction.None
    End With
    mo_RpTaxAL.Add(loRpTax)

    loRpTax = New clsRpTX_State_XX.RpTaxType
    With loRpTax
      .Verbiage = "4. Wages in excess of " & _
          Format(loPyAddup.DedData(ldCoDedSd).Wagebase, "0.00")
      .Amount = loPyAddup.DedData(ldCoDedSd).Subject - loPyAddup.DedData(ldCoDedSd).Pot
      .Action = clsRpTX_State_XX.ppLineAction.None
    End With
    mo_RpTaxAL.Add(loRpTax)

    loRpTax = New clsRpTX_State_XX.RpTaxType
    With loRpTax
      .Verbiage = "5. Taxable wages"
      .Amount = loPyAddup.DedData(ldCoDedSd).Pot
      .Action = clsRpTX_State_XX.ppLineAction.None
    End With
    mo_RpTaxAL.Add(loRpTax)

    loRpTax = New clsRpTX_State_XX.RpTaxType
    With loRpTax
      ' The backslash makes the percent sign literal, so the stored rate is shown as is and not
      ' scaled by 100: a rate of 1.2 prints as 1.20% and 0.123456 as 0.123456%.
      .Verbiage = "6. UI contribution rate " & _
          Format(loPyAddup.DedData(ldCoDedSd).Rate, "#0.00####\%") _
          & " x line 5"
      .Amount = loPyAddup.DedData(ldCoDedSd).Amount
      .Action = clsRpTX_State_XX.ppLineAction.Add
    End With
    mo_RpTaxAL.Add(loRpTax)

    loRpTax = New clsRpTX_State_XX.RpTaxType
    With loRpTax
      .Verbiage = "7. Investment fee rate " & _
          Format(loPyAddup.DedData(ldCoDedAlt).Rate, "#0.00####\%") _
          & " x line 5"
      .Amount = loPyAddup.DedData(ldCoDedAlt).Amount
      .Action = clsRpTX_State_XX.ppLineAction.Add
    End With
    mo_RpTaxAL.Add(loRpTax)

    loRpTax = New clsRpTX_State_XX.RpTaxType
    With loRpTax
      .Verbiage = "8. Total due"
      ' For example, a UI amount of 480.00 and a fee of 8.00 give 488.00.
      .Amount = loPyAddup.DedData(ldCoDedSd).Amount + loPyAddup.DedData(ldCoDedAlt).Amount
      .Action = clsRpTX_State_XX.ppLineAction.None
    End With
    mo_RpTaxAL.Add(loRpTax)

    loRpTax = New clsRpTX_State_XX.RpTaxType
    With loRpTax
      .Verbiage = "9. Adjustment from prior quarters"
      .Amount = 0D
      .Action = clsRpTX_State_XX.ppLineAction.Add
    End With
    mo_RpTaxAL.Add(loRpTax)

    loRpTax = New clsRpTX_State_XX.RpTaxType
    With loRpTax
      .Verbiage = "10. Interest"
      .Amount = 0D
      .Action = clsRpTX_State_XX.ppLineAction.Add
    End With
    mo_RpTaxAL.Add(loRpTax)

    loRpTax = New clsRpTX_State_XX.RpTaxType
    With loRpTax
      .Verbiage = "11. Penalty for late filing"
      .Amount = 0D
      .Action = clsRpTX_State_XX.ppLineAction.Add
    End With
    mo_RpTaxAL.Add(loRpTax)

    loRpTax = New clsRpTX_State_XX.RpTaxType
    With loRpTax
      .Verbiage = "12. Penalty for late payment"
      .Amount = 0D
      .Action = clsRpTX_State_XX.ppLineAction.Add
    End With
    mo_RpTaxAL.Add(loRpTax)

    loRpTax = New clsRpTX_State_XX.RpTaxType
    With loRpTax
      .Verbiage = "13. Total remittance"
      .Amount = 0D
      .Action = clsRpTX_State_XX.ppLineAction.Total
    End With
    mo_RpTaxAL.Add(loRpTax)

    '----------------------------------------------

    mu_RpData.Rate_UI = loPyAddup.DedData(ldCoDedSd).Rate
    ' Both rates are kept in mu_RpData for SD_UID21_PrintForm, which prints them in the rate boxes
    ' without a percent sign.
    mu_RpData.Rate_Alt = loPyAddup.DedData(ldCoDedAlt).Rate

    '----------------------------------------------

  End Sub

  ''' <summary>
  ''' Must run after SD_UID21_Generate, because it rewrites the mo_RpTaxAL rows and the mu_RpEmCount
  ''' that method created. It reads per-quarter values from yearly company settings keyed by
  ''' quarter, then prepares the controller for printing.
  ''' </summary>
  Private Shared Sub SD_UID21_GenerateFinal()

    ' Employee counts are stored under a section built from the state code, while the due date and
    ' line amounts use the controller's own Tag, so the two sections can differ.
    Dim ls_rpTag As String = "TX_" & go_RpController.State & "_StateUI"
    ' With Quarter returning 2, the prefix is "Qtr 2 ", giving keys such as "Qtr 2 Interest".
    Dim ls_Key As String = _
        "Qtr " & cGen.Quarter(go_RpController.DateEnd) & " "
    Dim ldDueDateOfQuarter As Date
    ' The computed due date is passed as the default for when no due date is stored for this
    ' quarter.
    ldDueDateOfQuarter = cGenB.DueDateOfQuarter(cGen.Quarter(go_RpController.DateEnd))

    mu_RpData.DateDue = go_Company.GetSettingYear("Report:" & go_RpController.Tag, _
        ls_Key & "Due Date", ldDueDateOfQuarter)
    ' A missing count falls back to "0"; CInt throws on a stored value that is not numeric.
    mu_RpEmCount.Month1 = CInt(go_Company.GetSettingYear("Report:" & ls_rpTag, ls_Key & _
        "Month 1 Employee Count", "0"))
    mu_RpEmCount.Month2 = CInt(go_Company.GetSettingYear("Report:" & ls_rpTag, ls_Key & _
        "Month 2 Employee Count", "0"))
    mu_RpEmCount.Month3 = CInt(go_Company.GetSettingYear("Report:" & ls_rpTag, ls_Key & _
        "Month 3 Employee Count", "0"))

    Dim loRpTax As clsRpTX_State_XX.RpTaxType
    ' Index 6 is the adjustment line, 7 interest, 8 the late-filing penalty and 9 the late-payment
    ' penalty, matching the add order in SD_UID21_Generate. Each row is stored back after its
    ' amount changes, which keeps the change even when the list hands out copies of a structure.
    loRpTax = CType(mo_RpTaxAL.Item(6), clsRpTX_State_XX.RpTaxType)
    loRpTax.Amount = CDec(go_Company.GetSettingYear("Report:" & go_RpController.Tag, _
        ls_Key & "Adjustment", "0"))
    mo_RpTaxAL.Item(6) = loRpTax
    loRpTax = CType(mo_RpTaxAL.Item(7), clsRpTX_State_XX.RpTaxType)
    loRpTax.Amount = CDec(go_Company.GetSettingYear("Report:" & go_RpController.Tag, _
        ls_Key & "Interest", "0"))
    mo_RpTaxAL.Item(7) = loRpTax
    loRpTax = CType(mo_RpTaxAL.Item(8), clsRpTX_State_XX.RpTaxType)
    loRpTax.Amount = CDec(go_Company.GetSettingYear("Report:" & go_RpController.Tag, _
        ls_Key & "Penalty, Late Filing", "0"))
    mo_RpTaxAL.Item(8) = loRpTax
    loRpTax = CType(mo_RpTaxAL.Item(9), clsRpTX_State_XX.RpTaxType)
    loRpTax.Amount = CDec(go_Company.GetSettingYear("Report:" & go_RpController.Tag, _
        ls_Key & "Penalty, Late Payment", "0"))
    mo_RpTaxAL.Item(9) = loRpTax

    mu_RpData.TotalPages = 1
    Dim ll_Count As Integer
    ' The last wage entry is left out of the count, as the form printer draws it apart under the
    ' subtotal. Page 1 takes 10 rows and each later page 15. For example, 40 entries leave 39; 39
    ' - 10 = 29 adds page 2, 29 - 15 = 14 adds page 3, so 3 pages. An empty or one-row list stays
    ' at 1 page.
    ll_Count = mo_RpWageAL.Count - 1
    ll_Count -= 10
    Do Until ll_Count <= 0
      mu_RpData.TotalPages += 1
      ll_Count -= 15
    Loop

    ' Resetting PrintIndex to 0 makes the print methods start at the first wage entry; they
    ' advance it row by row across pages.
    go_RpController.TotalPages = mu_RpData.TotalPages
    go_RpController.PageNumber = 0
    go_RpController.PrintIndex = 0

  End Sub

#Region "Print"

  ''' <summary>
  ''' Draws one page of the plain-paper layout starting at vertical position ar_Y. Page 1 also shows
  ''' the month counts and every tax line. Each page then lists wage rows from PrintIndex onward,
  ''' including the last entry, until the list ends or the page fills.
  ''' </summary>
  Private Shared Sub SD_UID21_PrintWork(ByVal PArgs As System.Drawing.Printing.PrintPageEventArgs, _
      ByVal ar_Y As Single)

    Dim y As Single

    Dim ll, lx As Single
    Const ln_Left As Integer = 0
    Const ln_Amount As Integer = 1
    Const ln_Month1 As Integer = 2
    Const ln_Month2 As Integer = 3
    Const ln_Month3 As Integer = 4
    Const ln_SSAN As Integer = 10
    Const ln_Name As Integer = 11
    Const ln_SubjectWages As Integer = 12
    Const ln_ExcessWages As Integer = 13
    Const ln_Last As Integer = 16

    Dim ldy As Integer
    Dim ldyF As Integer
    Dim lp_BFont As Font
    Dim lpHFont As Font
    Dim lpBrush As Brush
    Dim la_X(ln_Last - 1) As Single

    lpHFont = go_RpController.HeadingFont
    lp_BFont = go_RpController.BodyFont
    lpBrush = Brushes.Black
    ldyF = CInt(lpHFont.GetHeight(PArgs.Graphics))
    ldy = CInt(lp_BFont.GetHeight(PArgs.Graphics))

    'Create X Axis Data

    Dim lnScale As Single
    ' Columns shrink on pages narrower than 750 units and never stretch: a PageWidth of 600 gives
    ' 0.8, which puts the amount edge 336 units past the left column instead of 420.
    lnScale = go_RpController.PageWidth / 750
    If lnScale > 1 Then lnScale = 1

    ' Amount and month positions are right edges, so text is measured and drawn ending there. The
    ' third month shares the amount edge, and the other months sit 80 and 160 scaled units to its
    ' left.
    la_X(ln_Left) = go_RpController.PageLeft + 140
    la_X(ln_Amount) = la_X(ln_Left) + (420 * lnScale)
    la_X(ln_Month3) = la_X(ln_Amount)
    la_X(ln_Month2) = la_X(ln_Month3) - (80 * lnScale)
    la_X(ln_Month1) = la_X(ln_Month2) - (80 * lnScale)

    ' In the wage columns, SSAN and name start at their positions, while gross and excess wages
    ' end at theirs.
    la_X(ln_SSAN) = go_RpController.PageLeft + 40
    la_X(ln_Name) = la_X(ln_SSAN) + (200 * lnScale)
    la_X(ln_SubjectWages) = la_X(ln_Name) + (320 * lnScale)
    la_X(ln_ExcessWages) = la_X(ln_SubjectWages) + (120 * lnScale)

    '----------------------------------------------
    y = ar_Y

    Dim loTaxType As RpTaxType
    Dim loWageType As RpWageType
    Dim ls_Data As String

    With PArgs.Graphics

      ' The count and tax-line block appears only on page 1; later pages begin straight with the
      ' wage header at ar_Y.
      If go_RpController.PageNumber = 1 Then

        ls_Data = "1st Month"
        lx = .MeasureString(ls_Data, lp_BFont).Width
        .DrawString(ls_Data, lp_BFont, lpBrush, la_X(ln_Month1) - lx, y)

        ls_Data = "2nd Month"
        lx = .MeasureString(ls_Data, lp_BFont).Width
        .DrawString(ls_Data, lp_BFont, lpBrush, la_X(ln_Month2) - lx, y)

        ls_Data = "3rd Month"
        lx = .MeasureString(ls_Data, lp_BFont).Width
        .DrawString(ls_Data, lp_BFont, lpBrush, la_X(ln_Month3) - lx, y)

        '---------------------

        y += ldy

        .DrawString(mu_RpEmCount.Verbiage, lp_BFont, lpBrush, _
            la_X(ln_Left), y)

        ls_Data = mu_RpEmCount.Month1
        lx = .MeasureString(ls_Data, lp_BFont).Width
        .DrawString(ls_Data, lp_BFont, lpBrush, la_X(ln_Month1) - lx, y)

        ls_Data = mu_RpEmCount.Month2
        lx = .MeasureString(ls_Data, lp_BFont).Width
        .DrawString(ls_Data, lp_BFont, lpBrush, la_X(ln_Month2) - lx, y)

        ls_Data = mu_RpEmCount.Month3
        lx = .MeasureString(ls_Data, lp_BFont).Width
        .DrawString(ls_Data, lp_BFont, lpBrush, la_X(ln_Month3) - lx, y)

        '---------------------

        y += (ldy * 2)

        ' Tax lines are double-spaced, with amounts right-aligned on the amount edge and shown to
        ' two decimals.
        For Each loTaxType In mo_RpTaxAL
          .DrawString(loTaxType.Verbiage, lp_BFont, lpBrush, la_X(ln_Left), y)
          ls_Data = Format(loTaxType.Amount, "0.00")
          ll = la_X(ln_Amount) - .MeasureString(ls_Data, lp_BFont).Width
          .DrawString(ls_Data, lp_BFont, lpBrush, ll, y)
          y += (ldy * 2)
        Next

      End If

      .DrawString("Social Security", lpHFont, lpBrush, la_X(ln_SSAN), y)
      .DrawString("Employee Name", lpHFont, lpBrush, la_X(ln_Name), y)

      ls_Data = "Gross Wages"
      ll = la_X(ln_SubjectWages) - .MeasureString(ls_Data, lpHFont).Width
      .DrawString(ls_Data, lpHFont, lpBrush, ll, y)

      ls_Data = "Excess Wages"
      ll = la_X(ln_ExcessWages) - .MeasureString(ls_Data, lpHFont).Width
      .DrawString(ls_Data, lpHFont, lpBrush, ll, y)

      ' The header row takes 1.2 heading-font lines, so a heading height of 15 moves y down by 18.
      y += CSng(ldyF * 1.2)
      Do While go_RpController.PrintIndex <= mo_RpWageAL.Count - 1

        loWageType = mo_RpWageAL.Item(go_RpController.PrintIndex)

        .DrawString(loWageType.SSAN, lp_BFont, lpBrush, la_X(ln_SSAN), y)

        ls_Data = cGen.FormatName(FormatName.FL_M_LS, loWageType.FirstName, _
            loWageType.MiddleName, loWageType.LastName, loWageType.Prefix, _
            loWageType.Suffix)
        .DrawString(ls_Data, lp_BFont, lpBrush, la_X(ln_Name), y)

        ls_Data = Format(loWageType.SubjectWages, "0.00")
        ll = la_X(ln_SubjectWages) - .MeasureString(ls_Data, lp_BFont).Width
        .DrawString(ls_Data, lp_BFont, lpBrush, ll, y)
        ls_Data = Format(loWageType.ExcessWages, "0.00")
        ll = la_X(ln_ExcessWages) - .MeasureString(ls_Data, lp_BFont).Width
        .DrawString(ls_Data, lp_BFont, lpBrush, ll, y)

        y += ldy
        ' PrintIndex carries over to the next call, so the next page resumes at the first
        ' unprinted entry.
        go_RpController.PrintIndex += 1
        ' A page break comes when y passes 75 units above the page bottom. If the list runs out
        ' first, HasMorePages keeps the value it came in with.
        If y > go_RpController.PageBottom - 75 Then
          ' Outside a measuring pass, printing stops once PrintIndex exceeds the controller's
          ' default-indexed value for ToPage; otherwise another page is requested.
          If Not go_RpController.MeasurePages AndAlso _
              (go_RpController.PrintIndex > go_RpController(go_RpController.ToPage)) Then
            PArgs.HasMorePages = False
          Else
            PArgs.HasMorePages = True
          End If
          Exit Do
        End If
      Loop

    End With

  End Sub

  ''' <summary>
  ''' Draws one page onto the preprinted form at fixed positions, shifted by the controller's
  ''' LeftRight and UpDown offsets, with Y adding a base of 5. Page 1 holds the header fields, month
  ''' counts, the eleven tax amounts and up to 10 wage rows; later pages hold up to 15 rows. Every
  ''' page ends with its own subtotal and the last wage entry, which is never printed as a row. At
  ''' least one wage entry must exist, because the last one is read on every call.
  ''' </summary>
  Private Shared Sub SD_UID21_PrintForm(ByVal PArgs As System.Drawing.Printing.PrintPageEventArgs)

    Dim ln_Line As Integer
    ' This is the vertical unit of the header area, so 12 units come to about 200; wage rows step
    ' 50 apart instead.
    Dim ll_YScale As Single = 16.6667F
    Dim ll_RowHeight As Single = 50

    Dim lnWageSub As Decimal
    Dim lnWageEx As Decimal

    Dim ln_LineHeight As Integer
    Dim ln_Count As Integer

    '----------------------------------------------

    Dim lp_BFont As Font
    Dim lpBrush As Brush

    lp_BFont = go_RpController.BodyFont
    lpBrush = Brushes.Black
    ln_LineHeight = CInt(lp_BFont.GetHeight(PArgs.Graphics))
    '----------------------------------------------

    Dim ll As Single
    Dim ldY As Single

    Dim loTaxType As RpTaxType
    Dim loWageType As RpWageType
    Dim ls_Data As String
    Dim lnFactorX As Single = 0
    Dim lnFactorY As Single = 5

    lnFactorX += go_RpController.LeftRight
    lnFactorY += go_RpController.UpDown

    ' Starts with no more pages; only the row limit below turns this on.
    PArgs.HasMorePages = False
    ' Answering No cancels the whole print job and marks the controller as canceled before
    ' anything is drawn.
    If go_RpController.PagePause Then
      If MessageBox.Show("Are you ready to print page number " & go_RpController.PageNumber & "?", _
          "Print " & go_RpController.Title, MessageBoxButtons.YesNo, _
          MessageBoxIcon.Question) = DialogResult.No Then
        go_RpController.PrintIsCanceled = True
        PArgs.Cancel = True
        Return
      End If
    End If

    With PArgs.Graphics

      If go_RpController.PageNumber = 1 Then

        ' Account, company name and address, period code, due date and rates are drawn only with
        ' the Out form option.
        If go_RpController.FormOption = RpFormOption.Out Then
          .DrawString(clsCoState.GetAccountUI("SD"), lp_BFont, lpBrush, _
              lnFactorX + 220, _
              lnFactorY + (ll_YScale * 5) - 5)
          'CoSSAN
          ldY = lnFactorY + (ll_YScale * 8)
          .DrawString(go_Company.Name, lp_BFont, lpBrush, _
              lnFactorX + 20, ldY)
          ' Each address line goes one body-font line below the previous one, starting under the
          ' company name.
          For ln_Line = 0 To go_Company.Address.Lines.GetUpperBound(0)
            ldY += ln_LineHeight
            .DrawString(go_Company.Address.Lines(ln_Line), lp_BFont, lpBrush, _
                lnFactorX + 20, ldY)
          Next ln_Line
          'CoAddress
          ls_Data = CStr(cGen.Quarter(go_RpController.DateEnd) + 1) & "06"
          ' The period code is the quarter plus one followed by "06": a first-quarter period
          ' prints 206 and a fourth-quarter one 506.
          .DrawString(ls_Data, lp_BFont, lpBrush, _
              lnFactorX + 50, lnFactorY + (ll_YScale * 16) + 3)
          'PeriodDate
          ls_Data = Format(mu_RpData.DateDue, go_Company.DateFormat)
          .DrawString(ls_Data, lp_BFont, lpBrush, _
              lnFactorX + 240, lnFactorY + (ll_YScale * 16) + 3)
          'DueDate
          ls_Data = Format(mu_RpData.Rate_UI, "0.00####")
          ' Rates print without a percent sign, right-aligned at 580, so 1.2 shows as 1.20 and
          ' 0.123456 as 0.123456.
          .DrawString(ls_Data, lp_BFont, lpBrush, _
              lnFactorX + 580 - .MeasureString(ls_Data, lp_BFont).Width, _
              lnFactorY + (ll_YScale * 13))
          'UI Rate
          ls_Data = Format(mu_RpData.Rate_Alt, "0.00####")
          .DrawString(ls_Data, lp_BFont, lpBrush, _
              lnFactorX + 580 - .MeasureString(ls_Data, lp_BFont).Width, _
              lnFactorY + (ll_YScale * 15) + 2)
          'ALT Rate
        End If

        ls_Data = mu_RpEmCount.Month1
        ' Month counts right-align at 120, 230 and 340 on one row 23 units down.
        .DrawString(ls_Data, lp_BFont, lpBrush, _
            lnFactorX + 120 - .MeasureString(ls_Data, lp_BFont).Width, _
            lnFactorY + (ll_YScale * 23) - 5)
        'Employees
        ls_Data = mu_RpEmCount.Month2
        .DrawString(ls_Data, lp_BFont, lpBrush, _
            lnFactorX + 230 - .MeasureString(ls_Data, lp_BFont).Width, _
            lnFactorY + (ll_YScale * 23) - 5)
        'Employees
        ls_Data = mu_RpEmCount.Month3
        .DrawString(ls_Data, lp_BFont, lpBrush, _
            lnFactorX + 340 - .MeasureString(ls_Data, lp_BFont).Width, _
            lnFactorY + (ll_YScale * 23) - 5)
        'Employees

        ln_Count = 0
        For Each loTaxType In mo_RpTaxAL
          Select Case ln_Count
            Case 0
              ldY = lnFactorY + (ll_YScale * 8)
            Case 1
              ldY = lnFactorY + (ll_YScale * 10) - 8
            Case 2
              ldY = lnFactorY + (ll_YScale * 11)
            Case 3
              ldY = lnFactorY + (ll_YScale * 13)
            Case 4
              ldY = lnFactorY + (ll_YScale * 15) + 2
            Case 5
              ldY = lnFactorY + (ll_YScale * 17) - 2
            Case 6
              ldY = lnFactorY + (ll_YScale * 18) + 7
            Case 7
              ldY = lnFactorY + (ll_YScale * 20)
            Case 8
              ldY = lnFactorY + (ll_YScale * 21) + 8
            Case 9
              ldY = lnFactorY + (ll_YScale * 23)
            Case 10
              ldY = lnFactorY + (ll_YScale * 24) + 8
          End Select
          ls_Data = Format(loTaxType.Amount, "0.00")
          .DrawString(ls_Data, lp_BFont, lpBrush, _
              lnFactorX + 770 - .MeasureString(ls_Data, lp_BFont).Width, _
              ldY)
          'Tax Amount Rpt
          ln_Count = ln_Count + 1
        Next loTaxType

        ' Page 1 wage rows start at 5 + 9 x 50 + 29 = 484 before offsets; continuation pages start
        ' at 5 + 200 + 2 = 207.
        ldY = lnFactorY + (ll_RowHeight * 9) + 29

      Else

        ' Continuation pages repeat the account and period code only when FormOptionCont is set.
        If go_RpController.FormOptionCont Then
          .DrawString(clsCoState.GetAccountUI("SD"), lp_BFont, lpBrush, _
              lnFactorX + 110, _
              lnFactorY + (ll_YScale * 8) - 7)
          ls_Data = CStr(cGen.Quarter(go_RpController.DateEnd) + 1) & "06"
          .DrawString(ls_Data, lp_BFont, lpBrush, _
              lnFactorX + 330, lnFactorY + (ll_YScale * 8) - 7)
          'PeriodDate
        End If

        ldY = lnFactorY + (ll_RowHeight * 4) + 2

      End If

      ' Subtotals cover only the rows on this page, because they restart at zero on every call.
      lnWageSub = 0D
      lnWageEx = 0D
      ln_Count = 0
      ' Stops before the last entry, which is drawn apart below the subtotal.
      Do While go_RpController.PrintIndex <= mo_RpWageAL.Count - 2
        loWageType = mo_RpWageAL.Item(go_RpController.PrintIndex)
        ' Dashes in the SSAN are replaced by spaces, and the name is uppercased.
        .DrawString(loWageType.SSAN.Replace("-", " "), lp_BFont, lpBrush, _
            lnFactorX + 30, ldY)
        ls_Data = UCase(cGen.FormatName(FormatName.FL_M_LS, loWageType.FirstName, _
            loWageType.MiddleName, loWageType.LastName, loWageType.Prefix, _
            loWageType.Suffix))
        .DrawString(ls_Data, lp_BFont, lpBrush, _
            lnFactorX + 230, ldY)
        ls_Data = Format(loWageType.SubjectWages, "0.00")
        ll = lnFactorX + 595 _
            - .MeasureString(ls_Data, lp_BFont).Width
        .DrawString(ls_Data, lp_BFont, lpBrush, ll, ldY)
        ls_Data = Format(loWageType.ExcessWages, "0.00")
        ll = lnFactorX + 770 _
            - .MeasureString(ls_Data, lp_BFont).Width
        .DrawString(ls_Data, lp_BFont, lpBrush, ll, ldY)
        lnWageSub += loWageType.SubjectWages
        lnWageEx += loWageType.ExcessWages
        ldY += ll_RowHeight
        ln_Count = ln_Count + 1

        go_RpController.PrintIndex += 1

        ' Page 1 takes 10 rows and later pages 15, matching the page count in
        ' SD_UID21_GenerateFinal. Reaching the limit asks for another page, which the checks at
        ' the end may still cancel.
        If ln_Count >= 15 Or (ln_Count >= 10 And go_RpController.PageNumber = 1) Then
          PArgs.HasMorePages = True
          Exit Do
        End If
      Loop

      ' Page 1 right-aligns the gross subtotal at 545 and later pages at 380; the excess column
      ' stays at 770. The subtotal row lies at 984 on page 1 and 953 later, with the last entry 50
      ' below it.
      If go_RpController.PageNumber = 1 Then
        ls_Data = Format(lnWageSub, "0.00")
        ll = lnFactorX + 545 _
            - .MeasureString(ls_Data, lp_BFont).Width
        .DrawString(ls_Data, lp_BFont, lpBrush, ll, lnFactorY + (ll_RowHeight * 19) + 29)
        ls_Data = Format(lnWageEx, "0.00")
        ll = lnFactorX + 770 _
            - .MeasureString(ls_Data, lp_BFont).Width
        .DrawString(ls_Data, lp_BFont, lpBrush, ll, lnFactorY + (ll_RowHeight * 19) + 29)
        ' The last wage entry is shown under the subtotal on every page, not only on the final
        ' one.
        loWageType = mo_RpWageAL.Item(mo_RpWageAL.Count - 1)
        ls_Data = Format(loWageType.SubjectWages, "0.00")
        ll = lnFactorX + 545 _
            - .MeasureString(ls_Data, lp_BFont).Width
        .DrawString(ls_Data, lp_BFont, lpBrush, ll, lnFactorY + (ll_RowHeight * 20) + 29)
        ls_Data = Format(loWageType.ExcessWages, "0.00")
        ll = lnFactorX + 770 _
            - .MeasureString(ls_Data, lp_BFont).Width
        .DrawString(ls_Data, lp_BFont, lpBrush, ll, lnFactorY + (ll_RowHeight * 20) + 29)
      Else
        ls_Data = Format(lnWageSub, "0.00")
        ll = lnFactorX + 380 _
            - .MeasureString(ls_Data, lp_BFont).Width
        .DrawString(ls_Data, lp_BFont, lpBrush, ll, lnFactorY + (ll_RowHeight * 19) - 2)
        ls_Data = Format(lnWageEx, "0.00")
        ll = lnFactorX + 770 _
            - .MeasureString(ls_Data, lp_BFont).Width
        .DrawString(ls_Data, lp_BFont, lpBrush, ll, lnFactorY + (ll_RowHeight * 19) - 2)
        loWageType = mo_RpWageAL.Item(mo_RpWageAL.Count - 1)
        ls_Data = Format(loWageType.SubjectWages, "0.00")
        ll = lnFactorX + 380 _
            - .MeasureString(ls_Data, lp_BFont).Width
        .DrawString(ls_Data, lp_BFont, lpBrush, ll, lnFactorY + (ll_RowHeight * 20) - 2)
        ls_Data = Format(loWageType.ExcessWages, "0.00")
        ll = lnFactorX + 770 _
            - .MeasureString(ls_Data, lp_BFont).Width
        .DrawString(ls_Data, lp_BFont, lpBrush, ll, lnFactorY + (ll_RowHeight * 20) - 2)
      End If

    End With

    ' With pausing on and the output not displayed, this stops the job after this page, overriding
    ' the row-limit request.
    If Not go_RpController.IsDisplayed And go_RpController.PagePause Then
      PArgs.HasMorePages = False
    End If

    ' The job ends once all rows but the last are printed. With 12 entries, page 1 prints indexes
    ' 0 to 9 and asks for more; page 2 prints index 10, and PrintIndex becomes 11, which is above
    ' 10, so printing stops after two pages, as counted earlier.
    If go_RpController.PrintIndex > (mo_RpWageAL.Count - 2) Then
      PArgs.HasMorePages = False
    End If

  End Sub

#End Region

#End Region

#Region "TX State TN LB0456"


  ''' <summary>
  ''' Adds ten Tennessee lines to mo_RpTaxAL in form order from one PyAddup over the report period.
  ''' Wage lines use the SUI entry and the job skills fee uses the second alternate expense entry;
  ''' only the SUI rate is kept in mu_RpData. Each row's Formatter equals its printed line number.
  ''' </summary>
  Private Shared Sub TN_LB0456_Generate()

    mu_RpEmCount = New RpEmCountType
    With mu_RpEmCount
      .Verbiage = "Number of covered workers"
      .Month1 = 0
      .Month2 = 0
      .Month3 = 0
    End With

    Dim loCmd As New OleDbCommand
    With loCmd
      .Connection = go_Company.Connection
    End With

    Dim ldCoDedSd As Integer
    ldCoDedSd = clsCoDed.GetId(DedAnchor.CoStateSuiExpense, "TN")
    Dim ldCoDedAlt As Integer
    ' Tennessee uses the second alternate expense anchor, not the one the South Dakota lines use.
    ldCoDedAlt = clsCoDed.GetId(DedAnchor.CoStateAlt2Expense, "TN")

    Dim loPyAddup As clsRpTax.PyAddupType
    loPyAddup = clsRpTax.PyAddup(go_RpController.DateStart, go_RpController.DateEnd, _
        False, True)

    '----------------------------------------------

    mu_RpData.Rate_UI = loPyAddup.DedData(ldCoDedSd).Rate

    '----------------------------------------------

    Dim loRpTax As RpTaxType
    loRpTax = New clsRpTX_State_XX.RpTaxType
    With loRpTax
      .Verbiage = "1. Total wages "
      .Amount = loPyAddup.DedData(ldCoDedSd).Subject
      .Action = clsRpTX_State_XX.ppLineAction.None
      .Formatter = 1
    End With
    mo_RpTaxAL.Add(loRpTax)

    loRpTax = New clsRpTX_State_XX.RpTaxType
    With loRpTax
      .Verbiage = "2. Less excess wages"
      .Amount = loPyAddup.DedData(ldCoDedSd).Subject - loPyAddup.DedData(ldCoDedSd).Pot
      .Action = clsRpTX_State_XX.ppLineAction.None
      .Formatter = 2
    End With
    mo_RpTaxAL.Add(loRpTax)

    loRpTax = New clsRpTX_State_XX.RpTaxType
    With loRpTax
      .Verbiage = "3. Net taxable wages"
      .Amount = loPyAddup.DedData(ldCoDedSd).Pot
      .Action = clsRpTX_State_XX.ppLineAction.None
      .Formatter = 3
    End With
    mo_RpTaxAL.Add(loRpTax)

    loRpTax = New clsRpTX_State_XX.RpTaxType
    With loRpTax
      .Verbiage = "4. Premium due"
      .Amount = loPyAddup.DedData(ldCoDedSd).Amount
      .Action = clsRpTX_State_XX.ppLineAction.Add
      .Formatter = 4
    End With
    mo_RpTaxAL.Add(loRpTax)

    loRpTax = New clsRpTX_State_XX.RpTaxType
    With loRpTax
      .Verbiage = "5. Interest due"
      ' The interest, fee interest, penalty and outstanding balance lines start at zero.
      .Amount = 0D
      .Action = clsRpTX_State_XX.ppLineAction.Add
      .Formatter = 5
    End With
    mo_RpTaxAL.Add(loRpTax)

    loRpTax = New clsRpTX_State_XX.RpTaxType
    With loRpTax
      .Verbiage = "6. Job skills fee due"
      .Amount = loPyAddup.DedData(ldCoDedAlt).Amount
      .Action = clsRpTX_State_XX.ppLineAction.Add
      .Formatter = 6
    End With
    mo_RpTaxAL.Add(loRpTax)

    loRpTax = New clsRpTX_State_XX.RpTaxType
    With loRpTax
      .Verbiage = "7. Job skills fee interest due"
      .Amount = 0D
      .Action = clsRpTX_State_XX.ppLineAction.Add
      .Formatter = 7
    End With
    mo_RpTaxAL.Add(loRpTax)

    loRpTax = New clsRpTX_State_XX.RpTaxType
    With loRpTax
      .Verbiage = "8. Penalty due"
      .Amount = 0D
      .Action = clsRpTX_State_XX.ppLineAction.Add
      .Formatter = 8
    End With
    mo_RpTaxAL.Add(loRpTax)

    loRpTax = New clsRpTX_State_XX.RpTaxType
    With loRpTax
      .Verbiage = "9. Outstanding debit or credit"
      .Amount = 0D
      .Action = clsRpTX_State_XX.ppLineAction.Add
      .Formatter = 9
    End With
    mo_RpTaxAL.Add(loRpTax)

    loRpTax = New clsRpTX_State_XX.RpTaxType
    With loRpTax
      .Verbiage = "10. Total due"
      .Amount = 0D
      .Action = clsRpTX_State_XX.ppLineAction.Total
      .Formatter = 10
    End With
    mo_RpTaxAL.Add(loRpTax)

    '----------------------------------------------

  End Sub

#End Region


End Class
