' Builds and prints two quarterly state tax forms: one with an unemployment-insurance column and
' an income-tax column, and one with a single amount column. Both forms share the list mo_RpTaxAL
' of RpTaxType lines and the employee counts in mu_RpEmCount. Each form runs in three steps.
' Generate reads quarter totals from clsRpTax.PyAddup and appends lines in form order.
' GenerateFinal, run once printing starts, overwrites chosen lines by list position with saved
' per-quarter settings and resets the controller's page counters. PrintWork then draws everything
' at positions scaled to the page width. Because GenerateFinal finds lines by index, the order of
' the Add calls in Generate decides which line each saved value lands on.
Imports RenbeTix.Support

Partial Public Class clsRpTX_State_XX


#Region " MT - Montana "

  ' - Section 15-30-2741, MCA "Withholding of income tax - returns"
  ' - Employer Withholding Guide, Montana Form 3-01

#Region " MTQ - Quarterly Withholding Taxes Return "


  Private Shared Sub MT_MTQ_Generate()
    ' ----------------------------------------------------------------------------------
    ' Populate mo_RpTaxAL with print line information
    ' Also populate the custom variables that generate the other information
    ' 
    ' ----------------------------------------------------------------------------------
    Dim lo_Cmd As OleDb.OleDbCommand
    Dim lc_TaxRateTot As Decimal
    Dim lu_Pror As clsRpTax.PyAddupType
    Dim lu_RpTax As RpTaxType
    '-- Initialize Number of Employees variables
    mu_RpEmCount = New RpEmCountType
    ' Counts start at zero here and are replaced with saved settings in MT_MTQ_GenerateFinal,
    ' after printing has begun.
    mu_RpEmCount.Verbiage = "Step 4. Number of employees"
    mu_RpEmCount.Month1 = 0
    mu_RpEmCount.Month2 = 0
    mu_RpEmCount.Month3 = 0

    ' One command object, bound to the company connection, is reused for all three scalar queries
    ' below and disposed at the end of the method.
    lo_Cmd = New OleDb.OleDbCommand
    lo_Cmd.Connection = go_Company.Connection

    '-- Get ID For employee and employer paid unemployment insurance and state income tax
    Dim lc_EeUIId As Integer = clsCoDed.GetId(cEnum.DedAnchor.State_UnempIns_Er, "MT")
    Dim lc_ErUIId As Integer = clsCoDed.GetId(cEnum.DedAnchor.Early_UI, "MT")
    Dim lc_OthId1 As Integer = clsCoDed.GetId(cEnum.DedAnchor.StateIT, "MT")
    Dim lc_OthId2 As Integer = clsCoDed.GetId(cEnum.DedAnchor.StateIT_OA, "MT")
    Dim lc_OthId3 As Integer = clsCoDed.GetId(cEnum.DedAnchor.StateIT_OB, "MT")

    '-- Get totals for quarter used
    lu_Pror = clsRpTax.PyAddup(go_RpController.DateStart, go_RpController.DateEnd, False, True)

    mu_RpData.Rate_UI = lu_Pror.DedData(lc_EeUIId).Rate

    '--------------------------------------------------------------------------------
    lu_RpTax = New RpTaxType
    With lu_RpTax
      .Verbiage = "1. Total wages paid this quarter"
      .Amount = lu_Pror.DedData(lc_EeUIId).Subject
      .Amount2 = lu_Pror.DedData(lc_OthId1).Pot + lu_Pror.DedData(lc_OthId3).Pot
      .Action = ppLineAction.None
      ' Formatter picks the printed columns in PrintWork: 1 prints Amount only, 2 prints Amount2
      ' only, 3 prints both, and 4 prints Amount as a percentage.
      .Formatter = 3
      mo_RpTaxAL.Add(lu_RpTax)
    End With 'lu_RpTax

    lu_RpTax = New RpTaxType
    With lu_RpTax
      .Verbiage = "2. UI Excess wages"
      ' Excess wages are subject wages minus taxable and exempt wages. For example, 50000 subject,
      ' 30000 taxable and 2000 exempt give 18000.
      .Amount = lu_Pror.DedData(lc_EeUIId).Subject - lu_Pror.DedData(lc_EeUIId).Pot - lu_Pror.DedData(lc_EeUIId).Exempt
      .Action = ppLineAction.None
      .Formatter = 1
      mo_RpTaxAL.Add(lu_RpTax)
    End With 'lu_RpTax

    lu_RpTax = New RpTaxType
    With lu_RpTax
      .Verbiage = "3. UI Taxable wages"
      .Amount = lu_Pror.DedData(lc_EeUIId).Pot
      .Action = ppLineAction.None
      .Formatter = 1
      mo_RpTaxAL.Add(lu_RpTax)
    End With 'lu_RpTax

    lu_RpTax = New RpTaxType
    With lu_RpTax
      .Verbiage = "4. UI Total tax rate"
      ' The two rates are percentages added together. For example, 1.2 + 0.18 gives 1.38, which
      ' Formatter 4 prints as "1.38%".
      lc_TaxRateTot = lu_Pror.DedData(lc_EeUIId).Rate + lu_Pror.DedData(lc_ErUIId).Rate
      .Amount = lc_TaxRateTot
      .Action = ppLineAction.None
      .Formatter = 4
      mo_RpTaxAL.Add(lu_RpTax)
    End With 'lu_RpTax

    lu_RpTax = New RpTaxType
    With lu_RpTax
      .Verbiage = "5. Total tax"
      ' Divides by 100 because the rates are held as percentages. For example, 1.38 / 100 * 30000
      ' taxable gives 414.00 of UI tax.
      .Amount = (lc_TaxRateTot / 100) * lu_Pror.DedData(lc_EeUIId).Pot
      ' The income-tax column totals the withheld amounts of the three income-tax ids.
      .Amount2 = lu_Pror.DedData(lc_OthId1).Amount + lu_Pror.DedData(lc_OthId2).Amount + lu_Pror.DedData(lc_OthId3).Amount
      .Action = ppLineAction.Add
      .Formatter = 3
      mo_RpTaxAL.Add(lu_RpTax)
    End With 'lu_RpTax

    lu_RpTax = New RpTaxType
    With lu_RpTax
      .Verbiage = "6. Credits"
      .Action = ppLineAction.Subtract
      ' Sums the payable-line amounts under payments with complete status. The payables must have
      ' the StateTax anchor and state MT, the line anchor must be StateTaxLiab, and QuarterApply
      ' must equal the quarter number of DateEnd. The same query shape recurs below with other
      ' line anchors.
      lo_Cmd.CommandText = "SELECT Sum([Amount]) AS Total " &
                          "FROM aCoDpoLine " &
                          "INNER JOIN (aCoDpo " &
                          "INNER JOIN (aPmt " &
                          "INNER JOIN aPmtLine ON aPmt.Id = aPmtLine.IdPmt) ON aCoDpo.Id = aPmt.IdCoDpo) ON aCoDpoLine.Id = aPmtLine.IdCoDpoLine " &
                          "WHERE aPmt.Status = " & CInt(cEnum.PmtStatus.PmtComplete).ToString &
                          " AND aCoDpo.Anchor = " & CInt(cEnum.PayablesAnchor.StateTax).ToString &
                          " AND aCoDpo.TaxState = 'MT'" &
                          " AND aCoDpoLine.Anchor = " & CInt(cEnum.PmtLineAnchor.StateTaxLiab).ToString &
                          " AND aPmt.QuarterApply = " & cGen.Quarter(go_RpController.DateEnd).ToString
      ' A Sum over no matching rows comes back as DBNull, so the credit becomes zero instead of
      ' failing in CDec.
      If IsDBNull(lo_Cmd.ExecuteScalar) Then
        .Amount = 0
      Else
        ' Runs the query a second time to read the value that the DBNull test already checked.
        .Amount = CDec(lo_Cmd.ExecuteScalar)
      End If

      ' 51 StateADM
      lo_Cmd.CommandText = "SELECT Sum([Amount]) AS Total " &
                          "FROM aCoDpoLine " &
                          "INNER JOIN (aCoDpo " &
                          "INNER JOIN (aPmt " &
                          "INNER JOIN aPmtLine ON aPmt.Id = aPmtLine.IdPmt) ON aCoDpo.Id = aPmt.IdCoDpo) ON aCoDpoLine.Id = aPmtLine.IdCoDpoLine " &
                          "WHERE aPmt.Status = " & CInt(cEnum.PmtStatus.PmtComplete).ToString &
                          " AND aCoDpo.Anchor = " & CInt(cEnum.PayablesAnchor.StateTax).ToString &
                          " AND aCoDpo.TaxState = 'MT'" &
                          " AND aCoDpoLine.Anchor = " & CInt(cEnum.PmtLineAnchor.StateADM).ToString &
                          " AND aPmt.QuarterApply = " & cGen.Quarter(go_RpController.DateEnd).ToString
      ' The same query with the StateADM line anchor feeds the income-tax column of the credits
      ' line, with the same DBNull-to-zero rule.
      If IsDBNull(lo_Cmd.ExecuteScalar) Then
        .Amount2 = 0
      Else
        .Amount2 = CDec(lo_Cmd.ExecuteScalar)
      End If
      .Formatter = 3
      mo_RpTaxAL.Add(lu_RpTax)
    End With 'lu_RpTax

    lu_RpTax = New RpTaxType
    With lu_RpTax
      .Verbiage = "7. WH taxes paid this quarter"
      .Action = ppLineAction.Subtract
      ' Withholding payments filtered by the StateWH anchor fill only Amount2, and Formatter 2
      ' prints only the income-tax column for this line.
      lo_Cmd.CommandText = "SELECT Sum([Amount]) AS Total " &
                          "FROM aCoDpoLine " &
                          "INNER JOIN (aCoDpo " &
                          "INNER JOIN (aPmt " &
                          "INNER JOIN aPmtLine ON aPmt.Id = aPmtLine.IdPmt) ON aCoDpo.Id = aPmt.IdCoDpo) ON aCoDpoLine.Id = aPmtLine.IdCoDpoLine " &
                          "WHERE aPmt.Status = " & CInt(cEnum.PmtStatus.PmtComplete).ToString &
                          " AND aCoDpo.Anchor = " & CInt(cEnum.PayablesAnchor.StateTax).ToString &
                          " AND aCoDpo.TaxState = 'MT'" &
                          " AND aCoDpoLine.Anchor = " & CInt(cEnum.PmtLineAnchor.StateWH).ToString &
                          " AND aPmt.QuarterApply = " & cGen.Quarter(go_RpController.DateEnd).ToString
      If IsDBNull(lo_Cmd.ExecuteScalar) Then
        .Amount2 = 0
      Else
        .Amount2 = CDec(lo_Cmd.ExecuteScalar)
      End If
      .Formatter = 2
      mo_RpTaxAL.Add(lu_RpTax)
    End With 'lu_RpTax


    ' Index 7 in mo_RpTaxAL; MT_MTQ_GenerateFinal overwrites both amounts from saved settings.
    lu_RpTax = New RpTaxType
    With lu_RpTax
      .Verbiage = "8. Adjustments to prior quarters"
      .Amount = 0
      .Amount2 = 0
      .Action = ppLineAction.Add
      .Formatter = 3
      mo_RpTaxAL.Add(lu_RpTax)
    End With 'lu_RpTax

    ' Total lines are added with zero amounts and only carry the ppLineAction.Total tag; nothing
    ' in this method adds up the lines above them.
    lu_RpTax = New RpTaxType
    With lu_RpTax
      .Verbiage = "9. Balance due"
      .Amount = 0
      .Amount2 = 0
      .Action = ppLineAction.Total
      .Formatter = 3
      mo_RpTaxAL.Add(lu_RpTax)
    End With 'lu_RpTax

    ' Index 9 in mo_RpTaxAL; MT_MTQ_GenerateFinal overwrites both amounts from saved penalty and
    ' interest settings.
    lu_RpTax = New RpTaxType
    With lu_RpTax
      .Verbiage = "10. Penalty and interest"
      .Amount = 0
      .Amount2 = 0
      .Action = ppLineAction.Add
      .Formatter = 3
      mo_RpTaxAL.Add(lu_RpTax)
    End With 'lu_RpTax

    lu_RpTax = New RpTaxType
    With lu_RpTax
      .Verbiage = "11. Subtotal"
      .Amount = 0
      .Amount2 = 0
      .Action = ppLineAction.Total
      .Formatter = 3
      mo_RpTaxAL.Add(lu_RpTax)
    End With 'lu_RpTax

    lu_RpTax = New RpTaxType
    With lu_RpTax
      .Verbiage = "12. Total payment enclosed"
      .Amount = 0
      .Amount2 = 0
      ' Formatter 2 means only Amount2 is printed for the payment line, even though Amount is also
      ' set.
      .Action = ppLineAction.Combine
      .Formatter = 2
      mo_RpTaxAL.Add(lu_RpTax)
    End With 'lu_RpTax

    ' PrintWork reads four entries from mc_RpIncomeTax: indexes 0 to 2 as the months and 3 as the
    ' total. The quarter here is taken from DateStart, while the queries above use DateEnd.
    mc_RpIncomeTax = clsRpTX_State.GetIncomeTaxData(cGen.Quarter(go_RpController.DateStart), "MT")
    lo_Cmd.Dispose()
  End Sub 'MT_MTQ_Generate


  ''' <summary>
  ''' Runs after MT_MTQ_Generate, once printing has started. It reloads the employee counts and the
  ''' index 7 and index 9 lines from settings, then forces a single page so the print loop starts at
  ''' page 0.
  ''' </summary>
  Private Shared Sub MT_MTQ_GenerateFinal()
    ' -------------------------------------------------------------------------------
    ' Form only fully generated when we enter the print routine because we need to 
    ' get and print the number of employees each month, which has a dependancy on
    ' the abstract Controller Class which doesn't always generate all the report data
    ' before starting the printer.
    '
    '  Description of above:
    '   The Generate() is called first after which PrintngStarted is trigged in the
    '   Controller.  The form is only fully built when PrintingStarted is trigged.
    ' -------------------------------------------------------------------------------
    Dim ls_FormName As String
    Dim ls_Prefix As String
    Dim lu_RpTax As RpTaxType

    '-- Variables for getting and saving settings
    ls_FormName = "TX_" & go_RpController.State & "_StateUI"
    ls_Prefix = "Qtr " & cGen.Quarter(go_RpController.DateEnd).ToString & " "

    '-- Retreive previous values, if any
    mu_RpEmCount.Month1 = CInt(go_Company.GetSettingYear("Report:" & ls_FormName, ls_Prefix & "Month 1 Employee Count", "0"))
    mu_RpEmCount.Month2 = CInt(go_Company.GetSettingYear("Report:" & ls_FormName, ls_Prefix & "Month 2 Employee Count", "0"))
    mu_RpEmCount.Month3 = CInt(go_Company.GetSettingYear("Report:" & ls_FormName, ls_Prefix & "Month 3 Employee Count", "0"))

    ' Index 7 is the eighth line added in Generate, "8. Adjustments to prior quarters". Its
    ' settings are keyed by the controller Tag, not by ls_FormName. The line is read out, changed
    ' and stored back at the same index, so the change sticks whether RpTaxType is a structure or
    ' a class.
    lu_RpTax = DirectCast(mo_RpTaxAL.Item(7), RpTaxType)
    lu_RpTax.Amount = CDec(go_Company.GetSettingYear("Report:" & go_RpController.Tag, ls_Prefix & "8a Adjustment", "0"))
    lu_RpTax.Amount2 = CDec(go_Company.GetSettingYear("Report:" & go_RpController.Tag, ls_Prefix & "8b Adjustment", "0"))
    mo_RpTaxAL.Item(7) = lu_RpTax

    ' Index 9 is "10. Penalty and interest", the tenth line added; any reordering of the Adds in
    ' Generate moves these values onto another line.
    lu_RpTax = DirectCast(mo_RpTaxAL.Item(9), RpTaxType)
    lu_RpTax.Amount = CDec(go_Company.GetSettingYear("Report:" & go_RpController.Tag, ls_Prefix & "10a Penalty/Interest", "0"))
    lu_RpTax.Amount2 = CDec(go_Company.GetSettingYear("Report:" & go_RpController.Tag, ls_Prefix & "10b Penalty/Interest", "0"))
    mo_RpTaxAL.Item(9) = lu_RpTax

    ' --- Set pages - Needed so controller doesn't print blank page
    mu_RpData.TotalPages = 1
    ' One total page, with PageNumber and PrintIndex reset to 0, sets up the controller's print
    ' loop for this one-page form.
    go_RpController.TotalPages = mu_RpData.TotalPages
    go_RpController.PageNumber = 0
    go_RpController.PrintIndex = 0

  End Sub 'MT_MTQ_GenerateFinal

  ''' <summary>
  ''' Draws the form body starting at vertical position ar_Y. The order is the tax lines under two
  ''' right-aligned column headings, then the three monthly employee counts, then the monthly
  ''' withholding liability with its total.
  ''' </summary>
  Private Shared Sub MT_MTQ_PrintWork(ByVal PArgs As Printing.PrintPageEventArgs, ByVal ar_Y As Single)
    ' ---------------------------------------------------------------------------------
    ' Let's do some work
    ' ---------------------------------------------------------------------------------
    Dim lc_X(15) As Single
    Dim lc_Y As Single
    Dim lc_Printer As Graphics
    Dim lc_Height As Integer
    Dim lc_Font As Font
    Dim lc_Brush As Brush
    Dim lc_ItmOffsetX As Single
    Dim lc_FontTitle As Font
    Dim lc_Tmp As String
    Dim lc_Size As SizeF
    Dim lu_RpTax As RpTaxType

    '----------------------------------------------------------------------------------
    '                       ---- Initialize ----
    '----------------------------------------------------------------------------------
    lc_FontTitle = go_RpController.HeadingFont
    lc_Font = go_RpController.BodyFont
    lc_Brush = New SolidBrush(Color.Black)

    lc_Printer = PArgs.Graphics       ' Shortuct to printer graphics
    lc_Height = CInt(lc_FontTitle.GetHeight(lc_Printer)) ' Compute height of title font
    ' lc_Height ends up as the body font height, and every row step below, title rows included,
    ' uses that value.
    lc_Height = CInt(lc_Font.GetHeight(lc_Printer))   ' Compute height of body font

    Dim lc_Scale As Single
    ' Columns shrink with narrow pages but never grow past their 750-unit layout. For example, a
    ' PageWidth of 600 gives a scale of 0.8, so the first amount column ends 336 units right of
    ' lc_X(0).
    lc_Scale = go_RpController.PageWidth / 750
    If lc_Scale > 1 Then
      lc_Scale = 1
    End If

    ' lc_X(1) and lc_X(2) are the right edges of the UI and income-tax columns. lc_X(3) to lc_X(6)
    ' are four right edges 100 units apart, ending at lc_X(2). With PageLeft 50 and a scale of 1,
    ' this gives 120, 540, 690, 390, 490, 590 and 690.
    lc_X(0) = go_RpController.PageLeft + 70
    lc_X(1) = lc_X(0) + 420 * lc_Scale
    lc_X(2) = lc_X(1) + 150 * lc_Scale
    lc_X(6) = lc_X(2)
    lc_X(5) = lc_X(6) - 100 * lc_Scale
    lc_X(4) = lc_X(5) - 100 * lc_Scale
    lc_X(3) = lc_X(4) - 100 * lc_Scale

    lc_Y = ar_Y

    lc_Y += lc_Height
    lc_Printer.DrawString("Step 3. Calculate Tax", lc_FontTitle, lc_Brush, lc_X(0), lc_Y)
    lc_Y += lc_Height
    lc_Tmp = "Unemployment Ins"
    lc_Size = lc_Printer.MeasureString(lc_Tmp, lc_FontTitle)
    ' Right-aligns text by placing its left edge at the column edge minus its measured width, so
    ' numbers of any length line up on their right.
    lc_ItmOffsetX = lc_X(1) - lc_Size.Width
    lc_Printer.DrawString(lc_Tmp, lc_FontTitle, lc_Brush, lc_ItmOffsetX, lc_Y)
    lc_Tmp = "Income Tax"
    lc_Size = lc_Printer.MeasureString(lc_Tmp, lc_FontTitle)
    lc_ItmOffsetX = lc_X(2) - lc_Size.Width
    lc_Printer.DrawString(lc_Tmp, lc_FontTitle, lc_Brush, lc_ItmOffsetX, lc_Y)


    '-- Print all enties in mo_RpTaxAL
    lc_Y += lc_Height * 2
    ' Each entry takes two body-font rows. The label always prints at lc_X(0), and the amounts
    ' follow the entry's Formatter.
    For Each lu_RpTax In mo_RpTaxAL
      lc_Printer.DrawString(lu_RpTax.Verbiage, lc_Font, lc_Brush, lc_X(0), lc_Y)

      ' A Formatter value outside 1 to 4, including an unset 0, prints the label with no amount.
      Select Case lu_RpTax.Formatter
      Case 1
        lc_Tmp = Format(lu_RpTax.Amount, "0.00")
        lc_Size = lc_Printer.MeasureString(lc_Tmp, lc_Font)
        lc_ItmOffsetX = lc_X(1) - lc_Size.Width
        lc_Printer.DrawString(lc_Tmp, lc_Font, lc_Brush, lc_ItmOffsetX, lc_Y)

      Case 2
        lc_Tmp = Format(lu_RpTax.Amount2, "0.00")
        lc_Size = lc_Printer.MeasureString(lc_Tmp, lc_Font)
        lc_ItmOffsetX = lc_X(2) - lc_Size.Width
        lc_Printer.DrawString(lc_Tmp, lc_Font, lc_Brush, lc_ItmOffsetX, lc_Y)

      Case 3
        lc_Tmp = Format(lu_RpTax.Amount, "0.00")
        lc_Size = lc_Printer.MeasureString(lc_Tmp, lc_Font)
        lc_ItmOffsetX = lc_X(1) - lc_Size.Width
        lc_Printer.DrawString(lc_Tmp, lc_Font, lc_Brush, lc_ItmOffsetX, lc_Y)

        lc_Tmp = Format(lu_RpTax.Amount2, "0.00")
        lc_Size = lc_Printer.MeasureString(lc_Tmp, lc_Font)
        lc_ItmOffsetX = lc_X(2) - lc_Size.Width
        lc_Printer.DrawString(lc_Tmp, lc_Font, lc_Brush, lc_ItmOffsetX, lc_Y)

      Case 4
        ' The backslash makes the percent sign literal, so the value is not multiplied by 100. For
        ' example, 1.38 prints as "1.38%" and 1.234567 prints as "1.234567%", with at most six
        ' decimals.
        lc_Tmp = Format(lu_RpTax.Amount, "#0.00####\%")
        lc_Size = lc_Printer.MeasureString(lc_Tmp, lc_Font)
        lc_ItmOffsetX = lc_X(1) - lc_Size.Width
        lc_Printer.DrawString(lc_Tmp, lc_Font, lc_Brush, lc_ItmOffsetX, lc_Y)

      End Select
      lc_Y += lc_Height * 2
    Next 'lu_RpTax

    ' -- Nummber of employees each months
    '    "Number of employees who worked during or received compensation
    '     for the pay period that include -"
    lc_Y += lc_Height
    ' The employee counts use the last three of the four right edges (lc_X(4) to lc_X(6)), so they
    ' line up under Step 5's second, third and total columns.
    lc_Printer.DrawString(mu_RpEmCount.Verbiage, lc_FontTitle, lc_Brush, lc_X(0), lc_Y)

    '-- Print the 3 column labels
    lc_Y += lc_Height
    lc_Tmp = "1st Month"
    lc_Size = lc_Printer.MeasureString(lc_Tmp, lc_FontTitle)
    lc_ItmOffsetX = lc_X(4) - lc_Size.Width
    lc_Printer.DrawString(lc_Tmp, lc_FontTitle, lc_Brush, lc_ItmOffsetX, lc_Y)
    lc_Tmp = "2nd Month"
    lc_Size = lc_Printer.MeasureString(lc_Tmp, lc_FontTitle)
    lc_ItmOffsetX = lc_X(5) - lc_Size.Width
    lc_Printer.DrawString(lc_Tmp, lc_FontTitle, lc_Brush, lc_ItmOffsetX, lc_Y)
    lc_Tmp = "3rd Month"
    lc_Size = lc_Printer.MeasureString(lc_Tmp, lc_FontTitle)
    lc_ItmOffsetX = lc_X(6) - lc_Size.Width
    lc_Printer.DrawString(lc_Tmp, lc_FontTitle, lc_Brush, lc_ItmOffsetX, lc_Y)

    '-- Print Number of employees each month
    lc_Y += lc_Height
    lc_Tmp = mu_RpEmCount.Month1.ToString
    lc_Size = lc_Printer.MeasureString(lc_Tmp, lc_Font)
    lc_ItmOffsetX = lc_X(4) - lc_Size.Width
    lc_Printer.DrawString(lc_Tmp, lc_Font, lc_Brush, lc_ItmOffsetX, lc_Y)
    lc_Tmp = mu_RpEmCount.Month2.ToString
    lc_Size = lc_Printer.MeasureString(lc_Tmp, lc_Font)
    lc_ItmOffsetX = lc_X(5) - lc_Size.Width
    lc_Printer.DrawString(lc_Tmp, lc_Font, lc_Brush, lc_ItmOffsetX, lc_Y)
    lc_Tmp = mu_RpEmCount.Month3.ToString
    lc_Size = lc_Printer.MeasureString(lc_Tmp, lc_Font)
    lc_ItmOffsetX = lc_X(6) - lc_Size.Width
    lc_Printer.DrawString(lc_Tmp, lc_Font, lc_Brush, lc_ItmOffsetX, lc_Y)


    ' Step 5, income tax
    lc_Y += lc_Height * 2
    lc_Y += lc_Height
    ' Step 5 uses all four right edges, lc_X(3) to lc_X(6), for the three months and the quarter
    ' total of mc_RpIncomeTax.
    lc_Printer.DrawString("Step 5. Summary of WH Tax Liability", lc_FontTitle, lc_Brush, lc_X(0), lc_Y)

    '-- Print the 3 column labels
    lc_Y += lc_Height
    lc_Tmp = "1st Month"
    lc_Size = lc_Printer.MeasureString(lc_Tmp, lc_FontTitle)
    lc_ItmOffsetX = lc_X(3) - lc_Size.Width
    lc_Printer.DrawString(lc_Tmp, lc_FontTitle, lc_Brush, lc_ItmOffsetX, lc_Y)
    lc_Tmp = "2nd Month"
    lc_Size = lc_Printer.MeasureString(lc_Tmp, lc_FontTitle)
    lc_ItmOffsetX = lc_X(4) - lc_Size.Width
    lc_Printer.DrawString(lc_Tmp, lc_FontTitle, lc_Brush, lc_ItmOffsetX, lc_Y)
    lc_Tmp = "3rd Month"
    lc_Size = lc_Printer.MeasureString(lc_Tmp, lc_FontTitle)
    lc_ItmOffsetX = lc_X(5) - lc_Size.Width
    lc_Printer.DrawString(lc_Tmp, lc_FontTitle, lc_Brush, lc_ItmOffsetX, lc_Y)
    lc_Tmp = "Total"
    lc_Size = lc_Printer.MeasureString(lc_Tmp, lc_FontTitle)
    lc_ItmOffsetX = lc_X(6) - lc_Size.Width
    lc_Printer.DrawString(lc_Tmp, lc_FontTitle, lc_Brush, lc_ItmOffsetX, lc_Y)

    '-- Print withholding tax liability each month
    lc_Y += lc_Height
    ' The four values come straight from mc_RpIncomeTax as set in MT_MTQ_Generate; no total is
    ' computed here.
    lc_Tmp = Format(mc_RpIncomeTax(0), "0.00")
    lc_Size = lc_Printer.MeasureString(lc_Tmp, lc_Font)
    lc_ItmOffsetX = lc_X(3) - lc_Size.Width
    lc_Printer.DrawString(lc_Tmp, lc_Font, lc_Brush, lc_ItmOffsetX, lc_Y)
    lc_Tmp = Format(mc_RpIncomeTax(1), "0.00")
    lc_Size = lc_Printer.MeasureString(lc_Tmp, lc_Font)
    lc_ItmOffsetX = lc_X(4) - lc_Size.Width
    lc_Printer.DrawString(lc_Tmp, lc_Font, lc_Brush, lc_ItmOffsetX, lc_Y)
    lc_Tmp = Format(mc_RpIncomeTax(2), "0.00")
    lc_Size = lc_Printer.MeasureString(lc_Tmp, lc_Font)
    lc_ItmOffsetX = lc_X(5) - lc_Size.Width
    lc_Printer.DrawString(lc_Tmp, lc_Font, lc_Brush, lc_ItmOffsetX, lc_Y)
    lc_Tmp = Format(mc_RpIncomeTax(3), "0.00")
    lc_Size = lc_Printer.MeasureString(lc_Tmp, lc_Font)
    lc_ItmOffsetX = lc_X(6) - lc_Size.Width
    lc_Printer.DrawString(lc_Tmp, lc_Font, lc_Brush, lc_ItmOffsetX, lc_Y)

    ' Only the brush is created here, so only the brush is disposed; the fonts come from the
    ' controller.
    lc_Brush.Dispose()
    lc_Printer = Nothing
  End Sub 'MT_MTQ_PrintWork

#End Region 'MTQ - Quarterly Withholding Taxes Return 


#End Region ' MT - Montana 


#Region " NH - New Hampshire "

#Region " Field Audit "

  ''' <summary>
  ''' Appends ten single-column lines, indexes 0 to 9, using only Amount and no Formatter. The wage
  ''' base and rates are built into the label text. The delinquency lines at indexes 6 and 7 start
  ''' at zero and are filled by NH_DES200_GenerateFinal.
  ''' </summary>
  Private Shared Sub NH_DES200_Generate()
    ' ----------------------------------------------------------------------------------
    ' Populate mo_RpTaxAL array list with RpTaxLineType structures
    ' Variables that needs to come from another form are set prior to the call to this method
    ' ----------------------------------------------------------------------------------
    Dim lo_Cmd As OleDb.OleDbCommand
    Dim lc_IdLate As Integer
    Dim lc_IdSubject As Integer
    Dim lu_Pror As clsRpTax.PyAddupType
    Dim lu_RpTax As RpTaxType

    '-- Initialize Number of Employees variables
    mu_RpEmCount = New RpEmCountType
    mu_RpEmCount.Verbiage = "7. Number of covered workers"
    mu_RpEmCount.Month1 = 0
    mu_RpEmCount.Month2 = 0
    mu_RpEmCount.Month3 = 0

    lo_Cmd = New OleDb.OleDbCommand
    lo_Cmd.Connection = go_Company.Connection

    '-- Get ID for unemployment insurance and administrative contribution
    lc_IdSubject = clsCoDed.GetId(cEnum.DedAnchor.State_UnempIns_Er, "NH")
    lc_IdLate = clsCoDed.GetId(cEnum.DedAnchor.UI_AdminTax, "NH")

    '-- Get totals for quarter used
    lu_Pror = clsRpTax.PyAddup(go_RpController.DateStart, go_RpController.DateEnd, False, True)

    mu_RpData.Rate_UI = lu_Pror.DedData(lc_IdSubject).Rate

    '--------------------------------------------------------------------------------
    lu_RpTax = New RpTaxType
    With lu_RpTax
      .Verbiage = "8. Total gross wages paid this quarter"
      .Amount = lu_Pror.DedData(lc_IdSubject).Subject
      .Action = ppLineAction.None
      mo_RpTaxAL.Add(lu_RpTax)
    End With 'lu_RpTax

    lu_RpTax = New RpTaxType
    With lu_RpTax
      ' The wage base is formatted into the label. For example, a base of 14000 gives "Wages paid
      ' in excess of 14000.00".
      .Verbiage = "9. Wages paid in excess of " & Format(lu_Pror.DedData(lc_IdSubject).Wagebase, "0.00")
      ' Excess is subject wages minus taxable wages, with no exempt term. For example, 40000
      ' subject and 14000 taxable give 26000.
      .Amount = lu_Pror.DedData(lc_IdSubject).Subject - lu_Pror.DedData(lc_IdSubject).Pot
      .Action = ppLineAction.None
      mo_RpTaxAL.Add(lu_RpTax)
    End With 'lu_RpTax

    lu_RpTax = New RpTaxType
    With lu_RpTax
      .Verbiage = "10. Net taxable wages"
      .Amount = lu_Pror.DedData(lc_IdSubject).Pot
      .Action = ppLineAction.None
      mo_RpTaxAL.Add(lu_RpTax)
    End With 'lu_RpTax

    lu_RpTax = New RpTaxType
    With lu_RpTax
      ' The rate is shown in the label, with a literal percent sign and up to six decimals. The
      ' amount is the tax already totalled by PyAddup, not recomputed from the rate.
      .Verbiage = "11. Unemployment insuance tax due at " & Format(lu_Pror.DedData(lc_IdSubject).Rate, "#0.00####\%")
      .Amount = lu_Pror.DedData(lc_IdSubject).Amount
      .Action = ppLineAction.Add
      mo_RpTaxAL.Add(lu_RpTax)
    End With 'lu_RpTax

    lu_RpTax = New RpTaxType
    With lu_RpTax
      .Verbiage = "12. Administrative contribution due at " & Format(lu_Pror.DedData(lc_IdLate).Rate, "#0.00####\%")
      .Amount = lu_Pror.DedData(lc_IdLate).Amount
      .Action = ppLineAction.Add
      mo_RpTaxAL.Add(lu_RpTax)
    End With 'lu_RpTax

    ' The Total line starts at zero; this method only tags it with ppLineAction.Total.
    lu_RpTax = New RpTaxType
    With lu_RpTax
      .Verbiage = "13. Total tax due"
      .Amount = 0
      .Action = ppLineAction.Total
      mo_RpTaxAL.Add(lu_RpTax)
    End With 'lu_RpTax

    ' Index 6, filled from the "Late Payment" setting in NH_DES200_GenerateFinal.
    lu_RpTax = New RpTaxType
    With lu_RpTax
      .Verbiage = "14. If payment is delinquent"
      .Amount = 0
      .Action = ppLineAction.Add
      mo_RpTaxAL.Add(lu_RpTax)
    End With 'lu_RpTax

    ' Index 7, filled from the "Late Report" setting in NH_DES200_GenerateFinal.
    lu_RpTax = New RpTaxType
    With lu_RpTax
      .Verbiage = "15. If report is delinquent"
      .Amount = 0
      .Action = ppLineAction.Add
      mo_RpTaxAL.Add(lu_RpTax)
    End With 'lu_RpTax

    ' Carries only the number "16" as its label and the None action, so it prints with a zero
    ' amount.
    lu_RpTax = New RpTaxType
    With lu_RpTax
      .Verbiage = "16"
      .Amount = 0
      .Action = ppLineAction.None
      mo_RpTaxAL.Add(lu_RpTax)
    End With 'lu_RpTax

    lu_RpTax = New RpTaxType
    With lu_RpTax
      .Verbiage = "17. Total lines 13 thru 16"
      .Amount = 0
      .Action = ppLineAction.Total
      mo_RpTaxAL.Add(lu_RpTax)
    End With 'lu_RpTax
  End Sub 'NH_DES200_Generate

  ''' <summary>
  ''' Runs after NH_DES200_Generate, once printing has started. It reloads the three employee
  ''' counts, writes the late-payment and late-report amounts into indexes 6 and 7, and resets the
  ''' controller to a single page at page 0.
  ''' </summary>
  Private Shared Sub NH_DES200_GenerateFinal()
    ' ----------------------------------------------------------------------------------
    ' Report has been populated completely with Generate() method, but we did not get
    ' the completed and saved settings for the form.  So, we'll get the remaining settings
    ' value after the print job has started.  In the controller there is no way to 
    ' inject information after the print job is started without adding an additional
    ' controller event (Frankly I rather not do that unless it's really needed).
    ' 
    ' TotalPages must be set to get print loop initializated
    ' Normally the controller does those items, but we're forcing the setting so the
    ' form prints permaturely.
    ' ----------------------------------------------------------------------------------
    Dim ls_FormName As String
    Dim ls_Prefix As String
    Dim lu_RpTax As RpTaxType

    '-- Variables for getting and saving settings
    ls_FormName = "TX_" & go_RpController.State & "_StateUI"
    ' The prefix comes from the quarter of DateEnd, so each quarter keeps its own saved counts and
    ' amounts, for example under "Qtr 3 Late Report".
    ls_Prefix = "Qtr " & cGen.Quarter(go_RpController.DateEnd).ToString & " "

    '-- Retreive previous values, if any
    mu_RpEmCount.Month1 = CInt(go_Company.GetSettingYear("Report:" & ls_FormName, ls_Prefix & "Month 1 Employee Count", "0"))
    mu_RpEmCount.Month2 = CInt(go_Company.GetSettingYear("Report:" & ls_FormName, ls_Prefix & "Month 2 Employee Count", "0"))
    mu_RpEmCount.Month3 = CInt(go_Company.GetSettingYear("Report:" & ls_FormName, ls_Prefix & "Month 3 Employee Count", "0"))

    ' Index 6 is "14. If payment is delinquent". The changed copy is written back to the same
    ' index so that the list holds the new amount.
    lu_RpTax = DirectCast(mo_RpTaxAL.Item(6), RpTaxType)
    lu_RpTax.Amount = CDec(go_Company.GetSettingYear("Report:" & go_RpController.Tag, ls_Prefix & "Late Payment", "0"))
    mo_RpTaxAL.Item(6) = lu_RpTax

    ' Index 7 is "15. If report is delinquent", read from the controller-Tag section like the
    ' index 6 line.
    lu_RpTax = DirectCast(mo_RpTaxAL.Item(7), RpTaxType)
    lu_RpTax.Amount = CDec(go_Company.GetSettingYear("Report:" & go_RpController.Tag, ls_Prefix & "Late Report", "0"))
    mo_RpTaxAL.Item(7) = lu_RpTax

    ' --- Set pages - Needed so controller doesn't print blank page
    mu_RpData.TotalPages = 1
    ' One total page and reset counters start the controller's print loop for this one-page form.
    go_RpController.TotalPages = mu_RpData.TotalPages
    go_RpController.PageNumber = 0
    go_RpController.PrintIndex = 0
  End Sub 'NH_DES200_GenerateFinal

  ''' <summary>
  ''' Draws three month headings, the covered-worker counts, and then every mo_RpTaxAL line as a
  ''' label with one right-aligned amount. All of this happens only on page 1.
  ''' </summary>
  Private Shared Sub NH_DES200_PrintWork(ByVal PArgs As Printing.PrintPageEventArgs, ByVal ar_Y As Single)
    ' ---------------------------------------------------------------------------------
    ' Let's do some work
    ' ---------------------------------------------------------------------------------
    Dim lc_X(15) As Single
    Dim lc_Y As Single
    Dim lc_Printer As Graphics
    Dim lc_Height As Integer
    Dim lc_Font As Font
    Dim lc_Brush As Brush
    Dim lc_ItmOffsetX As Single
    Dim lc_FontTitle As Font
    Dim lc_Tmp As String
    Dim lc_Size As SizeF
    Dim lu_RpTax As RpTaxType

    '----------------------------------------------------------------------------------
    '                       ---- Initialize ----
    '----------------------------------------------------------------------------------
    lc_FontTitle = go_RpController.HeadingFont
    lc_Font = go_RpController.BodyFont
    lc_Brush = New SolidBrush(Color.Black)

    lc_Printer = PArgs.Graphics       ' Shortuct to printer graphics
    lc_Height = CInt(lc_FontTitle.GetHeight(lc_Printer)) ' Compute height of title font
    ' lc_Height ends up as the body font height, and it sets every row step on this form.
    lc_Height = CInt(lc_Font.GetHeight(lc_Printer))   ' Compute height of body font

    Dim lc_Scale As Single
    ' The same scale rule as the Montana form applies: PageWidth / 750, capped at 1.
    lc_Scale = go_RpController.PageWidth / 750
    If lc_Scale > 1 Then
      lc_Scale = 1
    End If

    ' lc_X(1) is the amount column's right edge, and it is also lc_X(4), the third month's edge.
    ' The second and first months sit 80 and 160 scaled units to its left. With PageLeft 50 and a
    ' scale of 1, this gives 190, 610, 530, 450 and 610.
    lc_X(0) = go_RpController.PageLeft + 140
    lc_X(1) = lc_X(0) + 420 * lc_Scale
    lc_X(4) = lc_X(1)
    lc_X(3) = lc_X(4) - 80 * lc_Scale
    lc_X(2) = lc_X(3) - 80 * lc_Scale

    lc_X(10) = go_RpController.PageLeft + 90

    lc_X(11) = lc_X(10) + 200 * lc_Scale
    lc_X(12) = lc_X(11) + 320 * lc_Scale

    lc_Y = ar_Y

    ' Everything is drawn only when the controller's PageNumber is 1. A call made while
    ' NH_DES200_GenerateFinal's reset value of 0 still stands draws nothing.
    If go_RpController.PageNumber = 1 Then
      '--------------------------------------------------------------------------------
      '-- Period columns
      '--------------------------------------------------------------------------------
      lc_Tmp = "1st Month"
      lc_Size = lc_Printer.MeasureString(lc_Tmp, lc_Font)
      lc_ItmOffsetX = lc_X(2) - lc_Size.Width
      lc_Printer.DrawString(lc_Tmp, lc_Font, lc_Brush, lc_ItmOffsetX, lc_Y)
      lc_Tmp = "2nd Month"
      lc_Size = lc_Printer.MeasureString(lc_Tmp, lc_Font)
      lc_ItmOffsetX = lc_X(3) - lc_Size.Width
      lc_Printer.DrawString(lc_Tmp, lc_Font, lc_Brush, lc_ItmOffsetX, lc_Y)
      lc_Tmp = "3rd Month"
      lc_Size = lc_Printer.MeasureString(lc_Tmp, lc_Font)
      lc_ItmOffsetX = lc_X(4) - lc_Size.Width
      lc_Printer.DrawString(lc_Tmp, lc_Font, lc_Brush, lc_ItmOffsetX, lc_Y)

      '-- Print Number of employees each month
      lc_Y += lc_Height
      ' The count label shares the row with the counts, at lc_X(0), instead of taking a row of its
      ' own.
      lc_Printer.DrawString(mu_RpEmCount.Verbiage, lc_Font, lc_Brush, lc_X(0), lc_Y)
      lc_Tmp = mu_RpEmCount.Month1.ToString
      lc_Size = lc_Printer.MeasureString(lc_Tmp, lc_Font)
      lc_ItmOffsetX = lc_X(2) - lc_Size.Width
      lc_Printer.DrawString(lc_Tmp, lc_Font, lc_Brush, lc_ItmOffsetX, lc_Y)
      lc_Tmp = mu_RpEmCount.Month2.ToString
      lc_Size = lc_Printer.MeasureString(lc_Tmp, lc_Font)
      lc_ItmOffsetX = lc_X(3) - lc_Size.Width
      lc_Printer.DrawString(lc_Tmp, lc_Font, lc_Brush, lc_ItmOffsetX, lc_Y)
      lc_Tmp = mu_RpEmCount.Month3.ToString
      lc_Size = lc_Printer.MeasureString(lc_Tmp, lc_Font)
      lc_ItmOffsetX = lc_X(4) - lc_Size.Width
      lc_Printer.DrawString(lc_Tmp, lc_Font, lc_Brush, lc_ItmOffsetX, lc_Y)

      '-- Print all enties in mo_RpTaxAL
      lc_Y += lc_Height * 2
      For Each lu_RpTax In mo_RpTaxAL
        lc_Printer.DrawString(lu_RpTax.Verbiage, lc_Font, lc_Brush, lc_X(0), lc_Y)

        ' Only Amount is printed, so every line shows a single right-aligned value at lc_X(1),
        ' including the zero-valued total lines.
        lc_Tmp = Format(lu_RpTax.Amount, "0.00")
        lc_Size = lc_Printer.MeasureString(lc_Tmp, lc_Font)
        lc_ItmOffsetX = lc_X(1) - lc_Size.Width
        lc_Printer.DrawString(lc_Tmp, lc_Font, lc_Brush, lc_ItmOffsetX, lc_Y)

        lc_Y += lc_Height * 2
      Next 'lu_RpTax

    End If

    ' The brush made in this method is disposed here; the fonts belong to the controller.
    lc_Brush.Dispose()
    lc_Printer = Nothing
  End Sub 'NH_DES200_PrintWork

#End Region 'Field Audit


#End Region ' NH - New Hampshire 


End Class
